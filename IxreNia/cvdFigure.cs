using System;
using System.Globalization;
using System.Runtime.InteropServices;

namespace IxreNia
{
    /// <summary>
    ///Automation Interface of the figure entities.
    /// </summary>
    [ComVisible(true)]
    [GuidAttribute("03A9B6AF-12CD-4d68-86EA-3D9832DB9B75")]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComDefaultInterfaceAttribute(typeof(IxveVo.vdFigure))]
    public class cvdFigure : cvdPrimary, IxveVo.vdFigure
    {
        internal cvdFigure()
            :base()
        { }

        internal cvdFigure(MiviTro.Professional.vdPrimaries.vdFigure wrapObj)
            : base()
        {
            mObj = wrapObj;
        }

        /// <summary>
        /// A .NET Wrapper of the native figure entity.
        /// </summary>
        internal MiviTro.Professional.vdPrimaries.vdFigure Wrapper { get { return mObj as MiviTro.Professional.vdPrimaries.vdFigure; } }

        #region vdFigure Members
        /// <summary>
        /// Creates a figure entity(strictly based on the figure type).
        /// </summary>
        /// <param name="primarytype">
        /// <para>Figure type name (case insensitive).<list>
        /// <item>
        /// vdAttribDef entity(IxveVo.vdAttribDef)</item>
        /// <item>
        /// vdAttrib entity(IxveVo.vdAttrib)</item>
        /// <item>
        /// vdImage entity(IxveVo.vdImage)</item>
        /// <item>
        /// vd3DFace entity(IxveVo.vd3DFace)</item>
        /// <item>
        /// vdArc entity(IxveVo.vdArc)</item>
        /// <item>
        /// vdCircle entity(IxveVo.vdCircle)</item>
        /// <item>
        /// vdEllipse entity(IxveVo.vdEllipse)</item>
        /// <item>
        /// vdInsert entity(IxveVo.vdInsert)</item>
        /// <item>
        /// vdLine entity(IxveVo.vdLine)</item>
        /// <item>
        /// vdPolyline entity(IxveVo.vdPolyline)</item>
        /// <item>
        /// vdPoint entity(IxveVo.vdPoint)</item>
        /// <item>
        /// vdText entity(IxveVo.vdText)</item>
        /// <item>
        /// vdPolyhatch entity(IxveVo.vdPolyhatch)</item>
        /// <item>
        /// vdRect entity(IxveVo.vdRect)</item>
        /// <item>
        /// vdViewport entity(IxveVo.vdViewport)</item>
        /// <item>
        /// vdPolyface entity(IxveVo.vdPolyface)</item>
        /// <item>
        /// vdDimension entity(IxveVo.vdDimension)</item>
        /// </list></para>
        /// </param>
        /// <returns>Figure entity or null</returns>
        /// <remarks>This methods creates a specific type figure entity.The created entity does not belong to database.</remarks>
        public static cvdFigure Create(string primarytype)
        {
            // Lower-casing with the invariant culture keeps the match independent of the machine's
            // locale, so the type name is case insensitive, e.g. "VdLine" and "VDLINE" both reach
            // the "vdline" case.
            string primarystring = primarytype.ToLower(CultureInfo.InvariantCulture);
            // A name that is not listed falls to the default branch and returns null rather than
            // throwing, so callers must check the result.
            switch (primarystring)
            {
                // Both attribute definitions and attributes are wrapped by cvdAttrib; only the
                // native object differs.
                case "vdattribdef": return new cvdAttrib(new MiviTro.Professional.vdFigures.vdAttribDef());
                case "vdattrib": return new cvdAttrib(new MiviTro.Professional.vdFigures.vdAttrib());
                case "vdimage": return new cvdImage(new MiviTro.Professional.vdFigures.vdImage());
                case "vd3dface": return new cvd3DFace(new MiviTro.Professional.vdFigures.vd3DFace());
                case "vdarc": return new cvdArc(new MiviTro.Professional.vdFigures.vdArc());
                case "vdcircle": return new cvdCircle(new MiviTro.Professional.vdFigures.vdCircle());
                case "vddimension": return new cvdDimension(new MiviTro.Professional.vdFigures.vdDimension());
                case "vdellipse": return new cvdEllipse(new MiviTro.Professional.vdFigures.vdEllipse());
                case "vdinsert": return new cvdInsert(new MiviTro.Professional.vdFigures.vdInsert());
                case "vdline": return new cvdLine(new MiviTro.Professional.vdFigures.vdLine());
                case "vdpoint": return new cvdPoint(new MiviTro.Professional.vdFigures.vdPoint());
                case "vdpolyface": return new cvdPolyface(new MiviTro.Professional.vdFigures.vdPolyface());
                case "vdpolyhatch": return new cvdPolyhatch(new MiviTro.Professional.vdFigures.vdPolyhatch());
                case "vdpolyline": return new cvdPolyline(new MiviTro.Professional.vdFigures.vdPolyline());
                case "vdrect": return new cvdRect(new MiviTro.Professional.vdFigures.vdRect());
                case "vdtext": return new cvdText(new MiviTro.Professional.vdFigures.vdText());
                case "vdviewport": return new cvdViewport(new MiviTro.Professional.vdFigures.vdViewport());
                default: return null;
            }
        }
        /// <summary>
        /// Converts a native <see cref="MiviTro.Professional.vdPrimaries.vdFigure"/> to <see cref="IxveVo.vdFigure"/> instance. 
        /// </summary>
        /// <param name="wrapObj"><see cref="MiviTro.Professional.vdPrimaries.vdFigure"/> instance to Wrap.</param>
        /// <returns><see cref="IxveVo.vdFigure"/> instance.</returns>
        public static IxveVo.vdFigure Create(MiviTro.Professional.vdPrimaries.vdFigure wrapObj)
        {
            // A null native figure gives a null wrapper, so this can be called on an optional
            // reference without a check.
            if (wrapObj == null) return null;
            // If the native object already implements the automation interface it is returned as
            // is, and no second wrapper is built around it.
            if (wrapObj is IxveVo.vdFigure) return wrapObj as IxveVo.vdFigure;
            // Every other figure goes through CreateEx, which matches the exact runtime type name.
            return cvdFigure.CreateEx(wrapObj);
            
        }
        /// <summary>
        /// Converts a native <see cref="MiviTro.Professional.vdPrimaries.vdFigure"/> to <see cref="IxreNia.cvdFigure"/> instance. 
        /// </summary>
        /// <param name="wrapObj"><see cref="MiviTro.Professional.vdPrimaries.vdFigure"/> instance to Wrap.</param>
        /// <returns><see cref="IxreNia.cvdFigure"/> instance.</returns>
        public static cvdFigure CreateCommonType(MiviTro.Professional.vdPrimaries.vdFigure wrapObj)
        {
            // A null native figure gives a null wrapper.
            if (wrapObj == null) return null;
            // The checks use "is", so a subclass of a listed type matches the first listed base it
            // derives from; the order of these lines decides which wrapper a derived type
            // receives.
            if (wrapObj is MiviTro.Professional.vdFigures.vdAttribDef) return new cvdAttrib((MiviTro.Professional.vdFigures.vdAttribDef)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdAttrib) return new cvdAttrib((MiviTro.Professional.vdFigures.vdAttrib)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdImage) return new cvdImage((MiviTro.Professional.vdFigures.vdImage)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vd3DFace) return new cvd3DFace((MiviTro.Professional.vdFigures.vd3DFace)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdArc) return new cvdArc((MiviTro.Professional.vdFigures.vdArc)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdCircle) return new cvdCircle((MiviTro.Professional.vdFigures.vdCircle)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdDimension) return new cvdDimension((MiviTro.Professional.vdFigures.vdDimension)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdEllipse) return new cvdEllipse((MiviTro.Professional.vdFigures.vdEllipse)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdInsert) return new cvdInsert((MiviTro.Professional.vdFigures.vdInsert)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdLine) return new cvdLine((MiviTro.Professional.vdFigures.vdLine)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdPoint) return new cvdPoint((MiviTro.Professional.vdFigures.vdPoint)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdPolyface) return new cvdPolyface((MiviTro.Professional.vdFigures.vdPolyface)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdPolyhatch) return new cvdPolyhatch((MiviTro.Professional.vdFigures.vdPolyhatch)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdPolyline) return new cvdPolyline((MiviTro.Professional.vdFigures.vdPolyline)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdRect) return new cvdRect((MiviTro.Professional.vdFigures.vdRect)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdText) return new cvdText((MiviTro.Professional.vdFigures.vdText)wrapObj);
            if (wrapObj is MiviTro.Professional.vdFigures.vdViewport) return new cvdViewport((MiviTro.Professional.vdFigures.vdViewport)wrapObj);
            // Proxy figures that match none of the types above get their own wrapper before the
            // generic fallback.
            if (wrapObj is MiviTro.Serialize.IvdProxyFigure) return new cvdProxyFigure(wrapObj);
            // Any other figure is wrapped by the base class, which offers only the common figure
            // members.
            return new cvdFigure(wrapObj);
        }

        /// <summary>
        /// Converts a native <see cref="MiviTro.Professional.vdPrimaries.vdFigure"/> to <see cref="IxreNia.cvdFigure"/> instance. 
        /// </summary>
        /// <param name="wrapObj"><see cref="MiviTro.Professional.vdPrimaries.vdFigure"/> instance to Wrap.</param>
        /// <returns><see cref="IxreNia.cvdFigure"/> instance.</returns>
        public static cvdFigure CreateEx(MiviTro.Professional.vdPrimaries.vdFigure wrapObj)
        {
            // A null native figure gives a null wrapper.
            if (wrapObj == null) return null;
            // Matching on the exact runtime type name means a subclass of a listed type does not
            // match its base case and falls to the default branch; CreateCommonType matches
            // subclasses instead.
            switch (wrapObj.GetType().Name)
            {
                case "vdAttribDef": return new cvdAttrib((MiviTro.Professional.vdFigures.vdAttribDef)wrapObj);
                case "vdAttrib": return new cvdAttrib((MiviTro.Professional.vdFigures.vdAttrib)wrapObj);
                case "vdImage": return new cvdImage((MiviTro.Professional.vdFigures.vdImage)wrapObj);
                case "vd3DFace": return new cvd3DFace((MiviTro.Professional.vdFigures.vd3DFace)wrapObj);
                case "vdArc": return new cvdArc((MiviTro.Professional.vdFigures.vdArc)wrapObj);
                case "vdCircle": return new cvdCircle((MiviTro.Professional.vdFigures.vdCircle)wrapObj);
                case "vdDimension": return new cvdDimension((MiviTro.Professional.vdFigures.vdDimension)wrapObj);
                case "vdEllipse": return new cvdEllipse((MiviTro.Professional.vdFigures.vdEllipse)wrapObj);
                case "vdInsert": return new cvdInsert((MiviTro.Professional.vdFigures.vdInsert)wrapObj);
                case "vdLine": return new cvdLine((MiviTro.Professional.vdFigures.vdLine)wrapObj);
                case "vdPoint": return new cvdPoint((MiviTro.Professional.vdFigures.vdPoint)wrapObj);
                case "vdPolyface": return new cvdPolyface((MiviTro.Professional.vdFigures.vdPolyface)wrapObj);
                case "vdPolyhatch": return new cvdPolyhatch((MiviTro.Professional.vdFigures.vdPolyhatch)wrapObj);
                case "vdPolyline": return new cvdPolyline((MiviTro.Professional.vdFigures.vdPolyline)wrapObj);
                case "vdRect": return new cvdRect((MiviTro.Professional.vdFigures.vdRect)wrapObj);
                case "vdText": return new cvdText((MiviTro.Professional.vdFigures.vdText)wrapObj);
                case "vdViewport": return new cvdViewport((MiviTro.Professional.vdFigures.vdViewport)wrapObj);
                // Unlisted names, including subclasses of the listed types, end up here.
                default:
                    {
                        // Proxy figures get their own wrapper; everything else is wrapped by the
                        // base class.
                        if(wrapObj is MiviTro.Serialize.IvdProxyFigure) return new cvdProxyFigure(wrapObj);
                        return new cvdFigure(wrapObj);   
                    }
            }
        }

        #endregion

        /// <summary>
        /// Overriden <see cref="cvdPrimary.GetDefaultInterface"/>. This method returns the most suitable <see cref="IxveVo.IvdPrimary"/> interface.
        /// </summary>
        /// <returns>The most suitable <see cref="IxveVo.IvdPrimary"/> interface.</returns>
        public override object GetDefaultInterface()
        {
            // Returns the native object itself when it already implements the automation
            // interface, otherwise the wrapper for its exact type, so COM clients see the most
            // specific interface.
            return cvdFigure.Create(this.Wrapper);
        }

        #region Figure properties and methods
        /// <summary>
        /// Returns or sets the name of the layer of the figure.
        /// </summary>
        public string LayerName
        {
            // The getter reads Layer.Name directly, so a figure with no layer throws here.
            get
            {
                return Wrapper.Layer.Name;
            }
            set
            {
                // The comparison ignores case, so a name that differs only in case from the
                // current layer changes nothing and needs no lookup.
                if (string.Compare(value, Wrapper.Layer.Name, true) == 0) return;
                // Only a layer already in the document's table can be assigned; this setter never
                // creates one.
                MiviTro.Professional.vdPrimaries.vdLayer layer = Wrapper.Document.Layers.FindName(value);
                // An unknown name throws instead of being ignored, and the figure keeps its layer.
                if (layer == null)
                    throw new MiviTro.Professional.Exceptions.vdGeneralException("Table Name does not exist.");
                Wrapper.Layer = layer;
            }
        }
        /// <summary>
        /// Returns or sets the highlight display mode of the figure.
        /// </summary>
        public IxveVo.VdConstHighLight HighLight
        {
            // Invisibility is checked first, so a figure that is both hidden and highlighted
            // reports Invisible.
            get
            {
                // Invisible takes priority over the highlight flag.
                if (Wrapper.visibility == MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible) return IxveVo.VdConstHighLight.VdHightLightInvisible;
                if (Wrapper.HighLight) return IxveVo.VdConstHighLight.VdHightLightDot;
                return IxveVo.VdConstHighLight.VdHightLightShowNormal;
            }
            // Each setting touches only some of the state: Invisible leaves the highlight flag as
            // it is, and Dot leaves visibility as it is, so Dot on a hidden figure keeps it
            // hidden.
            set
            {
                if (value == IxveVo.VdConstHighLight.VdHightLightInvisible)
                {
                    // Only visibility changes; the highlight flag is kept.
                    Wrapper.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible;
                    return;
                }
                if (value == IxveVo.VdConstHighLight.VdHightLightDot)
                {
                    // Only the highlight flag changes; visibility is kept.
                    Wrapper.HighLight = true;
                    return;
                }
                // Any other value restores the normal state: visible with no highlight.
                Wrapper.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible;
                Wrapper.HighLight = false;
            }
        }
        /// <summary>
        /// Returns the pen color of the figure.
        /// </summary>
        public IxveVo.vdColor PenColor
        {
            get
            {
                // A new color wrapper is returned on each read.
                return new cvdColor(Wrapper.PenColor);
            }
        }
        /// <summary>
        /// Returns or sets the pen style (line type) of the figure.
        /// </summary>
        public IxveVo.VdConstPen PenStyle
        {
            // The getter and setter convert through the file-format numbering, where by-layer is
            // -1 and by-block is -2.
            get
            {
                // A negative result is a by-layer or by-block code.
                int style = OpenVDF.StreamReader.ConvertToVDF(Wrapper.LineType, Wrapper.Document.LineTypes);
                // Negative codes move into the 1000 range, e.g. -1 becomes 999 and -2 becomes 998,
                // which the cast to the pen enum expects.
                if (style < 0) style = 1000 + style;
                return (IxveVo.VdConstPen)style;
            }
            set
            {
                // The setter reverses the getter's shift: the two special pen values go back to -1
                // and -2, and every other value is passed through unchanged.
                int style = 0;
                if (value == IxveVo.VdConstPen.VdPenByLayer) style = -1;
                else if (value == IxveVo.VdConstPen.VdPenByBlock) style = -2;
                else style = (int)value;
                // The conversion looks up the number in the document's line type table, so the
                // figure must belong to a document.
                Wrapper.LineType = OpenVDF.StreamReader.ConvertFromVDF(style, Wrapper.Document.LineTypes);
            }
        }
        /// <summary>
        /// Returns or sets the pen width of the figure.
        /// </summary>
        public double PenWidth
        {
            get
            {
                return Wrapper.PenWidth;
            }
            set
            {
                Wrapper.PenWidth = value;
            }
        }
        /// <summary>
        /// Returns whether the figure is visible on screen.
        /// </summary>
        public bool VisibleOnScreen
        {
            get
            {
                // Reports whether the figure is on screen, which can differ from the Visible
                // property.
                return Wrapper.VisibleOnScreen();
            }
        }
        /// <summary>
        /// Returns whether the figure is visible.
        /// </summary>
        public bool Visible
        {
            get
            {
                return Wrapper.IsVisible();
            }
        }
        /// <summary>
        /// Invalidates the area of the figure.
        /// </summary>
        public void Invalidate()
        {
            // Only requests a redraw of the figure's area; the figure is not changed.
            Wrapper.Invalidate();
        }
        /// <summary>
        /// Returns the bounding box of the figure.
        /// </summary>
        public object GetBoundingBox()
        {
            // The box goes to the client as a variant.
            return Variants.Box2variant(Wrapper.BoundingBox);
        }
        /// <summary>
        /// Moves the figure from one point to another.
        /// </summary>
        public void Move(object FromPoint, object ToPoint)
        {
            // Both points come in as variants, as COM clients pass them.
            MiviTro.Geometry.gPoint fromPt = Variants.Variant2GPoint(FromPoint);
            MiviTro.Geometry.gPoint toPt = Variants.Variant2GPoint(ToPoint);
            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
            // The offset is toPt - fromPt, e.g. from (1,1,0) to (4,5,0) moves the figure by
            // (3,4,0).
            mat.TranslateMatrix(toPt - fromPt);
            Wrapper.Transformby(mat);
        }
        /// <summary>
        /// Rotates the figure around a base point.
        /// </summary>
        public void Rotate(object BasePoint, double RotAngle)
        {
            // The steps are applied in order: move the base point to the origin, rotate about Z,
            // then move back, so the base point stays fixed.
            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
            MiviTro.Geometry.gPoint basePt = Variants.Variant2GPoint(BasePoint);
            // The figure is first shifted so that the base point sits at the origin.
            MiviTro.Geometry.gPoint negBasePt = new MiviTro.Geometry.gPoint(-basePt.x, -basePt.y, -basePt.z);
            // This first step needs the negated base point.
            mat.TranslateMatrix(negBasePt);
            // The rotation is only about the Z axis, in the XY plane.
            mat.RotateZMatrix(RotAngle);
            // Moving back by the base point undoes the first shift.
            mat.TranslateMatrix(basePt);
            Wrapper.Transformby(mat);
        }
        /// <summary>
        /// Scales the figure around a base point.
        /// </summary>
        public void Scale(object BasePoint, double ScaleFactor)
        {
            // Same order as Rotate: shift, uniform scale, shift back, so the base point does not
            // move.
            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
            MiviTro.Geometry.gPoint basePt = Variants.Variant2GPoint(BasePoint);
            MiviTro.Geometry.gPoint negBasePt = new MiviTro.Geometry.gPoint(-basePt.x, -basePt.y, -basePt.z);
            mat.TranslateMatrix(negBasePt);
            // One factor for all three axes gives a uniform scale, e.g. 2 doubles the distance of
            // every point from the base point.
            mat.ScaleMatrix(ScaleFactor, ScaleFactor, ScaleFactor);
            mat.TranslateMatrix(basePt);
            Wrapper.Transformby(mat);
        }
        /// <summary>
        /// Returns the intersection points with another figure, or null if there are none.
        /// </summary>
        public object IntersectWith(IxveVo.vdFigure pEntity, IxveVo.VdConstInters intersectOption)
        {
            // The native call fills this collection.
            MiviTro.Geometry.gPoints points = new MiviTro.Geometry.gPoints();
            // The other figure must wrap a native figure; a failed test returns null, not an empty
            // array.
            if (!Wrapper.IntersectWith(pEntity.WrapperObject as MiviTro.Professional.vdPrimaries.vdFigure, (MiviTro.Professional.Constants.VdConstInters)intersectOption, points)) return null;
            return Variants.GPoints2Variant(points);
        }
        /// <summary>
        /// Breaks a curve figure between two points.
        /// </summary>
        public bool Break(object p1, object p2, ref IxveVo.vdFigure thisEntity, ref IxveVo.vdFigure newEntity)
        {
            // Both out values are set before any early return, so the caller never reads stale
            // data.
            newEntity = null;
            // Set before the checks, so thisEntity still refers to this figure when the break
            // fails or the figure is not a curve.
            thisEntity = Create(Wrapper);
            MiviTro.Professional.vdFigures.vdCurve curve = Wrapper as MiviTro.Professional.vdFigures.vdCurve;
            // Only curves can be broken; any other figure returns false with thisEntity set and
            // newEntity null.
            if (curve == null) return false;
            MiviTro.Geometry.gPoint pt1 = Variants.Variant2GPoint(p1);
            MiviTro.Geometry.gPoint pt2 = Variants.Variant2GPoint(p2);
            MiviTro.Professional.vdPrimaries.vdFigure newFigure = null;
            bool ret = curve.Break(pt1, pt2, out newFigure);
            if (!ret) return false;
            // A break can succeed without making a second piece, and then newEntity stays null.
            if (newFigure != null) newEntity = Create(newFigure);
            // If the break deleted the original figure, thisEntity becomes null so the caller does
            // not keep using it.
            if (Wrapper.Deleted) thisEntity = null;
            return ret;
        }
        /// <summary>
        /// Scales the figure around a base point.
        /// </summary>
        public void ScaleEntity(object BasePoint, double ScaleFactor)
        {
            // Same behavior as Scale; kept as a second name on the interface.
            Scale(BasePoint, ScaleFactor);
        }
        /// <summary>
        /// Returns or sets whether the grips of the figure are shown.
        /// </summary>
        public bool ShowGrips
        {
            get
            {
                return Wrapper.ShowGrips;
            }
            set
            {
                Wrapper.ShowGrips = value;
            }
        }
        /// <summary>
        /// Returns the grip points of the figure.
        /// </summary>
        public object Grips
        {
            get
            {
                // The grip points are read from the figure each time.
                return Variants.GPoints2Variant(Wrapper.GetGripPoints());
            }
        }
        /// <summary>
        /// Draws the grips of the figure on screen.
        /// </summary>
        public void DrawGrips()
        {
            // The figure must belong to a document, because drawing uses that document's active
            // render.
            MiviTro.Professional.vdObjects.vdDocument document = Wrapper.Document;
            // Screen mode is turned on for drawing and the old value is restored at the end.
            bool oldScreenMode = document.ActiveActionRender.SetScreenMode(true);
            // A drawing session already in progress is reused and left open; only a session
            // started here is ended here.
            bool started = document.ActiveActionRender.Started;
            if (!started) document.ActiveActionRender.StartDraw(true);
            // If the session still did not start, the pen and clip pushes are skipped and only the
            // screen mode is restored.
            if (document.ActiveActionRender.Started)
            {
                // The grips use the global grip color; each push is matched by a pop in reverse
                // order below.
                document.ActiveActionRender.PushPenstyle(document.ActiveActionRender.GlobalProperties.GripColor, 0.0, (MiviTro.Render.LineType)null);
                document.ActiveActionRender.PushClipPerigram(new MiviTro.Geometry.Matrix(), null, MiviTro.Geometry.GpcWrapper.ClippingOperation.Union);
                Wrapper.DrawGrips(document.ActiveActionRender);
                // Pops run in reverse order of the pushes so the render's stacks stay balanced.
                document.ActiveActionRender.PopClipPerigram();
                document.ActiveActionRender.PopPenstyle();
                if (!started) document.ActiveActionRender.EndDraw();
            }
            // Runs whether or not drawing happened, so screen mode is always put back.
            document.ActiveActionRender.SetScreenMode(oldScreenMode);
        }
        /// <summary>
        /// Moves the grip points with the passed indexes by the given offsets.
        /// </summary>
        public void MoveGripPointsAt(object Indexes, double dx, double dy, double dz)
        {
            // The index list comes in as a variant; the offsets are the same for every selected
            // grip.
            MiviTro.Geometry.Int32Array indexes = Variants.Variant2Int32Array(Indexes);
            Wrapper.MoveGripPointsAt(indexes, dx, dy, dz);
        }
        /// <summary>
        /// Returns or sets the thickness of the figure.
        /// </summary>
        public virtual double Thickness
        {
            // The base class has no thickness: reads give 0 and writes are ignored unless a
            // subclass overrides this.
            get
            {
                return 0;
            }
            set
            {
            }
        }
        /// <summary>
        /// Returns the area of the figure.
        /// </summary>
        public virtual double Area
        {
            // The base class gives 0 unless a subclass overrides this.
            get
            {
                return 0;
            }
        }
        /// <summary>
        /// Returns the length of the figure.
        /// </summary>
        public virtual double Length
        {
            // The base class gives 0 unless a subclass overrides this.
            get
            {
                return 0;
            }
        }
        /// <summary>
        /// Returns or sets the URL of the figure.
        /// </summary>
        public string URL
        {
            get
            {
                return Wrapper.URL;
            }
            set
            {
                Wrapper.URL = value;
            }
        }
        /// <summary>
        /// Returns or sets the tooltip of the figure.
        /// </summary>
        public string ToolTip
        {
            get
            {
                return Wrapper.ToolTip;
            }
            set
            {
                Wrapper.ToolTip = value;
            }
        }
        /// <summary>
        /// Returns the layer of the figure.
        /// </summary>
        public IxveVo.vdLayer LayerEntity
        {
            get
            {
                // A new layer wrapper is returned on each read.
                return new cvdLayer(Wrapper.Layer);
            }
        }
        /// <summary>
        /// Explodes the figure and returns the created figures, or null if nothing was created.
        /// </summary>
        public object Explode(bool KeepEntity)
        {
            // A null or empty result gives null, not an empty array.
            MiviTro.Professional.vdCollections.vdEntities exploded = Wrapper.Explode();
            if (exploded == null || exploded.Count == 0) return null;
            // The pieces are added to a collection only when the figure's owner is an entity
            // collection; otherwise they are returned without being placed anywhere and the
            // original is not deleted.
            MiviTro.Professional.vdCollections.vdEntities owner = Wrapper.Owner as MiviTro.Professional.vdCollections.vdEntities;
            if (owner != null)
            {
                // The original is flagged deleted before its pieces are added to the same owner,
                // unless KeepEntity is true.
                if (!KeepEntity) Wrapper.Deleted = true;
                foreach (MiviTro.Professional.vdPrimaries.vdFigure figure in exploded)
                {
                    owner.AddItem(figure);
                }
            }
            // The array is typed to the figure interface so COM clients receive an array of figure
            // objects.
            Array result = Array.CreateInstance(typeof(IxveVo.vdFigure), exploded.Count);
            int index = 0;
            foreach (MiviTro.Professional.vdPrimaries.vdFigure figure in exploded)
            {
                // Each piece gets the most specific wrapper for its type.
                result.SetValue(Create(figure), index);
                index++;
            }
            return result;
        }
        /// <summary>
        /// Returns or sets the line type scale of the figure.
        /// </summary>
        public double LineTypeScale
        {
            get
            {
                return Wrapper.LineTypeScale;
            }
            set
            {
                Wrapper.LineTypeScale = value;
            }
        }
        /// <summary>
        /// Returns or sets the line weight of the figure.
        /// </summary>
        public IxveVo.VdConstLineWeight LineWeight
        {
            get
            {
                // The automation and native line weight enums are cast directly, so their numeric
                // values must stay in step.
                return (IxveVo.VdConstLineWeight)Wrapper.LineWeight;
            }
            set
            {
                Wrapper.LineWeight = (MiviTro.Professional.Constants.VdConstLineWeight)value;
            }
        }
        /// <summary>
        /// Returns or sets the extrusion vector of the figure.
        /// </summary>
        public virtual object ExtrusionVector
        {
            // The base class always reports the Z axis (0,0,1) and ignores writes; subclasses with
            // a real extrusion override this.
            get
            {
                return Variants.GPoint2Variant(new MiviTro.Geometry.gPoint(0.0, 0.0, 1.0));
            }
            set
            {
            }
        }
        /// <summary>
        /// Transforms the figure by the passed matrix.
        /// </summary>
        public void Transformby(IxveVo.vdmatrix mat)
        {
            // The matrix must be a cvdmatrix; any other implementation of the interface fails the
            // cast.
            Wrapper.Transformby(((cvdmatrix)mat).Wrapper);
        }
        /// <summary>
        /// Returns the sample points of the figure.
        /// </summary>
        public virtual object GetSamplePoints(int CurveResolution, double PixelSize)
        {
            // The base class returns an empty array, not null.
            return new object[0];
        }
        /// <summary>
        /// Returns a polyface mesh of the figure, or null if the figure cannot be converted.
        /// </summary>
        public virtual IxveVo.vdPolyface GetPolyFace(int numCurveSegmnets)
        {
            // Only curves and polyhatches can become a mesh; any other figure returns null.
            if (Wrapper is MiviTro.Professional.vdFigures.vdCurve) return new cvdPolyface(((MiviTro.Professional.vdFigures.vdCurve)Wrapper).ToMesh(numCurveSegmnets));
            if (Wrapper is MiviTro.Professional.vdFigures.vdPolyhatch) return new cvdPolyface(((MiviTro.Professional.vdFigures.vdPolyhatch)Wrapper).ToMesh(numCurveSegmnets));
            return null;
        }
        #endregion

    }
}
