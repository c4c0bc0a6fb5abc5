using System.Drawing;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that return the bitmap image preview of a specific drawing file.
	/// </summary>
	[ComVisible(false)]
	public delegate void GetFileImagePreviewEventHandler(object sender, string Filename, out Image img);
}
