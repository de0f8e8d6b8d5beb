#pragma warning disable 1591

namespace MapPoint {
    
    
    /// <summary>
    /// ComImport with a Guid means nothing managed implements this interface. An instance comes
    /// from casting a COM object that the server hands back, and the cast works only if that object
    /// answers QueryInterface for this GUID. TypeLibType 4288 is Dispatchable (4096) plus
    /// NonExtensible (128) plus Dual (64). With no InterfaceType attribute, the runtime binds calls
    /// through the vtable, so the members must stay in their declared order. Moving one would call
    /// the wrong slot.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("95621048-6F1C-46CB-AE15-16991D4869BE")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(4288)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface Toolbars : System.Collections.IEnumerable {
        
        /// <summary>
        /// MarshalAs Interface makes the runtime wrap the returned pointer as an Application
        /// interface instead of handing back a plain object. The dispatch id is repeated on the
        /// getter below, so change both together if you change either.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100663313)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Application Application {
            // InternalCall marks a body-less accessor. The runtime supplies the call into the COM
            // object, so there is no managed code to step into or change here.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100663313)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// Parent returns the owning Application. Waypoint.Parent and Waypoints.Parent use the same
        /// dispatch id but return different types, so the id alone does not decide the result type.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-803)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Application Parent {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(-803)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// Count is read from the server on each access, so it reflects additions and removals made
        /// since the last read. Nothing is cached on the managed side.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100663321)]
        int Count {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100663321)]
            get;
        }
        /// <summary>
        /// Dispatch id -4 together with EnumeratorToEnumVariantMarshaler turns the COM enumerator
        /// into an IEnumerator, which is what lets foreach run over this interface through
        /// IEnumerable. TypeLibFunc 64 is FHidden. Each item comes out as object and must be cast
        /// to Toolbar.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(64)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler" +
            ", CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d" +
            "50a3a")]
        System.Collections.IEnumerator GetEnumerator();
        
        /// <summary>
        /// Dispatch id 0 makes this the default member. It is declared as a method, not as an
        /// indexer, so C# callers write get_Item explicitly. The index travels as a VARIANT
        /// (UnmanagedType.Struct) and is passed by ref, so the caller must put it in an object
        /// variable first. Because the parameter is marked In, any change the server makes to the
        /// index is not copied back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        Toolbar get_Item([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
    }
    
    /// <summary>
    /// One stop on a route. It exposes read-only links, scheduling values the caller can set, and
    /// actions such as Delete and Reorder. Like Toolbars, it is vtable-bound, so member order must
    /// match the server's interface exactly.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("25EFD1D9-B3A1-4778-A019-A42112372B79")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(4288)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface Waypoint {
        
        [System.Runtime.InteropServices.DispIdAttribute(100663313)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Application Application {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100663313)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// Returns the Waypoints collection that holds this stop. Calling Parent on that collection
        /// then reaches the Route, which gives a two-step path from any waypoint back to its route.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-803)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Waypoints Parent {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(-803)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// BStr marshaling converts the COM string into a .NET string on each read. There is no
        /// setter, so a waypoint's name cannot be changed through this interface.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-800)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Name {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(-800)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
        }
        /// <summary>
        /// Carries no arguments and no return value. If the server reports a failure for this call,
        /// the runtime raises it as an exception because the method is not PreserveSig. Reading
        /// Count on the parent collection afterwards queries the server again.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-801)]
        void Delete();
        
        /// <summary>
        /// A read-only link to a Location interface wrapper; this interface offers no setter to
        /// move the waypoint.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100663318)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Location Location {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100663318)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// IDispatch marshaling means any automation object can be assigned here. The getter
        /// returns a plain object that the caller must cast. Waypoints.Add takes its Anchor
        /// argument with the same marshaling.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100666369)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        object Anchor {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666369)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
            get;
            // In on the setter value means it is marshaled only into the server; nothing is copied
            // back into the caller's reference.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666369)]
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
            set;
        }
        
        /// <summary>
        /// With no MarshalAs, a DateTime in a COM interface is converted to and from an OLE
        /// Automation DATE on each get and set. PreferredDeparture below follows the same rule.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100666370)]
        System.DateTime PreferredArrival {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666370)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666370)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(100666371)]
        System.DateTime PreferredDeparture {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666371)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666371)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Passed as a raw double in both directions with no conversion. The code does not define
        /// the unit, so check it with the server before doing arithmetic on it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100666372)]
        double StopTime {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666372)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666372)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// An int that the setter sends in only; the interface itself does not check its range.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100666373)]
        int Overnights {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666373)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666373)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// The enum has no MarshalAs, so it crosses as its underlying integer. A value that is not
        /// a named GeoSegmentPreferences member still passes through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100666374)]
        GeoSegmentPreferences SegmentPreferences {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666374)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666374)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        
        /// <summary>
        /// Settable position in the list. Together with Reorder below, this gives two ways to move
        /// a stop, so code that caches positions must re-read them after either one is used.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100666375)]
        int ListPosition {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666375)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666375)]
            [param: System.Runtime.InteropServices.In()]
            set;
        }
        /// <summary>
        /// Takes a GeoOrderCmd value, marshaled in as its integer, and returns nothing. The new
        /// place can be read back through ListPosition.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(100797448)]
        void Reorder([System.Runtime.InteropServices.In()] GeoOrderCmd Order);
        
        /// <summary>
        /// A read-only link to the Directions for this waypoint, fetched from the server on each
        /// access.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100666377)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Directions SegmentDirections {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100666377)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// Select, Copy and Cut each take no arguments and return nothing. A failing HRESULT from
        /// any of them surfaces as an exception.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(100794399)]
        void Select();
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(100794411)]
        void Copy();
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(100794410)]
        void Cut();
        
        /// <summary>
        /// A read-only enum. It is the last slot in the vtable, so new members can go only after
        /// it, and only if the server's interface has them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100665089)]
        GeoWaypointType Type {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100665089)]
            get;
        }
    }
    
    /// <summary>
    /// The ordered collection of a route's waypoints. It can be walked with foreach or get_Item,
    /// grown with Add, and reordered as a whole with Optimize. The vtable order here differs from
    /// Toolbars and must stay as declared.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("31851F93-AFE6-11D2-A3C9-00C04F72F340")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(4288)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface Waypoints : System.Collections.IEnumerable {
        
        [System.Runtime.InteropServices.DispIdAttribute(100663313)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Application Application {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100663313)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// Returns the Route that owns this collection. This closes the upward chain that starts at
        /// Waypoint.Parent.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-803)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Route Parent {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(-803)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(100663321)]
        int Count {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100663321)]
            get;
        }
        
        /// <summary>
        /// Here get_Item comes before GetEnumerator, the reverse of Toolbars. Each interface
        /// follows its own server vtable, so don't make the two match. The index rules are the same
        /// as for Toolbars.get_Item.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        Waypoint get_Item([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        /// <summary>
        /// Items come back as object and need a cast to Waypoint. The custom marshaler wraps the
        /// COM enumerator exactly as it does for Toolbars.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(64)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler" +
            ", CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d" +
            "50a3a")]
        System.Collections.IEnumerator GetEnumerator();
        /// <summary>
        /// Adds a stop anchored on any automation object and returns the new Waypoint. The default
        /// for Name is written into each call site that leaves it out at compile time. So changing
        /// that default here affects only callers that are recompiled.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(100794404)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Waypoint Add([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Anchor, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Name= "");
        
        /// <summary>
        /// In a COM interface, bool is marshaled as a VARIANT_BOOL by default. The value is read
        /// from the server every time, so read it again after Optimize rather than keeping an old
        /// copy.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100797185)]
        bool IsOptimized {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(100797185)]
            get;
        }
        /// <summary>
        /// Takes no arguments and returns nothing. Read the resulting order through get_Item, the
        /// enumerator or each Waypoint's ListPosition.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(100797186)]
        void Optimize();
    }
    
    /// <summary>
    /// InterfaceType 2 makes this a pure dispinterface, so the server reaches it through
    /// IDispatch::Invoke by dispatch id. Declaration order does not matter here, but the ids must
    /// match the server's. TypeLibType 4096 is Dispatchable alone.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("91848759-5033-4956-8E9C-B840F11C6045")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(4096)]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(2)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface _ApplicationEvents {
        
        /// <summary>
        /// PreserveSig keeps the signature exactly as written, with no HRESULT-to-exception
        /// translation around these event calls.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(100930817)]
        void New();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(100930818)]
        void Open();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(100930819)]
        void Quit();
        
        /// <summary>
        /// SaveAsUI comes in from the caller and Cancel goes back out. A managed implementation
        /// must assign Cancel on every path, because C# requires every out parameter to be set
        /// before the method returns.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(100930820)]
        void BeforeSave([System.Runtime.InteropServices.In()] bool SaveAsUI, out bool Cancel);
        
        /// <summary>
        /// Same out rule as BeforeSave: an implementation must assign Cancel before returning, and
        /// the value it assigns is what the caller receives.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(100930821)]
        void BeforeClose(out bool Cancel);
    }
    
    /// <summary>
    /// A second dispinterface, bound by dispatch id through IDispatch. It uses small ids 201 to 212
    /// plus one negative id. Each member has a matching delegate further down with the same
    /// parameters.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(2)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(4096)]
    [System.Runtime.InteropServices.GuidAttribute("9D262766-5AE9-4AB9-83A4-26E607F9A7C3")]
    public interface _IMappointCtrlEvents {
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(201)]
        void AfterViewChange();
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(202)]
        void AfterRedraw();
        
        /// <summary>
        /// Passes the affected Route as an interface pointer. RouteAfterOptimize below has the same
        /// shape with its own dispatch id.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(203)]
        void RouteAfterCalculate([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] Route pRoute);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(204)]
        void RouteAfterOptimize([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] Route pRoute);
        
        /// <summary>
        /// Passes a DataSet interface. DataMapChange below has the same shape but is invoked under
        /// a different dispatch id.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(205)]
        void NewDataSet([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] DataSet pNewDataSet);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(206)]
        void DataMapChange([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] DataSet pChangedDataSet);
        
        /// <summary>
        /// Both selections arrive as IDispatch objects and need casting. The new selection comes
        /// first and the old one second, so swapping the parameters would swap their meaning.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(207)]
        void SelectionChange([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pNewSelection, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pOldSelection);
        
        /// <summary>
        /// Passes four ints in, then an out Cancel that any implementation must assign. BeforeClick
        /// below uses the same parameter list under its own id.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(208)]
        void BeforeDblClick([System.Runtime.InteropServices.In()] int Button, [System.Runtime.InteropServices.In()] int Shift, [System.Runtime.InteropServices.In()] int X, [System.Runtime.InteropServices.In()] int Y, out bool Cancel);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(209)]
        void BeforeClick([System.Runtime.InteropServices.In()] int Button, [System.Runtime.InteropServices.In()] int Shift, [System.Runtime.InteropServices.In()] int X, [System.Runtime.InteropServices.In()] int Y, out bool Cancel);
        
        /// <summary>
        /// MouseDown, MouseMove and MouseUp pass the same four ints as the click events, but they
        /// have no Cancel, so a handler has nothing to send back.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(210)]
        void MouseDown([System.Runtime.InteropServices.In()] int Button, [System.Runtime.InteropServices.In()] int Shift, [System.Runtime.InteropServices.In()] int X, [System.Runtime.InteropServices.In()] int Y);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(211)]
        void MouseMove([System.Runtime.InteropServices.In()] int Button, [System.Runtime.InteropServices.In()] int Shift, [System.Runtime.InteropServices.In()] int X, [System.Runtime.InteropServices.In()] int Y);
        
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(212)]
        void MouseUp([System.Runtime.InteropServices.In()] int Button, [System.Runtime.InteropServices.In()] int Shift, [System.Runtime.InteropServices.In()] int X, [System.Runtime.InteropServices.In()] int Y);
        
        /// <summary>
        /// The only member here with a negative dispatch id. It takes no parameters.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)]
        [System.Runtime.InteropServices.DispIdAttribute(-609)]
        void ReadyStateChange();
    }
    
    /// <summary>
    /// ComVisible(false) keeps these delegates out of anything exported to COM. Each one copies the
    /// parameter list of one _IMappointCtrlEvents member, so a handler matches the sink method it
    /// stands for. They are declared in alphabetical order, not in interface order.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_AfterRedrawEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_AfterViewChangeEventHandler();
    
    /// <summary>
    /// Cancel is out, so a method bound to this delegate must assign it before returning, just like
    /// the BeforeClick sink method.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_BeforeClickEventHandler([System.Runtime.InteropServices.In()] int Button, [System.Runtime.InteropServices.In()] int Shift, [System.Runtime.InteropServices.In()] int X, [System.Runtime.InteropServices.In()] int Y, out bool Cancel);
    
    /// <summary>
    /// Same signature as the BeforeClick delegate. The type is kept separate so each event has its
    /// own delegate.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_BeforeDblClickEventHandler([System.Runtime.InteropServices.In()] int Button, [System.Runtime.InteropServices.In()] int Shift, [System.Runtime.InteropServices.In()] int X, [System.Runtime.InteropServices.In()] int Y, out bool Cancel);
    
    /// <summary>
    /// Receives the DataSet as an interface, just like the DataMapChange sink method.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_DataMapChangeEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] DataSet pChangedDataSet);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_MouseDownEventHandler([System.Runtime.InteropServices.In()] int Button, [System.Runtime.InteropServices.In()] int Shift, [System.Runtime.InteropServices.In()] int X, [System.Runtime.InteropServices.In()] int Y);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_MouseMoveEventHandler([System.Runtime.InteropServices.In()] int Button, [System.Runtime.InteropServices.In()] int Shift, [System.Runtime.InteropServices.In()] int X, [System.Runtime.InteropServices.In()] int Y);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_MouseUpEventHandler([System.Runtime.InteropServices.In()] int Button, [System.Runtime.InteropServices.In()] int Shift, [System.Runtime.InteropServices.In()] int X, [System.Runtime.InteropServices.In()] int Y);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_NewDataSetEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] DataSet pNewDataSet);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_ReadyStateChangeEventHandler();
    
    /// <summary>
    /// Route comes in as an interface. The RouteAfterOptimize delegate below has the identical
    /// signature but is a distinct type, so the two are not interchangeable.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_RouteAfterCalculateEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] Route pRoute);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_RouteAfterOptimizeEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] Route pRoute);
    
    /// <summary>
    /// The parameter order is the same as in the SelectionChange sink method: new selection first,
    /// then old. Both arrive as plain objects.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IMappointCtrlEvents_SelectionChangeEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pNewSelection, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pOldSelection);
}
#pragma warning restore 1591
