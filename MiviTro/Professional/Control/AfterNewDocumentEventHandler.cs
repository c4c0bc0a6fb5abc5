using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle AfterNewDocument events.
	/// </summary>
	[ComVisible(false)]
	public delegate void AfterNewDocumentEventHandler(object sender);
}
