using MiviTro.Professional.vdObjects;
using System.Windows.Forms;

namespace MiviTro.Professional.ActionUtilities
{
    public sealed partial class vdCommandAction
    {
        /// <summary>
        /// Lets the user pick figures; they are left in the document's previous selection
        /// ("VDRAW_PREVIOUS_SELSET"), as with the other ...Ex commands.
        /// </summary>
        public static void SelectEx(vdDocument doc)
        {
            vdCommandAction ca = new vdCommandAction(doc);
            ca.CmdSelect(null);
        }
    }
}

namespace MiviTro.Professional.Dialogs
{
    /// <summary>The multiline styles of the document.</summary>
    public static class frmMultilineStyles
    {
        public static DialogResult Show(vdDocument document)
        {
            return vdItemsPropertiesDialog.ShowTable("Multiline Styles", document.MultilineStyles, null, document);
        }
    }
}
