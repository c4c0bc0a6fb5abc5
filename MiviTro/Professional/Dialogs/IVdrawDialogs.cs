/*
 * Defines the COM-visible contract for the dialogs. It is initialized with a document and then
 * offers dialogs that return a chosen value, a success flag or nothing. Properties set where the
 * form opens, its title, and how the color dialog's buttons are placed.
 */
using System.Windows.Forms;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.Dialogs
{
    /// <summary>
    /// The fixed GUID is the interface identity that COM clients bind to, so changing its members
    /// without a new GUID breaks clients that are already compiled.
    /// </summary>
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("940E4D45-03F6-4f17-9FEE-0E66428D4B93")
    ]
    public interface IVdrawDialogs
    {
        void InitializeVdrawDialogs(vdDocument Document);
        /// <summary>
        /// All four results come back as out parameters, which the implementation must assign
        /// alongside the returned flag.
        /// </summary>
        bool CmdInsertBlockDialog(out string blockname, out object insertionPoint, out object scales, out object rotationAngle);
        bool EditAttrib(vdInsert EntityObject);
        vdColor GetColorDlg(vdColor defaultValue);
        vdHatchPattern GetHatchPatternDlg(vdHatchPattern defaultValue);
        VdConstLineWeight GetLineWeightDlg(VdConstLineWeight defaultValue);
        vdLineType GetLineTypeDlg(vdLineType defaultValue, bool ShowBLayer);
        bool GetOsnapDialog();
        bool LayerControl();
        bool PointStyleDlg();
        bool GetTextStylesDialog();
        bool GetExternalReferencesDialog();
        bool GetImagesDialog();
        bool GetLightsDialog();
        void GetBhatchDialog();
        void GetGroupsDialog();
        bool GetEditImageDialog(vdImageDef image);

        int LocationX { get; set; }
        int LocationY { get; set; }
        FormStartPosition StartPosition { get; set; }
        string FormTitle { get; set; }
        bool ShowVertexPolylineCross { get; set; }
        /// <summary>
        /// The bulge view setting is exposed as a setter and getter method pair rather than as a
        /// property.
        /// </summary>
        void SetVertexDialogBulgeView(int value);
        int GetVertexDialogBulgeView();
        int ColorDialogOKLocationX { get; set; }
        int ColorDialogOKLocationY { get; set; }
        int ColorDialogCancelLocationX { get; set; }
        int ColorDialogCancelLocationY { get; set; }
        int ColorDialogOKWidth { get; set; }
        int ColorDialogCancelWidth { get; set; }
        VdrawDialogs.ColorDialogOKCancelAlignFlag ColorDialogOKCancelAlign { get; set; }
        System.Drawing.Color PointCrossColor { get; set; }
    }
}
