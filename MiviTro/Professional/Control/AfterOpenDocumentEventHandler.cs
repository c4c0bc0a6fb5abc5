using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle AfterOpen events.
	/// </summary>
	[ComVisible(false)]
	public delegate void AfterOpenDocumentEventHandler(object sender);
}
