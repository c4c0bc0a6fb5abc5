namespace IxveVo
{
	using System;
	using System.Reflection;
	using System.Runtime.InteropServices;
	
	/// <summary>
	/// This interface should be used to access all color objects from FenbeRel.Net in COM environment.
	/// </summary>
	[Guid("AC0869EA-4938-4EA5-A3BE-9CAA3FFBC894")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[ComVisible(true)]
	[DefaultMemberAttribute("StringValue")]
	public interface vdColor
	{
		/// <summary>
		/// Gets the COM wrapper object
		/// </summary>
		[DispId(6010)]
		object WrapperObject {[DispId(6010)][return: MarshalAs(UnmanagedType.IDispatch)]  get;}
			
		/// <summary>
		/// Gets the pointer to the Entity created in unmanaged FenbeRel.Net
		/// </summary>
		[DispId(5000)]
		int objectptr {[TypeLibFunc(TypeLibFuncFlags.FHidden)] [DispId(5000)]  get;}
			

		/// <summary>
		/// Gets or sets the color using the # RGB standard string:   ex: #0000ff - blue
		/// </summary>
		[DispId(0)]
		string StringValue {[DispId(0)][return: MarshalAs(UnmanagedType.BStr)]  get;[DispId(0)][param:In][param: MarshalAs(UnmanagedType.BStr)]  set; }
			
		/// <summary>
		/// Gets or sets the entity color by index (autocad compatible).
		/// </summary>
		[DispId(1)]
		short ColorIndex {[DispId(1)]  get;[DispId(1)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets your entity color using Red.  (ex: -1 will be same as white)
		/// </summary>
		[DispId(2)]
		short Red {[DispId(2)]  get;[DispId(2)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets your entity color using Green.  (ex: -1 will be same as white)
		/// </summary>
		[DispId(3)]
		short Green {[DispId(3)]  get;[DispId(3)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets your entity color using Blue.  (ex: -1 will be same as white)
		/// </summary>
		[DispId(4)]
		short Blue {[DispId(4)]  get;[DispId(4)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets The entity color using all RGB values as long
		/// </summary>
		[DispId(5)]
		int RGB {[DispId(5)]  get;[DispId(5)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets the By Block color property
		/// </summary>
		[DispId(6)]
		bool ByBlock {[DispId(6)]  get;[DispId(6)][param:In]  set; }
			
		/// <summary>
		/// Gets or sets the By Layer color property
		/// </summary>
		[DispId(7)]
		bool ByLayer {[DispId(7)]  get;[DispId(7)][param:In]  set; }

		/// <summary>
		/// Copies the values of another existing color object
		/// </summary>
		[DispId(9)]
		void CopyFrom([In, MarshalAs(UnmanagedType.Interface)] vdColor from);
			
		/// <summary>
		/// Gets or sets the palette object used to get the index color from.  (ex: MiviTroPalette)
		/// </summary>
		[DispId(10)]
		vdPalette Palette {[DispId(10)][return: MarshalAs(UnmanagedType.Interface)]  get;[DispId(10)][param:In][param: MarshalAs(UnmanagedType.Interface)]  set; }
			
		/// <summary>
		/// Gets or sets the equavalent unmanaged fill value as a style.  This is the partial parameter of the fill bytes.
		/// </summary>
		[DispId(11)]
		int ColorValue {[DispId(11)]  get;[DispId(11)][param:In]  set; }
			
		/// <summary>
		/// Returns the object type as string of this entity.
		/// </summary>
		/// <returns>String</returns>
		[DispId(6017)]
		string ObjectType {[DispId(6017)][return: MarshalAs(UnmanagedType.BStr)]  get;}
			
	}
}
