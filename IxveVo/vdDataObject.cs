using System;
using MiviTro.Actions;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Render;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using MiviTro.Generics;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdFigures;

namespace IxveVo
{
	/// <summary>
	/// Dual COM interface: late-bound clients call members by the fixed DispId values, and
	/// early-bound clients use the vtable, whose slots follow declaration order. Changing the GUID,
	/// reordering members or renumbering DispIds breaks already-built clients, so add new members
	/// at the end with unused ids. DispIds follow no declaration order: VdrawClipboardFormat is 4,
	/// after GetItem and FindItemType.
	/// </summary>
	[ComVisible(true), GuidAttribute("94135D29-E755-4CBD-B6BD-E18DF3750860")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
	public interface vdDataObject
	{
		#region vdDataObject Properties
		/// <summary>
		/// Gets the number of objects in clipboard.
		/// </summary>
		[DispId(1)]
		int Count { [DispId(1)] get; }

		/// <summary>
		/// Gets the clipboard custom format id.
		/// </summary>
		[DispId(4)]
		int VdrawClipboardFormat { [DispId(4)] get; }
		#endregion

		#region vdDataObject Methods
		
		/// <summary>
		/// Gets the object at the specified index.
		/// </summary>
		/// <param name="Index">The index of the item to get.</param>
		/// <param name="ItemType">The item type(see vdDataObject.GetItemTypes)</param>
		/// <returns>(System.Object)</returns>
		[DispId(2)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object GetItem([In]int Index, [In, Out]ref int ItemType);

		/// <summary>
		/// Returns the index of the first occurrence of the specified item type(see vdDataObject.GetItemTypes).
		/// </summary>
		/// <param name="ItemType">The item to locate in the clipboard.</param>
		/// <returns>The index of the item on success, else -1</returns>
		[DispId(3)]
		int FindItemType([In] int ItemType);
		#endregion
	}
}
