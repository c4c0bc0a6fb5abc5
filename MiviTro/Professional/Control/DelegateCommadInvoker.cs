/*
 * Declares delegate signatures used as handler types for document teardown, window messages, timer
 * ticks and changes to a selections collection. Each is marked ComVisible(false), so none of them
 * is exported to COM clients.
 */
using MiviTro.Professional.vdCollections;
using System.Windows.Forms;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;

namespace MiviTro.Professional.Control
{
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void UnInitializeDocumentEventHandler(vdDocument document);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void WindowProcEventHandler(ref Message m);

	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
	public delegate void TimerEventHandler(object sender);

	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
	public delegate void SelectionsRemoveItemEventHandler(vdSelections sender, vdSelection item);

	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
	public delegate void SelectionsRemoveAllItemsEventHandler(vdSelections sender);

	/// <summary>
	/// The cancel flag is passed by ref, so a handler can set it and the raising code sees the new
	/// value.
	/// </summary>
	[System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void SelectionsAddItemEventHandler(vdSelections sender, vdSelection item, ref bool cancel);
}
