namespace IxveVo
{
	using System;
	using System.Runtime.InteropServices;

	/// <summary>
	/// Represents a mivitro class in unmanaged dll.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("D5324C3C-2E18-402A-B2DB-28B88122BBF5")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
	public interface vdPrimary
	{
		/// <summary>
		/// Gets the wrapperobject (usually the default interface of the parent object).
		/// </summary>
		[System.Runtime.InteropServices.DispId(6010)]
		object WrapperObject { [System.Runtime.InteropServices.DispId(6010)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] get; }
		/// <summary>
		/// Gets the default interface of this object.
		/// </summary>
		[System.Runtime.InteropServices.DispId(6000)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
		object GetDefaultInterface();
		/// <summary>
		/// Returns the c++ pointer of the class.. Mainly used in callbacks for class pointer. Trusted users solely sould use this control.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5000)]
		int objectptr { [System.Runtime.InteropServices.DispId(5000)] [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)] get; }
		/// <summary>
		/// Returns or sets the label.
		/// </summary>
		[System.Runtime.InteropServices.DispId(1)]
		string Label { [System.Runtime.InteropServices.DispId(1)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [System.Runtime.InteropServices.DispId(1)] [param: System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		/// <summary>
		/// Returns the type of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(7)]
		string Type { [System.Runtime.InteropServices.DispId(7)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; }
		/// <summary>
		/// Returns the id of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(8)]
		int ID { [System.Runtime.InteropServices.DispId(8)] get; }
		/// <summary>
		/// Returns or sets the handle of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(54)]
		string Handle { [System.Runtime.InteropServices.DispId(54)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [System.Runtime.InteropServices.DispId(54)] [param: System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		/// <summary>
		/// Updates the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(12)]
		void Update();
		/// <summary>
		/// Erase the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(13)]
		void Erase();
		/// <summary>
		/// Copy the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(14)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		vdPrimary Copy();
		/// <summary>
		/// Returns the collection that contains the XProperties of the entity.
		/// </summary>
		[System.Runtime.InteropServices.DispId(100)]
		vdXProperties XProperties { [System.Runtime.InteropServices.DispId(100)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] get; }
		/// <summary>
		/// Gets or sets the property that defined the entity delete or undelete.
		/// </summary>
		[System.Runtime.InteropServices.DispId(4096)]
		bool Deleted { [System.Runtime.InteropServices.DispId(4096)] get; [System.Runtime.InteropServices.DispId(4096)] [param: System.Runtime.InteropServices.In] set; }
		/// <summary>
		/// Gets the objecttype of the entity as a string.
		/// </summary>
		[System.Runtime.InteropServices.DispId(6017)]
		string ObjectType { [System.Runtime.InteropServices.DispId(6017)] [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; }
	}
}
