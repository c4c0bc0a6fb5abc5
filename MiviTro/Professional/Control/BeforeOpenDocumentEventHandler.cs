using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle BeforeOpen events.
	/// </summary>
	[ComVisible(false)]
	public delegate void BeforeOpenDocumentEventHandler(object sender);
}
