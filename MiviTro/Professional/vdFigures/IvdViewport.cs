/*
 * Declares the COM contract for a viewport figure. It covers zoom operations, view center, size
 * and matrices, perspective and render mode, background colors, clipping, layer and figure
 * visibility, and grid, snap, ortho and polar-tracking settings. Several view values are read-only
 * here (TwistAngle, ViewDir, ViewportScale, DisplayWidth, DisplayHeight), while Center,
 * ViewCenter, ViewSize and the two matrices can be set.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Render;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using System.Drawing;


namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Provides a mechanism for managing a <see cref="vdViewport"/> entity.
    /// </summary>
    [ComVisible(true), Guid("D09CCF47-C8A5-4316-9F48-08E75C81435F")]
    public interface IvdViewport : IvdFigure
    {
        #region Methods

        /// <summary>
        /// Takes a vdHandle, while the ClipObj property below takes the curve itself.
        /// </summary>
        void SetClipHandle(vdHandle handle);

        void ZoomAll();

        void ZoomExtents();

        /// <summary>
        /// The only zoom method with a result, a bool, so a caller can detect when it does nothing.
        /// </summary>
        bool ZoomPrevious();

        void ZoomScale(double scalefactor);

        void ZoomWindow(gPoint w1, gPoint w2);

        #endregion

        #region Properties

        Color BkColorEx { get; set; }

        gPoint Center { get; set; }

        vdCurve ClipObj { get; set; }

        double FocalLength { get; set; }

        /// <summary>
        /// Holds a StringArray, the same type as VisibleLayerList further down.
        /// </summary>
        StringArray FrozenLayerList { get; set; }

        double Height { get; set; }

        double LensAngle { get; set; }

        vdRender.VdConstPerspectiveMod PerspectiveMod { get; set; }

        vdRender.Mode RenderMode { get; set; }

        vdSectionClips Sections { get; }

        bool ShowHidenEdges { get; set; }

        /// <summary>
        /// Read-only here, unlike ViewCenter and ViewSize.
        /// </summary>
        double TwistAngle { get; }

        gPoint ViewCenter { get; set; }

        Vector ViewDir { get; }

        bool ViewMaximized { get; set; }

        double ViewportScale { get; }

        double ViewSize { get; set; }

        double Width { get; set; }

        /// <summary>
        /// Two separate matrices are exposed, one to user space and one to view space; both are
        /// settable.
        /// </summary>
        Matrix World2UserMatrix { get; set; }

        Matrix World2ViewMatrix { get; set; }

        /// <summary>
        /// Display sizes are read-only ints, while the viewport Width and Height are settable
        /// doubles.
        /// </summary>
        int DisplayWidth { get; }

        int DisplayHeight { get; }

        bool ShowUCSAxis { get; set; }

        MiviTro.Render.vdRender Render { get; }


        Color BkGradientColor { get; set; }

        double BkGradientAngle { get; set; }

        /// <summary>
        /// A method rather than a property.
        /// </summary>
        vdLayout OwnerLayout();

        gPoints ClipBoundaryPoints { get; }

        Color EdgeColor { get; set; }

        bool GridMode { get; set; }

        /// <summary>
        /// Grid spacing is set per axis, and snap spacing works the same way through SnapSpaceX and
        /// SnapSpaceY.
        /// </summary>
        double GridSpaceX { get; set; }

        double GridSpaceY { get; set; }

        vdRender.GridDrawingStyle GridStyle { get; set; }

        bool OrthoMode { get; set; }

        vdRender.OrthoModeAxisEnum OrthoModeAxis { get; set; }

        bool PolarTrackLock { get; set; }

        bool PolarTrackInfinityLineDraw { get; set; }

        bool PolarTrack { get; set; }

        double PolarTrackAngle { get; set; }

        double SnapAngle { get; set; }

        gPoint SnapBase { get; set; }

        vdRender.VdConstSnapIso SnapIso { get; set; }

        bool SnapMode { get; set; }

        double SnapSpaceX { get; set; }

        double SnapSpaceY { get; set; }

        vdRender.VdConstSnapStyle SnapStyle { get; set; }

        bool IsOn { get; set; }

        bool IgnoreFrozenLayers { get; set; }

        /// <summary>
        /// Gets or sets the mouse elevation used when QuadView is On.
        /// </summary>
        /// <remarks>
        /// This property takes effect only if the viewport's <see cref="vdViewport.PerspectiveMod"/>=Isometric or UserDefined.
        /// </remarks>
        double MouseElevation { get; set; }

        vdViewport.ViewportVisibilityLogicFlag ViewportVisibilityLogic { get; set; }

        /// <summary>
        /// A read-only list of handles, unlike the settable VisibleLayerList of strings.
        /// </summary>
        vdHandleList VisibleFigures { get; }

        StringArray VisibleLayerList { get; set; }

        vdDocument.ShareListsEnum ShareLists { get; set; }

        /// <summary>
        /// The snap flags use a separate enum from SnapStyle and SnapIso.
        /// </summary>
        vdRender.SnapModeFlags SnapModeAffect { get; set; }

        #endregion

    }
}
