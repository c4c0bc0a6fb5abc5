/*
 * Holds the fill settings of a closed figure and turns them into drawing, geometry or plain
 * figures. The boundary always comes from the Owner: a vdPolyhatch gives one polygon per set of
 * curves, and any other vdCurve gives its own sample points. GetFilledPolygons is the one source
 * of boundary polygons for Is2D, GetFilledRegions, getHatchGeometry, GetGrHatch and Explode.
 * FillRegion draws through a grHatch that GetGrHatch builds once and caches in mgrHatch; setters
 * and calls that change the boundary, pattern lines, origin or hatch mode call InternalUpdate to
 * drop that cache. A pattern can be given by name and is looked up in the document's HatchPatterns
 * the first time HatchPattern is read.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
using MiviTro.DrawElements;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// The fill of a closed figure (circle, polyline, polyhatch...): solid colour, a hatch
    /// pattern of the document, one of the standard line hatches, a gradient, a block or an
    /// image, with its colours, angle, scale and origin. The figure that owns it is the boundary;
    /// FillRegion draws the fill into a render.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdHatchProperties))]
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class vdHatchProperties : vdBaseObject, IvdHatchProperties, ICloneable, ICompareHash
    {
        public const string classname = "vdHatchProperties";

        #region Variables

        VdConstFill mFillMode = VdConstFill.VdFillModeNone;
        vdColor mFillColor = new vdColor();
        /// <summary>
        /// Empty colour with alpha 0: FillRegion paints a background only for a non-solid fill
        /// whose AlphaBlending is not 0, and Serialize writes this colour only when it is not
        /// empty.
        /// </summary>
        vdColor mFillBkColor = new vdColor(Color.Empty, 0);
        /// <summary>
        /// Written by Serialize only together with a gradient type other than None.
        /// </summary>
        vdColor mGradientColor2 = new vdColor(Color.White);
        vdGdiPenStyle.GradientType mGradientType = vdGdiPenStyle.GradientType.None;
        double mGradientAngle = 0.0;
        bool mDrawBoundary = true;
        double mHatchAngle = 0.0;
        double mHatchScale = 1.0;
        gPoint mHatchOrigin = new gPoint();
        /// <summary>
        /// Either this or mPendingPatternName is in use: the name is set by the name constructor
        /// and cleared when the HatchPattern getter finds the pattern or when a pattern is
        /// assigned.
        /// </summary>
        vdHatchPattern mHatchPattern = null;
        string mPendingPatternName = null;
        vdBlock mHatchBlock = null;
        vdImageDef mHatchImage = null;
        /// <summary>
        /// 255 is opaque and is the value Serialize leaves out; FillRegion applies it to solid
        /// fills only.
        /// </summary>
        byte mSolid2dTransparency = 255;
        vdRender.HatchingMethod mHatchMode = vdRender.HatchingMethod.Auto;
        /// <summary>
        /// The block spacings default to 1.0, and Serialize writes each one only when it differs
        /// from that.
        /// </summary>
        double mBlockOffsetXdir = 1.0;
        double mBlockOffsetYdir = 1.0;

        /// <summary>
        /// The drawable fill built by GetGrHatch for the current boundary; null means it must be
        /// rebuilt on the next draw.
        /// </summary>
        [IgnoreFromObjectWalker]
        grHatch mgrHatch = null;

        #endregion

        #region Constructors

        /// <summary>
        /// Starts with FillModeNone, so FillRegion draws nothing and Explode adds nothing until a
        /// mode is set.
        /// </summary>
        public vdHatchProperties()
        {
        }

        /// <summary>
        /// Only the mode is set; colours, angle 0, scale 1 and origin keep their defaults. Explode
        /// uses this for the solid polylines it creates.
        /// </summary>
        public vdHatchProperties(VdConstFill fillMode)
        {
            mFillMode = fillMode;
        }

        /// <summary>
        /// A pattern fill with the pattern of that name (taken from the document's hatch patterns
        /// once the properties belong to a document), at the angle (radians) and scale.
        /// </summary>
        public vdHatchProperties(string patternName, double angle, double scale)
        {
            // The pattern itself is not looked up here, since the properties may not belong to a
            // document yet; the HatchPattern getter resolves the name later.
            mFillMode = VdConstFill.VdFillModePattern;
            mPendingPatternName = patternName;
            mHatchAngle = angle;
            // A zero scale becomes 1, as the HatchScale setter also refuses 0; e.g. (name, 0.5,
            // 0.0) gives angle 0.5 rad and scale 1.
            mHatchScale = scale == 0.0 ? 1.0 : scale;
        }

        #endregion

        #region Properties

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("FillMode"), GlobalizedDescription("Get/Set the fill mode of the object.")]
        public VdConstFill FillMode
        {
            get { return mFillMode; }
            set
            {
                // The setters share one sequence: an unchanged value returns before any event, a
                // false result from RaiseOnBeforeModify cancels the change, AddHistory is called
                // before the field changes, and RaiseOnAfterModify comes last.
                if (mFillMode == value) return;
                if (!RaiseOnBeforeModify("FillMode", value)) return;
                AddHistory("FillMode", value);
                // The mode chooses the pattern lines and whether the fill is solid, both held in
                // the cached grHatch, so that cache is dropped.
                mFillMode = value;
                InternalUpdate();
                RaiseOnAfterModify("FillMode");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("FillColor"), GlobalizedDescription("Get/Set the fill color.")]
        public vdColor FillColor
        {
            get { return mFillColor; }
            set
            {
                // A null colour is ignored. There is no equality check, so setting the same colour
                // again still raises both events.
                if (value == null) return;
                if (!RaiseOnBeforeModify("FillColor", value)) return;
                AddHistory("FillColor", value);
                // No InternalUpdate: FillRegion reads the fill colour at every draw, it is not
                // part of the cached grHatch.
                mFillColor = value;
                RaiseOnAfterModify("FillColor");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("FillBkColor"), GlobalizedDescription("Get/Set the background color of a pattern fill (AlphaBlending 0 for none).")]
        public vdColor FillBkColor
        {
            get { return mFillBkColor; }
            set
            {
                // FillRegion uses this background only for non-solid fills and only when its
                // AlphaBlending is not 0.
                if (value == null) return;
                if (!RaiseOnBeforeModify("FillBkColor", value)) return;
                AddHistory("FillBkColor", value);
                mFillBkColor = value;
                RaiseOnAfterModify("FillBkColor");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("gradientColor2"), GlobalizedDescription("Get/Set the second color of a gradient fill.")]
        public vdColor gradientColor2
        {
            get { return mGradientColor2; }
            set
            {
                if (value == null) return;
                if (!RaiseOnBeforeModify("gradientColor2", value)) return;
                AddHistory("gradientColor2", value);
                mGradientColor2 = value;
                RaiseOnAfterModify("gradientColor2");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("gradientTypeProp"), GlobalizedDescription("Get/Set the gradient type of a solid fill.")]
        public vdGdiPenStyle.GradientType gradientTypeProp
        {
            get { return mGradientType; }
            set
            {
                // The gradient values are not held in the cached grHatch, so no InternalUpdate is
                // needed; the type is part of GetCompareHashCode.
                if (mGradientType == value) return;
                if (!RaiseOnBeforeModify("gradientTypeProp", value)) return;
                AddHistory("gradientTypeProp", value);
                mGradientType = value;
                RaiseOnAfterModify("gradientTypeProp");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("gradientAngle"), GlobalizedDescription("Get/Set the angle of a gradient fill in radians.")]
        public double gradientAngle
        {
            get { return mGradientAngle; }
            set
            {
                if (mGradientAngle == value) return;
                if (!RaiseOnBeforeModify("gradientAngle", value)) return;
                AddHistory("gradientAngle", value);
                mGradientAngle = value;
                RaiseOnAfterModify("gradientAngle");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("DrawBoundary"), GlobalizedDescription("Get/Set whether the boundary of the filled figure is drawn.")]
        public bool DrawBoundary
        {
            get { return mDrawBoundary; }
            set
            {
                // FillRegion does not read this value; Explode turns it off on the solid polylines
                // it makes.
                if (mDrawBoundary == value) return;
                if (!RaiseOnBeforeModify("DrawBoundary", value)) return;
                AddHistory("DrawBoundary", value);
                mDrawBoundary = value;
                RaiseOnAfterModify("DrawBoundary");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("HatchAngle"), GlobalizedDescription("Get/Set the rotation of the hatch in radians.")]
        public double HatchAngle
        {
            get { return mHatchAngle; }
            set
            {
                // GetPatternLines rotates every line family by this angle and the cached grHatch
                // holds those lines, so the cache is dropped.
                if (mHatchAngle == value) return;
                if (!RaiseOnBeforeModify("HatchAngle", value)) return;
                AddHistory("HatchAngle", value);
                mHatchAngle = value;
                InternalUpdate();
                RaiseOnAfterModify("HatchAngle");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("HatchScale"), GlobalizedDescription("Get/Set the scale of the hatch.")]
        public double HatchScale
        {
            get { return mHatchScale; }
            set
            {
                // A zero scale is ignored because it would collapse the pattern lines; a negative
                // scale is accepted.
                if (value == 0.0 || mHatchScale == value) return;
                if (!RaiseOnBeforeModify("HatchScale", value)) return;
                AddHistory("HatchScale", value);
                mHatchScale = value;
                InternalUpdate();
                RaiseOnAfterModify("HatchScale");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("HatchOrigin"), GlobalizedDescription("Get/Set the origin of the hatch pattern.")]
        public gPoint HatchOrigin
        {
            get { return mHatchOrigin; }
            set
            {
                if (value == null) return;
                if (!RaiseOnBeforeModify("HatchOrigin", value)) return;
                AddHistory("HatchOrigin", value);
                // The given point object is kept as is, not copied, so the caller shares it with
                // this object.
                mHatchOrigin = value;
                InternalUpdate();
                RaiseOnAfterModify("HatchOrigin");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("HatchPattern"), GlobalizedDescription("Get/Set the hatch pattern of a pattern fill.")]
        public vdHatchPattern HatchPattern
        {
            get
            {
                // A pending name is looked up only once the object has a document; if the name is
                // not found it stays pending and the getter returns null.
                if (mHatchPattern == null && mPendingPatternName != null && Document != null)
                {
                    mHatchPattern = Document.HatchPatterns.FindName(mPendingPatternName);
                    if (mHatchPattern != null)
                        mPendingPatternName = null;
                }
                // Readers fill the pattern in place (name, lines), so without one set it is an own, empty one.
                if (mHatchPattern == null && mPendingPatternName == null)
                    mHatchPattern = new vdHatchPattern();
                // The getter returns null only while a name is pending. Its side effects mean that
                // GetTableDependecies, GetCompareHashCode, IsSolidFill and Serialize can resolve a
                // name or create an empty pattern just by reading it.
                return mHatchPattern;
            }
            set
            {
                // No null or equality check: assigning null is allowed, and the next read then
                // creates a new empty pattern.
                if (!RaiseOnBeforeModify("HatchPattern", value)) return;
                AddHistory("HatchPattern", value);
                mHatchPattern = value;
                // An explicit pattern replaces any name that is still waiting to be resolved.
                mPendingPatternName = null;
                InternalUpdate();
                RaiseOnAfterModify("HatchPattern");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("HatchBlock"), GlobalizedDescription("Get/Set the block of a block fill.")]
        public vdBlock HatchBlock
        {
            get { return mHatchBlock; }
            set
            {
                // FillRegion draws nothing for block fills; the block is reported as a dependency
                // only in HatchBlock mode.
                if (!RaiseOnBeforeModify("HatchBlock", value)) return;
                AddHistory("HatchBlock", value);
                mHatchBlock = value;
                InternalUpdate();
                RaiseOnAfterModify("HatchBlock");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("HatchImage"), GlobalizedDescription("Get/Set the image of an image fill.")]
        public vdImageDef HatchImage
        {
            get { return mHatchImage; }
            set
            {
                // FillRegion draws nothing for image fills; HatchImageMatrix reads this image's
                // width and height.
                if (!RaiseOnBeforeModify("HatchImage", value)) return;
                AddHistory("HatchImage", value);
                mHatchImage = value;
                InternalUpdate();
                RaiseOnAfterModify("HatchImage");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("Solid2dTransparency"), GlobalizedDescription("Get/Set the alpha (0 transparent to 255 opaque, the default) of a solid fill.")]
        public byte Solid2dTransparency
        {
            get { return mSolid2dTransparency; }
            set
            {
                // Pattern and line hatches are always drawn with alpha 255 in FillRegion, whatever
                // this value is.
                if (mSolid2dTransparency == value) return;
                if (!RaiseOnBeforeModify("Solid2dTransparency", value)) return;
                AddHistory("Solid2dTransparency", value);
                mSolid2dTransparency = value;
                RaiseOnAfterModify("Solid2dTransparency");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("HatchMode"), GlobalizedDescription("Get/Set the method the fill is drawn with.")]
        public vdRender.HatchingMethod HatchMode
        {
            get { return mHatchMode; }
            set
            {
                if (mHatchMode == value) return;
                if (!RaiseOnBeforeModify("HatchMode", value)) return;
                AddHistory("HatchMode", value);
                // The mode is copied into the cached grHatch, so the cache is dropped.
                mHatchMode = value;
                InternalUpdate();
                RaiseOnAfterModify("HatchMode");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("BlockOffsetXdir"), GlobalizedDescription("Get/Set the horizontal spacing of the blocks of a block fill.")]
        public double BlockOffsetXdir
        {
            get { return mBlockOffsetXdir; }
            set
            {
                // Block spacing is not part of the cached grHatch, so no InternalUpdate is needed.
                if (mBlockOffsetXdir == value) return;
                if (!RaiseOnBeforeModify("BlockOffsetXdir", value)) return;
                AddHistory("BlockOffsetXdir", value);
                mBlockOffsetXdir = value;
                RaiseOnAfterModify("BlockOffsetXdir");
            }
        }

        [GlobalizedCategory("Hatch"), GlobalizedDisplayName("BlockOffsetYdir"), GlobalizedDescription("Get/Set the vertical spacing of the blocks of a block fill.")]
        public double BlockOffsetYdir
        {
            get { return mBlockOffsetYdir; }
            set
            {
                if (mBlockOffsetYdir == value) return;
                if (!RaiseOnBeforeModify("BlockOffsetYdir", value)) return;
                AddHistory("BlockOffsetYdir", value);
                mBlockOffsetYdir = value;
                RaiseOnAfterModify("BlockOffsetYdir");
            }
        }

        #endregion

        #region Document and owner

        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            // If the base refuses the document, the colours keep their current one.
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;
            // The three colours are members of this object and register or unregister together
            // with it.
            mFillColor.SetDocument(document, isDocumentUnregister);
            mFillBkColor.SetDocument(document, isDocumentUnregister);
            mGradientColor2.SetDocument(document, isDocumentUnregister);
            return true;
        }

        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // The colours are owned by this properties object, not by the figure, and lose their
            // owner when it is detached.
            vdBaseObject own = owner == null ? null : this;
            mFillColor.InternalSetOwner(own);
            mFillBkColor.InternalSetOwner(own);
            mGradientColor2.InternalSetOwner(own);
            // The boundary polygons come from the owner, so a new owner makes the cached fill
            // invalid.
            InternalUpdate();
        }

        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            // Nothing more is collected once the base has found the object being searched for.
            if (args.IsObjectFound)
                return;
            // Only the fill colour is asked for its own dependencies; the background and second
            // gradient colours are not.
            mFillColor.GetTableDependecies(args);
            // Only the item that the current mode uses is reported; e.g. a block that is still set
            // while the mode is Pattern is not.
            if (mFillMode == VdConstFill.VdFillModePattern && HatchPattern != null)
                args.AddItem(HatchPattern);
            if (mFillMode == VdConstFill.VdFillModeHatchBlock && mHatchBlock != null)
                args.AddItem(mHatchBlock);
            if (mFillMode == VdConstFill.VdFillModeImage && mHatchImage != null)
                args.AddItem(mHatchImage);
        }

        #endregion

        #region Methods

        /// <summary>Forgets the fill computed for the current boundary (after the owner changed).</summary>
        public void InternalUpdate()
        {
            // The old grHatch is emptied before it is dropped, and GetGrHatch rebuilds it from the
            // current state on the next draw.
            if (mgrHatch != null)
                mgrHatch.Empty();
            mgrHatch = null;
        }

        public void Update()
        {
            // Public entry to InternalUpdate, for callers outside the class after the owner's
            // boundary changed.
            InternalUpdate();
        }

        public void CopyFrom(vdHatchProperties from)
        {
            // Copying from itself would replace the colours with new empty ones before reading
            // them, so it is skipped.
            if (from == null || ReferenceEquals(from, this))
                return;
            mFillMode = from.mFillMode;
            // Each colour is copied into a new object so the two properties never share a colour;
            // the origin is copied the same way below.
            mFillColor = new vdColor();
            mFillColor.CopyFrom(from.mFillColor);
            mFillBkColor = new vdColor();
            mFillBkColor.CopyFrom(from.mFillBkColor);
            mGradientColor2 = new vdColor();
            mGradientColor2.CopyFrom(from.mGradientColor2);
            mGradientType = from.mGradientType;
            mGradientAngle = from.mGradientAngle;
            mDrawBoundary = from.mDrawBoundary;
            mHatchAngle = from.mHatchAngle;
            mHatchScale = from.mHatchScale;
            mHatchOrigin = new gPoint(from.mHatchOrigin);
            // Pattern, block and image are shared by reference with the source, not copied, and so
            // is a pending pattern name.
            mHatchPattern = from.mHatchPattern;
            mPendingPatternName = from.mPendingPatternName;
            mHatchBlock = from.mHatchBlock;
            mHatchImage = from.mHatchImage;
            mSolid2dTransparency = from.mSolid2dTransparency;
            mHatchMode = from.mHatchMode;
            mBlockOffsetXdir = from.mBlockOffsetXdir;
            mBlockOffsetYdir = from.mBlockOffsetYdir;
            // A copy with no document takes the source's document without registering in it, so
            // pattern names and colours can resolve there.
            if (Document == null && from.Document != null)
                SetUnRegisterDocument(from.Document);
            // The colours get this object as owner only when it has an owner itself, the same rule
            // InternalSetOwner keeps.
            if (Owner != null)
            {
                mFillColor.InternalSetOwner(this);
                mFillBkColor.InternalSetOwner(this);
                mGradientColor2.InternalSetOwner(this);
            }
            // The colours end up registered the same way as this object; the cache is then dropped
            // because the copied settings may describe another fill.
            mFillColor.SetDocument(Document, !IsDocumentRegister);
            mFillBkColor.SetDocument(Document, !IsDocumentRegister);
            mGradientColor2.SetDocument(Document, !IsDocumentRegister);
            InternalUpdate();
        }

        public object Clone()
        {
            // The clone has no owner, so until one is set it has no boundary polygons; it shares
            // pattern, block and image with this object.
            vdHatchProperties c = new vdHatchProperties();
            c.CopyFrom(this);
            return c;
        }

        /// <summary>Moves the hatch origin and turns and scales the hatch with its figure.</summary>
        public void Transformby(Matrix mat)
        {
            if (mat == null)
                return;
            // The origin is moved by the full matrix, while angle and scale come only from where
            // the unit x axis lands.
            mHatchOrigin = mat.Transform(mHatchOrigin);
            gPoint zero = mat.Transform(new gPoint());
            gPoint xdir = mat.Transform(new gPoint(1.0, 0.0, 0.0));
            double dx = xdir.x - zero.x, dy = xdir.y - zero.y;
            // E.g. a 90° turn with scale 2 maps (0,0) to (0,0) and (1,0) to (0,2): dx 0, dy 2,
            // scale 2, the angle grows by atan2(2,0) = π/2 and the hatch scale doubles.
            double scale = Math.Sqrt(dx * dx + dy * dy);
            // A matrix that collapses the x axis leaves angle and scale unchanged, although the
            // origin has still been moved.
            if (scale > 0.0)
            {
                // A mirror is seen only through the x axis; e.g. x → -x lands (1,0) on (-1,0) and
                // adds π to the angle.
                mHatchAngle += Math.Atan2(dy, dx);
                mHatchScale *= scale;
            }
            InternalUpdate();
        }

        public void Transformby(double rotation, double scale)
        {
            mHatchAngle += rotation;
            // A zero scale is ignored, as in the HatchScale setter; a negative one is multiplied
            // in.
            if (scale != 0.0)
                mHatchScale *= scale;
            InternalUpdate();
        }

        public int GetCompareHashCode()
        {
            // unchecked lets the multiply and add chain wrap on overflow instead of throwing.
            unchecked
            {
                int h = 17;
                // Only these values take part: background colour, gradient colour and angle,
                // origin z, block, image, hatch mode and block spacings do not, so properties
                // differing only there hash alike. A pattern counts by its name only.
                h = h * 23 + (int)mFillMode;
                h = h * 23 + mFillColor.SystemColor.ToArgb();
                h = h * 23 + mDrawBoundary.GetHashCode();
                h = h * 23 + mHatchAngle.GetHashCode();
                h = h * 23 + mHatchScale.GetHashCode();
                h = h * 23 + mHatchOrigin.x.GetHashCode();
                h = h * 23 + mHatchOrigin.y.GetHashCode();
                h = h * 23 + (HatchPattern == null ? 0 : (HatchPattern.Name ?? "").GetHashCode());
                h = h * 23 + mSolid2dTransparency;
                h = h * 23 + (int)mGradientType;
                return h;
            }
        }

        /// <summary>True when every boundary point lies in one plane z (within equality).</summary>
        public bool Is2D(double equality)
        {
            // The boundary is sampled at the default resolution (0 becomes 32) with pixel size 0.
            vdArray<gPoints> polys = GetFilledPolygons(0, 0.0);
            bool first = true;
            double z = 0.0;
            // A non-positive tolerance falls back to Globals.DefaultCompareZEquality.
            if (equality <= 0.0)
                equality = Globals.DefaultCompareZEquality;
            foreach (gPoints pts in polys)
            {
                foreach (gPoint pt in pts)
                {
                    // The first point sets the reference z and every later one is compared with
                    // it; an empty boundary counts as 2D.
                    if (first) { z = pt.z; first = false; }
                    else if (!Globals.AreEqual(pt.z, z, equality)) return false;
                }
            }
            return true;
        }

        /// <summary>Sample points of a curve in the figure's own (ECS) coordinates.</summary>
        static gPoints CurvePoints(vdCurve curve, int curveResolution, double pixelSize)
        {
            // Null or deleted curves give null, which GetFilledPolygons skips; a non-positive
            // resolution becomes 32 samples.
            if (curve == null || curve.Deleted)
                return null;
            return curve.GetSamplePoints(curveResolution <= 0 ? 32 : curveResolution, pixelSize);
        }

        /// <summary>
        /// The closed polygons that make up the filled region of the owner figure: the outline of
        /// a curve figure, or one polygon for each set of curves of a polyhatch.
        /// </summary>
        public vdArray<gPoints> GetFilledPolygons(int curveResolution, double pixelSize)
        {
            vdArray<gPoints> result = new vdArray<gPoints>();
            vdPolyhatch polyhatch = Owner as vdPolyhatch;
            // A polyhatch returns from this branch, so its own outline as a vdCurve is never
            // sampled.
            if (polyhatch != null)
            {
                foreach (vdCurves curves in polyhatch.PolyCurves)
                {
                    if (curves == null || curves.Deleted)
                        continue;
                    gPoints loop = new gPoints();
                    // The curves of one set are chained in their stored order into a single loop.
                    foreach (vdCurve curve in curves)
                    {
                        gPoints pts = CurvePoints(curve, curveResolution, pixelSize);
                        if (pts == null)
                            continue;
                        foreach (gPoint pt in pts)
                            loop.Add(pt);
                    }
                    // Loops of two points or fewer enclose no area and are dropped; the others are
                    // closed so their last point equals the first.
                    if (loop.Count > 2)
                    {
                        if (!loop.IsClosed())
                            loop.makeClosed();
                        result.AddItem(loop);
                    }
                }
                return result;
            }
            // An owner that is neither a polyhatch nor a curve, or no owner, gives an empty list.
            vdCurve owner = Owner as vdCurve;
            if (owner != null)
            {
                // The owner's own outline, without its fill, is sampled; the points stay in the
                // figure's coordinates.
                gPoints pts = owner.GetSamplePointsThis(curveResolution <= 0 ? 32 : curveResolution, pixelSize);
                if (pts != null && pts.Count > 2)
                {
                    gPoints loop = new gPoints();
                    loop.AddRange(pts);
                    if (!loop.IsClosed())
                        loop.makeClosed();
                    result.AddItem(loop);
                }
            }
            return result;
        }

        /// <summary>The filled region as curves (one closed polyline per polygon).</summary>
        public vdCurves GetFilledRegions(int curveResolution, double pixelSize)
        {
            vdCurves curves = new vdCurves();
            // The collection and its polylines use the document without registering in it.
            curves.SetUnRegisterDocument(Document);
            foreach (gPoints pts in GetFilledPolygons(curveResolution, pixelSize))
            {
                vdPolyline pl = new vdPolyline(Document, pts);
                pl.Flag = VdConstPlineFlag.PlFlagCLOSE;
                curves.AddItem(pl);
            }
            return curves;
        }

        /// <summary>
        /// The pattern lines the fill is drawn with (rotated and scaled by the hatch angle and
        /// scale); an empty set for a solid fill.
        /// </summary>
        public grPatternLines GetPatternLines()
        {
            grPatternLines lines = new grPatternLines();
            switch (mFillMode)
            {
                // The pattern's lines are cloned because Transform below changes them in place and
                // must not touch the document's pattern; a solid pattern gives no lines.
                case VdConstFill.VdFillModePattern:
                    if (HatchPattern != null && !HatchPattern.IsSolid())
                        lines = (grPatternLines)HatchPattern.PatternLines.Clone();
                    break;
                // In each standard family the last two coordinates have length 1 and are at right
                // angles to the line direction, e.g. (0,1) for horizontal and (-√0.5,√0.5) for
                // 45°, so lines lie one unit apart before scaling.
                case VdConstFill.VdFillModeHatchHorizontal:
                    lines.AddItem(new grPatternLine(0.0, 0, 0, 0, 1, new double[0], false));
                    break;
                case VdConstFill.VdFillModeHatchVertical:
                    lines.AddItem(new grPatternLine(Math.PI / 2.0, 0, 0, -1, 0, new double[0], false));
                    break;
                case VdConstFill.VdFillModeHatchFDiagonal:
                    lines.AddItem(new grPatternLine(Math.PI / 4.0, 0, 0, -Math.Sqrt(0.5), Math.Sqrt(0.5), new double[0], false));
                    break;
                case VdConstFill.VdFillModeHatchBDiagonal:
                    lines.AddItem(new grPatternLine(3.0 * Math.PI / 4.0, 0, 0, -Math.Sqrt(0.5), -Math.Sqrt(0.5), new double[0], false));
                    break;
                // Cross and DoubleHatch give the same horizontal and vertical families.
                case VdConstFill.VdFillModeHatchCross:
                case VdConstFill.VdFillModeDoubleHatch:
                    lines.AddItem(new grPatternLine(0.0, 0, 0, 0, 1, new double[0], false));
                    lines.AddItem(new grPatternLine(Math.PI / 2.0, 0, 0, -1, 0, new double[0], false));
                    break;
                case VdConstFill.VdFillModeHatchDiagCross:
                    lines.AddItem(new grPatternLine(Math.PI / 4.0, 0, 0, -Math.Sqrt(0.5), Math.Sqrt(0.5), new double[0], false));
                    lines.AddItem(new grPatternLine(3.0 * Math.PI / 4.0, 0, 0, -Math.Sqrt(0.5), -Math.Sqrt(0.5), new double[0], false));
                    break;
                case VdConstFill.VdFillModeSingleHatch:
                    lines.AddItem(new grPatternLine(0.0, 0, 0, 0, 1, new double[0], false));
                    // Other modes (none, solid, block, image) match no case and keep the empty
                    // set.
                    break;
            }
            // Angle and scale are applied last, so they also act on a document pattern's own line
            // angles and spacings.
            lines.Transform(mHatchAngle, mHatchScale);
            return lines;
        }

        /// <summary>
        /// The matrix that maps the owner's coordinates to the coordinates of an image fill: moved
        /// to HatchOrigin, turned by -HatchAngle and scaled by 1/HatchScale (the height scaled by
        /// the image's height to width ratio, as vdColor.MaterialMatrix does).
        /// </summary>
        public Matrix HatchImageMatrix()
        {
            Matrix m = new Matrix();
            m.TranslateMatrix(-mHatchOrigin.x, -mHatchOrigin.y, -mHatchOrigin.z);
            m.RotateZMatrix(-mHatchAngle);
            // A zero scale is treated as 1. With a 200 by 100 image and scale 2 the ratio is 0.5,
            // so x is scaled by 1/2 and y by 1/(2·0.5) = 1.
            double scale = mHatchScale == 0.0 ? 1.0 : mHatchScale;
            double ratio = 1.0;
            // An image without a positive width and height keeps ratio 1.
            if (mHatchImage != null && mHatchImage.Width > 0 && mHatchImage.Height > 0)
                ratio = (double)mHatchImage.Height / (double)mHatchImage.Width;
            m.ScaleMatrix(1.0 / scale, 1.0 / (scale * ratio), 1.0);
            return m;
        }

        /// <summary>
        /// The geometry of the fill: the boundary contours of the owner, the filled polygons that
        /// clipping them gives, and the operation each contour takes in the clipping.
        /// </summary>
        public void getHatchGeometry(out vdArray<gPoints> bordersContainer, out vdArray<gPoints> outLines, out vdArray<ClippingOperation> opers)
        {
            // Uses a new grHatch at default resolution rather than the cached one used for
            // drawing.
            bordersContainer = GetFilledPolygons(0, 0.0);
            grHatch hatch = new grHatch();
            if (bordersContainer != null)
                foreach (gPoints pts in bordersContainer)
                    hatch.Childs.AddItem(new grPLine(pts));
            hatch.HatchMode = mHatchMode;
            // GetSubPolygons is not called when there is no boundary; opers is then read from a
            // hatch that had no children.
            outLines = hatch.Childs.Count == 0 ? new vdArray<gPoints>() : hatch.GetSubPolygons(0, 0.0);
            opers = hatch.operationFlag;
        }

        /// <summary>True when the fill covers its region in one colour.</summary>
        public bool IsSolidFill
        {
            get
            {
                // Only Solid mode and a Pattern mode whose pattern is solid count; a Pattern mode
                // with a still unresolved name (HatchPattern null) counts as solid too.
                if (mFillMode == VdConstFill.VdFillModeSolid)
                    return true;
                if (mFillMode == VdConstFill.VdFillModePattern)
                    return HatchPattern == null || HatchPattern.IsSolid();
                return false;
            }
        }

        grHatch GetGrHatch(vdRender render)
        {
            // The cached hatch keeps the curve resolution of the render it was first built for
            // until InternalUpdate drops it.
            if (mgrHatch != null)
                return mgrHatch;
            grHatch hatch = new grHatch();
            foreach (gPoints pts in GetFilledPolygons(render.CurveResolution, render.CurveResPixelSize))
                hatch.Childs.AddItem(new grPLine(pts));
            // The pattern is named "solid" for solid fills, after the document pattern, or after
            // the fill mode for the standard line hatches.
            grPattern pattern = new grPattern(IsSolidFill ? "solid" : (HatchPattern != null ? HatchPattern.Name : mFillMode.ToString()));
            if (!IsSolidFill)
                pattern._patterns = GetPatternLines();
            hatch._pattern = pattern;
            // The origin is copied so the cached hatch does not share the point object with this
            // instance.
            hatch.Origin = new gPoint(mHatchOrigin);
            hatch.HatchMode = mHatchMode;
            mgrHatch = hatch;
            return hatch;
        }

        /// <summary>
        /// Draws the fill of the owner figure into the render (in the figure's coordinates, which
        /// the figure has pushed). Nothing is drawn for no fill, or for block and image fills,
        /// whose contents the figure draws itself.
        /// </summary>
        public vdRender.DrawStatus FillRegion(vdRender render)
        {
            // With no render there is nothing to draw, so the call counts as done.
            if (render == null)
                return vdRender.DrawStatus.Successed;
            // These modes draw nothing here and hand back the render's current status unchanged.
            if (mFillMode == VdConstFill.VdFillModeNone || mFillMode == VdConstFill.VdFillModeHatchBlock
                || mFillMode == VdConstFill.VdFillModeImage)
                return render.StatusDraw;
            grHatch hatch = GetGrHatch(render);
            if (hatch.Childs.Count == 0)
                return render.StatusDraw;
            vdRender.DrawStatus status = render.StatusDraw;
            Color bk = mFillBkColor.SystemColor;
            // The background goes first as solid areas so the pattern lines are drawn over it; a
            // Break status stops before the lines.
            if (!IsSolidFill && mFillBkColor.AlphaBlending != 0)
            {
                render.PushPenstyle(new vdGdiPenStyle(bk, mFillBkColor.AlphaBlending));
                status = hatch.DrawSolidChilds(render);
                render.PopPenstyle();
                if (status == vdRender.DrawStatus.Break)
                    return status;
            }
            Color fill = mFillColor.SystemColor;
            // An empty fill colour makes the fill take the colour of the pen style the figure is
            // drawn with.
            if (fill.IsEmpty)
                fill = render.PenStyle.color;
            // Only solid fills use Solid2dTransparency; pattern lines are always drawn opaque.
            byte alpha = IsSolidFill ? mSolid2dTransparency : (byte)255;
            render.PushPenstyle(new vdGdiPenStyle(fill, alpha));
            status = hatch.Draw(Owner, render);
            render.PopPenstyle();
            return status;
        }

        /// <summary>
        /// The fill as plain figures: a solid fill as closed filled polylines, a line hatch as
        /// the lines of the pattern cut to the region (dashes kept). ecs takes the figure's
        /// coordinates to the world.
        /// </summary>
        public void Explode(Matrix ecs, vdEntities entities)
        {
            if (entities == null || mFillMode == VdConstFill.VdFillModeNone)
                return;
            // Boundary polygons are sampled at the default resolution, in the figure's coordinates
            // until ecs is applied.
            vdArray<gPoints> polys = GetFilledPolygons(0, 0.0);
            if (polys.Count == 0)
                return;
            if (IsSolidFill)
            {
                // Each polygon becomes a closed polyline filled solid in the fill colour's
                // SystemColor with no boundary line; the transparency value is not copied onto it.
                foreach (gPoints pts in polys)
                {
                    vdPolyline pl = new vdPolyline(Document, pts);
                    pl.Flag = VdConstPlineFlag.PlFlagCLOSE;
                    pl.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
                    pl.HatchProperties.FillColor = new vdColor(mFillColor.SystemColor);
                    pl.HatchProperties.DrawBoundary = false;
                    if (ecs != null)
                        pl.Transformby(ecs);
                    entities.AddItem(pl);
                }
                return;
            }
            // Block and image modes are not solid and give no pattern lines, so they produce no
            // figures at all.
            foreach (grPatternLine line in GetPatternLines())
            {
                foreach (gPoint[] seg in HatchSegments(line, mHatchOrigin, polys))
                {
                    gPoint p1 = seg[0], p2 = seg[1];
                    if (ecs != null)
                    {
                        // Both ends are moved into the target coordinates one by one, as a line
                        // stays straight under a matrix.
                        p1 = ecs.Transform(p1);
                        p2 = ecs.Transform(p2);
                    }
                    vdLine l = new vdLine(Document, p1, p2);
                    l.PenColor = new vdColor(mFillColor.SystemColor);
                    entities.AddItem(l);
                }
            }
        }

        public vdEntities Explode()
        {
            // Without a matrix the figures are in the owner's own coordinates; the collection uses
            // the document unregistered.
            vdEntities entities = new vdEntities();
            entities.SetUnRegisterDocument(Document);
            Explode(null, entities);
            return entities;
        }

        /// <summary>
        /// The segments of one pattern line family inside the polygons (even-odd rule), split by
        /// the family's dashes.
        /// </summary>
        internal static System.Collections.Generic.List<gPoint[]> HatchSegments(grPatternLine line, gPoint hatchOrigin, vdArray<gPoints> polys)
        {
            System.Collections.Generic.List<gPoint[]> result = new System.Collections.Generic.List<gPoint[]>();
            // Each family is worked in its own frame: u runs along the lines (cos, sin) and v
            // across them (-sin, cos), both measured from the hatch origin plus the family's
            // origin.
            double ca = Math.Cos(line.Angle), sa = Math.Sin(line.Angle);
            // Offset in the frame of the lines: along (shift of the dashes) and across (spacing).
            double along = line.Offset.x * ca + line.Offset.y * sa;
            double across = -line.Offset.x * sa + line.Offset.y * ca;
            // Lines of zero spacing would divide by zero below, so the family gives no segments.
            if (Math.Abs(across) < 1e-12)
                return result;
            double ox = hatchOrigin.x + line.Origin.x, oy = hatchOrigin.y + line.Origin.y;
            double z = 0.0;
            // vmin and vmax span the boundary across the lines; z is taken from the last point
            // visited and used for every segment.
            double vmin = double.MaxValue, vmax = double.MinValue;
            foreach (gPoints pts in polys)
                foreach (gPoint p in pts)
                {
                    double v = -(p.x - ox) * sa + (p.y - oy) * ca;
                    vmin = Math.Min(vmin, v);
                    vmax = Math.Max(vmax, v);
                    z = p.z;
                }
            // Line k lies at v = k·across. E.g. across 1 and v in [-0.5, 2.3] give k = -1 to 3;
            // across -2 and v in [1, 5] give 0 and -3, swapped to -3 to 0, lines at v = 6, 4, 2,
            // 0.
            long kmin = (long)Math.Floor(Math.Min(vmin, vmax) / Math.Abs(across)) * Math.Sign(across);
            long kmax = (long)Math.Ceiling(Math.Max(vmin, vmax) / Math.Abs(across)) * Math.Sign(across);
            if (kmin > kmax) { long t = kmin; kmin = kmax; kmax = t; }
            // More than 100000 lines (e.g. a tiny scale over a large region) gives no segments at
            // all.
            if (kmax - kmin > 100000)
                return result;
            double dashLen = line.DashesLength;
            for (long k = kmin; k <= kmax; k++)
            {
                double v = k * across;
                // Each following line shifts its dash start by k·along, so dashes step from line
                // to line.
                double u0 = k * along;
                System.Collections.Generic.List<double> us = new System.Collections.Generic.List<double>();
                foreach (gPoints pts in polys)
                {
                    for (int i = 0; i < pts.Count; i++)
                    {
                        gPoint a = pts[i], b = pts[(i + 1) % pts.Count];
                        double av = -(a.x - ox) * sa + (a.y - oy) * ca;
                        double bv = -(b.x - ox) * sa + (b.y - oy) * ca;
                        // The half-open test counts a vertex lying exactly on the line once, not
                        // once for each of its two edges.
                        if ((av <= v && bv > v) || (bv <= v && av > v))
                        {
                            // The wrap edge from the last point to the first is zero length on
                            // closed loops and never crosses.
                            double t = (v - av) / (bv - av);
                            double au = (a.x - ox) * ca + (a.y - oy) * sa;
                            double bu = (b.x - ox) * ca + (b.y - oy) * sa;
                            us.Add(au + t * (bu - au));
                        }
                    }
                }
                // Sorted crossings pair up as inside spans (even-odd rule), so holes between
                // polygons stay empty; e.g. a 2 by 2 square at v = 1 crosses at u = 0 and u = 2
                // and gives the span [0, 2].
                us.Sort();
                for (int i = 0; i + 1 < us.Count; i += 2)
                {
                    double s = us[i], e = us[i + 1];
                    // A family without dashes, or with no dash length, draws each inside span
                    // whole.
                    if (line.Dashes.Count == 0 || dashLen <= 0.0)
                    {
                        result.Add(new gPoint[] { ToWorld(s, v, ox, oy, ca, sa, z), ToWorld(e, v, ox, oy, ca, sa, z) });
                        continue;
                    }
                    // Start at the repeat of the dashes that holds s.
                    double start = u0 + Math.Floor((s - u0) / dashLen) * dashLen;
                    int guard = 0;
                    // The guard caps each span at 100000 dash repeats.
                    while (start < e && guard++ < 100000)
                    {
                        double pos = start;
                        foreach (double d in line.Dashes)
                        {
                            double len = Math.Abs(d);
                            double ds = Math.Max(pos, s), de = Math.Min(pos + len, e);
                            // Negative entries are gaps and are skipped; a positive dash needs
                            // some length inside the span; a zero entry is a dot, kept only when
                            // it falls in the span and emitted as two equal points.
                            if (d >= 0.0 && de >= ds && (d > 0.0 ? de > ds : pos >= s && pos <= e))
                                result.Add(new gPoint[] { ToWorld(ds, v, ox, oy, ca, sa, z), ToWorld(d > 0.0 ? de : ds, v, ox, oy, ca, sa, z) });
                            pos += len;
                        }
                        start += dashLen;
                    }
                }
            }
            return result;
        }

        static gPoint ToWorld(double u, double v, double ox, double oy, double ca, double sa, double z)
        {
            // Inverse of the frame above: the point is the origin plus u along (cos, sin) and v
            // along (-sin, cos), at the common z.
            return new gPoint(ox + u * ca - v * sa, oy + u * sa + v * ca, z);
        }

        public override string ToString()
        {
            return mFillMode.ToString();
        }

        #endregion

        #region Serialize

        public override void Serialize(Serializer serializer)
        {
            // Fields are written in a fixed order after the base's, and DeSerialize picks each one
            // by its name.
            base.Serialize(serializer);
            serializer.Serialize(mFillMode, "FillMode");
            serializer.Serialize(mFillColor, "FillColor");
            // Optional fields are written only when they differ from their defaults, and
            // DeSerialize leaves absent ones at the defaults set by the field initialisers.
            if (!mFillBkColor.SystemColor.IsEmpty)
                serializer.Serialize(mFillBkColor, "FillBkColor");
            // The three gradient values are written only as a group, when a gradient type is set.
            if (mGradientType != vdGdiPenStyle.GradientType.None)
            {
                serializer.Serialize(mGradientType, "gradientTypeProp");
                serializer.Serialize(mGradientColor2, "gradientColor2");
                serializer.Serialize(mGradientAngle, "gradientAngle");
            }
            serializer.Serialize(mDrawBoundary, "DrawBoundary");
            serializer.Serialize(mHatchAngle, "HatchAngle");
            serializer.Serialize(mHatchScale, "HatchScale");
            serializer.Serialize(mHatchOrigin, "HatchOrigin");
            // Reading the pattern may resolve a pending name or create an empty pattern; a name
            // that cannot yet be resolved gives null and nothing is written for it.
            if (HatchPattern != null)
                serializer.Serialize(HatchPattern, "HatchPattern");
            if (mHatchBlock != null)
                serializer.Serialize(mHatchBlock, "HatchBlock");
            if (mHatchImage != null)
                serializer.Serialize(mHatchImage, "HatchImage");
            if (mSolid2dTransparency != 255)
                serializer.Serialize(mSolid2dTransparency, "Solid2dTransparency");
            serializer.Serialize(mHatchMode, "HatchMode");
            if (mBlockOffsetXdir != 1.0)
                serializer.Serialize(mBlockOffsetXdir, "BlockOffsetXdir");
            if (mBlockOffsetYdir != 1.0)
                serializer.Serialize(mBlockOffsetYdir, "BlockOffsetYdir");
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Base fields are tried first; a false return for unknown names lets the caller handle
            // them.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            switch (fieldname)
            {
                // The value types are unboxed directly, so each must arrive as exactly the stored
                // type; e.g. an int boxed for HatchAngle throws InvalidCastException.
                case "FillMode": mFillMode = (VdConstFill)value; break;
                // A missing or wrong-typed colour is replaced by the same default that the field
                // starts with.
                case "FillColor": mFillColor = value as vdColor ?? new vdColor(); break;
                case "FillBkColor": mFillBkColor = value as vdColor ?? new vdColor(Color.Empty, 0); break;
                case "gradientTypeProp": mGradientType = (vdGdiPenStyle.GradientType)value; break;
                case "gradientColor2": mGradientColor2 = value as vdColor ?? new vdColor(Color.White); break;
                case "gradientAngle": mGradientAngle = (double)value; break;
                case "DrawBoundary": mDrawBoundary = (bool)value; break;
                case "HatchAngle": mHatchAngle = (double)value; break;
                case "HatchScale": mHatchScale = (double)value; break;
                case "HatchOrigin": mHatchOrigin = value as gPoint ?? new gPoint(); break;
                // The pattern is taken as read; no InternalUpdate is called here, so any cached
                // fill is not dropped by reading fields.
                case "HatchPattern": mHatchPattern = value as vdHatchPattern; break;
                case "HatchBlock": mHatchBlock = value as vdBlock; break;
                case "HatchImage": mHatchImage = value as vdImageDef; break;
                case "Solid2dTransparency": mSolid2dTransparency = (byte)value; break;
                case "HatchMode": mHatchMode = (vdRender.HatchingMethod)value; break;
                case "BlockOffsetXdir": mBlockOffsetXdir = (double)value; break;
                case "BlockOffsetYdir": mBlockOffsetYdir = (double)value; break;
                default: return false;
            }
            return true;
        }

        #endregion
    }
}
