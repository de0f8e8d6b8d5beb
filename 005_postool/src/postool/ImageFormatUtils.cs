using System;
using System.Drawing.Imaging;
namespace postool{
	/// <summary>
	/// This class is used to provide some static utility functions to 
	/// parse and transform System.Drawing.Imaging.ImageFormat object
	/// </summary>
	public sealed class ImageFormatUtils {
		// Some privates...
		private static ImageCodecInfo[] codecs;
		private static System.Collections.Hashtable formats;
	
		/// <summary>
		/// Collects every installed codec once, keyed by class id, so the lookups below search one
		/// merged list.
		/// </summary>
		static ImageFormatUtils() {
			// get encoders...
			ImageCodecInfo[] _encoders=ImageCodecInfo.GetImageEncoders();
			// A one-element array of null would make the loop below throw on _info.Clsid. The
			// guard only keeps the later length arithmetic valid.
			if(_encoders==null)_encoders=new ImageCodecInfo[1];

			// get decoders
			ImageCodecInfo[] _decoders=ImageCodecInfo.GetImageDecoders();
			if(_decoders==null)_decoders=new ImageCodecInfo[1];

			// a little trick
			// merge encoders and decoders
			ImageCodecInfo _info;
			System.Collections.Hashtable _map=new System.Collections.Hashtable(_encoders.Length+_decoders.Length);
			for(int j=0;j<=_encoders.Length-1;j++) { 
				_info=_encoders[j];
				// Encoders go in first, so when a codec is both an encoder and a decoder, the
				// encoder entry wins.
				_map.Add(_info.Clsid,_info);
			}
			for(int j=0;j<=_decoders.Length-1;j++) { 
				_info=_decoders[j];
				// Skipped when already present, because Hashtable.Add throws on a duplicate key.
				if(!_map.ContainsKey(_info.Clsid))
					_map.Add(_info.Clsid,_info);
			}
			codecs=new ImageCodecInfo[_map.Count];
			// Hashtable.Values has no defined order, so the codec order, and with it which codec
			// matches first below, is not guaranteed.
			_map.Values.CopyTo(codecs,0);

			// And a little more now :)
			// With the .Net Framework, the ImageFormat objects do not overload its equality operator, 
			// so we cannot use a switch statement on a ImageFormat object. We must use the Guid 
			// property, which can be used in a switch statement if we use a Guid that we have 
			// constructed from the Byte[] ( vive la difference!)

			// Look for all static properties in ImageFormat class which type is ImageFormat
			// and build the hashtable
			try{
				Type _formatType=typeof(System.Drawing.Imaging.ImageFormat);
				System.Reflection.PropertyInfo[] _pis=_formatType.GetProperties(System.Reflection.BindingFlags.Public|System.Reflection.BindingFlags.Static);
				// Maps each built-in ImageFormat by Guid, so FromID hands back the shared static
				// instance instead of a new one.
				formats=new System.Collections.Hashtable(_pis.Length);
				for(int j=0;j<=_pis.Length-1;j++) {
					System.Reflection.PropertyInfo _pi=_pis[j];
					// Only properties typed ImageFormat are taken. Any other public static
					// property on the class is ignored.
					if(_pi.PropertyType==_formatType) {
						ImageFormat _fmt=(ImageFormat)_pi.GetValue(null,null);
						// If reflection fails part way, formats keeps only the entries added so
						// far. A null formats is handled in FromID.
						formats.Add(_fmt.Guid,_fmt);
					}
				}
			}catch{
				//some limitation occurred!
			}

		}
		/// <summary>
		/// Get an ImageFormat object using his Guid
		/// </summary>
		/// <param name="formatID">The guid of the imageformat</param>
		/// <returns>The ImageFormat object</returns>
		public static ImageFormat FromID(Guid formatID) {
			// common case ...
			if(formats==null|!formats.ContainsKey(formatID))return new ImageFormat(formatID);
			// Reached only for a known Guid. Unknown ids get a fresh ImageFormat built from the
			// Guid.
			return((ImageFormat)formats[formatID]);
		}
		/// <summary>
		/// Get an ImageCodecInfo based on a mime type
		/// </summary>
		/// <param name="mimeType">The mime type</param>
		/// <returns>A ImageCodecInfo class instance or null</returns>
		public static ImageCodecInfo CodecFromMime(string mimeType) {
			// An empty string is rejected the same way as null, both with ArgumentNullException.
			if(mimeType==null||0==mimeType.Length)throw(new ArgumentNullException("mimeType"));
			// Case-insensitive, and the first codec in merge order wins.
			for(int j=0;j<=codecs.Length-1;j++) 
				if(0==string.Compare(codecs[j].MimeType,mimeType,true)) 
					return codecs[j];
			return null;
		}
		/// <summary>
		/// Get an ImageFormat object based on a mime type
		/// </summary>
		/// <param name="mimeType">The mime type</param>
		/// <returns>A ImageFormat class instance or null</returns>
		public static ImageFormat FromMime(string mimeType) {
			if(mimeType==null||0==mimeType.Length)
				throw(new ArgumentNullException("mimeType"));
			ImageCodecInfo _info=CodecFromMime(mimeType);
			if(_info==null)return null;
			return FromID(_info.FormatID);
		}
		/// <summary>
		/// Get an ImageCodecInfo based on a file extension
		/// </summary>
		/// <param name="filename">The file name</param>
		/// <returns>A ImageCodecInfo class instance or null</returns>
		public static ImageCodecInfo CodecFromExtension(string filename) {
			if(filename==null||0==filename.Length)
				throw(new ArgumentNullException("filename"));
			// The last dot marks the extension, so "a.b.PNG" gives "*.PNG". A name with no dot
			// returns null.
			int _idx=filename.LastIndexOf('.');
			if(-1==_idx)return null;
			string _ext="*."+filename.Substring(_idx+1);
			for(int j=0;j<=codecs.Length-1;j++) {
				// FilenameExtension lists patterns separated by ';', for example "*.JPG;*.JPEG",
				// and each pattern is compared without regard to case.
				string[] _pattern=codecs[j].FilenameExtension.Split(';');
				for(int i=0;i<=_pattern.Length-1;i++)
					if(0==string.Compare(_pattern[i],_ext,true))
						return codecs[j];
			}
			return null;
		}
		/// <summary>
		/// Get an ImageFormat object based on a file extension
		/// </summary>
		/// <param name="filename">The file name</param>
		/// <returns>A ImageFormat class instance or null</returns>
		public static ImageFormat FromExtension(string filename) {
			if(filename==null||0==filename.Length)
				throw(new ArgumentNullException("filename"));
			ImageCodecInfo _info=CodecFromExtension(filename);
			if(_info==null)return null;
			return FromID(_info.FormatID);
		}
		// Forbid instantiation
		private ImageFormatUtils(){}
	}//endclass ImageFormatUtils
}//endnamespace
