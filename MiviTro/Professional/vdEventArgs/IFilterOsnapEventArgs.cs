using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.Drawing;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Serialize;
using MiviTro.Professional;
using MiviTro.Professional.vdCommandLine;
using MiviTro.Generics;
using MiviTro.Render;
using Microsoft.Win32;
using MiviTro.Actions;

namespace MiviTro.Professional.vdEventArgs
{
	/// <summary>
	/// Interface for COM support.
	/// </summary>
	[GuidAttribute("DC45B8DE-3118-4f05-A589-A756F7A1F042")]
	[ComVisible(true)]
	public interface IFilterOsnapEventArgs
	{

		/// <summary>
		/// Retrieves the ObjectSnap item to filter.You can change
		/// the point of the snap by setting ObjectSnap.Point to a
		/// new value.
		/// </summary>
		OsnapPoint ObjectSnap { get; }

		/// <summary>
		/// Indicates whether to prevent the drawing of the snap
		/// if is true.
		/// </summary>
		Boolean Cancel { get; set; }
	}


}
