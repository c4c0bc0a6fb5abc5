// Stand-in for members of the DevExpress suite that the UK forms (WelneZo) call: the rich text
// editor's spell checker, open and save-as dialogs, and a tab page's image options.
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraRichEdit
{
    public partial class RichEditControl
    {
        DevExpress.XtraSpellChecker.SpellChecker spellChecker;

        /// <summary>The checker that marks the editor's words; its menu offers corrections.</summary>
        public DevExpress.XtraSpellChecker.SpellChecker SpellChecker
        {
            get => spellChecker;
            set { spellChecker = value; value?.SetShowSpellCheckMenu(box, true); }
        }

        /// <summary>Asks for a document (rtf, txt, docx) and loads it.</summary>
        public bool LoadDocument()
        {
            using (var d = new OpenFileDialog { Filter = "Rich text (*.rtf)|*.rtf|Word document (*.docx)|*.docx|Text (*.txt)|*.txt|All files (*.*)|*.*" })
                return d.ShowDialog(FindForm()) == DialogResult.OK && LoadDocument(d.FileName);
        }

        /// <summary>Asks for a file name and saves the document in the format its extension names.</summary>
        public void SaveDocumentAs()
        {
            using (var d = new SaveFileDialog { Filter = "Rich text (*.rtf)|*.rtf|Text (*.txt)|*.txt" })
                if (d.ShowDialog(FindForm()) == DialogResult.OK)
                    SaveDocument(d.FileName, FormatOf(d.FileName));
        }
    }
}

namespace DevExpress.XtraBars.Navigation
{
    /// <summary>The image a tab page shows beside its caption.</summary>
    public class NavigationPageImageOptions
    {
        readonly NavigationPageBase page;
        internal NavigationPageImageOptions(NavigationPageBase page) { this.page = page; }
        public Image Image { get => page.Image; set => page.Image = value; }
    }

    public partial class TabNavigationPage
    {
        NavigationPageImageOptions imageOptions;
        public NavigationPageImageOptions ImageOptions => imageOptions ?? (imageOptions = new NavigationPageImageOptions(this));
    }
}
