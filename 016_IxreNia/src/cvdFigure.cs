/*
 * Wraps a drawing figure for COM callers and supplies factories that choose the wrapper class
 * matching each concrete figure type. Create(string) builds a new underlying figure from a type
 * name matched without regard to case; CreateCommonType picks a wrapper with "is" tests, and
 * CreateEx switches on the exact runtime type name. Both fall back to cvdProxyFigure for proxy
 * figures and to a plain cvdFigure otherwise. Instance members forward to the figure in mObj,
 * converting variants to points and back; Move, Rotate and Scale each build a Matrix and apply it
 * through Transformby. Thickness, Area, Length, ExtrusionVector and GetSamplePoints are virtual
 * defaults that derived wrappers such as cvdEllipse override.
 */
using System;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using System.Globalization;

namespace IxreNia
{
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.Guid("03A9B6AF-12CD-4d68-86EA-3D9832DB9B75")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdFigure))]
    /// <summary>
    /// Implementation of IxveVo.vdFigure
    /// </summary>
    public class cvdFigure : cvdPrimary, IxveVo.vdFigure
    {
        #region Constructors

        /// <summary>
        /// Leaves mObj unset so that a derived constructor can assign its own figure.
        /// </summary>
        internal cvdFigure() { }
        internal cvdFigure(vdFigure wrapObj)
        {
            this.mObj = wrapObj;
        }

        internal vdFigure Wrapper
        {
            get { return (vdFigure)mObj; }
        }

        public static cvdFigure Create(string primarytype)
        {

            // Lowercasing with the invariant culture makes "VdLine" and "VDLINE" both match
            // "vdline" whatever the current culture is; a null primarytype throws here.
            switch (primarytype.ToLower(CultureInfo.InvariantCulture))
            {
                // Attribute definitions and attributes share the cvdAttrib wrapper; only the
                // underlying object differs.
                case "vdattribdef":
                    return new cvdAttrib(new vdAttribDef());
                case "vdattrib":
                    return new cvdAttrib(new vdAttrib());
                case "vdimage":
                    return new cvdImage(new vdImage());
                case "vd3dface":
                    return new cvd3DFace(new vd3DFace());
                case "vdarc":
                    return new cvdArc(new vdArc());
                case "vdcircle":
                    return new cvdCircle(new vdCircle());
                case "vddimension":
                    return new cvdDimension(new vdDimension());
                case "vdellipse":
                    return new cvdEllipse(new vdEllipse());
                case "vdinsert":
                    return new cvdInsert(new vdInsert());

                case "vdline":
                    return new cvdLine(new vdLine());

                case "vdpoint":
                    return new cvdPoint(new vdPoint());

                case "vdpolyface":
                    return new cvdPolyface(new vdPolyface());

                case "vdpolyhatch":
                    return new cvdPolyhatch(new vdPolyhatch());

                case "vdpolyline":
                    return new cvdPolyline(new vdPolyline());

                case "vdrect":
                    return new cvdRect(new vdRect());

                case "vdtext":
                    return new cvdText(new vdText());

                case "vdviewport":
                    return new cvdViewport(new vdViewport());

            }
            // A name matching no case returns null rather than throwing, so callers must check the
            // result.
            return null;
        }
        /// <summary>
        /// Returns null for null input, returns the argument itself when the underlying figure
        /// already implements the COM interface, and otherwise delegates to CreateEx.
        /// </summary>
        public static IxveVo.vdFigure Create(MiviTro.Professional.vdPrimaries.vdFigure wrapObj)
        {
            if (wrapObj == null)
                return null;
            if (wrapObj is IxveVo.vdFigure)
                return wrapObj as IxveVo.vdFigure;
            return cvdFigure.CreateEx(wrapObj);
        }

        /// <summary>
        /// The "is" tests follow inheritance and the first match wins, so a figure whose class
        /// derives from a listed type gets the wrapper of the earliest listed type it matches.
        /// </summary>
        public static cvdFigure CreateCommonType(vdFigure wrapObj)
        {
            if (wrapObj == null)
                return null;
            if (wrapObj is vdAttribDef)
                return new cvdAttrib((vdAttribDef)wrapObj);
            if (wrapObj is vdAttrib)
                return new cvdAttrib((vdAttrib)wrapObj);
            if (wrapObj is vdImage)
                return new cvdImage((vdImage)wrapObj);
            if (wrapObj is vd3DFace)
                return new cvd3DFace((vd3DFace)wrapObj);
            if (wrapObj is vdArc)
                return new cvdArc((vdArc)wrapObj);
            if (wrapObj is vdCircle)
                return new cvdCircle((vdCircle)wrapObj);
            if (wrapObj is vdDimension)
                return new cvdDimension((vdDimension)wrapObj);
            if (wrapObj is vdEllipse)
                return new cvdEllipse((vdEllipse)wrapObj);
            if (wrapObj is vdInsert)
                return new cvdInsert((vdInsert)wrapObj);
            if (wrapObj is vdLine)
                return new cvdLine((vdLine)wrapObj);
            if (wrapObj is vdPoint)
                return new cvdPoint((vdPoint)wrapObj);
            if (wrapObj is vdPolyface)
                return new cvdPolyface((vdPolyface)wrapObj);
            if (wrapObj is vdPolyhatch)
                return new cvdPolyhatch((vdPolyhatch)wrapObj);
            if (wrapObj is vdPolyline)
                return new cvdPolyline((vdPolyline)wrapObj);
            if (wrapObj is vdRect)
                return new cvdRect((vdRect)wrapObj);
            if (wrapObj is vdText)
                return new cvdText((vdText)wrapObj);
            if (wrapObj is vdViewport)
                return new cvdViewport((vdViewport)wrapObj);
            if (wrapObj is MiviTro.Serialize.IvdProxyFigure)
                return new cvdProxyFigure(wrapObj);
            return new cvdFigure(wrapObj);
        }

        public static cvdFigure CreateEx(MiviTro.Professional.vdPrimaries.vdFigure wrapObj)
        {
            if (wrapObj == null)
                return null;
            // Matching on GetType().Name is exact and ignores the namespace, so a subclass of
            // vdLine with its own class name falls to the default branch, unlike in
            // CreateCommonType.
            switch (wrapObj.GetType().Name)
            {
                case "vdAttribDef":
                    return new cvdAttrib((vdAttribDef)wrapObj);
                case "vdAttrib":
                    return new cvdAttrib((vdAttrib)wrapObj);
                case "vdImage":
                    return new cvdImage((vdImage)wrapObj);
                case "vd3DFace":
                    return new cvd3DFace((vd3DFace)wrapObj);
                case "vdArc":
                    return new cvdArc((vdArc)wrapObj);
                case "vdCircle":
                    return new cvdCircle((vdCircle)wrapObj);
                case "vdDimension":
                    return new cvdDimension((vdDimension)wrapObj);
                case "vdEllipse":
                    return new cvdEllipse((vdEllipse)wrapObj);
                case "vdInsert":
                    return new cvdInsert((vdInsert)wrapObj);
                case "vdLine":
                    return new cvdLine((vdLine)wrapObj);
                case "vdPoint":
                    return new cvdPoint((vdPoint)wrapObj);
                case "vdPolyface":
                    return new cvdPolyface((vdPolyface)wrapObj);
                case "vdPolyhatch":
                    return new cvdPolyhatch((vdPolyhatch)wrapObj);
                case "vdPolyline":
                    return new cvdPolyline((vdPolyline)wrapObj);
                case "vdRect":
                    return new cvdRect((vdRect)wrapObj);
                case "vdText":
                    return new cvdText((vdText)wrapObj);
                case "vdViewport":
                    return new cvdViewport((vdViewport)wrapObj);
                default:
                    // Unmatched figures become cvdProxyFigure when they are proxies, otherwise a
                    // generic cvdFigure that offers only the members in this class.
                    if (wrapObj is MiviTro.Serialize.IvdProxyFigure)
                        return new cvdProxyFigure(wrapObj);
                    return new cvdFigure(wrapObj);
            }
        }

        public override object GetDefaultInterface()
        {
            // Passes Wrapper to the vdFigure overload of Create, so a figure held by a generic
            // cvdFigure comes back under its specific wrapper class when one matches.
            return cvdFigure.Create(this.Wrapper);
        }
        #endregion

        #region vdFigure Members

        public string LayerName
        {
            get { return Wrapper.Layer.Name; }
            set
            {
                // The comparison ignores case, so assigning "LAYER1" to a figure already on
                // "layer1" returns early without any lookup or change.
                if (string.Compare(value, Wrapper.Layer.Name, true) == 0)
                    return;
                // The name must exist in the owning document's layer table; otherwise the
                // exception below is thrown and the layer is left unchanged.
                vdLayer layer = Wrapper.Document.Layers.FindName(value);
                if (layer == null)
                    throw new MiviTro.Professional.Exceptions.vdGeneralException("Table Name does not exist.");
                this.Wrapper.Layer = layer;
            }
        }

        public IxveVo.VdConstHighLight HighLight
        {
            get
            {
                // Invisibility is checked first, so a hidden figure that is also highlighted
                // reports vdInvisible.
                if (Wrapper.visibility == MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible)
                    return IxveVo.VdConstHighLight.vdInvisible;
                if (Wrapper.HighLight)
                    return IxveVo.VdConstHighLight.vdFig_HIGHLIGHT;
                return IxveVo.VdConstHighLight.vdFig_UNHIGHLIGHT;
            }
            set
            {
                // vdInvisible changes only the visibility and leaves the highlight flag as it was.
                if (value == IxveVo.VdConstHighLight.vdInvisible)
                {
                    Wrapper.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible;
                    return;
                }
                // Highlighting does not touch visibility, so an invisible figure set to
                // vdFig_HIGHLIGHT stays invisible.
                if (value == IxveVo.VdConstHighLight.vdFig_HIGHLIGHT)
                {
                    Wrapper.HighLight = true;
                    return;
                }
                // Any other value makes the figure visible and removes the highlight.
                Wrapper.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible;
                Wrapper.HighLight = false;
            }
        }

        public IxveVo.vdColor PenColor
        {
            get { return new cvdColor(this.Wrapper.PenColor); }
        }

        public IxveVo.VdConstPen PenStyle
        {
            get
            {
                int value = OpenVDF.StreamReader.ConvertToVDF(Wrapper.LineType, Wrapper.Document.LineTypes);
                // Negative line type codes are shifted by 1000 to fit the enum: -1 becomes 999 and
                // -2 becomes 998, the reverse of the setter's mapping.
                if (value < 0) value = 1000 + value;
                return (IxveVo.VdConstPen)value;
            }
            set
            {
                int val = 0;
                // Undoes the getter's shift: 999 goes back to -1, 998 to -2, and every other value
                // is passed to ConvertFromVDF unchanged.
                if ((int)value == 999)
                    val = -1;
                else if ((int)value == 998)
                    val = -2;
                else
                    val = (int)value;

                this.Wrapper.LineType = OpenVDF.StreamReader.ConvertFromVDF(val, Wrapper.Document.LineTypes);
            }
        }

        public double PenWidth
        {
            get { return Wrapper.PenWidth; }
            set { Wrapper.PenWidth = value; }
        }

        public bool VisibleOnScreen
        {
            get { return Wrapper.VisibleOnScreen(); }
        }

        public bool Visible
        {
            get { return Wrapper.IsVisible(); }
        }
    

        public void Invalidate()
        {
            Wrapper.Invalidate();
        }

        public Object GetBoundingBox()
        {
            return Variants.Box2variant(this.Wrapper.BoundingBox);
        }

        public void Move(Object FromPoint, Object ToPoint)
        {
            MiviTro.Geometry.gPoint db1 = Variants.Variant2GPoint(FromPoint);
            MiviTro.Geometry.gPoint db2 = Variants.Variant2GPoint(ToPoint);
            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
            // The translation is ToPoint minus FromPoint; moving from (1,1,0) to (4,5,0) shifts
            // the figure by (3,4,0).
            mat.TranslateMatrix(db2 - db1);
            this.Wrapper.Transformby(mat);
        }

        public void Rotate(Object BasePoint, double RotAngle)
        {
            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();

            MiviTro.Geometry.gPoint insertionP = Variants.Variant2GPoint(BasePoint);
            // The steps shift BasePoint to the origin, rotate about the Z axis and shift back, so
            // the figure turns about BasePoint rather than about the origin.
            MiviTro.Geometry.gPoint oppositedbP = new MiviTro.Geometry.gPoint(-insertionP.x, -insertionP.y, -insertionP.z);
            mat.TranslateMatrix(oppositedbP);
            mat.RotateZMatrix(RotAngle);
            mat.TranslateMatrix(insertionP);
            this.Wrapper.Transformby(mat);
        }

        public void Scale(Object BasePoint, double ScaleFactor)
        {
            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();

            MiviTro.Geometry.gPoint insertionP = Variants.Variant2GPoint(BasePoint);
            MiviTro.Geometry.gPoint oppositedbP = new MiviTro.Geometry.gPoint(-insertionP.x, -insertionP.y, -insertionP.z);
            mat.TranslateMatrix(oppositedbP);
            // The same factor is used on all three axes, so a factor of 2 doubles every distance
            // from BasePoint.
            mat.ScaleMatrix(ScaleFactor, ScaleFactor, ScaleFactor);
            mat.TranslateMatrix(insertionP);
            this.Wrapper.Transformby(mat);
        }

        public Object IntersectWith(IxveVo.vdFigure pEntity, IxveVo.VdConstInters intersectOption)
        {
            MiviTro.Geometry.gPoints inters = new MiviTro.Geometry.gPoints();
            // The other figure is taken from its WrapperObject; null is returned when the
            // underlying call reports no intersection.
            if (!this.Wrapper.IntersectWith(pEntity.WrapperObject as MiviTro.Professional.vdPrimaries.vdFigure, intersectOption, inters))
                return null;
            return Variants.GPoints2Variant(inters);
        }

        public Boolean Break(Object p1, Object p2, ref IxveVo.vdFigure thisEntity, ref IxveVo.vdFigure newEntity)
        {
            // Both ref outputs are set before any early return, so on failure thisEntity still
            // wraps this figure and newEntity is null.
            newEntity = null;
            thisEntity = cvdFigure.Create(this.Wrapper);
            MiviTro.Professional.vdFigures.vdCurve c = this.Wrapper as MiviTro.Professional.vdFigures.vdCurve;
            // Only curves can be broken; any other figure returns false and is left unchanged.
            if (c == null)
                return false;
            MiviTro.Geometry.gPoint ww1 = Variants.Variant2GPoint(p1);
            MiviTro.Geometry.gPoint ww2 = Variants.Variant2GPoint(p2);
            MiviTro.Professional.vdPrimaries.vdFigure o2 = null;
            bool flag = c.Break(ww1, ww2, out o2);
            if (!flag)
                return false;
            // o2 stays null when the break does not produce a second piece, and newEntity then
            // stays null.
            if (o2 != null)
                newEntity = cvdFigure.Create(o2);
            // When the break deletes the original figure, thisEntity is cleared so the caller does
            // not keep using it.
            if (this.Wrapper.Deleted)
                thisEntity = null;
            return flag;
        }
        public void ScaleEntity(Object BasePoint, double ScaleFactor)
        {
            // Delegates to Scale, so both calls behave the same way.
            this.Scale(BasePoint, ScaleFactor);
        }

        public Boolean ShowGrips
        {
            get { return Wrapper.ShowGrips; }
            set { Wrapper.ShowGrips = value; }
        }

        public object Grips
        {
            get { return Variants.GPoints2Variant(this.Wrapper.GetGripPoints()); }
        }
        public void DrawGrips()
        {
            MiviTro.Professional.vdObjects.vdDocument doc = this.Wrapper.Document;
            // The earlier screen mode and started state are saved so they can be restored
            // afterwards; drawing is started here only if it was not already running.
            bool old = doc.ActiveActionRender.SetScreenMode(true);
            bool old2 = doc.ActiveActionRender.Started;
            if (!old2) doc.ActiveActionRender.StartDraw(true);
            // Nothing is drawn if StartDraw did not leave the render started, but the screen mode
            // is still restored below.
            if (doc.ActiveActionRender.Started)
            {
                doc.ActiveActionRender.PushPenstyle(
                    doc.ActiveActionRender.GlobalProperties.GripColor, 0, null);
                // Pen and clip are pushed before the grips are drawn and popped in reverse order;
                // EndDraw is called only when this method started the drawing.
                doc.ActiveActionRender.PushClipPerigram(new MiviTro.Geometry.Matrix(),
                    null, MiviTro.Geometry.GpcWrapper.ClippingOperation.Int);
                Wrapper.DrawGrips(doc.ActiveActionRender);
                doc.ActiveActionRender.PopClipPerigram();
                doc.ActiveActionRender.PopPenstyle();
                if (!old2) doc.ActiveActionRender.EndDraw();
            }
            doc.ActiveActionRender.SetScreenMode(old);
        }
        public void MoveGripPointsAt(Object Indexes, double dx, double dy, double dz)
        {
            // The variant is read as an array of grip indexes, and those grips are moved by dx, dy
            // and dz.
            MiviTro.Geometry.Int32Array ind = Variants.Variant2Int32Array(Indexes);
            Wrapper.MoveGripPointsAt(ind, dx, dy, dz);

        }

        public virtual double Thickness
        {
            // Base default: figures without thickness report 0 and ignore assignments.
            get { return 0; }
            set { }
        }

        public virtual double Area
        {
            get { return 0; }
        }

        public virtual double Length
        {
            get { return 0; }
        }

        public String URL
        {
            get { return Wrapper.URL; }
            set { Wrapper.URL = value; }
        }

        public String ToolTip
        {
            get { return Wrapper.ToolTip; }
            set { Wrapper.ToolTip = value; }
        }

        public IxveVo.vdLayer LayerEntity
        {
            get { return new cvdLayer(Wrapper.Layer); }
        }

        public Object Explode(Boolean KeepEntity)
        {
            MiviTro.Professional.vdCollections.vdEntities ents= Wrapper.Explode();
            // A null or empty explode result returns null, and neither the original nor the owner
            // is changed.
            if (ents == null || ents.Count == 0)
                return null;
            MiviTro.Professional.vdCollections.vdEntities owner = Wrapper.Owner as MiviTro.Professional.vdCollections.vdEntities;
            // The pieces are added, and the original is deleted unless KeepEntity is set, only
            // when the owner is an entities collection; otherwise the pieces are only returned.
            if (owner != null)
            {
                if(!KeepEntity)
                    Wrapper.Deleted = true;
                foreach (MiviTro.Professional.vdPrimaries.vdFigure f in ents)
                {
                    owner.AddItem(f);
                }
            }
            // The array is typed as vdFigure so COM callers receive an array of interfaces, with
            // each piece wrapped through Create.
            Array exp = Array.CreateInstance(typeof(IxveVo.vdFigure), ents.Count);
            int ii=0;
            foreach (MiviTro.Professional.vdPrimaries.vdFigure f in ents)
            {
                exp.SetValue(cvdFigure.Create(f), ii);
                ii++;
            }
            return exp;
        }
        public double LineTypeScale
        {
            get { return Wrapper.LineTypeScale; }
            set { Wrapper.LineTypeScale=value; }
        }
        public IxveVo.VdConstLineWeight LineWeight
        {
            get
            {
                return Wrapper.LineWeight;
            }
            set
            {
                Wrapper.LineWeight=value;
            }
        }
        public virtual object ExtrusionVector
        {
            // Base default: the extrusion is the +Z unit vector, and assignments are ignored.
            get { return Variants.GPoint2Variant(new MiviTro.Geometry.gPoint(0, 0, 1)); }
            set { }
        }
        public void Transformby(IxveVo.vdmatrix mat)
        {
            // The cast to cvdmatrix throws if a matrix from any other implementation is passed.
            Wrapper.Transformby(((cvdmatrix)mat).Wrapper);
        }

        public virtual object GetSamplePoints(int CurveResolution, double PixelSize)
        {
            // Base default: an empty array, meaning there are no sample points.
            return new Object[0];
        }

        public virtual IxveVo.vdPolyface GetPolyFace(int numCurveSegmnets)
        {
            // Curves and polyhatches are turned into a mesh with the requested number of curve
            // segments; any other figure returns null.
            if (Wrapper is MiviTro.Professional.vdFigures.vdCurve)
            {
                return new cvdPolyface(((MiviTro.Professional.vdFigures.vdCurve)Wrapper).ToMesh(numCurveSegmnets));
            }
            if (Wrapper is MiviTro.Professional.vdFigures.vdPolyhatch)
            {
                return new cvdPolyface(((MiviTro.Professional.vdFigures.vdPolyhatch)Wrapper).ToMesh(numCurveSegmnets));
            }
            return null;
        }
        #endregion
    }
}
