/*
 * Declares a dual COM interface for a named collection of vdFigure items that supports indexing,
 * enumeration, cursor-style walking through Start, Last, Next and Previous, and selection by
 * region or point. Because it derives from IEnumerable, .NET code can iterate it with foreach,
 * while COM clients enumerate it through the DispId -4 member.
 */
using System;
using System.Runtime.InteropServices;
using System.Collections;

namespace IxveVo
{
	/// <summary>
	/// Summary description for vdSelection.
	/// </summary>
	[Guid("EA89E37E-A8B3-48AD-8EE6-82D6B098C53F"), ComVisible(true)]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface vdSelection:System.Collections.IEnumerable
	{
		#region Properties
		[DispId(6010)]
		object  WrapperObject {[return: MarshalAs(UnmanagedType.IDispatch)] get;}
		[DispId(5000)]
		Int32 objectptr {[TypeLibFunc(64)] get;} //FUNCFLAG_FRESTRICTED
		[DispId(1001)]
		vdFigure Start {[return: MarshalAs(UnmanagedType.Interface)] get;}
		[DispId(1002)]
		vdFigure Last {[return: MarshalAs(UnmanagedType.Interface)] get;}
		[DispId(1005)]
		vdFigure Next {[return: MarshalAs(UnmanagedType.Interface)] get;}
		[DispId(1006)]
		vdFigure Previous {[return: MarshalAs(UnmanagedType.Interface)] get;}
		[DispId(1007)]
		bool SetPosition([In][MarshalAs(UnmanagedType.Interface)] vdFigure  entity);
		#endregion
		#region methods
		#region Properties
			/// <summary>
			/// DispId 0 makes this indexer the default member, so automation clients can write
			/// sel(i) to fetch an item.
			/// </summary>
			[System.Runtime.InteropServices.DispId(0)]
			
			vdFigure this[System.Int32 Index] 
			{	
				[return: MarshalAs(UnmanagedType.Interface)]
				get;
			}
			/// <summary>
			/// Redeclared with new so that DispId -4, the standard enumerator id used by For Each
			/// in automation clients, can be attached to it.
			/// </summary>
			[DispId(-4)]
			[TypeLibFunc(65)]
			new IEnumerator GetEnumerator();
			[DispId(1)]
			int Count {get;}
			[DispId(2)]
			[return: MarshalAs(UnmanagedType.Interface)]
			vdFigure Add([MarshalAs(UnmanagedType.BStr), In]string Name);
			[DispId(3)]
			[return: MarshalAs(UnmanagedType.Interface)]
			vdFigure FindName([MarshalAs(UnmanagedType.BStr), In]string Name);
			[DispId(4)]
			bool AddItem([In][MarshalAs(UnmanagedType.Interface)] vdFigure Object);
			[DispId(5)]
			bool RemoveItem([In][MarshalAs(UnmanagedType.Interface)] vdFigure Object);
		#endregion
		#region Methods
			[DispId(100)]
			string Name{[return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)]set;}
			[DispId(101)]
			void RemoveAll();
			[DispId(102)]
			void Free();
			[DispId(103)]
			void Update();
			[DispId(104)]
			VdConstHighLight  HighLight{get; [param: In]set;}
			[DispId(105)]
			void ClearAll();
			/// <summary>
			/// Mode and both corners travel as VARIANTs, so the interface fixes no type for them
			/// and leaves their interpretation to the implementing object.
			/// </summary>
			[DispId(106)]
			void Select([In, MarshalAs(UnmanagedType.Struct)]object Mode, [In,MarshalAs(UnmanagedType.Struct)]object  FirstCorner, [In,MarshalAs(UnmanagedType.Struct)]object  OtherCorner);
			[DispId(107)]
			[return: MarshalAs(UnmanagedType.Struct)]
			object GetBoundExtends();
			[DispId(108)]
			[return: MarshalAs(UnmanagedType.Interface)]
			vdFigure  SelectAtPoint([In,MarshalAs(UnmanagedType.Struct)]object point);
			[DispId(109)]
			void Invalidate();
			/// <summary>
			/// RemoveMode defaults to false, so callers may pass only the reference point.
			/// </summary>
			[DispId(110)]
			bool StartSelectAtWindow([In, MarshalAs(UnmanagedType.Struct)]object RefPoint,[In]bool RemoveMode = false);
			[DispId(4071)]
			void Transformby([In][MarshalAs(UnmanagedType.Interface)] vdmatrix mat);
			[DispId(4091)]
			void ShowGrips([In] bool nvalue);
			/// <summary>
			/// The bitmap is returned as IDispatch, and its size is set by the two integer
			/// arguments.
			/// </summary>
			[DispId(1010)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			object RenderToBitmap([System.Runtime.InteropServices.In] System.Int32 ImageWidth, 
				[System.Runtime.InteropServices.In] System.Int32 ImageHeight);
	
			[DispId(4078)]
			bool ApplyFilter([In][MarshalAs(UnmanagedType.Interface)] vdFilterObject filter);
			[DispId(6017)]
			string ObjectType {[return: MarshalAs(UnmanagedType.BStr)] get;}

		#endregion
		#endregion
	}
}
