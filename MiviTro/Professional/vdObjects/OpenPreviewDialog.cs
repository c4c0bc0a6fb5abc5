using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Shows an OpenFileDialog together with a preview window: each file the dialog returns is
    /// handed to SelectionChanged, whose handler sets the preview image, and the preview is shown
    /// for the user to confirm the file (OK) or go back to the file dialog.
    /// </summary>
    internal class OpenPreviewDialog
    {
        public delegate void SelectionChangedHandler(OpenPreviewDialogEventArgs args);

        public event SelectionChangedHandler SelectionChanged;

        /// <summary>The file the preview is asked for, and the preview image the handler gives.</summary>
        public class OpenPreviewDialogEventArgs : EventArgs
        {
            readonly string mFilePath;
            Image mImage;

            public OpenPreviewDialogEventArgs(string filePath)
            {
                mFilePath = filePath;
            }

            public string FilePath { get { return mFilePath; } }
            public Image ImagePreview { get { return mImage; } }

            public void SetImagePreview(Image image)
            {
                mImage = image;
            }
        }

        /// <summary>
        /// Shows the file dialog, then the preview of the chosen file; returns OK when the file is
        /// accepted, Cancel when the file dialog is cancelled.
        /// </summary>
        public DialogResult ShowDialogExt(OpenFileDialog dlg, IWin32Window owner)
        {
            while (true)
            {
                DialogResult result = owner != null ? dlg.ShowDialog(owner) : dlg.ShowDialog();
                if (result != DialogResult.OK || dlg.Multiselect && dlg.FileNames.Length != 1)
                    return result;
                OpenPreviewDialogEventArgs args = new OpenPreviewDialogEventArgs(dlg.FileName);
                if (SelectionChanged != null)
                    SelectionChanged(args);
                if (args.ImagePreview == null)
                    return result;
                using (System.Windows.Forms.Form form = new System.Windows.Forms.Form())
                using (PictureBox box = new PictureBox())
                using (Button ok = new Button())
                using (Button back = new Button())
                {
                    form.Text = Path.GetFileName(dlg.FileName);
                    form.StartPosition = FormStartPosition.CenterParent;
                    form.ClientSize = new Size(320, 300);
                    form.ShowInTaskbar = false;
                    box.SetBounds(10, 10, 300, 240);
                    box.SizeMode = PictureBoxSizeMode.Zoom;
                    box.Image = args.ImagePreview;
                    ok.Text = "OK";
                    ok.DialogResult = DialogResult.OK;
                    ok.SetBounds(150, 260, 75, 28);
                    back.Text = "<<";
                    back.DialogResult = DialogResult.Retry;
                    back.SetBounds(235, 260, 75, 28);
                    form.Controls.AddRange(new System.Windows.Forms.Control[] { box, ok, back });
                    form.AcceptButton = ok;
                    DialogResult r = owner != null ? form.ShowDialog(owner) : form.ShowDialog();
                    if (r == DialogResult.OK)
                        return DialogResult.OK;
                    if (r != DialogResult.Retry)
                        return DialogResult.Cancel;
                }
            }
        }
    }
}
