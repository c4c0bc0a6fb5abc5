/*
 * Draws a measured grid with coordinate labels over a render's view and keeps its settings as an
 * undoable, serializable object. Property setters share one pattern: an equal value returns early,
 * RaiseOnBeforeModify can cancel, AddHistory records the value, and RaiseOnAfterModify follows.
 * StartRendering adds the visible view area to the render's drawing extents. BeforeRendering or
 * AfterRendering, chosen by DrawBefore, then call PureDraw and DrawMeasuredGrid, which picks a
 * spacing with GetSpace and hatches minor and major lines inside a clip polygon in user
 * coordinates. While major lines are drawn, patline_OnDrawLine adds one label per line and reads
 * the text style that DrawMeasuredGrid leaves in activeTextStyle for the length of the call.
 */
using System;
using System.Drawing;
using System.Globalization;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Windows.Forms;
using MiviTro.Actions;
using MiviTro.DrawElements;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using Constants = MiviTro.Professional.Constants;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Exposed to COM through IGridMeasured only; ClassInterfaceType.None stops a class interface
    /// from being generated.
    /// </summary>
    [ComVisible(true), ClassInterface(ClassInterfaceType.None),
    ComDefaultInterface(typeof(IGridMeasured)), Guid("E3390B16-0114-4f21-A8B9-3896C4BB9108")]
    public sealed class GridMeasured : vdBaseObject, IGridMeasured
    {
        public const string classname = "GridMeasured";
        /// <summary>
        /// Specify the placement of the x and y coords in each grid line.
        /// </summary>
        [ComVisible(true)]
        [TypeConverter(typeof(EnumTypeConverter)), Editor(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public enum GridMeasuredValuesPlacementFlag
        {
            /// <summary>
            /// Left top.
            /// </summary>
            LeftTop = 0,

            /// <summary>
            /// Left bottom.
            /// </summary>
            LeftBottom = 1,

            /// <summary>
            /// Right top.
            /// </summary>
            RightTop = 2,

            /// <summary>
            /// Right bottom.
            /// </summary>
            RightBottom = 3
        }

        /// <summary>
        /// Locked spacing in drawing units. When above zero, GetSpace uses it as the lower bound in
        /// place of MinGridLineDistance; zero means no lock.
        /// </summary>
        private double mLockGridLineDistanceInDU;
        private bool mViewOnlyInUCS;
        private vdColor mGridColor;
        /// <summary>
        /// Color.Empty means DrawMeasuredGrid draws no minor lines.
        /// </summary>
        private Color mGridColorMinor = Color.Empty;
        private bool mVisible;
        private bool mDisplayText = true;
        private vdTextstyle mTextStyle;
        private vdColor mTextColor;
        /// <summary>
        /// 255 is opaque; DrawMeasuredGrid and the label handler ignore this value and draw opaque
        /// when DrawBefore is true.
        /// </summary>
        private byte mAlphaBlending = 255;
        private MiviTro.Professional.Constants.VdConstLineWeight mLineWeight;
        private MiviTro.Professional.Constants.VdConstLineWeight mLineWeightMinor;
        /// <summary>
        /// GetSpace scales mGridMeasuredSpaces by 1, then by this value, then by its square, and so
        /// on, until a spacing fits.
        /// </summary>
        private double mGridMeasuredSpaceMultiplier = 10;
        private double[] mGridMeasuredSpaces = new double[] { 0.1, 0.25, 0.5 };
        private bool mGridMeasuredDrawBefore = true;
        private GridMeasuredValuesPlacementFlag mGridMeasuredValuesPlacement = GridMeasuredValuesPlacementFlag.LeftBottom;
        /// <summary>
        /// Anchor shared by every pattern line and by the label handler's transform, so lines and
        /// label values stay in step.
        /// </summary>
        private gPoint hatchOrigin = new gPoint();
        /// <summary>
        /// Text height, text gap and minimum line distance are kept in device millimeters and
        /// converted to drawing units for each render.
        /// </summary>
        private ushort textheightDeviceMillimeters = 3;
        private ushort textgapDeviceMillimeters = 1;
        private ushort mMinGridLineDistanceDeviceMillimeters = 50;
        /// <summary>
        /// Empty means labels are formatted with the document's LUnits and not with a numeric
        /// format string.
        /// </summary>
        private string mFormat = string.Empty;
        /// <summary>
        /// Set only for the length of DrawMeasuredGrid so patline_OnDrawLine can read the resolved
        /// text style; reset to null afterwards.
        /// </summary>
        private vdTextstyle activeTextStyle;

        public GridMeasured()
        {
        }

        /// <summary>
        /// Setting the owner at construction matters because visibility, UCS matrices and
        /// LockGridLineDistanceToCurrentView all look up Owner as an IvdRenderingView.
        /// </summary>
        internal GridMeasured(vdBaseObject owner)
        {
            InternalSetOwner(owner);
        }

        /// <summary>
        /// The text style is disposed only when this object has no owner; an owned instance leaves
        /// the style alive.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();

            if (Owner != null)
                return;

            if (mTextStyle != null)
                mTextStyle.Dispose();
            mTextStyle = null;
        }

        /// <summary>
        /// Set the spacing between measured grid lines.
        /// </summary>
        /// <param name="MinumLogicalSpaces"> Represents an array with three elements. Each element represents a multiplier value for the SpaceMultiplier.
        /// The space will be calculated as space = SpaceMultiplier * MinumLogicalSpaces[i].</param>
        /// <param name="SpaceMultiplier">The multiplier value. for example if MinumLogicalSpaces[0] = 0.1, MinumLogicalSpaces[1] = 0.25, MinumLogicalSpaces[2] = 0.5 and SpaceMultiplier is 10, all acceptable measured spaces, in drawing units will be 
        /// 1(0.1*10),2.5(0.25*10),5(0.5*10),10(0.1*10*10),25(0.25*10*10),50(0.5*10*10),100(0.1*10*10*10),250(0.25*10*10*10),500(0.5*10*10*10),... etc.</param>
        public void SetMeasuredSpaceParameters(double[] MinumLogicalSpaces, double SpaceMultiplier)
        {
            // The caller's array is stored as given, not copied, so later changes to it affect
            // GetSpace; null falls back to { 0.1, 0.25, 0.5 }.
            mGridMeasuredSpaces = MinumLogicalSpaces;
            if (mGridMeasuredSpaces == null)
                mGridMeasuredSpaces = new double[] { 0.1, 0.25, 0.5 };

            // A negative multiplier is made positive and zero becomes 10, e.g. -5 gives 5.
            mGridMeasuredSpaceMultiplier = System.Math.Abs(SpaceMultiplier);
            if (mGridMeasuredSpaceMultiplier == 0.0)
                mGridMeasuredSpaceMultiplier = 10;
        }

        /// <summary>
        /// When true, IsVisible draws the grid only if the combined view and user matrix passes its
        /// plane test.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ViewOnlyInUCS")]
        [GlobalizedDescription(" Get/Set a value that represents if the grid will be displayed on View planes other than Current User Co-ordinate system.")]
        public bool ViewOnlyInUCS
        {
            get { return mViewOnlyInUCS; }
            set
            {
                // An equal value returns before any event or history entry; the other guarded
                // setters below work the same way.
                if (ViewOnlyInUCS.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("ViewOnlyInUCS", value))
                    return;
                AddHistory("ViewOnlyInUCS", value);
                mViewOnlyInUCS = value;
                RaiseOnAfterModify("ViewOnlyInUCS");
            }
        }

        /// <summary>
        /// Besides hiding labels, false turns off the label margins in DrawMeasuredGrid and makes a
        /// locked spacing use a 2 mm text floor.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("DisplayText")]
        [GlobalizedDescription("Get/Set a value that represents if the X and Y text values will be dispalyed.")]
        public bool DisplayText
        {
            get { return mDisplayText; }
            set
            {
                if (DisplayText.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("DisplayText", value))
                    return;
                AddHistory("DisplayText", value);
                mDisplayText = value;
                RaiseOnAfterModify("DisplayText");
            }
        }

        /// <summary>
        /// Null here makes DrawMeasuredGrid fall back to the document's active text style, or
        /// create a default one.
        /// </summary>
        [NeedRedraw]
        [TypeConverter(typeof(TextstyleTypeConverterNoExpand))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("TextStyle")]
        [GlobalizedDescription("Get/Set the selected textstyle.")]
        public vdTextstyle TextStyle
        {
            get { return mTextStyle; }
            set
            {
                if (TextStyle == value)
                    return;
                if (!RaiseOnBeforeModify("TextStyle", value))
                    return;
                AddHistory("TextStyle", value);
                // The replaced style is disposed before the new one is stored, so any other holder
                // of the old instance is left with a disposed style.
                if (mTextStyle != null)
                    mTextStyle.Dispose();
                mTextStyle = value;
                RaiseOnAfterModify("TextStyle");
            }
        }

        /// <summary>
        /// Cast to int and passed to SetLwWidth for the major line pen; LineWeightMinor does the
        /// same for minor lines.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LineWeight")]
        [GlobalizedDescription("Get/Set The LineWeight of the object.")]
        public MiviTro.Professional.Constants.VdConstLineWeight LineWeight
        {
            set
            {
                if (LineWeight.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("LineWeight", value))
                    return;
                AddHistory("LineWeight", value);
                mLineWeight = value;
                RaiseOnAfterModify("LineWeight");
            }
            get { return mLineWeight; }
        }

        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LineWeightMinor")]
        [GlobalizedDescription("Get/Set The LineWeight of the for the minor grid lines.")]
        public MiviTro.Professional.Constants.VdConstLineWeight LineWeightMinor
        {
            set
            {
                if (LineWeightMinor.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("LineWeightMinor", value))
                    return;
                AddHistory("LineWeightMinor", value);
                mLineWeightMinor = value;
                RaiseOnAfterModify("LineWeightMinor");
            }
            get { return mLineWeightMinor; }
        }

        /// <summary>
        /// Get/Set the AlphaBlending value for the selected GridColor.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("AlphaBlending")]
        [GlobalizedDescription("Get/Set the AlphaBlending value for the selected GridColor.")]
        public byte AlphaBlending
        {
            get { return mAlphaBlending; }
            set
            {
                // There is no equality check here, so setting the current value still raises
                // events and adds history.
                if (!RaiseOnBeforeModify("AlphaBlending", value))
                    return;
                AddHistory("AlphaBlending", value);
                mAlphaBlending = value;
                RaiseOnAfterModify("AlphaBlending");
            }
        }

        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("TextColor")]
        [GlobalizedDescription("Get/Set the vdColor object that the texts will be drawn with.")]
        public vdColor TextColor
        {
            get
            {
                // Created on first read and owned by this object, so the getter never returns
                // null.
                if (mTextColor == null)
                {
                    mTextColor = new vdColor();
                    mTextColor.InternalSetOwner(this);
                }
                return mTextColor;
            }
            set
            {
                if (!RaiseOnBeforeModify("TextColor", value))
                    return;
                AddHistory("TextColor", value);
                // Values are copied into the owned instance, so the reference held by this object
                // never changes.
                TextColor.CopyFrom(value);
                RaiseOnAfterModify("TextColor");
            }
        }

        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Visible")]
        [GlobalizedDescription("Get/Set a value that represents if the grid is visible.")]
        public bool Visible
        {
            get { return mVisible; }
            set
            {
                if (Visible.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("Visible", value))
                    return;
                AddHistory("Visible", value);
                mVisible = value;
                RaiseOnAfterModify("Visible");
            }
        }

        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("GridColor")]
        [GlobalizedDescription("Get/Set the color used to draw the grid.")]
        public vdColor GridColor
        {
            get
            {
                // Created lazily and owned by this object, like TextColor.
                if (mGridColor == null)
                {
                    mGridColor = new vdColor();
                    mGridColor.InternalSetOwner(this);
                }
                return mGridColor;
            }
            set
            {
                if (!RaiseOnBeforeModify("GridColor", value))
                    return;
                AddHistory("GridColor", value);
                // Copies into the owned color; DrawMeasuredGrid reads its SystemColor for the
                // major line pen.
                GridColor.CopyFrom(value);
                RaiseOnAfterModify("GridColor");
            }
        }

        /// <summary>
        /// Assigning Color.Empty turns minor lines off; any other value draws them every space / 5.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("GridColorMinor")]
        [GlobalizedDescription("Get/Set the color used to draw the minor grid lines.")]
        public Color GridColorMinor
        {
            get { return mGridColorMinor; }
            set
            {
                if (!RaiseOnBeforeModify("GridColorMinor", value))
                    return;
                AddHistory("GridColorMinor", value);
                mGridColorMinor = value;
                RaiseOnAfterModify("GridColorMinor");
            }
        }

        /// <summary>
        /// Chooses whether BeforeRendering or AfterRendering draws the grid; true also forces lines
        /// and labels to full opacity.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("DrawBefore")]
        [GlobalizedDescription("Get/Set a value that represents if the grid will be drawn before or after basic entities rendering.")]
        public bool DrawBefore
        {
            get { return mGridMeasuredDrawBefore; }
            set
            {
                if (DrawBefore.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("DrawBefore", value))
                    return;
                AddHistory("DrawBefore", value);
                mGridMeasuredDrawBefore = value;
                RaiseOnAfterModify("DrawBefore");
            }
        }

        /// <summary>
        /// Decides which sides of the view lose a margin for labels and at which end of each line
        /// the label is placed.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Placement")]
        [GlobalizedDescription("Get/Set a value that represents the sides where the x and y coordinates will be drawn.")]
        public GridMeasuredValuesPlacementFlag Placement
        {
            get { return mGridMeasuredValuesPlacement; }
            set
            {
                if (Placement.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("Placement", value))
                    return;
                AddHistory("Placement", value);
                mGridMeasuredValuesPlacement = value;
                RaiseOnAfterModify("Placement");
            }
        }

        /// <summary>
        /// Labels are drawn AlignToView at this size; GetSpace scales it by 1.15 as the floor for a
        /// locked spacing.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("TextSize")]
        [GlobalizedDescription("Get/Set the height in device milimeters that all texts of the grid will be use.")]
        public ushort TextSize
        {
            get { return textheightDeviceMillimeters; }
            set
            {
                if (TextSize.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("TextSize", value))
                    return;
                AddHistory("TextSize", value);
                textheightDeviceMillimeters = value;
                RaiseOnAfterModify("TextSize");
            }
        }

        /// <summary>
        /// Converted to drawing units both for the margin padding and for the offset of each label
        /// from its line end.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("TextGap")]
        [GlobalizedDescription("Get/Set the gap in device milimeters between text and grid lines.")]
        public ushort TextGap
        {
            get
            {
                return textgapDeviceMillimeters;
            }
            set
            {
                if (TextGap.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("TextGap", value))
                    return;
                AddHistory("TextGap", value);
                textgapDeviceMillimeters = value;
                RaiseOnAfterModify("TextGap");
            }
        }

        /// <summary>
        /// Ignored by GetSpace while LockGridLineDistance is above zero.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("MinGridLineDistance")]
        [GlobalizedDescription("Get/Set the minimun distance between horizontal or vertical grid lines in device milimeters.")]
        public ushort MinGridLineDistance
        {
            set
            {
                if (MinGridLineDistance.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("MinGridLineDistance", value))
                    return;
                AddHistory("MinGridLineDistance", value);
                mMinGridLineDistanceDeviceMillimeters = value;
                RaiseOnAfterModify("MinGridLineDistance");
            }
            get
            {
                return mMinGridLineDistanceDeviceMillimeters;
            }
        }

        /// <summary>
        /// Applied with the invariant culture; a format that throws falls back to LUnits
        /// formatting.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("NumericFormat")]
        [GlobalizedDescription("Get/Set a string that used to convert the double values into formated strings.")]
        public string NumericFormat
        {
            set
            {
                if (NumericFormat.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("NumericFormat", value))
                    return;
                AddHistory("NumericFormat", value);
                mFormat = value;
                RaiseOnAfterModify("NumericFormat");
            }
            get
            {
                return mFormat;
            }
        }

        /// <summary>
        /// A negative value locks to the spacing the current view would use; zero clears the lock.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LockGridLineDistance")]
        [GlobalizedDescription("Lock the grid line distance with the specified value in Drawing Units.")]
        public double LockGridLineDistance
        {
            set
            {
                if (!RaiseOnBeforeModify("LockGridLineDistance", value))
                    return;
                AddHistory("LockGridLineDistance", value);
                // History records the negative value as passed, before the lock is resolved to a
                // real spacing.
                if (value < 0)
                    LockGridLineDistanceToCurrentView();
                else
                    mLockGridLineDistanceInDU = value;
                RaiseOnAfterModify("LockGridLineDistance");
            }
            get
            {
                return mLockGridLineDistanceInDU;
            }
        }

        /// <summary>
        /// Most values pass through the public setters, so each raises modify events and history on
        /// this object.
        /// </summary>
        internal void CopyFrom(GridMeasured from)
        {
            // The source's spacing array is shared by reference, not copied.
            SetMeasuredSpaceParameters(from.mGridMeasuredSpaces, from.mGridMeasuredSpaceMultiplier);

            // Assigned to the field directly, so both objects share one style and the setter does
            // not dispose the current one.
            mTextStyle = from.TextStyle;
            TextColor = from.TextColor;
            GridColor = from.GridColor;
            DrawBefore = from.DrawBefore;
            Visible = from.Visible;
            Placement = from.Placement;
            TextSize = from.TextSize;
            TextGap = from.TextGap;
            MinGridLineDistance = from.MinGridLineDistance;
            NumericFormat = from.NumericFormat;
            DisplayText = from.DisplayText;
            ViewOnlyInUCS = from.ViewOnlyInUCS;
            LineWeight = from.LineWeight;
            AlphaBlending = from.AlphaBlending;
            LockGridLineDistance = from.LockGridLineDistance;
        }

        /// <summary>
        /// Tries the custom format with the invariant culture; any exception is swallowed and
        /// LUnits formats the value with precision argument 1, using a fresh LUnits when there is
        /// no document.
        /// </summary>
        string FormatMeasuredValues(double value, LUnits.LZeroSuppression zeros)
        {
            if (mFormat != "")
            {
                try
                {
                    return value.ToString(mFormat, CultureInfo.InvariantCulture);
                }
                catch
                {
                }
            }
            return (Document != null ? Document.lunits : new LUnits()).FormatDecimalPrecision(value, 1, zeros);
        }

        /// <summary>
        /// Converts millimeters to pixels with DpiY / 25.4, takes the length of a vertical pixel
        /// vector mapped through Pixel2ViewMatrix, then applies print preview scale and, when
        /// requested, the viewport scale. For example, 3 mm at 96 DPI is about 11.34 pixels before
        /// mapping.
        /// </summary>
        double DeviceMillimetersToDrawingUnits(vdRender render, bool usevportscale, double LengthInMM)
        {
            double PrintPreviewScale = render.PrintPreviewScaleOverAll;
            double VportScale = 1;
            if (usevportscale)
                VportScale = render.VportScaleMultiplier;
            double LengthInPixel = LengthInMM * render.DpiY / 25.4;
            Vector pixelvector = new Vector(0, LengthInPixel, 0.0);
            render.Pixel2ViewMatrix.TransformVector(pixelvector, false);
            return pixelvector.Length * PrintPreviewScale * VportScale;
        }

        /// <summary>
        /// Inverse of the conversion above: drawing units divided by PixelSize give pixels, and
        /// pixels give millimeters through DpiY and 25.4. For example, 10 units at pixel size 0.1
        /// and 96 DPI give 100 px, about 26.46 mm, before the optional print preview division.
        /// </summary>
        double DrawingUnitsToDeviceMillimeters(vdRender render, bool usePrintPreviewScale, double LengthInDU)
        {
            double pixelsize = render.PixelSize;
            double dpiY = render.DpiY;
            double PrintPreviewScale = render.PrintPreviewScaleOverAll;
            if (!usePrintPreviewScale)
                PrintPreviewScale = 1;

            // 25.4 mm = 1 inch
            return 25.4 * (LengthInDU / pixelsize) / dpiY / PrintPreviewScale;
        }

        /// <summary>
        /// Leaves the lock unchanged when Owner is not a rendering view or has no render.
        /// </summary>
        private void LockGridLineDistanceToCurrentView()
        {
            vdRender render = null;
            IvdRenderingView view = Owner as IvdRenderingView;
            if (view != null)
                render = view.Render;
            // GetSpace still honors an existing positive lock, so locking again while already
            // locked gives a spacing no smaller than the old lock.
            if (render != null)
                mLockGridLineDistanceInDU = GetSpace(render);
        }

        /// <summary>
        /// Finds the smallest candidate spacing, scanned in array order, that is at least the
        /// minimum line distance. With the default spaces and a minimum of 7 units, pass 1 tries
        /// 0.1, 0.25 and 0.5, pass 2 tries 1, 2.5 and 5, and pass 3 returns 10.
        /// </summary>
        double GetSpace(vdRender _render)
        {
            vdRender render = _render;
            double minLineDistance = DeviceMillimetersToDrawingUnits(render, true, mMinGridLineDistanceDeviceMillimeters);

            // A lock replaces MinGridLineDistance outright, but is raised if needed so the spacing
            // is never shorter than 1.15 times the text height; that floor is 2 mm when text is
            // hidden or sized zero.
            if (mLockGridLineDistanceInDU > 0)
            {
                double locktextsize = textheightDeviceMillimeters * 1.15;
                if (locktextsize == 0 || !DisplayText)
                    locktextsize = 2;
                minLineDistance = System.Math.Max(mLockGridLineDistanceInDU, DeviceMillimetersToDrawingUnits(render, true, locktextsize));
            }

            double space = 0;
            double mutliplier = 1;
            // The multiplier grows after every pass, so the loop ends once some scaled candidate
            // reaches minLineDistance.
            while (space == 0)
            {
                for (int i = 0; i < mGridMeasuredSpaces.Length; i++)
                {
                    double minumSpace = mGridMeasuredSpaces[i] * mutliplier;
                    // A candidate equal within length tolerance counts as fitting, so rounding
                    // does not push the choice to the next larger step.
                    if (minumSpace > minLineDistance || Globals.AreEqualLength(minumSpace, minLineDistance))
                    {
                        space = minumSpace;
                        break;
                    }
                }
                mutliplier = mutliplier * mGridMeasuredSpaceMultiplier;
            }

            if (space == 0)
                return 0.0;

            return space;
        }

        /// <summary>
        /// Hidden grids are never drawn. Without ViewOnlyInUCS every view shows the grid; with it,
        /// the combined view-to-world and world-to-user matrix must have a unit-length normalized Z
        /// direction and an X direction at 2D angle zero.
        /// </summary>
        bool IsVisible(vdRender render)
        {
            if (!Visible) return false;
            if (!ViewOnlyInUCS)
                return true;

            // A default Matrix is used when the owner is not a rendering view.
            Matrix UW = new Matrix();
            IvdRenderingView owner = Owner as IvdRenderingView;
            if (owner != null)
                UW = owner.World2UserMatrix;
            Matrix wtmp = render.View2Worldmatrix;
            Matrix CM = wtmp * UW;

            Vector zdir = new Vector(CM.Zdir);
            zdir.Normalize();
            double viewangle = CM.Xdir.Angle2DDirection();
            return zdir.isUnitLength() && Globals.AreEqualAngle(viewangle, 0); // only plane!
        }

        /// <summary>
        /// The four clip corners go through ViewToRealUCSPoint into user coordinates, are mapped
        /// back to world with the inverse of World2UserMatrix, and are added to DrawingExtents so
        /// the extents cover the area the grid fills.
        /// </summary>
        internal void StartRendering(vdRender render)
        {
            if (!IsVisible(render)) return;
            Matrix UW = new Matrix();
            IvdRenderingView owner =  Owner as IvdRenderingView;
            if (owner != null)
                UW = owner.World2UserMatrix;
            Matrix wtmp = render.View2Worldmatrix;
            Matrix WU = UW.GetInvertion();
            Box viewbox = render.ClipBounds.ToBox();
            gPoints polygonview = new gPoints();
            polygonview.Add(vdLayout.ViewToRealUCSPoint(viewbox.Min, wtmp, UW, 0));
            polygonview.Add(vdLayout.ViewToRealUCSPoint(viewbox.UpperLeft, wtmp, UW, 0));
            polygonview.Add(vdLayout.ViewToRealUCSPoint(viewbox.Max, wtmp, UW, 0));
            polygonview.Add(vdLayout.ViewToRealUCSPoint(viewbox.LowerRight, wtmp, UW, 0));
            WU.Transform(polygonview);
            render.DrawingExtents.AddPoints(polygonview);
        }

        /// <summary>
        /// Exactly one of BeforeRendering and AfterRendering draws, chosen by DrawBefore, so a pass
        /// that calls both draws the grid once.
        /// </summary>
        internal void BeforeRendering(vdRender render)
        {
            if (!DrawBefore) return;
            PureDraw(render);
        }

        internal void AfterRendering(vdRender render)
        {
            if (DrawBefore) return;
            PureDraw(render);
        }

        /// <summary>
        /// Supplies the document's active text style as the fallback for labels and the owner's
        /// World2UserMatrix for placing the grid.
        /// </summary>
        void PureDraw(vdRender render)
        {
            if (!IsVisible(render)) return;
            Matrix UW = new Matrix();
            vdTextstyle tstyle = null;
            if (Document != null)
                tstyle = Document.ActiveTextStyle;
            IvdRenderingView owner = Owner as IvdRenderingView;
            if (owner != null)
                UW = owner.World2UserMatrix;
            DrawMeasuredGrid(render, UW, tstyle);
        }

        void DrawMeasuredGrid(vdRender render, Matrix World2UserMatrix, vdTextstyle DefaultTextStyle)
        {
            // Each Enable call returns the previous state, kept so the method can restore every
            // flag and the palette at its end.
            bool dv = render.EnableDepthBuffer(false);
            bool bv = render.EnableBufferId(false);
            bool lv = render.EnableLighting(false);
            bool cv = render.EnableColorBuffer(true);
            vdRender.ColorDisplay renderColorPalette = render.ColorPalette;
            render.ColorPalette = vdRender.ColorDisplay.TrueColor;
            Matrix U2W = World2UserMatrix.GetInvertion();
            Matrix w = render.View2Worldmatrix;
            // Labels and their margins are produced only when this quaternion, built from
            // user-to-world times the current matrix, is a unit quaternion and DisplayText is on.
            Quaternion q = new Quaternion(U2W * render.CurrentMatrix);
            bool Render3D = q.IsUnitQuaternion() && DisplayText;

            // Style order: this object's TextStyle, then the given default, then a newly created
            // default style assigned through the TextStyle setter, which raises modify events and
            // history.
            activeTextStyle = TextStyle;
            if (activeTextStyle == null)
            {
                if (DefaultTextStyle != null)
                    activeTextStyle = DefaultTextStyle;
                else
                {
                    TextStyle = new vdTextstyle(grTextStyle.GetDefaultRes());
                    activeTextStyle = TextStyle;
                }
            }

            grTextStyle tsr = activeTextStyle.GrTextStyle;
            // A scale factor, not a height: the text height in drawing units divided by the font
            // Ascent, so base text box widths times it give widths in drawing units.
            double textsize = DeviceMillimetersToDrawingUnits(render, false, textheightDeviceMillimeters) / tsr.Ascent;
            double textgap = DeviceMillimetersToDrawingUnits(render, false, textgapDeviceMillimeters);
            double space = GetSpace(render);
            // A zero spacing skips all drawing, but the render state below is still restored.
            if (space != 0)
            {
                grPatternLine patline = new grPatternLine();
                Box worldClipBox = render.ClipBounds.ToBox();
                // For a viewport, the viewport render's clip bounds are used, moved into this
                // render's space by the current matrix.
                if (render.OwnerObject is vdViewport)
                {
                    worldClipBox = (render.OwnerObject as vdViewport).Render.ClipBounds.ToBox();
                    worldClipBox.TransformBy(render.CurrentMatrix);
                }

                // The clip corners in user coordinates, closed into a polygon, bound every hatch
                // line drawn below.
                gPoints polygonClip = new gPoints();
                polygonClip.Add(vdLayout.ViewToRealUCSPoint(worldClipBox.Min, w, World2UserMatrix, 0));
                polygonClip.Add(vdLayout.ViewToRealUCSPoint(worldClipBox.UpperLeft, w, World2UserMatrix, 0));
                polygonClip.Add(vdLayout.ViewToRealUCSPoint(worldClipBox.Max, w, World2UserMatrix, 0));
                polygonClip.Add(vdLayout.ViewToRealUCSPoint(worldClipBox.LowerRight, w, World2UserMatrix, 0));
                polygonClip.makeClosed();

                if (Render3D)
                {

                    Box extraLinesbounds = polygonClip.GetBox();
                    double maxleft = 0;
                    // Snaps the start to a multiple of space with %, which keeps the sign in C#:
                    // -23 with space 10 starts at -20, and 23 starts at 20.
                    double coord = extraLinesbounds.Min.x - extraLinesbounds.Min.x % space;
                    //find the bounds for text placement.
                    do
                    {
                        String tmpStr = FormatMeasuredValues(coord, LUnits.LZeroSuppression.DecimalTrailing);
                        // X-value labels sit on vertical lines and are rotated with them, so their
                        // widths use up vertical room; maxleft therefore trims Y below, while
                        // maxheight from the Y labels trims X.
                        maxleft = System.Math.Max(maxleft, tsr.GetBaseTextBox(tmpStr, null).Width);
                        coord += space;
                    } while (coord <= extraLinesbounds.Max.x);

                    double maxheight = 0;
                    coord = extraLinesbounds.Min.y - extraLinesbounds.Min.y % space;
                    do
                    {
                        String tmpStr = FormatMeasuredValues(coord, LUnits.LZeroSuppression.DecimalTrailing);
                        maxheight = System.Math.Max(maxheight, tsr.GetBaseTextBox(tmpStr, null).Width);
                        coord += space;
                    } while (coord <= extraLinesbounds.Max.y);

                    // Converts base text widths to drawing units and adds a gap on both sides of
                    // the label band.
                    maxleft *= textsize;
                    maxheight *= textsize;
                    maxleft += 2 * textgap;
                    maxheight += 2 * textgap;
                    // Labels come only from this handler, which is attached only in this branch,
                    // so without Render3D only lines are drawn.
                    patline.OnDrawLine += new grPatternLine.DrawLine(patline_OnDrawLine);
                    // Each placement trims the two sides where labels go; LeftBottom, for example,
                    // raises Min.x by maxheight and Min.y by maxleft.
                    switch (mGridMeasuredValuesPlacement)
                    {
                        case GridMeasuredValuesPlacementFlag.LeftTop:
                            worldClipBox.Min.x += maxheight;
                            worldClipBox.Max.y -= maxleft;
                            break;
                        case GridMeasuredValuesPlacementFlag.LeftBottom:
                            worldClipBox.Min.x += maxheight;
                            worldClipBox.Min.y += maxleft;
                            break;
                        case GridMeasuredValuesPlacementFlag.RightTop:
                            worldClipBox.Max.x -= maxheight;
                            worldClipBox.Max.y -= maxleft;
                            break;
                        case GridMeasuredValuesPlacementFlag.RightBottom:
                            worldClipBox.Max.x -= maxheight;
                            worldClipBox.Min.y += maxleft;
                            break;
                    }
                    // The clip polygon is rebuilt from the trimmed box so lines end where the
                    // label band begins.
                    polygonClip = new gPoints();
                    polygonClip.Add(vdLayout.ViewToRealUCSPoint(worldClipBox.Min, w, World2UserMatrix, 0));
                    polygonClip.Add(vdLayout.ViewToRealUCSPoint(worldClipBox.UpperLeft, w, World2UserMatrix, 0));
                    polygonClip.Add(vdLayout.ViewToRealUCSPoint(worldClipBox.Max, w, World2UserMatrix, 0));
                    polygonClip.Add(vdLayout.ViewToRealUCSPoint(worldClipBox.LowerRight, w, World2UserMatrix, 0));
                    polygonClip.makeClosed();
                }

                // Lines are generated in user coordinates, so U2W is pushed here and popped after
                // both families are drawn.
                render.PushMatrix(U2W);
                byte ablending = AlphaBlending;
                if (DrawBefore) ablending = 255;
                vdGdiPenStyle pens = null;
                // Minor lines are drawn first so major lines land on top; with space 10 the minor
                // spacing is 2.
                if (GridColorMinor != Color.Empty)
                {
                    grPatternLine minorGridView = new grPatternLine();
                    pens = new vdGdiPenStyle(GridColorMinor, ablending);
                    pens.SetLwWidth((int)LineWeightMinor, null);
                    render.PushPenstyle(pens);
                    // Angle HALF_PI with an X offset draws the vertical family and angle 0 with a
                    // Y offset the horizontal one, both anchored at hatchOrigin.
                    minorGridView.Angle = Globals.HALF_PI;
                    minorGridView.Offset = new gPoint(space / 5, 0);
                    grHatch.DrawPatternLineForBoundary(render, hatchOrigin, minorGridView, polygonClip);

                    minorGridView.Angle = 0.0;
                    minorGridView.Offset = new gPoint(0 , space / 5);
                    grHatch.DrawPatternLineForBoundary(render, hatchOrigin, minorGridView, polygonClip);

                    render.PopPenstyle();
                }

                // The major pen uses GridColor with the same alpha rule; only lines drawn with
                // patline fire the label handler.
                pens = new vdGdiPenStyle(GridColor.SystemColor, ablending);
                pens.SetLwWidth((int)LineWeight, null);
                render.PushPenstyle(pens);


                patline.Angle = Globals.HALF_PI;
                patline.Offset = new gPoint(space, 0);
                grHatch.DrawPatternLineForBoundary(render, hatchOrigin, patline, polygonClip);

                patline.Angle = 0.0;
                patline.Offset = new gPoint(0, space);
                grHatch.DrawPatternLineForBoundary(render, hatchOrigin, patline, polygonClip);

                render.PopPenstyle();
                render.PopMatrix();
                // Removing a new delegate of the same method and target detaches the handler added
                // above; if it was never added, the removal does nothing.
                patline.OnDrawLine -= new grPatternLine.DrawLine(patline_OnDrawLine);
            }
            // Clears the shared style so it is not kept between frames, then restores the saved
            // palette and render flags.
            activeTextStyle = null;
            render.ColorPalette = renderColorPalette;
            render.EnableColorBuffer(cv);
            render.EnableLighting(lv);
            render.EnableDepthBuffer(dv);
            render.EnableBufferId(bv);
        }

        /// <summary>
        /// Called for each major line segment. It rotates by the line angle and shifts to Origin
        /// plus hatchOrigin to get user coordinates for the label value, builds a fresh vdText kept
        /// out of the document's entity list, and draws it straight into the render.
        /// </summary>
        void patline_OnDrawLine(grPatternLine patternline, vdRender render, ref gPoint p1, ref gPoint p2, double DXOffset, ref bool cancel)
        {
            Matrix patlineTran = new Matrix();
            patlineTran.RotateZMatrix(patternline.Angle);
            patlineTran.TranslateMatrix(patternline.Origin + hatchOrigin);
            gPoint p1a = patlineTran.Transform(p1);
            gPoint p2a = patlineTran.Transform(p2);
            // Any nonzero angle counts as vertical; only HALF_PI and 0 are used, so vertical lines
            // show X values and horizontal lines show Y values.
            bool isVertical = patternline.Angle != 0;
            vdText text = new vdText();
            text.SetUnRegisterDocument(Document);
            text.setDocumentDefaults();
            text.Draw3DFlag = Draw3DFlagEnum.ExcludeFromList;
            text.Style = activeTextStyle;
            text.PenColor = TextColor;
            // Behind entities the label is opaque; on top of them it takes the lower of the text
            // color alpha and the grid alpha.
            if (DrawBefore)
                text.PenColor.AlphaBlending = 255;
            else
                text.PenColor.AlphaBlending = System.Math.Min(TextColor.AlphaBlending, AlphaBlending);

            // AlignToView with a size in device millimeters keeps labels at a constant on-screen
            // height at any zoom.
            text.AlignToView = true;
            text.AlignToViewSize = textheightDeviceMillimeters;
            text.VerJustify = Constants.VdConstVerJust.VdTextVerCen;
            text.Rotation = patternline.Angle;
            text.HorJustify = Constants.VdConstHorJust.VdTextHorLeft;
            // Unlike the margin gap in DrawMeasuredGrid, this gap includes the viewport scale.
            double textgap = DeviceMillimetersToDrawingUnits(render, true, textgapDeviceMillimeters);
            if (isVertical)
            {
                text.TextString = FormatMeasuredValues(p1a.x, LUnits.LZeroSuppression.DecimalTrailing);
                // On vertical lines, top placements put the label textgap beyond the p2 end,
                // left-justified, and bottom placements put it beyond the p1 end, right-justified.
                switch (mGridMeasuredValuesPlacement)
                {
                    case GridMeasuredValuesPlacementFlag.LeftTop:
                        text.InsertionPoint = p2.Polar(p1.GetAngle(p2), textgap);
                        text.HorJustify = Constants.VdConstHorJust.VdTextHorLeft;
                        break;
                    case GridMeasuredValuesPlacementFlag.LeftBottom:
                        text.InsertionPoint = p1.Polar(p2.GetAngle(p1), textgap);
                        text.HorJustify = Constants.VdConstHorJust.VdTextHorRight;
                        break;
                    case GridMeasuredValuesPlacementFlag.RightTop:
                        text.InsertionPoint = p2.Polar(p1.GetAngle(p2), textgap);
                        text.HorJustify = Constants.VdConstHorJust.VdTextHorLeft;
                        break;
                    case GridMeasuredValuesPlacementFlag.RightBottom:
                        text.InsertionPoint = p1.Polar(p2.GetAngle(p1), textgap);
                        text.HorJustify = Constants.VdConstHorJust.VdTextHorRight;
                        break;
                }
            }
            else
            {
                text.TextString = FormatMeasuredValues(p2a.y, LUnits.LZeroSuppression.DecimalTrailing);
                // On horizontal lines, left placements put the label beyond the p1 end,
                // right-justified, and right placements put it beyond the p2 end, left-justified.
                switch (mGridMeasuredValuesPlacement)
                {
                    case GridMeasuredValuesPlacementFlag.LeftTop:
                        text.InsertionPoint = p1.Polar(p2.GetAngle(p1), textgap);
                        text.HorJustify = Constants.VdConstHorJust.VdTextHorRight;
                        break;
                    case GridMeasuredValuesPlacementFlag.LeftBottom:
                        text.InsertionPoint = p1.Polar(p2.GetAngle(p1), textgap);
                        text.HorJustify = Constants.VdConstHorJust.VdTextHorRight;
                        break;
                    case GridMeasuredValuesPlacementFlag.RightTop:
                        text.InsertionPoint = p2.Polar(p1.GetAngle(p2), textgap);
                        text.HorJustify = Constants.VdConstHorJust.VdTextHorLeft;
                        break;
                    case GridMeasuredValuesPlacementFlag.RightBottom:
                        text.InsertionPoint = p2.Polar(p1.GetAngle(p2), textgap);
                        text.HorJustify = Constants.VdConstHorJust.VdTextHorLeft;
                        break;
                }
            }

            text.Draw(render);
        }

        /// <summary>
        /// Passes the document on to both owned colors after the base accepts it; a false result
        /// from the base stops before them.
        /// </summary>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;
            TextColor.SetDocument(document, isDocumentUnregister);
            GridColor.SetDocument(document, IsDocumentRegister);
            return true;
        }

        /// <summary>
        /// While this object has an owner, the colors are owned by it; when detached, the colors
        /// lose their owner too and the text style is released from its owner.
        /// </summary>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);

            vdBaseObject setOwner = (owner == null) ? null : this;
            if (mTextColor != null)
                mTextColor.InternalSetOwner(setOwner);
            if (mGridColor != null)
                mGridColor.InternalSetOwner(setOwner);
            if (mTextStyle != null && owner == null)
                mTextStyle.InternalSetOwner(null);
        }

        /// <summary>
        /// Field names here must match the strings checked in DeSerialize. Values are read through
        /// the getters, so the color getters create colors that do not exist yet.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            serializer.Serialize(DrawBefore, "DrawBefore");
            serializer.Serialize(Visible, "Visible");
            serializer.Serialize(Placement, "Placement");
            serializer.Serialize(TextSize, "TextSize");
            serializer.Serialize(TextGap, "TextGap");
            serializer.Serialize(MinGridLineDistance, "MinGridLineDistance");
            serializer.Serialize(NumericFormat, "NumericFormat");
            serializer.Serialize(TextStyle, "TextStyle");
            serializer.Serialize(TextColor, "TextColor");
            serializer.Serialize(GridColor, "GridColor");
            serializer.Serialize(DisplayText, "DisplayText");
            serializer.Serialize(ViewOnlyInUCS, "ViewOnlyInUCS");
            serializer.Serialize(LineWeight, "LineWeight");
            serializer.Serialize(AlphaBlending, "AlphaBlending");
            serializer.Serialize(LockGridLineDistance, "LockGridLineDistance");
        }

        /// <summary>
        /// Writes fields directly, without setters, so loading raises no events, adds no history
        /// and disposes nothing. The casts expect the stored types, and false is returned for any
        /// unknown field name so the caller can handle it.
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "DrawBefore")
                mGridMeasuredDrawBefore = (bool)value;
            else if (fieldname == "Visible")
                mVisible = (bool)value;
            else if (fieldname == "Placement")
                mGridMeasuredValuesPlacement = (GridMeasuredValuesPlacementFlag)value;
            else if (fieldname == "TextSize")
                textheightDeviceMillimeters = (ushort)value;
            else if (fieldname == "TextGap")
                textgapDeviceMillimeters = (ushort)value;
            else if (fieldname == "MinGridLineDistance")
                mMinGridLineDistanceDeviceMillimeters = (ushort)value;
            else if (fieldname == "NumericFormat")
                mFormat = (string)value;
            else if (fieldname == "TextStyle")
                mTextStyle = (vdTextstyle)value;
            else if (fieldname == "TextColor")
                mTextColor = (vdColor)value;
            else if (fieldname == "GridColor")
                mGridColor = (vdColor)value;
            else if (fieldname == "DisplayText")
                mDisplayText = (bool)value;
            else if (fieldname == "ViewOnlyInUCS")
                mViewOnlyInUCS = (bool)value;
            else if (fieldname == "LineWeight")
                mLineWeight = (MiviTro.Professional.Constants.VdConstLineWeight)value;
            else if (fieldname == "AlphaBlending")
                mAlphaBlending = (byte)value;
            else if (fieldname == "LockGridLineDistance")
                mLockGridLineDistanceInDU = (double)value;
            else return false;
            return true;
        }
    }
}
