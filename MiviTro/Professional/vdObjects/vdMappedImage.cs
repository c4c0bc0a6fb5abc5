/*
 * Wraps an image definition with a transform matrix and an optional source sub-rectangle so that
 * an image can be mapped onto geometry, and keeps a native render binding for it. Property setters
 * go through RaiseOnBeforeModify, AddHistory and RaiseOnAfterModify, while DeSerialize writes the
 * fields directly with no events or history. GetBindPtr creates or refreshes a native image handle
 * through vdgl when none exists or when UpdateBinds(false) has flagged it. UpdateBinds(true),
 * called from Dispose and when the owner is cleared, deletes that handle. Aspect, taken from the
 * image or from the source rectangle, feeds both the Box constructor's scaling and clipbound's
 * inverse mapping into image space.
 */
namespace MiviTro.Professional.vdObjects
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Drawing.Imaging;
    using System.Runtime.InteropServices;
    using MiviTro.Geometry;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Render;
    using MiviTro.Serialize;

    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdMappedImage)), Guid("74C2BDBA-704A-447f-8B54-4E803BB06A98")]
    public sealed class vdMappedImage : vdBaseObject , IVDSerialise, ICloneable, IBindMappedImage, IvdMappedImage
    {
        public const string classname = "vdMappedImage";
        // Fields
        private bool mDeleted;
        /// <summary>
        /// Created on first read by the MaterialMatrix getter. The setter copies values into this
        /// instance instead of keeping the caller's Matrix, so two mapped images never share one.
        /// </summary>
        private Matrix mMaterialMatrix;
        private vdImageDef mMaterialImage;
        /// <summary>
        /// While this is empty, Aspect uses the full image width and height instead of this
        /// rectangle's size.
        /// </summary>
        private vdRectangle mImageSourceRectangle = vdRectangle.Empty;
        private double mRenderingOffset = 1.0;
        private bool BindNeedUpdate;
        /// <summary>
        /// Native handle cached between GetBindPtr calls. Zero means nothing is bound yet;
        /// BindNeedUpdate forces a rebuild even when the handle is non-zero.
        /// </summary>
        private IntPtr BindPtr = IntPtr.Zero;

        private bool mVisible = true;

        [GlobalizedCategory("Misc"), GlobalizedDisplayName("visibility"), ScriptSerialize(true), GlobalizedDescription("Get/Set the Visibility of the object.")]
        public bool Visible
        {
            get
            {
                return this.mVisible;
            }
            set
            {
                // Assigning the current value is ignored, so it records no history and raises no
                // events.
                if (this.mVisible != value)
                {
                    // A false return from RaiseOnBeforeModify cancels the change and leaves the
                    // field untouched.
                    if (this.RaiseOnBeforeModify("Visible", value))
                    {
                        this.AddHistory("Visible", value);
                        this.mVisible = value;
                        this.RaiseOnAfterModify("Visible");
                    }
                }
            }
        }

        /// <summary>
        /// returns if it passes the bounding check.
        /// </summary>
        public bool clipbound(IBoundingBox iBound)
        {
            // Without an image there is nothing to draw, so the check always fails.
            if (this.MaterialImage == null)
            {
                return false;
            }
            if (iBound != null)
            {
                Box boundingBox = iBound.BoundingBox;
                // A box that is not IsNormal skips the overlap test and passes.
                if (boundingBox.IsNormal)
                {
                    Box box2 = new Box(boundingBox);
                    // Builds the image-to-world mapping (y scaled by 1/Aspect, then
                    // MaterialMatrix) and inverts it, so the box lands in image space, where the
                    // image spans roughly 0 to 1 on x and y. Example with an identity
                    // MaterialMatrix and Aspect 2: a box from (0.5,0.1) to (0.8,0.3) becomes x
                    // 0.5..0.8 and y 0.2..0.6, overlaps the unit square and passes.
                    Matrix mat = new Matrix();
                    mat.ScaleMatrix(1.0, 1.0 / this.Aspect, 1.0);
                    mat.Multiply(this.MaterialMatrix);
                    mat.Invert();
                    box2.TransformBy(mat);
                    // The box fails only when it lies wholly left, right, below or above the unit
                    // square. The 0.0001 margins treat a box that merely touches an edge as
                    // outside.
                    if (((box2.Min.x >= 0.9999) || (box2.Max.x <= 0.0001)) || ((box2.Max.y <= 0.0001) || (box2.Min.y >= 0.9999)))
                    {
                        return false;
                    }
                }
                return true;
            }
            // A null bound gives no area to test, so it passes.
            return true;
        }

        // Methods
        public vdMappedImage()
        {
        }

        public override void Dispose()
        {
            base.Dispose();
            // Deletes the native handle after base disposal. The matrix and image references are
            // dropped only when nothing else owns this object.
            this.UpdateBinds(true);
            if (base.Owner == null)
            {
                this.mMaterialMatrix = null;
                this.mMaterialImage = null;
            }
        }

        ~vdMappedImage()
        {
            this.Dispose();
        }

        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
            // Losing the owner releases the native image so that a detached object holds no render
            // resource.
            if (base.Owner == null)
            {
                this.UpdateBinds(true);
            }
        }

        public vdMappedImage(vdImageDef materialimage, Matrix materialmatrix)
        {
            this.MaterialImage = materialimage;
            this.MaterialMatrix = materialmatrix;
        }

        public vdMappedImage(vdImageDef materialimage, Matrix materialmatrix, vdRectangle sourceRect)
        {
            this.MaterialImage = materialimage;
            this.MaterialMatrix = materialmatrix;
            this.SourceRectangle = sourceRect;
        }

        /// <summary>
        /// With a null image nothing is set, leaving an empty matrix and no image. Otherwise the
        /// matrix is built by the calls scale, rotate about Z, then translate to origin, in that
        /// order.
        /// </summary>
        public vdMappedImage(vdImageDef materialimage, gPoint origin, double rotation, double scale, vdRectangle sourceRect)
        {
            if (materialimage != null)
            {
                this.MaterialImage = materialimage;
                this.SourceRectangle = sourceRect;
                Matrix mat = new Matrix();
                mat.ScaleMatrix(scale, scale, 1.0);
                mat.RotateZMatrix(rotation);
                mat.TranslateMatrix(origin);
                this.MaterialMatrix = mat;
            }
        }

        /// <summary>
        /// MaterialImage and SourceRectangle must be set before the Aspect read below. Height is
        /// multiplied by Aspect because image space is y-scaled by 1/Aspect. Example: destRect
        /// 100×50 with a 200×100 image gives Aspect 2, w=100, h=100, and the image's y extent of
        /// 0.5 maps to 50, matching destRect.
        /// </summary>
        public vdMappedImage(vdImageDef materialimage, Box destRect, vdRectangle sourceRect)
        {
            if (materialimage != null)
            {
                this.MaterialImage = materialimage;
                this.SourceRectangle = sourceRect;
                Matrix mat = new Matrix();
                gPoint point = new gPoint(destRect.Min);
                double w = destRect.Width;
                double h = destRect.Height * this.Aspect;
                mat.ScaleMatrix(w, h, 1.0);
                mat.TranslateMatrix(point);
                this.MaterialMatrix = mat;
            }
        }

        public vdMappedImage(vdImageDef materialimage, gPoint origin, double rotation, double scaleX, double scaleY, vdRectangle sourceRect)
        {
            if (materialimage != null)
            {
                this.MaterialImage = materialimage;
                this.SourceRectangle = sourceRect;
                Matrix mat = new Matrix();
                mat.ScaleMatrix(scaleX, scaleY, 1.0);
                mat.RotateZMatrix(rotation);
                mat.TranslateMatrix(origin);
                this.MaterialMatrix = mat;
            }
        }

        /// <summary>
        /// When this object has no document, it borrows the source's document in unregistered form.
        /// The image is then inserted as a copy into that document's Images table. If there is
        /// still no document, MaterialImage is left as it was.
        /// </summary>
        public void CopyFrom(vdMappedImage obj)
        {
            if (obj != null)
            {
                if (base.Document == null)
                {
                    this.SetUnRegisterDocument(obj.Document);
                }
                if (base.Document != null)
                {
                    this.MaterialImage = base.Document.Images.InsertCopyOf(obj.MaterialImage);
                }
                // Goes through the setter, which copies the values, so the source's Matrix
                // instance is not shared.
                this.MaterialMatrix = obj.MaterialMatrix;
                this.SourceRectangle = obj.SourceRectangle;
                this.Visible = obj.Visible;
                this.RenderingOffset = obj.RenderingOffset;
            }
        }

        /// <summary>
        /// Known names are stored straight into fields, bypassing modify events and history. False
        /// for an unknown name lets the caller handle it elsewhere.
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
            {
                return true;
            }
            if (fieldname == "MaterialMatrix")
            {
                this.mMaterialMatrix = (Matrix) value;
                return true;
            }
            if (fieldname == "MaterialImage")
            {
                this.mMaterialImage = (vdImageDef) value;
                return true;
            }
            if (fieldname == "SourceRectangle")
            {
                this.mImageSourceRectangle = (vdRectangle) value;
                return true;
            }
            if (fieldname == "Visible")
            {
                this.mVisible = (bool)value;
                return true;
            }
            if (fieldname == "RenderingOffset")
            {
                this.mRenderingOffset = (double)value;
                return true;
            }
            return false;
        }

        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            // Skipped when a match is already found or this object is marked Deleted. Otherwise
            // the image is reported and then searched in turn.
            if (!args.IsObjectFound && !this.Deleted)
            {
                args.AddItem(this.MaterialImage);
                if (this.MaterialImage != null)
                {
                    this.MaterialImage.GetTableDependecies(args);
                }
            }
        }

        public System.Drawing.Bitmap GetBitmap()
        {
            double aspect = 1.0;
            if (this.ImageBind == null)
            {
                return null;
            }
            // The aspect from the out parameter is discarded; only the bitmap cut by
            // SourceRectangle is returned.
            return this.ImageBind.GetBitmap(this.SourceRectangle, out aspect);
        }

        public IntPtr GetBindPtr(vdRender render)
        {
            // Binding works only with renders that implement IRenderList. Others get IntPtr.Zero
            // and leave the cache as it is.
            IRenderList rc = render as IRenderList;
            if (rc == null)
            {
                return IntPtr.Zero;
            }
            // Reuses the cached handle unless none exists yet or UpdateBinds(false) flagged it
            // stale.
            if (!((this.BindPtr == IntPtr.Zero) || this.BindNeedUpdate))
            {
                return this.BindPtr;
            }
            // The flag is cleared before rebuilding, so one rebuild serves until the next
            // UpdateBinds(false).
            this.BindNeedUpdate = false;
            if (this.ImageBind == null)
            {
                // Without an image, the existing handle is passed with no pixel data and zero
                // sizes.
                this.BindPtr = vdgl.BindImage(rc.vdContext, this.BindPtr, IntPtr.Zero, 0, 0, 0, 0, 0);
            }
            else
            {
                System.Drawing.Bitmap image = this.GetBitmap();
                if (image != null)
                {
                    // Locks the whole bitmap in BitmapWrapper.DefaultPixelFormat. The byte count
                    // passed on is Stride × Height, which covers any row padding.
                    BitmapData bitmapData = image.LockBits(new System.Drawing.Rectangle(0, 0, image.Width, image.Height), ImageLockMode.ReadOnly, BitmapWrapper.DefaultPixelFormat);
                    this.BindPtr = vdgl.BindImage(rc.vdContext, this.BindPtr, bitmapData.Scan0, bitmapData.Stride * bitmapData.Height, image.Width, image.Height, (int) this.ImageBind.InterpolationMode, 0);
                    // The temporary bitmap from GetBitmap is unlocked and disposed as soon as
                    // BindImage returns.
                    image.UnlockBits(bitmapData);
                    image.Dispose();
                }
                else
                {
                    this.BindPtr = vdgl.BindImage(rc.vdContext, this.BindPtr, IntPtr.Zero, 0, 0, 0, (int) this.ImageBind.InterpolationMode, 0);
                }
            }
            return this.BindPtr;
        }

        public bool IsTableObjectDependOn(vdPrimary table)
        {
            // Matches only the same vdImageDef instance, not an equal copy.
            return ((table is vdImageDef) && ReferenceEquals(this.MaterialImage, table));
        }

        public override void Serialize(Serializer serializer)
        {
            // Field names match those DeSerialize accepts. Fields are read directly, so a matrix
            // never accessed may be written as null.
            serializer.Serialize(this.mMaterialMatrix, "MaterialMatrix");
            serializer.Serialize(this.mMaterialImage, "MaterialImage");
            serializer.Serialize(this.mImageSourceRectangle, "SourceRectangle");

            serializer.Serialize(this.Visible, "Visible");
            
            serializer.Serialize(this.RenderingOffset, "RenderingOffset");
        }

        public object Clone()
        {
            vdMappedImage image = new vdMappedImage();
            image.CopyFrom(this);
            return image;
        }

        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister))
            {
                return false;
            }
            // An image belonging to another document is replaced by a copy inserted into this
            // document's Images table, so the reference always points into the current document.
            if ((this.MaterialImage != null) && !ReferenceEquals(this.MaterialImage.Document, base.Document))
            {
                this.MaterialImage = base.Document.Images.InsertCopyOf(this.MaterialImage);
            }
            if (this.MaterialImage != null)
            {
                this.MaterialImage.SetDocument(document, isDocumentUnregister);
            }
            return true;
        }

        public void Transformby(Matrix mat)
        {
            // An identity matrix is skipped, so it adds no history entry.
            if (!mat.IsUnitMatrix())
            {
                // Assigns through MaterialMatrix, so the product is recorded in history and copied
                // into the existing Matrix.
                this.MaterialMatrix *= mat;
            }
        }

        public override string ToString()
        {
            if (this.MaterialImage != null)
            {
                return this.MaterialImage.ToString();
            }
            return base.ToString();
        }

        /// <summary>
        /// true deletes the native handle and resets the state to unbound. false only marks it
        /// stale, and the next GetBindPtr rebuilds it.
        /// </summary>
        public void UpdateBinds(bool isDisposing)
        {
            if (isDisposing)
            {
                vdgl.DeleteImage(this.BindPtr);
                this.BindPtr = IntPtr.Zero;
                this.BindNeedUpdate = false;
            }
            else
            {
                this.BindNeedUpdate = true;
            }
        }

        // Properties
        [Browsable(false)]
        public double Aspect
        {
            get
            {
                // Width divided by height of the source rectangle, or of the whole image when the
                // rectangle is empty. Example: a 640×480 image gives 1.333. A zero height gives an
                // infinite or NaN result under double division.
                if (this.MaterialImage == null)
                {
                    return 1.0;
                }
                if (this.SourceRectangle.IsEmpty)
                {
                    return (((double) this.MaterialImage.Width) / ((double) this.MaterialImage.Height));
                }
                return (((double) this.SourceRectangle.Width) / ((double) this.SourceRectangle.Height));
            }
        }

        [Browsable(false)]
        public bool Deleted
        {
            get
            {
                return this.mDeleted;
            }
            set
            {
                if (this.mDeleted != value)
                {
                    if (this.RaiseOnBeforeModify("Deleted", value))
                    {
                        this.AddHistory("Deleted", value);
                        this.mDeleted = value;
                        this.RaiseOnAfterModify("Deleted");
                    }
                }
            }
        }

        [Browsable(false)]
        public ImageBind ImageBind
        {
            get
            {
                // Null when there is no image, which GetBitmap and GetBindPtr treat as nothing to
                // bind.
                if (this.MaterialImage == null)
                {
                    return null;
                }
                return this.MaterialImage.Image;
            }
        }

        [TypeConverter(typeof(ImageDefTypeConverterNoExpand)), GlobalizedCategory("Misc"), GlobalizedDescription("Get/Set a vdImageDef object(image) to be applied as material for this object."), GlobalizedDisplayName("MaterialImage"), ScriptSerialize]
        public vdImageDef MaterialImage
        {
            get
            {
                return this.mMaterialImage;
            }
            set
            {
                // Reassigning the same instance is ignored.
                if (!ReferenceEquals(this.mMaterialImage, value) && this.RaiseOnBeforeModify("MaterialImage", value))
                {
                    this.AddHistory("MaterialImage", value);
                    this.mMaterialImage = value;
                    this.RaiseOnAfterModify("MaterialImage");
                }
            }
        }

        [ScriptSerialize, GlobalizedCategory("Misc"), GlobalizedDescription("Get/Set a Matrix used for transformations for the material(image) of the object."), GlobalizedDisplayName("MaterialMatrix")]
        public Matrix MaterialMatrix
        {
            get
            {
                // Never returns null, so callers can multiply or copy without checks.
                if (this.mMaterialMatrix == null)
                {
                    this.mMaterialMatrix = new Matrix();
                }
                return this.mMaterialMatrix;
            }
            set
            {
                // There is no equality check, so every assignment records history even when the
                // values are unchanged.
                if (this.RaiseOnBeforeModify("MaterialMatrix", value))
                {
                    this.AddHistory("MaterialMatrix", value);
                    if (this.mMaterialMatrix == null)
                    {
                        this.mMaterialMatrix = new Matrix();
                    }
                    this.mMaterialMatrix.CopyFrom(value);
                    this.RaiseOnAfterModify("MaterialMatrix");
                }
            }
        }

        [GlobalizedCategory("Misc"), GlobalizedDescription("Get/Set the rendering offset of the object in pixels."), ScriptSerialize(true), GlobalizedDisplayName("RenderingOffset")]
        public double RenderingOffset
        {
            get
            {
                return this.mRenderingOffset;
            }
            set
            {
                if (this.mRenderingOffset != value)
                {
                    if (this.RaiseOnBeforeModify("RenderingOffset", value))
                    {
                        this.AddHistory("RenderingOffset", value);
                        this.mRenderingOffset = value;
                        this.RaiseOnAfterModify("RenderingOffset");
                    }
                }
            }
        }

        [ScriptSerialize, GlobalizedCategory("Misc"), GlobalizedDescription("Get/Set the sub rectangle that is used to map the image over a surface."), GlobalizedDisplayName("SourceRectangle")]
        public vdRectangle SourceRectangle
        {
            get
            {
                return this.mImageSourceRectangle;
            }
            set
            {
                // As with MaterialMatrix, every accepted assignment records history, including one
                // with an unchanged rectangle.
                if (this.RaiseOnBeforeModify("SourceRectangle", value))
                {
                    this.AddHistory("SourceRectangle", value);
                    this.mImageSourceRectangle = value;
                    this.RaiseOnAfterModify("SourceRectangle");
                }
            }
        }
    }
}
