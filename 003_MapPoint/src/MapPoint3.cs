/*
 * Declares the managed view of a COM map control and part of its object model, so .NET code can
 * drive the control without its own implementation. Every member is bodiless: the runtime sends
 * each call to the underlying COM object and converts arguments and results as the marshaling
 * attributes say, for example strings as BSTRs and object parameters as VARIANTs. The control
 * class opens, creates, saves and closes maps and raises events. The interfaces describe page
 * setup, place categories, pushpins and recordsets. Each interface links back to its container
 * through Parent and to the root through Application, so callers can walk up from any returned
 * object.
 */
namespace MapPoint
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    /// <summary>
    /// The coclass cannot be built with managed code alone; new creates the COM object named by the
    /// Guid and wraps it. Because ClassInterface is None, no class interface is generated, so
    /// callers reach members through IMappointCtrl or MappointControl. Implementing
    /// _IMappointCtrlEvents_Event lets ordinary C# event subscriptions hook the COM source
    /// interface named in ComSourceInterfaces.
    /// </summary>
    [ComImport, TypeLibType(6), ComSourceInterfaces("MapPoint._IMappointCtrlEvents\0\0"), ClassInterface(ClassInterfaceType.None), Guid("8F78D7FC-BAE4-46A4-A79A-052356AB3DD4")]
    public class MappointControlClass : IMappointCtrl, MappointControl, _IMappointCtrlEvents_Event
    {
        /// <summary>
        /// Template is passed as a VARIANT, so any boxed value the COM side accepts can go in, and
        /// a C# null arrives as an empty VARIANT. The returned interface pointer is wrapped as a
        /// Map.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(11)]
        public virtual extern Map NewMap([In, MarshalAs(UnmanagedType.Struct)] object Template);
        /// <summary>
        /// FileName is converted to a BSTR for the call. The Map result is a new runtime wrapper
        /// around the interface pointer the COM object returns.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(12), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern Map OpenMap([In, MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// Takes no path, so where and what it saves is decided entirely by the control's current
        /// state, unlike SaveMapAs below.
        /// </summary>
        [DispId(13), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SaveMap();
        /// <summary>
        /// Same as SaveMap but with an explicit target path passed as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(14)]
        public virtual extern void SaveMapAs([In, MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// Declared with no result, so any failure reaches the caller only as an exception raised
        /// from the COM HRESULT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(15)]
        public virtual extern void CloseMap();
    }

    /// <summary>
    /// No InterfaceType attribute is given, so the interface is treated as dual and early-bound
    /// calls use the vtable slot that matches declaration order. Reordering, inserting or removing
    /// members here would send calls to the wrong COM method even though the DispIds stay correct.
    /// </summary>
    [ComImport, TypeLibType(4288), Guid("8AA806BB-4F9F-44FF-A139-B766361403BA")]
    public interface PageSetup
    {
        /// <summary>
        /// Points to the root object; the same DispId and getter shape recur on every interface
        /// below.
        /// </summary>
        [DispId(0x6000011)]
        Application Application { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000011)] get; }
        /// <summary>
        /// Parent leads back to the Map that owns these settings; the other interfaces use the same
        /// negative DispId for their own container type.
        /// </summary>
        [DispId(-803)]
        Map Parent { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-803)] get; }
        /// <summary>
        /// An enum crosses as its underlying integer, so assigning a value outside GeoPaperSize is
        /// passed through unchanged and left to the COM side to accept or reject.
        /// </summary>
        [DispId(0x6002001)]
        GeoPaperSize PaperSize { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002001)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002001)] set; }
        /// <summary>
        /// The four margins are plain doubles with get and set; the unit is not stated in these
        /// declarations.
        /// </summary>
        [DispId(0x6002003)]
        double RightMargin { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002003)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002003)] set; }
        [DispId(0x6002004)]
        double LeftMargin { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002004)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002004)] set; }
        [DispId(0x6002005)]
        double TopMargin { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002005)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002005)] set; }
        [DispId(0x6002006)]
        double BottomMargin { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002006)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002006)] set; }
        /// <summary>
        /// When IncludeRouteSummary is set, the three RoutePageBreak properties that follow use
        /// DispIds in the same 0x600200x range and are read and written the same way.
        /// </summary>
        [DispId(0x6002008)]
        bool IncludeRouteSummary { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002008)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002008)] set; }
        /// <summary>
        /// The frequency enum sits beside a distance and a time value, and each of the three
        /// properties is set on its own.
        /// </summary>
        [DispId(0x6002009)]
        GeoPageBreakFrequency RoutePageBreakFrequency { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002009)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002009)] set; }
        [DispId(0x600200a)]
        double RoutePageBreakDistance { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600200a)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600200a)] set; }
        [DispId(0x600200b)]
        double RoutePageBreakTime { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600200b)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600200b)] set; }
    }

    /// <summary>
    /// Extends IEnumerable, so a C# foreach over the collection calls GetEnumerator below.
    /// </summary>
    [ComImport, TypeLibType(4288), Guid("92749A3A-053D-4C1A-B785-36AB5226AC3C")]
    public interface PlaceCategories : IEnumerable
    {
        [DispId(0x6000011)]
        Application Application { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000011)] get; }
        [DispId(-803)]
        Map Parent { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-803)] get; }
        /// <summary>
        /// Count is read on every access; it is not stored on the managed side.
        /// </summary>
        [DispId(0x6000019)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000019)] get; }
        /// <summary>
        /// The custom marshaler wraps the enumerator the COM object returns in a .NET IEnumerator,
        /// which is what makes foreach work; items come back typed as object and need a cast to
        /// PlaceCategory.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalTypeRef=typeof(EnumeratorToEnumVariantMarshaler))]
        [TypeLibFunc(0x40), DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        IEnumerator GetEnumerator();
        /// <summary>
        /// DispId 0 makes this the default member. Index is passed by reference, so C# callers need
        /// a variable, for example object i = 1; cats.get_Item(ref i).
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)]
        PlaceCategory get_Item([In, MarshalAs(UnmanagedType.Struct)] ref object Index);
        /// <summary>
        /// The collection reports a GeoTriState while each PlaceCategory reports a bool under the
        /// same DispId, so code reading this value must not assume it maps to true or false.
        /// </summary>
        [DispId(0x6000116)]
        GeoTriState Visible { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000116)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000116)] set; }
    }

    [ComImport, TypeLibType(4288), Guid("61CD43DD-8484-4177-A294-AB00B71F7F6E")]
    public interface PlaceCategory
    {
        [DispId(0x6000011)]
        Application Application { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000011)] get; }
        /// <summary>
        /// Parent here is the PlaceCategories collection, not the Map, so walking up from a
        /// category to the map takes two Parent steps.
        /// </summary>
        [DispId(-803)]
        PlaceCategories Parent { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-803)] get; }
        /// <summary>
        /// Name is read-only on a category but writable on a Pushpin below.
        /// </summary>
        [DispId(-800)]
        string Name { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-800)] get; }
        [DispId(0x6000116)]
        bool Visible { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000116)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000116)] set; }
        /// <summary>
        /// Index is a read-only int that can be used with get_Item after boxing it into an object
        /// variable.
        /// </summary>
        [DispId(0x600001e)]
        int Index { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600001e)] get; }
    }

    [ComImport, Guid("34B0F619-37E1-4C76-A6DA-69BF75A5D3DE"), TypeLibType(4288)]
    public interface Pushpin
    {
        [DispId(0x6000011)]
        Application Application { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000011)] get; }
        /// <summary>
        /// A pushpin's container is a DataSet; MoveTo below changes that container.
        /// </summary>
        [DispId(-803)]
        DataSet Parent { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-803)] get; }
        [DispId(-800)]
        string Name { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-800)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-800)] set; }
        /// <summary>
        /// After Delete returns, any further call through this wrapper is outside what these
        /// declarations describe, so callers should drop the reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-801)]
        void Delete();
        /// <summary>
        /// Location can be both read and replaced; the setter passes an interface pointer, so the
        /// value must be a Location obtained from this object model.
        /// </summary>
        [DispId(0x6000016)]
        Location Location { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000016)] get; [param: In, MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000016)] set; }
        [DispId(0x6000802)]
        string Note { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000802)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000802)] set; }
        [DispId(0x6000801)]
        bool Highlight { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000801)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000801)] set; }
        /// <summary>
        /// Symbol is a 16-bit short, so values outside -32768 to 32767 do not compile without an
        /// explicit cast that would wrap.
        /// </summary>
        [DispId(0x6000022)]
        short Symbol { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000022)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000022)] set; }
        [DispId(0x6000803)]
        GeoBalloonState BalloonState { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000803)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000803)] set; }
        [DispId(0x6020018), TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GoTo();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x602001f)]
        void Select();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x602002b)]
        void Copy();
        [DispId(0x602002a), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Cut();
        [DispId(0x6000804)]
        Hyperlink Hyperlink { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000804)] get; }
        /// <summary>
        /// Returns a bool instead of throwing for the outcome, so callers should check it before
        /// assuming the pushpin is in NewDataSet.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6020805)]
        bool MoveTo([In, MarshalAs(UnmanagedType.Interface)] DataSet NewDataSet);
    }

    /// <summary>
    /// A cursor over a DataSet's records: the Move methods change which record Pushpin, Location,
    /// Fields and IsMatched describe.
    /// </summary>
    [ComImport, TypeLibType(4288), Guid("BF5745A2-65B9-464E-8BC6-24AD5B3953A5")]
    public interface Recordset
    {
        [DispId(0x6000011)]
        Application Application { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000011)] get; }
        [DispId(-803)]
        DataSet Parent { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-803)] get; }
        [DispId(0x6000501)]
        Pushpin Pushpin { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000501)] get; }
        [DispId(0x6000016)]
        Location Location { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000016)] get; }
        [DispId(0x6000021)]
        Fields Fields { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000021)] get; }
        /// <summary>
        /// BOF and EOF are read-only and only change as a result of the Move methods, so a forward
        /// loop tests EOF after each MoveNext.
        /// </summary>
        [DispId(0x6000502)]
        bool BOF { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000502)] get; }
        [DispId(0x6000503)]
        bool EOF { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000503)] get; }
        [DispId(0x6020505), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void MoveFirst();
        [DispId(0x6020506), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void MoveNext();
        /// <summary>
        /// Positions the cursor on the record of a given pushpin, passed as an interface pointer.
        /// </summary>
        [DispId(0x6020507), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void MoveToPushpin([In, MarshalAs(UnmanagedType.Interface)] Pushpin Pushpin);
        [DispId(0x6000504)]
        bool IsMatched { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6000504)] get; }
        /// <summary>
        /// Both parameters have C# defaults, so MatchRecord() is the same call as
        /// MatchRecord(false, 0); HWndParent is passed as a plain int.
        /// </summary>
        [DispId(0x6020407), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void MatchRecord([In] bool ShowDialogIfAmbiguous = false, [In] int HWndParent = 0);
        /// <summary>
        /// Read-only, and it sits next to IsMatched, so the two are read together after
        /// MatchRecord.
        /// </summary>
        [DispId(0x600002d)]
        GeoMatchingMethod MatchingMethod { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x600002d)] get; }
        /// <summary>
        /// MethodObject is marshaled as IDispatch, so it must be an object the runtime can expose
        /// through IDispatch; MethodName travels as a BSTR and the bool result is returned to the
        /// caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6020508)]
        bool CallMatchMethod([In, MarshalAs(UnmanagedType.BStr)] string MethodName, [In, MarshalAs(UnmanagedType.IDispatch)] object MethodObject);
    }
}
