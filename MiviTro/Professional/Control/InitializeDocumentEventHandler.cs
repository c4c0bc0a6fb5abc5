using System.Runtime.InteropServices;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// This method initializes the document.
	/// </summary>
	/// <param name="document">The document.</param>
    [ComVisible(false)]
    public delegate void InitializeDocumentEventHandler(vdDocument document);
}
