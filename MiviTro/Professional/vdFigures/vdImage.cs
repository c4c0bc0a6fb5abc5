/*
 * Places a bitmap, metafile or PDF page from an image definition into the drawing as a rectangle
 * figure, sized by Width and Height and positioned by InsertionPoint, Rotation, VerticalDeviation
 * and ExtrusionVector. ECSMatrix builds the local frame, and PixelToECSMatrix maps image pixels
 * into that frame. getclippoints intersects the optional pixel-space clip boundary with the
 * rectangle outline and caches the resulting contours, which Draw and BoundingBox both walk.
 * Property setters go through before/after-modify events and undo history, and Update drops the
 * cached contours so geometry edits show on the next draw. Explode turns EMF or PDF images into a
 * clipped block insert.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;

using System.Collections.Generic;
using System.Linq;

using System.Drawing.Design;
using MiviTro.Professional.PropertyList;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;

using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Render;

using System.Drawing.Imaging;
using System.Drawing;
namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// The vdImage class is used to represent images in the form of standard figures.
    /// Using the existing bitmaps, it inserts them at specific rectangular areas.
    /// </summary>
    [Guid("6F8F287B-7F6D-4CDC-9BC8-B990278C9774")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdImage))]
    [ComVisible(true)]
    public class vdImage : vdRect, MiviTro.Render.IvdImageBind, IvdImage
    {
        public const string classname = "vdImage";
        /// <summary>
        /// Initiates a new instance of vdImage class
        /// </summary>
        /// <param name="doc">Owner document reference</param>
        public vdImage(vdDocument doc)
            : this()
        {
            // Binds the figure to the document without registering it, then applies that
            // document's default properties before any image data is set.
            SetUnRegisterDocument(doc);
            setDocumentDefaults();
        }
        /// <summary>
        /// Initiates a new instance of vdImage class
        /// </summary>
        /// <param name="doc">Owner document reference.</param>
        /// <param name="imagedefinition">vdImageDef object reference which indicate the image definition of the object</param>
        /// <param name="insertionpoint">gPoint object which indicates the insertion point of the object in WCS</param>
        /// <param name="imagescale">double indicating the image scale</param>
        /// <param name="rotation">double indicating rotation in rad in WCS</param>
        public vdImage(vdDocument doc, vdImageDef imagedefinition, gPoint insertionpoint, double imagescale, double rotation)
            : this(doc)
        {
            // ImageScale is stored as Width, and with KeepAspect on by default, Height is then
            // derived from Width and the definition's pixel ratio.
            InsertionPoint = insertionpoint;
            Rotation = rotation;
            ImageDefinition = imagedefinition;
            ImageScale = imagescale;
        }
        /// <summary>
        /// Initiates a new empty instance of vdImage class
        /// </summary>
        public vdImage()
            : base()
        {

        }

        #region IvdPrimitive Members

        /// <summary>
        /// Built lazily from the cached clip contours in local coordinates, widened by half the
        /// larger of pen width and linetype height, grown by Thickness, then moved into world space
        /// by ECSMatrix.
        /// </summary>
        public override global::MiviTro.Geometry.Box BoundingBox
        {
            get
            {
                // Double-checked lock: the emptiness test is repeated inside the lock so two
                // threads cannot both add points to the same box.
                if (mBoundBox.IsEmpty)
                {
                    lock (this)
                    {
                        if (mBoundBox.IsEmpty)
                        {
                            foreach (var points in getclippoints())
                            {
                                // Each contour is copied into a fresh gPoints because the box
                                // takes a gPoints collection, not the stored contour array items.
                                gPoints tmpArr = new gPoints();
                                tmpArr.AddRange(points);
                                mBoundBox.AddPoints(tmpArr);
                            }
                            mBoundBox.AddWidth(Math.Max(PenWidth, CurrentLinetypeHeight()) / 2);
                            mBoundBox.ExpandBy(Thickness);
                            mBoundBox.TransformBy(ECSMatrix);
                        }
                        return mBoundBox;
                    }
                }
                return mBoundBox;
            }
        }

        #endregion

        #region IvdImage Members
        /// <summary>
        /// The walker skips this reference, so the shared definition is reached through the
        /// document's image table rather than through each image.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdImageDef mImageDefinition;
        /// <summary>
        /// Get/Set the vdImageDef object of the image indicating the Image Definition of the object.
        /// </summary>
        [TypeConverter(typeof(ImageDefTypeConverterNoExpand))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ImageDefinition")]
        [GlobalizedDescription("Get/Set the vdImageDef object of the image indicating the Image Definition of the object.")]
        [ScriptSerialize]
        public vdImageDef ImageDefinition
        {
            get { return mImageDefinition; }
            set
            {
                // A repeated assignment of the same definition returns here and adds no history
                // entry and raises no events.
                if (ImageDefinition == value) return;
                if (!RaiseOnBeforeModify("ImageDefinition", value))
                    return;
                // A live image that takes a deleted definition marks it undeleted, so the
                // referenced definition stays in use.
                if (!Deleted && value != null && value.Deleted)
                    value.Deleted = false;
                AddHistory("ImageDefinition", value);
                mImageDefinition = value;
                RaiseOnAfterModify("ImageDefinition");
            }
        }
        [Browsable(false)]
        public ImageBind ImageBinding
        {
            get
            {
                // Null when no definition is set; callers must check before drawing or querying
                // size.
                if (ImageDefinition == null) return null;
                return ImageDefinition.Image;
            }
        }
        /// <summary>
        /// Defaults to showing the image with clipping; InitializeProperties resets to the same
        /// value.
        /// </summary>
        VdConstImg mDisplay = VdConstImg.VdImageWithClip;
        /// <summary>
        /// Get/Set the Display property of the vdImage object.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Display")]
        [GlobalizedDescription("Get/Set the Display property of the vdImage object.")]
        [ScriptSerialize]
        public VdConstImg Display
        {
            get { return mDisplay; }
            set
            {
                if (Display.Equals(value)) return;
                if (!RaiseOnBeforeModify("Display", value))
                    return;
                AddHistory("Display", value);
                mDisplay = value;
                RaiseOnAfterModify("Display");
            }
        }
        /// <summary>
        /// Angle in radians added to the right angle between the X and Y axes in ECSMatrix; zero
        /// gives a rectangle, other values shear it into a parallelogram.
        /// </summary>
        double mVerticalDeviation;
        /// <summary>
        /// Get/Set the vertical deviation angle in radians of the image.
        /// </summary>
        [TypeConverter(typeof(DoubleAngularConverter)), GlobalizedCategory("Geometry")]
        [EditorAttribute(typeof(getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedDisplayName("VerticalDeviation")]
        [GlobalizedDescription("Get/Set the vertical deviation angle in radians of the image.")]
        [ScriptSerialize]
        public double VerticalDeviation
        {
            get
            {
                return mVerticalDeviation;
            }
            set
            {
                // Angles are compared with the angular tolerance, so a value within tolerance of
                // the current one is ignored.
                if (Globals.AreEqualAngle(VerticalDeviation, value)) return;
                if (!RaiseOnBeforeModify("VerticalDeviation", value))
                    return;
                AddHistory("VerticalDeviation", value);
                mVerticalDeviation = value;
                RaiseOnAfterModify("VerticalDeviation");
            }
        }
        /// <summary>
        /// ImageScale is only another name for Width: reading returns the stored width, and writing
        /// goes through the Width setter with its events and history.
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("ImageScale")]
        [GlobalizedDescription("Get/Set the image scale.")]
        [ScriptSerialize]
        public double ImageScale
        {
            get
            {
                return mWidth;
            }
            set
            {
                Width = value;
            }
        }
        /// <summary>
        /// When true, Height is not stored independently but derived from Width and the
        /// definition's pixel size.
        /// </summary>
        bool mKeepAspect = true;
        /// <summary>
        /// Defines if the image will be drawn by keeping the source aspect.
        /// </summary>
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("KeepAspect")]
        [GlobalizedDescription("Defines if the image will be drawn by keeping the source aspect.")]
        [ScriptSerialize]
        public bool KeepAspect
        {
            get
            {
                return mKeepAspect;
            }
            set
            {
                if (KeepAspect == value) return;
                if (!RaiseOnBeforeModify("KeepAspect", value))
                    return;
                AddHistory("KeepAspect", value);
                mKeepAspect = value;
                RaiseOnAfterModify("KeepAspect");
            }
        }
        /// <summary>
        /// Points are in image pixel coordinates; getSelectedClipBoundary maps them to ECS through
        /// PixelToECSMatrix.
        /// </summary>
        gPoints mClipBoundary;
        /// <summary>
        /// Get/Set a collection of points indicating a boundary to clip the image.
        /// </summary>
        [EditorAttribute(typeof(gPointsTypeEditor), typeof(UITypeEditor))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ClipBoundary")]
        [GlobalizedDescription("Get/Set a collection of points indicating a boundary to clip the image.")]
        [ScriptSerialize]
        public gPoints ClipBoundary
        {
            get
            {
                // Created on first read, so the getter never returns null even though the field
                // may be null.
                if (mClipBoundary == null)
                    mClipBoundary = new gPoints();
                return mClipBoundary;
            }
            set
            {
                // Unlike the other setters, there is no equality check, so every assignment
                // records history and raises events.
                if (!RaiseOnBeforeModify("ClipBoundary", value))
                    return;
                AddHistory("ClipBoundary", value);
                // A copy is stored, so later edits to the caller's collection do not change the
                // image's boundary.
                if (value == null)
                    mClipBoundary = null;
                else
                    mClipBoundary = (gPoints)value.Clone();
                RaiseOnAfterModify("ClipBoundary");
            }
        }
        #endregion
        #region vdImageProperties Members
        /// <summary>
        /// Gets the Image Width of the object
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverter)), GlobalizedCategory("Geometry")]
        [EditorAttribute(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedDisplayName("Width")]
        [GlobalizedDescription("Get/Set the width of the vdImage object in Drawing units.")]
        [ScriptSerialize]
        public override double Width
        {
            get
            {
                return mWidth;
            }
            set
            {
                // Values within length tolerance of the current width are ignored.
                if (Globals.AreEqualLength(Width, value)) return;
                if (!RaiseOnBeforeModify("Width", value))
                    return;
                AddHistory("Width", value);
                mWidth = value;
                RaiseOnAfterModify("Width");
            }
        }
        /// <summary>
        /// Gets the Image Height of the object
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverter)), GlobalizedCategory("Geometry")]
        [EditorAttribute(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedDisplayName("Height")]
        [GlobalizedDescription("Get/Set the height of the vdImage object in Drawing units.")]
        [ScriptSerialize]
        public override double Height
        {
            get
            {
                // With KeepAspect and a definition, the height follows the width: width 10 and an
                // image 200 by 100 pixels gives 10 * 100 / 200 = 5.
                if (KeepAspect && ImageDefinition != null)
                {
                    // The absolute width is used so the result's sign comes only from the stored
                    // height, keeping a flipped image flipped.
                    double tmp = Math.Abs(mWidth) * ImageDefinition.Height / (double)ImageDefinition.Width;
                    if (mHeight < 0)
                        tmp *= -1f;
                    return tmp;
                }
                return mHeight;
            }
            set
            {
                // The comparison is against the effective Height, which may be the derived value
                // rather than the stored one.
                if (Globals.AreEqualLength(Height, value)) return;
                if (!RaiseOnBeforeModify("Height", value))
                    return;
                AddHistory("Height", value);
                mHeight = value;
                // Setting the height with KeepAspect recomputes the width from the pixel ratio:
                // height 5 and an image 200 by 100 pixels gives width 10, taking the stored
                // width's sign.
                if (KeepAspect && ImageDefinition != null)
                {
                    double tmpW = Math.Abs(mHeight) * ImageDefinition.Width / (double)ImageDefinition.Height;
                    if (mWidth < 0)
                        tmpW *= -1f;
                    mWidth = tmpW;
                }
                RaiseOnAfterModify("Height");
            }
        }
        #endregion
        #region vdHatchFigure Members
        /// <summary>
        /// Hidden from the property grid; the value is passed straight to the base figure.
        /// </summary>
        [Browsable(false)]
        public override vdHatchProperties HatchProperties
        {
            get
            {
                return base.HatchProperties;
            }
            set
            {
                base.HatchProperties = value;
            }
        }
        #endregion

        #region result cashing
        /// <summary>
        /// Besides the base refresh, drops the cached clip contours so the next draw or bounding
        /// box recomputes them from the current size and boundary.
        /// </summary>
        public override void Update()
        {
            base.Update();
            mClipPoints = null;
        }
        #endregion

        #region object dependencies
        /// <summary>
        /// Stops if the base already found the searched object or if this figure is deleted;
        /// otherwise adds the definition and then whatever the definition itself depends on.
        /// </summary>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            if (args.IsObjectFound) return;
            if (Deleted) return;
            args.AddItem(ImageDefinition);
            if (ImageDefinition != null)
                ImageDefinition.GetTableDependecies(args);
        }
        #endregion

        #region vdPrimary Members
        /// <summary>
        /// Handles the event when the owner document is changed
        /// </summary>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            // Only after the base accepts the new document is the definition checked.
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;
            if (mImageDefinition != null)
            {
                // A definition owned by another document is swapped for a copy inserted into this
                // document's image table, so images never reference a foreign document's
                // definition.
                if (mImageDefinition.Document != Document)
                    mImageDefinition = Document.Images.InsertCopyOf(mImageDefinition);
            }
            return true;
        }
        /// <summary>
        /// Match the object properties
        /// </summary>
        /// <param name="_from">The vdPrimary to match the properties from.</param>
        /// <param name="thisdocument">If a differ document is set from where the properties will be taken from </param>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            // Matching an object with itself is skipped.
            if (this == _from) return;
            base.MatchProperties(_from, thisdocument);
            vdImage from = _from as vdImage;
            if (from == null) return;

            // Across documents the definition is copied into this document's image table; within
            // the same document the same definition object is shared.
            if (Document != null && Document != from.Document)
                ImageDefinition = Document.Images.InsertCopyOf(from.ImageDefinition);
            else
                ImageDefinition = from.ImageDefinition;
            // The definition is assigned before KeepAspect and the sizes, so the Height getter and
            // setter below use the new definition's pixel ratio.
            Display = from.Display;
            ImageScale = from.ImageScale;
            KeepAspect = from.KeepAspect;
            ClipBoundary = from.ClipBoundary;
            // Width is copied before Height because with KeepAspect the Height setter rewrites the
            // width from the pixel ratio.
            Width = from.Width; Height = from.Height;
            VerticalDeviation = from.VerticalDeviation;
        }

        /// <summary>
        /// Fields are reset directly, bypassing events and history, and the clip boundary is
        /// emptied in place rather than replaced.
        /// </summary>
        public override void InitializeProperties()
        {
            mDisplay = VdConstImg.VdImageWithClip;
            mKeepAspect = true;
            ClipBoundary.RemoveAll();
            base.InitializeProperties();
        }
        /// <summary>
        /// Yields the localized type name followed by the definition name, or by "None" when there
        /// is no definition.
        /// </summary>
        public override string ToString()
        {
            if (ImageDefinition != null)
                return GlobalizedDictionary.Dictionary[GetType().Name] + " " + ImageDefinition.Name;
            return GlobalizedDictionary.Dictionary[GetType().Name] + " " + "None";
        }
        #endregion
        #region implementation

        /// <summary>
        /// Returns a closed copy of the clip boundary in ECS; the stored boundary is never changed.
        /// </summary>
        gPoints getSelectedClipBoundary()
        {
            var ret = ClipBoundary.Clone() as gPoints;
            // With fewer than three points the boundary cannot be a polygon, so the bounding box
            // of whatever points exist is used as a rectangle; two opposite corners become four
            // corners.
            if (ret.Count < 3)
                ret = ret.GetBox().TogPoints();
            ret.makeClosed();
            // Pixel coordinates become local coordinates here, so the result can be intersected
            // with the rectangle outline.
            PixelToECSMatrix().Transform(ret);
            return ret;
        }
        /// <summary>
        /// Cached contours in ECS; null means they must be rebuilt, which Update forces.
        /// </summary>
        vdArray<gPoints> mClipPoints;
        private vdArray<gPoints> getclippoints()
        {
            // Returns the cached contours when present; they are not rebuilt for property changes
            // until Update runs.
            if (mClipPoints != null) return mClipPoints;
            Box clip = new Box();
            clip.AddPoints(ClipBoundary);
            // Falls back to the plain outline when the apply-clip flag is off, when the boundary
            // has no positive width and height, or when a definition has an image that fails
            // validation.
            if ((Display & VdConstImg.VdImageApplyClip) == 0 || (!(clip.IsNormal && clip.Width > 0 && clip.Height > 0)) || (ImageDefinition != null && ImageDefinition.Image != null && !ImageDefinition.Image.IsValid()))
            {
                mClipPoints = new vdArray<gPoints>();
                // A single contour holding the full rectangle outline.
                mClipPoints.AddItem(GetSamplePointsThis(0, 0));
            }
            else
            {
                // The clip polygon is mapped into ECS and recloned with a flag that depends on the
                // sign of its signed area.
                var clp = getSelectedClipBoundary();
                var area = clp.Area();
                clp = clp.Clone(false, area > 0) as gPoints;
                var arr = new vdArray<gPoints>(clp, GetSamplePointsThis(0, 0));
                // Both polygons are intersected, giving the part of the rectangle inside the clip
                // boundary; the result may hold several contours.
                mClipPoints = PolygonClipper.getCountours(PolygonClipper.getCountoursPolygonObject(arr,
                    new vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation>(
                    MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection,
                    MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection)),
                    arr);
                // An empty or failed intersection falls back to the full outline, so callers
                // always get at least one contour.
                if ((mClipPoints == null) || (mClipPoints.Count == 0))
                {
                    mClipPoints = new vdArray<gPoints>();
                    mClipPoints.AddItem(GetSamplePointsThis(0, 0));
                }
            }
            return mClipPoints;
        }

        /// <summary>
        /// With a valid image, scales pixels by Width over pixel width and Height over pixel height
        /// (or the PDF page size when present), flips Y and shifts by Height, so pixel row 0 is the
        /// top edge: Width 10, Height 5, image 200 by 100 maps pixel (200, 100) to (10, 0) and (0,
        /// 0) to (0, 5).
        /// </summary>
        public Matrix PixelToECSMatrix()
        {
            double ys = Height, xs = Width;
            gPoint os = new gPoint(Width / 2, Height / 2);
            // Without a valid image the scale factors stay Width and Height and the offset is the
            // rectangle's center.
            if (ImageDefinition != null && ImageDefinition.Image != null && ImageDefinition.Image.IsValid())
            {
                ys /= ((ImageDefinition.PDFImageSize != null) ? ImageDefinition.PDFImageSize.y : (double)ImageDefinition.Height);
                xs /= ((ImageDefinition.PDFImageSize != null) ? ImageDefinition.PDFImageSize.x : (double)ImageDefinition.Width);
                os = new gPoint(0.0, Height, 0d);
            }
            var mmat = new Matrix();
            mmat.ScaleMatrix(xs, -ys, 1.0);
            mmat.TranslateMatrix(os);
            return mmat;
        }

        #endregion

        #region DrawingOperations
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            // The whole draw is locked on this object, the same lock BoundingBox uses while it
            // builds from the clip contours.
            lock (this)
            {
                // When the render's list handling takes over, its status is returned and nothing
                // below runs.
                if (ListStart(render))
                    return render.StatusDraw;
                vdRender.DrawStatus res = PrepareBeforeDraw(render);
                if (res == vdRender.DrawStatus.Successed)
                {
                    // All contours and images below are drawn in ECS; the matrix is popped after
                    // the loop.
                    render.PushMatrix(ECSMatrix);
                    foreach (var points in getclippoints())
                    {
                        bool clip = false;
                        if (render is BoundingBoxRender)
                        {
                            // Bounding-box passes only need the outline, so the image itself is
                            // skipped.
                            render.DrawPLine(this, points, Thickness);
                        }
                        else
                        {
                            bool bok = (ImageDefinition != null) && ImageDefinition.Image != null && ImageDefinition.Image.IsValid();
                            if ((Display & VdConstImg.VdImageShowAll) != (VdConstImg)(0))
                            {
                                if (bok)
                                {
                                    // The image's transparency color is saved and restored after
                                    // drawing, because it is changed in place on the shared image
                                    // and other references to it must not see the change.
                                    Color bck = ImageDefinition.Image.Transparency;
                                    if ((Display & VdConstImg.VdImageTransparent) == 0)
                                        ImageDefinition.Image.Transparency = Color.Empty; //internal transparency disabled - enable external
                                    // A clip region is pushed only when clipping is enabled and
                                    // the boundary holds more than one point.
                                    if ((Display & VdConstImg.VdImageApplyClip) != 0 && ClipBoundary.Count > 1)
                                    {
                                        //apply pre clip
                                        render.PushClipPerigram(render.CurrentMatrix, points, MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection);
                                        clip = true;
                                    }
                                    // Clipped drawing under renderers other than GDI+ uses a
                                    // polygon image draw scaled by drawing units per pixel; GDI+
                                    // and unclipped drawing use the plain rectangle draw.
                                    if (clip &&  !(render.ActiveRender is GDIPlusRender))
                                        render.DrawImagePolygon(this, ImageDefinition.Image, 0 ,new Vector(Width / ImageDefinition.Image.Width, Height / ImageDefinition.Image.Height, 1.0)
                                            , points);
                                    else
                                        render.DrawImage(this, ImageDefinition.Image, Width, Height);
                                    // A non-zero thickness draws a second copy of the image
                                    // shifted along local Z by Thickness.
                                    if (Thickness != 0)
                                    {
                                        Matrix mat = new Matrix();
                                        mat.TranslateMatrix(0, 0, Thickness);
                                        render.PushMatrix(mat);
                                        if (clip)
                                            render.DrawImagePolygon(this, ImageDefinition.Image,0 ,new Vector(Width / ImageDefinition.Image.Width, Height / ImageDefinition.Image.Height, 1.0)
                                                , points);
                                        else
                                            render.DrawImage(this, ImageDefinition.Image, Width, Height);
                                        render.PopMatrix();
                                    }
                                    // The clip region is popped only when it was pushed for this
                                    // contour, keeping the render's clip stack balanced.
                                    if (clip)
                                        render.PopClipPerigram();
                                    ImageDefinition.Image.Transparency = bck;
                                }
                                else if ((render.GlobalProperties.ImageDrawFlag & vdRenderGlobalProperties.ImageDrawFlagEnum.HideUnReferencedImages) == 0)
                                {
                                    render.PushPenstyle(new vdGdiPenStyle(render, true));
                                    render.DrawSolidPolygon(this, points, vdRender.PolygonType.Simple);
                                    render.PopPenstyle();
                                }
                            }
                            // The border is drawn unless the no-border flag is set, except when
                            // Display is exactly the show-rectangle value, which always gets a
                            // border.
                            if ((Display & VdConstImg.VdImageNoBorder) == 0 || Display == VdConstImg.VdImageShowRect)
                                render.DrawPLine(this, points, Thickness);
                        }
                    }
                    render.PopMatrix();
                    res = render.StatusDraw;
                }
                // AfterDraw and ListEnd run whether or not drawing succeeded.
                AfterDraw(render);
                if (ListEnd(render)) res = render.StatusDraw;
                return res;
            }
        }

        #endregion

        #region Orientation functions

        /// <summary>
        /// Get/Set the World transformation matrix in ECS.
        /// </summary>
        [Browsable(false)]
        public override Matrix ECSMatrix
        {
            // Built once and cached until mEcsMatrix is cleared; X points along Rotation and Y
            // along Rotation plus a right angle plus VerticalDeviation, then the frame is tilted
            // by ExtrusionVector and moved to InsertionPoint.
            get
            {
                if (mEcsMatrix != null) return mEcsMatrix;
                mEcsMatrix = new Matrix();
                Vector xdir = new Vector(Rotation), ydir = new Vector(Rotation + Math.PI / 2.0 + mVerticalDeviation);
                mEcsMatrix.Xdir = xdir;
                mEcsMatrix.Ydir = ydir;
                mEcsMatrix.ApplyECS2WCS(ExtrusionVector);
                mEcsMatrix.TranslateMatrix(InsertionPoint.x, InsertionPoint.y, InsertionPoint.z);
                return mEcsMatrix;
            }
        }
        /// <summary>
        /// This function gets the World to ECS coordinate matrix of the object.
        /// </summary>
        /// <param name="origin">gPoint object that takes the origin of the object</param>
        /// <param name="xdir">vector object representing the x direction of the object</param>
        /// <param name="ydir">vector object representing the y direction of the object</param>
        public void GetOrientation(out gPoint origin, out Vector xdir, out Vector ydir)
        {
            // Returns the origin and the two edge vectors in world space, scaled by the image
            // size, so SetOrientation can accept them back.
            origin = ECSMatrix.Offset;
            xdir = ECSMatrix.Xdir * Width;
            ydir = ECSMatrix.Ydir * Height;
        }
        /// <summary>
        /// Sets the rotation, transformation matrix as well as InsertionPoint, ExtrusionVector, Width, Height properties depending on the world to ECS coordinate transformation matrix
        /// </summary>
        /// <param name="origin">The insertion point of the object</param>
        /// <param name="xdir">The x direction of the object</param>
        /// <param name="ydir">the y direction of the object</param>
        public void SetOrientation(gPoint origin, Vector xdir, Vector ydir)
        {
            // Edge lengths become the size; the normal of the two edges becomes the extrusion
            // direction.
            double width = xdir.Length, height = ydir.Length;
            Vector x = new Vector(xdir), y = new Vector(ydir);
            x.Normalize(); y.Normalize();
            Vector z = Vector.CrossProduct(x, y);
            z.Normalize();
            Matrix wcs2ecs = new Matrix();
            // Both edge directions are taken into the plane defined by the normal so their 2D
            // angles can be measured there.
            wcs2ecs.ApplyWCS2ECS(z);
            wcs2ecs.TransformVector(x, true);
            wcs2ecs.TransformVector(y, true);

            // Rotation is the X edge angle; deviation is the angle from X to Y, which is a right
            // angle for an unsheared image: x (2, 0, 0) and y (0, 1, 0) give rotation 0, deviation
            // pi/2, width 2, height 1.
            double rotation = x.Angle2DDirection();
            double deviation = y.Angle2DDirection() - rotation;
            // A deviation above pi means the Y edge lies on the other side of X, and the height is
            // negated.
            if (deviation > Math.PI)
            {
                height *= -1;
                y *= -1;
            }

            // History is grouped only when the figure is registered in a document, so the changes
            // below undo as one step.
            bool bDoHistory = Document != null && IsDocumentRegister;
            if (bDoHistory)
                Document.UndoHistory.StoreUndoGroup(true);

            // The vertical deviation is stored without events; values within angular tolerance of
            // zero are snapped to exactly zero.
            mVerticalDeviation = deviation - Math.PI / 2.0;
            if (Globals.AreEqualAngle(mVerticalDeviation, 0))
                mVerticalDeviation = 0;
            // KeepAspect is set before the sizes, and is true only when the given width/height
            // ratio matches the image's pixel ratio within tolerance.
            if (ImageDefinition == null || !ImageDefinition.IsImageValid())
                KeepAspect = false;
            else
                KeepAspect = Globals.AreEqual(width / height, ImageDefinition.Width / (double)ImageDefinition.Height, Globals.DefaultVectorEquality); ;

            Rotation = rotation;
            // Width must come before Height: with KeepAspect on, the Height setter recomputes the
            // width from the pixel ratio.
            Width = width; Height = height;
            InsertionPoint = origin;
            ExtrusionVector = z;
            if (bDoHistory)
                Document.UndoHistory.StoreUndoGroup(false);

            // Clears caches so the new orientation is used on the next draw.
            Update();
        }

        #endregion

        #region IvdPrimitive Members
        /// <summary>
        /// Transforms the object by the specified transformation matrix.
        /// </summary>
        /// <param name="mat">A 4X4 transformation matrix</param>
        public override void Transformby(Matrix mat)
        {
            // Identity transforms change nothing and return early.
            if (mat.IsUnitMatrix()) return;

            // Scale and rotation are read from the combined local frame and transform, so Rotation
            // becomes the resulting absolute angle rather than an increment.
            var Sp1 = (ECSMatrix * mat).Properties;

            InsertionPoint = mat.Transform(InsertionPoint);

            double sf = Sp1.GetScaleXY();


            // The width is scaled only when KeepAspect is off; the height statement runs either
            // way, because only the first statement belongs to the if.
            if (!KeepAspect) Width *= Sp1.Scales.x; Height *= Sp1.Scales.y;
            Rotation = Sp1.Zangle;
            if (HatchProperties != null)
                HatchProperties.HatchScale *= Math.Abs(sf);
            Thickness *= Sp1.Scales.z;
            // The extrusion vector is copied before transforming so the figure's own vector is
            // replaced, not edited in place.
            Vector vtmp = ExtrusionVector.Clone() as Vector;
            mat.TransformVector(vtmp);
            ExtrusionVector = vtmp;
            PenWidth *= sf;

            if (mXProperties != null)
                mXProperties.Transformby(mat);
            // Refreshes caches after all properties have changed.
            Update();
        }
        #endregion
        #region Serialization functions
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // ImageScale is written under its own name, and the clip boundary is written only when
            // it holds points.
            serializer.Serialize(mImageDefinition, "ImageDefinition");
            serializer.Serialize(mDisplay, "Display");
            serializer.Serialize(ImageScale, "ImageScale");
            serializer.Serialize(mKeepAspect, "KeepAspect");
            if (mClipBoundary != null && mClipBoundary.Count > 0)
                serializer.Serialize(mClipBoundary, "ClipBoundary");
            serializer.Serialize(mVerticalDeviation, "VerticalDeviation");
        }
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Base fields are handled first; the remaining names set fields directly, with no
            // events or history.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            if (fieldname == "ImageDefinition")
                mImageDefinition = (vdImageDef)value;
            else if (fieldname == "Display")
                mDisplay = (VdConstImg)value;
            else if (fieldname == "KeepAspect")
                mKeepAspect = (bool)value;
            else if (fieldname == "ClipBoundary")
                mClipBoundary = (gPoints)value;
            else if (fieldname == "VerticalDeviation")
                mVerticalDeviation = (double)value;
            else return false;
            // True tells the deserializer the field was consumed; unknown names returned false
            // above.
            return true;
        }
        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
            // A definition with no owner is updated when the image is detached from its owner.
            if (Owner == null && ImageDefinition != null && ImageDefinition.Owner == null)
                ImageDefinition.Update();
        }
        #endregion

        public override vdEntities Explode()
        {
            // EMF images are converted to entities; the metafile's background is transparent only
            // when the transparent flag is set.
            if (ImageDefinition != null && ImageDefinition.Image != null && ImageDefinition.Image.IsEMF)
            {
                Color bck = ImageDefinition.Transparency;
                if ((Display & VdConstImg.VdImageTransparent) == 0)
                    bck = Color.Empty;
                var metaf = MiviTro.Professional.vdPrimaries.EMFManager.OpenMetafile(ImageDefinition.Image.Image as Metafile, Document != null ? Document.MeterProgress : null, bck);
                // An empty metafile result skips this branch and falls through to the base
                // explode.
                if (!metaf.IsEmpty)
                {
                    vdEntities ent = new vdEntities();
                    // A GUID is added to the block name so repeated explodes of the same image
                    // never collide.
                    var block = Document.Blocks.Add(string.Format("emf_image_{0}_{1}", ImageDefinition.Name, Guid.NewGuid()));
                    block.Entities.AddItems(metaf.entities.ArrayItems.ArrayItems);
                    vdInsert insert = new vdInsert(Document);
                    insert.Block = block;
                    Matrix mat = new Matrix();
                    // Block units are scaled by Width in X and by Height times the pixel width
                    // over pixel height in Y, then placed by ECSMatrix.
                    mat.ScaleMatrix(Width, Height * ImageDefinition.Width / ImageDefinition.Height, 1.0);
                    mat.Multiply(ECSMatrix);
                    insert.Transformby(mat);
                    // The clip boundary is moved into world space; with more than two points a
                    // polyline is both returned and set as the insert's clip.
                    var clip = getSelectedClipBoundary();
                    ECSMatrix.Transform(clip);
                    if (clip.Count > 2)
                    {
                        vdPolyline poly = new vdPolyline(Document, clip);
                        ent.AddItem(poly);
                        insert.ClipBoundary = poly;
                    }
                    ent.SetUnRegisterDocument(Document);
                    if (Document != null)
                        Document.UndoHistory.PushEnable(false);
                    ent.AddItem(insert);
                    if (Document != null)
                        Document.UndoHistory.PopEnable();
                    return ent;
                }
            }
            else if (ImageDefinition != null && MiviTro.Serialize.Activator.IsExtensionOf(ImageDefinition.FileName, ".pdf"))
            {
                // The whole PDF import is one undo group, closed on both the success and failure
                // paths.
                Document.UndoHistory.StoreUndoGroup(true);
                var pdfprops = Document.FileProperties.PDFImportProperties;
                // OR sets both flags and XOR then toggles them off, so the import runs with both
                // flags cleared; the saved value is restored after loading.
                Document.FileProperties.PDFImportProperties |= vdFileProperties.PDFImportPropertiesFlags.ScaleToMillimeters | vdFileProperties.PDFImportPropertiesFlags.AsUnderlayImage;
                Document.FileProperties.PDFImportProperties ^= vdFileProperties.PDFImportPropertiesFlags.ScaleToMillimeters | vdFileProperties.PDFImportPropertiesFlags.AsUnderlayImage;
                string bname = string.Format("pdf_image_{0}", ImageDefinition.Name);
                var pdfdpage = vdFileProperties.mDefaultPDFPage;
                // The static default page is swapped to the definition's active frame just for
                // this load and then put back.
                vdFileProperties.mDefaultPDFPage = ImageDefinition.ActiveFrame;
                var block = Document.Blocks.AddFromFile(bname, ImageDefinition.FileName, vdDocument.MergeTablesFlags.KeepExisting);
                vdFileProperties.mDefaultPDFPage = pdfdpage;
                Document.FileProperties.PDFImportProperties = pdfprops;
                if (block != null)
                {
                    vdEntities ent = new vdEntities();
                    vdInsert insert = new vdInsert(Document);
                    insert.Block = block;
                    Matrix mat = new Matrix();
                    // PDF block units are scaled by drawing units per page unit on each axis
                    // before the ECS placement.
                    mat.ScaleMatrix(Width / ImageDefinition.PDFImageSize.x, Height / ImageDefinition.PDFImageSize.y, 1.0);
                    mat.Multiply(ECSMatrix);
                    insert.Transformby(mat);
                    var clip = getSelectedClipBoundary();
                    ECSMatrix.Transform(clip);
                    if (clip.Count > 2)
                    {
                        vdPolyline poly = new vdPolyline(Document, clip);
                        ent.AddItem(poly);
                        insert.ClipBoundary = poly;
                    }
                    ent.SetUnRegisterDocument(Document);
                    Document.UndoHistory.PushEnable(false);
                    ent.AddItem(insert);
                    Document.UndoHistory.PopEnable();
                    Document.UndoHistory.StoreUndoGroup(false);
                    return ent;
                }
                else
                    Document.UndoHistory.StoreUndoGroup(false);
            }
            // Reached for non-EMF, non-PDF images, an empty metafile or a failed PDF load.
            return base.Explode();
        }

        #region GripOperations

        protected override void DrawGrip(int index, Box GripBox, vdRender render)
        {
            // Extra image grips come from the document setting; without a document there are none.
            bool bGrip = Document != null && (Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraImageGrips) == vdDocument.ExtraGripsEnum.ExtraImageGrips;
            // Grip 2 (center), or grip 0 when only the two corner grips exist, is drawn as a
            // filled box if its pixel position is inside the view.
            if (index == 2 || (index == 0 && !bGrip))
            {
                System.Drawing.Point pt = render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint);
                if (!render.Contains(pt))
                    return;
                render.PushToViewMatrix();
                render.DrawSolidBoundBox(this, GripBox);
                render.PopMatrix();
            }
            else if (index == 3)
            {
                // The rotation grip uses the document's rotation grip color, so nothing is drawn
                // without a document.
                if (Document == null)
                    return;
                System.Drawing.Point pt = render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint);
                if (!render.Contains(pt))
                    return;
                render.PushToViewMatrix();
                render.PushPenstyle(Document.GlobalRenderProperties.GripRotationColor, true);
                render.DrawSolidBoundBox(this, GripBox);
                render.PopPenstyle();
                render.PopMatrix();
            }
            else
                base.DrawGrip(index, GripBox, render);
        }
        /// <summary>
        /// Move Specifies points/fit points of the object
        /// </summary>
        /// <param name="indexes">collection of indexes with points to be moved</param>
        /// <param name="dx">increase in xdirection</param>
        /// <param name="dy">increase in ydirection</param>
        /// <param name="dz">increase in zdirection</param>
        /// <remarks>This function handles also the MoveGripPointsAt event prior execution</remarks>
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            // Nothing to do with no indexes or a zero move; an event handler returning true also
            // cancels the built-in move.
            if (Indexes == null || Indexes.Count == 0 || (dx == 0 && dy == 0 && dz == 0))
                return;
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz))
                return;

            // The cached grips are rebuilt if their count does not match the expected count for
            // the current grip mode.
            if (mGipPoints != null && mGipPoints.Count != GetValidGripPointsItems())
                mGipPoints = null;
            gPoints GripPoint = GetGripPoints();
            Matrix move = new Matrix();
            move.TranslateMatrix(dx, dy, dz);
            ECSMatrix.GetInvertion().Transform(GripPoint);
            bool bGrip = Document != null && (Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraImageGrips) == vdDocument.ExtraGripsEnum.ExtraImageGrips;
            // Selecting as many indexes as there are grips moves the whole image.
            if (Indexes.Count == GripPoint.Count)
                Transformby(move);
            else
            {
                foreach (int index in Indexes)
                {
                    if (index >= GripPoint.Count) break;
                    // Each grip is taken in world space, moved by the delta, and brought back into
                    // ECS, where the insertion point is also expressed, so size changes are
                    // differences of local coordinates.
                    gPoint point = new gPoint(GripPoint[index]);
                    point = ECSMatrix.Transform(point);
                    point = point + new gPoint(dx, dy, dz);
                    Matrix wcs2ecs = ECSMatrix.GetInvertion();
                    point = wcs2ecs.Transform(point);
                    gPoint Insertion = wcs2ecs.Transform(InsertionPoint);
                    switch (index)
                    {
                        // Grip 0 is the insertion corner: without extra grips it moves the image;
                        // with extra grips it resizes from that corner and moves the insertion
                        // point to the grip.
                        case 0:
                            if (!bGrip)
                                Transformby(move);
                            else
                            {
                                Width = Width + (Insertion.x - point.x);
                                Height = Height + (Insertion.y - point.y);
                                InsertionPoint = ECSMatrix.Transform(point);
                            }
                            break;
                        // Grip 1, the opposite corner, sets the size from the insertion point to
                        // the new grip position.
                        case 1:
                            Width = point.x - Insertion.x;
                            Height = point.y - Insertion.y;
                            break;
                        case 2:
                            Transformby(move);
                            break;
                        // Grip 3 adds the angle from the insertion point to the new grip position
                        // to the current rotation.
                        case 3:
                            Rotation += Globals.GetAngle(Insertion, point);
                            break;
                        // Grips 4 and 5 move the bottom edge: height grows by the drop and the
                        // insertion point moves to the new Y; grip 5 also sets the width.
                        case 4:
                            Height = Height + (Insertion.y - point.y);
                            InsertionPoint = ECSMatrix.Transform(new gPoint(Insertion.x, point.y, Insertion.z)); //attach;
                            break;
                        case 5:
                            Width = point.x - Insertion.x;
                            Height = Height + (Insertion.y - point.y);
                            InsertionPoint = ECSMatrix.Transform(new gPoint(Insertion.x, point.y, Insertion.z)); //attach;
                            break;
                        // Grip 6 moves the left edge: width grows by the leftward shift and the
                        // insertion point moves to the new X.
                        case 6:
                            Width = Width + (Insertion.x - point.x);
                            InsertionPoint = ECSMatrix.Transform(new gPoint(point.x, Insertion.y, Insertion.z)); //attach;
                            break;
                        case 7:
                            Width = point.x - Insertion.x;
                            break;
                        // Grip 8 moves the left edge and sets the height from the insertion point
                        // to the grip.
                        case 8:
                            Height = point.y - Insertion.y;
                            Width = Width + (Insertion.x - point.x);
                            InsertionPoint = ECSMatrix.Transform(new gPoint(point.x, Insertion.y, Insertion.z)); //attach;
                            break;
                        // Grips 7 and 9 set only width or height from the insertion point.
                        case 9:
                            Height = point.y - Insertion.y;
                            break;
                    }
                }
            }
            // Caches are refreshed once after all indexes are applied.
            Update();
        }
        /// <summary>
        /// Returns 2 when extra image grips are enabled and 10 otherwise.
        /// </summary>
        internal override int GetValidGripPointsItems()
        {
            int count = 0;
            if (Document != null && (Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraImageGrips) == vdDocument.ExtraGripsEnum.ExtraImageGrips)
                count = 2;
            else
            {
                if (!KeepAspect)
                    count = 4;
                count = 10;
            }
            return count;
        }
        /// <summary>
        /// returns the grip points of the object
        /// </summary>
        /// <returns>a vdFigure.gPoints object containing all the Grip Points</returns>
        /// <remarks>This function handles also the GetGripPoints event prior execution</remarks>
        public override gPoints GetGripPoints()
        {
            // Returns the cached grips; MoveGripPointsAt drops the cache when its count does not
            // match GetValidGripPointsItems.
            if (mGipPoints != null) return mGipPoints;
            mGipPoints = new gPoints();
            // An event handler returning true supplies its own grip list.
            if (RaiseOnGetGripPoints(mGipPoints)) return mGipPoints;
            gPoint location = new gPoint();
            // Grips 0 and 1 are the insertion corner and the opposite corner in local coordinates.
            mGipPoints.Add(location);
            mGipPoints.Add(new gPoint(location.x + Width, location.y + Height, location.z));
            if (Document != null && (Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraImageGrips) == vdDocument.ExtraGripsEnum.ExtraImageGrips)
            {
                // Grip 2 is the center and grip 3 the rotation grip at four fifths of the width on
                // the bottom edge.
                mGipPoints.Add(new gPoint(location.x + Width / 2, location.y + (Height) / 2, location.z));
                mGipPoints.Add(new gPoint(location.x + Width * 4 / 5, location.y, location.z));
                // Edge and side grips 4 to 9 are added only when KeepAspect is off, since they
                // change width and height separately.
                if (!KeepAspect)
                    mGipPoints.Add(new gPoint(location.x + Width / 2, location.y, location.z));
                if (!KeepAspect)
                    mGipPoints.Add(new gPoint(location.x + Width, location.y, location.z));
                if (!KeepAspect)
                    mGipPoints.Add(new gPoint(location.x, location.y + (Height) / 2, location.z));
                if (!KeepAspect)
                    mGipPoints.Add(new gPoint(location.x + Width, location.y + (Height) / 2, location.z));
                if (!KeepAspect)
                    mGipPoints.Add(new gPoint(location.x, location.y + Height, location.z));
                if (!KeepAspect)
                    mGipPoints.Add(new gPoint(location.x + Width / 2, location.y + Height, location.z));
            }
            // All grips are moved into world space by ECSMatrix before they are cached and
            // returned.
            ECSMatrix.Transform(mGipPoints);
            return mGipPoints;
        }
        #endregion

        public override int GetCompareHash()
        {
            // The base hash is combined with the definition's hash and ImageScale, multiplying by
            // 23 before each addition.
            int ret = base.GetCompareHash();
            if (ImageDefinition != null)
                ret = ret * 23 + ImageDefinition.GetCompareHashCode();
            ret = ret * 23 + Globals.GetCompareHash(ImageScale, -1);
            return ret;
        }
    }
}
