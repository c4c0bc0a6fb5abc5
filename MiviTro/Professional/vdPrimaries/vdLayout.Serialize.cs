/*
 * Saves a layout by writing each of its settings to the serializer under a string name. The base
 * class state goes first. Then come the view, render, grid, snap, ortho, polar tracking, printer,
 * section and camera settings. The figures are written last. Some values come from the layout's
 * own fields, and others are read through properties that forward to the Render object.
 */
using MiviTro.Serialize;

namespace MiviTro.Professional.vdPrimaries
{
    public partial class vdLayout
    {
        /// <summary>
        /// Writes the layout under the field names its DeSerialize reads: render and view
        /// settings, grid, snap, ortho and polar tracking, printer, sections and its figures.
        /// Colours are written as packed ARGB integers, as DeSerialize reads them.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            // The base class writes its own state before any of the layout's fields.
            base.Serialize(serializer);
            serializer.Serialize(mName, "Name");
            // These two values are read off the Render object, so they capture its state at save
            // time.
            serializer.Serialize(Render.IsBlackAndWhite, "IsBlackAndWhite");
            serializer.Serialize(Render.ColorPalette, "ColorPalette");
            serializer.Serialize(RenderingFilter, "RenderingFilter");
            serializer.Serialize(ViewSize, "ViewSize");
            serializer.Serialize(ViewCenter, "ViewCenter");
            serializer.Serialize(RenderMode, "RenderMode");
            serializer.Serialize(ActionProperties, "ActionProperties");
            serializer.Serialize(World2ViewMatrix, "World2ViewMatrix");
            serializer.Serialize(World2UserMatrix, "World2UserMatrix");
            serializer.Serialize(BkColorEx.ToArgb(), "BkColorEx");
            serializer.Serialize(EdgeColor.ToArgb(), "EdgeColor");
            serializer.Serialize(BkGradientColor.ToArgb(), "BkGradientColor");
            serializer.Serialize(BkGradientAngle, "BkGradientAngle");
            serializer.Serialize(CurveResolution, "CurveResolution");
            serializer.Serialize(mLimits, "Limits");
            // Some names keep the field's "m" prefix and others do not. Each string has to match
            // the name that DeSerialize reads.
            serializer.Serialize(mGridSpaceX, "mGridSpaceX");
            serializer.Serialize(mGridSpaceY, "mGridSpaceY");
            serializer.Serialize(mGridMode, "mGridMode");
            serializer.Serialize(mGridDrawingStyle, "GridStyle");
            // GridMeasure is written only when it is set, so a saved layout may have no entry
            // under that name.
            if (mGridMeasured != null)
                serializer.Serialize(mGridMeasured, "GridMeasure");
            serializer.Serialize(SnapStyle, "SnapStyle");
            serializer.Serialize(SnapIso, "SnapIso");
            serializer.Serialize(mSnapMode, "mSnapMode");
            serializer.Serialize(mSnapModeAffect, "mSnapModeAffect");
            serializer.Serialize(mSnapSpaceX, "mSnapSpaceX");
            serializer.Serialize(mSnapSpaceY, "mSnapSpaceY");
            serializer.Serialize(SnapAngle, "SnapAngle");
            serializer.Serialize(mSnapBase, "mSnapBase");
            serializer.Serialize(mOrthoMode, "mOrthoMode");
            serializer.Serialize(mOrthoModeAxis, "mOrthoModeAxis");
            serializer.Serialize(mPolarTrack, "mPolarTrack");
            serializer.Serialize(mPolarTrackAngle, "mPolarTrackAngle");
            serializer.Serialize(mPolarTrackLock, "mPolarTrackLock");
            serializer.Serialize(mPolarTrackActionFlag, "mPolarTrackActionFlag");
            serializer.Serialize(mPrinter, "Printer");
            serializer.Serialize(ShowHidenEdges, "ShowHidenEdges");
            serializer.Serialize(ViewportLTScale, "ViewportLTScale");
            // The raw field is passed here, so saving does not create the empty collection that
            // the Sections getter would.
            serializer.Serialize(mSections, "Sections");
            serializer.Serialize(LensAngle, "LensAngle");
            serializer.Serialize(FocalLength, "FocalLength");
            serializer.Serialize(PerspectiveMod, "PerspectiveMod");
            serializer.Serialize(ShowUCSAxis, "ShowUCSAxis");
            serializer.Serialize(mDisableShowPrinterPaper, "DisableShowPrinterPaper");
            // The figures come after every layout setting.
            serializer.Serialize(Entities, "Entities");
        }
    }
}
