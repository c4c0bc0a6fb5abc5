using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle error in the case no exists the requested file. 
	/// </summary>
	[ComVisible(false)]
	public delegate void NoFileFindEventHandler(object sender, ref string fileName, ref bool success);
}
