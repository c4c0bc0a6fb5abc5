using System;
using System.Collections.Generic;
using MiviTro.Serialize;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Imaging;
using System.IO;
using MiviTro.Geometry;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdObjects;
using System.ComponentModel;
using MiviTro.Render;
using MiviTro.Professional.Exceptions;

namespace MiviTro.Professional.vdPrimaries
{
    /// <summary>
    /// Image definition ImageDef.
    /// </summary>
    [Guid("5C480C73-5C67-4F97-AD30-09FFBAF415F0")]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdImageDef))]
    [TypeConverter(typeof(ImageDefTypeConverter))]
    public sealed class vdImageDef : vdPrimary, IvdImageDef, ICompareHash
    {
        public const string classname = "vdImageDef";
        #region Private members

        private String mName = "unknown";
        private string mFileName;

        [IgnoreFromObjectWalker]
        private ImageBind mImageBind = new ImageBind();
        private ByteArray mBytes;
        private Vector mPDFSize;
        private bool mVisibleOnForms = true;
        private int mActiveFrame;
        #endregion

        #region Constructors

        /// <summary>Constructor.
        /// </summary>
        public vdImageDef(vdDocument doc)
            : this()
        {
            this.SetUnRegisterDocument(doc);
        }

        /// <summary>Constructor.
        /// </summary>
        public vdImageDef(vdDocument doc, String name)
            : this(doc)
        {
            this.Name = name;

        }

        /// <summary>Constructor.
        /// </summary>
        public vdImageDef()
        {
            this.mImageBind.OnSelectImage += OnPDFbImageSelect;
        }
        #endregion

        #region Methods

        /// <summary>
        /// Image size used for PDF
        /// </summary>
        public Vector PDFImageSize
        {
            get
            {
                // Returns null whenever the image is not loaded, even if an earlier PDF load
                // stored a size.
                if (Image == null || !Image.IsValid())
                    return null;

                return mPDFSize;
            }
        }
        /// <summary>
        /// Check if is a pdf image and that embedded is flase
        /// </summary>
        public bool IsPDFImage
        {
            get
            {
                // PDF handling applies only to linked files. Once the image is embedded, the bytes
                // are used and the extension is ignored.
                return (!IsEmbeded) && MiviTro.Serialize.Activator.IsExtensionOf(this.FileName, ".pdf");
            }
        }
        /// <summary>
        /// Handler for the bind's OnSelectImage. It renders the ActiveFrame page of a PDF into a
        /// bitmap, selects it into the bind, and returns the page count wrapped in an object array.
        /// </summary>
        private object OnPDFbImageSelect(string filename)
        {
            // Cleared first, so PDFImageSize stays null when the file has no pages or the preview
            // fails before the end.
            this.mPDFSize = null;
            int counto = MiviTro.Professional.Utilities.Reflections.GetPDFPages(this.Document, filename);
            if (counto > 0)
            {
                // Fallback page width and height, used when the page size query returns null.
                double defplotWidth = 8.27;
                double defplotHeight = 11.69;
                double[] sizes = MiviTro.Professional.Utilities.Reflections.PDFGetPageSizeByIndex(this.Document, filename, this.ActiveFrame);
                if (sizes != null)
                {
                    // Page sizes come back scaled by 100 relative to the units kept in mPDFSize.
                    // For example, 827 and 1169 become 8.27 and 11.69.
                    defplotWidth = sizes[0] / 100;
                    defplotHeight = sizes[1] / 100;
                }

                // The preview height is the resolution value times the page height. With a value
                // of 100 and a height of 11.69, outY is 1169. The width then keeps the page ratio:
                // round(8.27 / 11.69 * 1169) = 827.
                int outY = (int)(vdFileProperties.mPDFImportResolution.GetHashCode() * defplotHeight);
                double outYX = defplotWidth / defplotHeight;
                Bitmap a = MiviTro.Professional.Utilities.Reflections.PDFPageBitmapPreview(this.Document, filename, this.ActiveFrame, (int)Math.Round(outYX * outY), outY);
                mImageBind.SelectImage(a);
                // Set only after the preview is selected. It keeps the page size, not the pixel
                // size, with 1 as Z.
                this.mPDFSize = new Vector(defplotWidth, defplotHeight, 1);
            }
            // The count is returned as an object array, as the OnSelectImage delegate expects an
            // object.
            return new object[] { counto };
        }

        #endregion

        #region Properties

        /// <summary>
        /// Get/Set the filename of the vdImageDef's image.
        /// </summary>
        [GlobalizedCategory("Misc"),
        GlobalizedDisplayName("FileName"),
        GlobalizedDescription("Get/Set the filename of the vdImageDef's image."),
        ScriptSerialize,
        System.ComponentModel.Editor(typeof(MiviTro.Professional.PropertyList.vdFileImageOpenDialog), typeof(UITypeEditor))]
        public String FileName
        {
            get
            {
                if (mFileName == null)
                    mFileName = "";
                return mFileName;
            }
            set
            {
                // The getter turns null into an empty string, so assigning "" to a null name
                // returns early.
                if (this.FileName.Equals(value))
                    return;
                if (!this.RaiseOnBeforeModify("FileName", value))
                    return;
                this.AddHistory("FileName", value);
                this.mFileName = value;
                // Update refreshes the bind, so the next Image read can reload from the new path.
                this.Update();
                this.RaiseOnAfterModify("FileName");
            }
        }

        /// <summary>
        /// Get/Set the name of the object.
        /// </summary>
        [GlobalizedCategory("Misc"),
        GlobalizedDisplayName("Name"),
        GlobalizedDescription("Get/Set the name of the object."),
        ScriptSerialize]
        public String Name
        {
            get { return mName; }
            set
            {
                // Renaming that only changes letter case is ignored, as names compare
                // case-insensitively.
                if (String.Compare(value, mName, StringComparison.OrdinalIgnoreCase) == 0)
                    return;
                if (!RaiseOnBeforeModify("Name", value)) return;
                if (!MiviTro.Professional.Exceptions.InvalidTableNameException.IsTableNameValid(value))
                    throw new MiviTro.Professional.Exceptions.InvalidTableNameException();
                // Inside an image collection the new name must be unique. The collection's lookup
                // dictionary is renamed before the field changes.
                if (this.Owner != null && this.Owner is MiviTro.Professional.vdCollections.vdImages)
                {
                    vdImageDef ecxist = ((MiviTro.Professional.vdCollections.vdImages)this.Owner).FindName(value);
                    if (ecxist != null && !ReferenceEquals(ecxist, this))
                        throw new CannotRenameException(value);
                    ((MiviTro.Professional.vdCollections.vdImages)this.Owner).DictRename(this, this.Name, value);
                }

                AddHistory("Name", value);
                mName = value;
                RaiseOnAfterModify("Name");
            }
        }


        /// <summary>
        /// Get the width of the image in pixels.
        /// </summary>
        [GlobalizedCategory("Misc"),GlobalizedDisplayName("Width"),GlobalizedDescription("Get the width of the image in pixels.")]
        public int Width
        {     
            get
            {
                // Returns 1 rather than 0 when no image is loaded, so callers that divide or size
                // by it never get zero.
                if (this.Image == null || !this.Image.IsValid())
                    return 1;
                return this.Image.Width;
            }  
        }        

        /// <summary>
        /// Get the height of the image in pixels.
        /// </summary>
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("Height"), GlobalizedDescription("Get the height of the image in pixels.")]
        public int Height
        {
            get
            {
                if (this.Image == null || !this.Image.IsValid())
                    return 1;
                return this.Image.Height;
            }
        }

        /// <summary>
        /// Get the number of colors the image has.
        /// </summary>
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("NumColors"), GlobalizedDescription("Get the number of colors the image has.")]
        public int NumColors
        {
            get
            {
                if (this.Image == null)
                    return 0;
                if (!this.Image.IsValid())
                    return 0;
                if (this.Image.Palette == null)
                    return 0;
                return this.Image.Palette.Entries.Length;
            }
        }

        /// <summary>
        /// Get/Set the color to be used as transparent for the image.
        /// </summary>
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("Transparency"), GlobalizedDescription("Get/Set the color to be used as transparent for the image.")]
        public System.Drawing.Color Transparency
        {
            get { return mImageBind.Transparency; }
            set
            {
                if (!RaiseOnBeforeModify("Transparency", value)) return;
                AddHistory("Transparency", value);
                mImageBind.Transparency = value;
                RaiseOnAfterModify("Transparency");
            }
        }

        /// <summary>
        /// Specifies the algorithm that is used when images are scaled.
        /// </summary>
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("InterpolationMode"), GlobalizedDescription("Specifies the algorithm that is used when images are scaled.")]
        public MiviTro.Render.ImageBind.ImageInterpolationMode InterpolationMode
        {
            get { return mImageBind.InterpolationMode; }
            set
            {
                if (!RaiseOnBeforeModify("InterpolationMode", value)) return;
                AddHistory("InterpolationMode", value);
                mImageBind.InterpolationMode = value;
                RaiseOnAfterModify("InterpolationMode");
            }
        }

        /// <summary>
        /// Get the image.
        /// </summary>
        [Browsable(false)]
        public ImageBind Image
        {
            get
            {
                if (mImageBind == null)
                    throw new vdGeneralException("vdImageDef is Disposed.Check if it reference an other vdDocument that is Disposed." +
                        "Also ensure that vdDocument.Images contains this object.");
                // A valid bind is returned unchanged. Everything below runs only to load or reload
                // an image that is not valid yet.
                if (mImageBind.IsValid())
                    return mImageBind;

                // When the bind is flagged to throw on error, it is returned as is, without a
                // reload attempt, so the caller sees that state.
                if (mImageBind.IsThrowOnError)
                    return mImageBind;

                // Drops the invalid image before reloading, so a failed earlier load never carries
                // over into the new attempt.
                mImageBind.Dispose();

                // Embedded bytes take priority. The file name is only searched when the bytes are
                // empty or did not give a valid image.
                if (Bytes.Count > 0)
                    mImageBind.SelectImage(Bytes);

                // Lookup goes through the document when there is one. Without a document, the
                // global path search gets a timeout of -1, because the Document check inside the
                // call is always false here.
                if (!mImageBind.IsValid() && this.mFileName != null)
                {
                    string fullpath = "";
                    bool hasFound;
                    if (Document != null)
                        hasFound = Document.FindFile(mFileName, out fullpath);
                    else
                        hasFound = MiviTro.Professional.Utilities.vdGlobals.GetExistingFullPathName
                            (mFileName, out fullpath, "", "", "", Document != null ? Document.LoadLocalNetworkFilesTimeout : -1);

                    if (hasFound)
                        mImageBind.SelectImage(fullpath);
                }

                // The frame is applied only after a successful load, so a TIFF or other
                // multi-frame image shows the page chosen in ActiveFrame.
                if (mImageBind.IsValid())
                    mImageBind.ActiveFrame = this.ActiveFrame;
                return mImageBind;
            }
        }
      
        /// <summary>
        /// Get the byte array.
        /// </summary>
        [Browsable(false)]
        public MiviTro.Geometry.ByteArray Bytes
        {
            get
            {
                if (mBytes == null)
                    mBytes = new ByteArray();
                return mBytes;
            }
        }

        /// <summary>
        /// Gets or sets if object's state is deleted. Must be overridden by derived classes.
        /// </summary>
        public override bool Deleted
        {
            get { return base.Deleted; }
            set
            {
                if (value == this.Deleted)
                    return;
                // Deletion is refused while any document object still depends on this image.
                // Undeleting is never checked.
                if (value && this.Document != null && this.Document.InternalIsTableObjectDependOn(this, true))
                {
                    throw new CannotDeleteException(this);
                }
                base.Deleted = value;
            }
        }


        /// <summary>
        /// Get or Set if Image could visible on the vdForms User Interface dialog.
        /// This is useful if you want to visible on the UI dialog only the images that 
        /// are used on htmlboxes.If the vdImageDef is not used in htmlmboxes then dialog
        /// will not display it.
        /// </summary>
        public bool VisibleOnForms
        {
            get
            {
                return mVisibleOnForms;
            }
            set
            {
                mVisibleOnForms = value;
            }
        }
        #endregion

        #region Overrides

    
        /// <summary>
        /// Call to get all vdFigures that uses this vdImageDef.It uses the following structure:
        /// args.mTable = this;
        /// args.mSearchObjects = new vdSelection();
        /// </summary>
        /// <example>
        /// vdSelection dependent = new vdSelection();
        /// vdTableDependeciesArgs args = new vdTableDependeciesArgs(this);
        /// args.ObjectsDependOn = dependent;
        /// args.mSearchObjects.Add(this);
        /// this.GetTableDependecies(args);
        /// </example>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            // AddSearchObject returning false stops the search, which guards against visiting the
            // same table twice.
            if (!args.AddSearchObject(this))
                return;

            base.GetTableDependecies(args);

            if (args.IsObjectFound)
                return;
        }


        /// <summary>
        /// It's a filter that will change this image and every reference it has
        /// </summary>
        /// <param name="Grayscale">converts image to gray scale </param>
        /// <param name="Sepia">converts image to the customary brown color sepia tone. </param>
        /// <param name="Invert">inverts the image colors </param>
        /// <param name="brightness">adjusts image brightness (-100 to 100) - makes image lighter or darker. </param>
        /// <param name="contrast"> (-100 to 100) - increasing or decreasing the difference between the darkest and lightest colors in image </param>
        /// <param name="ColorsRed"> is a channel that adjusts the values of color scale red (0 to 255) </param>
        /// <param name="ColorsGreen"> is a channel that adjusts the values of color scale green (0 to 255) </param>
        /// <param name="ColorsBlue"> is a channel that adjusts the values of color scale blue (0 to 255) </param>
        public void ApplyEffects(bool Grayscale, bool Sepia, bool Invert, int brightness, int contrast, int ColorsRed, int ColorsGreen, int ColorsBlue, double GammaRed, double GammaGreen, double GammaBlue)
        {
            byte[] bytes;
            // Only the drawn bitmap is changed. When the effect call reports failure, the stored
            // bytes stay as they were.
            if (!MiviTro.Render.ImageBind.ApplyEffects(Image.Image as System.Drawing.Bitmap, Grayscale, Sepia, Invert, brightness, contrast, ColorsRed, ColorsGreen, ColorsBlue, GammaRed, GammaGreen, GammaBlue,out bytes))
                return;
            // The changed bitmap is saved as PNG into the embedded bytes, so the effect survives
            // serialization and reloads.
            InternalSetBytes(new ByteArray(MiviTro.Render.ImageBind.GetImageBytes(Image.Image, ImageFormat.Png)));
            Update();
        }

        /// <summary>
        /// Image rotated with mirror side by side
        /// </summary>
        /// <param name="type"></param>
        public void ApplyRotationFlip(MiviTro.Render.vdRotateFlipTypeEnum type)
        {
            // Embeds first so the rotated result is kept in the bytes. From then on the definition
            // no longer reads from its file.
            if (!this.IsEmbeded)
                EmbedImage();
            Image.ApplyRotationFlip(type);
            InternalSetBytes(new ByteArray(MiviTro.Render.ImageBind.GetImageBytes(Image.Image, ImageFormat.Png)));
            Update();
        }

        /// <summary>
        /// Returns number of frame of multiple image
        /// </summary>
        public int FrameCount
        {
            get
            {
                if (this.Image == null)
                    return 0;
                return this.Image.FrameCount;
            }
        }
        /// <summary>
        /// Defines the active frame foremost used for tiff so we can draw the correct page of it.
        /// </summary>
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("ActiveFrame"), GlobalizedDescription("Get/Set the number of page the vdImageDef will be used when draw.")]
        public int ActiveFrame
        {
            get
            {
                // Negative stored values read as frame 0.
                return Math.Max(mActiveFrame, 0);
            }
            set
            {
                // Compares against the clamped value, so setting -1 while the frame is 0 does
                // nothing.
                if (this.ActiveFrame.Equals(value))
                    return;
                if (!this.RaiseOnBeforeModify("ActiveFrame", value))
                    return;
                this.AddHistory("ActiveFrame", value);
                mActiveFrame = value;
                Update();
                this.RaiseOnAfterModify("ActiveFrame");
            }
        }

        internal void ApplyEXIFOrientation()
        {
            if (this.Image == null)
                return;
            var t = this.Image.Image as System.Drawing.Bitmap;
            if (t != null)
            {
                var pits = t.PropertyItems;
                foreach (var pit in pits)
                {
                    // 0x0112 is the EXIF Orientation tag. Its first two bytes hold a value from 1
                    // to 8.
                    if (pit.Id == 0x0112) //Orientation EXIF Code
                    {
                        // BitConverter reads the tag value in the platform byte order.
                        int n = System.BitConverter.ToUInt16(pit.Value, 0);
                        // Any value outside 1 to 8 falls back to the same transform as value 1.
                        var rotFlipType = vdRotateFlipTypeEnum.Rotate180FlipXY;
                        switch (n)
                        {
                            case 1: rotFlipType = vdRotateFlipTypeEnum.Rotate180FlipXY; break;
                            case 2: rotFlipType = vdRotateFlipTypeEnum.Rotate180FlipY; break;
                            case 3: rotFlipType = vdRotateFlipTypeEnum.Rotate180FlipNone; break;
                            case 4: rotFlipType = vdRotateFlipTypeEnum.RotateNoneFlipY; break;
                            case 5: rotFlipType = vdRotateFlipTypeEnum.Rotate90FlipX; break;
                            case 6: rotFlipType = vdRotateFlipTypeEnum.Rotate270FlipXY; break;
                            case 7: rotFlipType = vdRotateFlipTypeEnum.Rotate90FlipY; break;
                            case 8: rotFlipType = vdRotateFlipTypeEnum.Rotate270FlipNone; break;
                            default: rotFlipType = vdRotateFlipTypeEnum.Rotate180FlipXY; break;
                        }
                        // Each orientation tag found triggers ApplyRotationFlip, which embeds the
                        // image and replaces the bytes with a rotated PNG.
                        ApplyRotationFlip(rotFlipType);
                    }
                }
            }
            
        }

         #endregion

        #region Overrides

        /// <summary>
        ///  Implementation of IBaseObject::MatchProperties.
        /// </summary>
        /// <param name="from">MatchProperties object.</param>
        /// <param name="thisdocument">Current usage document.</param>
        public override void MatchProperties(vdPrimary from, vdDocument thisdocument)
        {
            if (ReferenceEquals(this,from))
                return;
            base.MatchProperties(from, thisdocument);
            vdImageDef _f = from as vdImageDef;
            if (_f == null) return;
            // Name and file name are copied straight to the fields, so no rename checks, events or
            // history entries happen. The other properties go through their setters.
            this.mFileName = _f.mFileName;
            this.mName = _f.mName;
            this.Transparency = _f.Transparency;
            this.InterpolationMode = _f.InterpolationMode;
            if (_f.mBytes != null)
            {
                // The bytes are copied into a new array, so the two definitions do not share one
                // byte list.
                this.mBytes = new ByteArray();
                this.mBytes.AddRange(_f.mBytes);
            }
            this.ActiveFrame = _f.ActiveFrame;
            Update();
        }
        #endregion
        #region Methods
       
        /// <summary>
        /// Embed the image bytes to this definition.
        /// </summary>
        public void EmbedImage()
        {
            if (this.IsEmbeded)
                return;
            // GetImageBytes(false) is used here, while InternalGetBytes calls the overload without
            // arguments.
            InternalSetBytes(new ByteArray(Image.GetImageBytes(false)));
        }

        /// <summary>
        /// Get the color pallete
        /// </summary>
        /// <returns></returns>
        public System.Drawing.Color[] GetPalette()
        {
            var tImage = this.Image;
            if (tImage == null) return null;
            if (!tImage.IsValid()) return null;
            var t = tImage.Palette;
            if (t == null)
                return null;
            return t.Entries; 
        }

        /// <summary>
        /// Assign palete colors to current image
        /// </summary>
        /// <param name="colorPalette"></param>
        /// <param name="convertToNearestColor"></param>
        public bool SelectPalette(System.Drawing.Color[] colorPalette, bool convertToNearestColor = false)
        {
            var tImage = this.Image;
            if (tImage == null) return false;
            if (!tImage.SetPaletteColors(colorPalette, convertToNearestColor)) return false;
            // Re-embeds after the palette change, so a reload from bytes keeps the new colours.
            InternalSetBytes(new ByteArray(Image.GetImageBytes(false)));
            return true;
        }


        ///<summary>Do not use.Use it from Image class.</summary>
        public void InternalSetBytes(MiviTro.Geometry.ByteArray bytes)
        {
            // Any old bytes are always cleared. An empty or null argument therefore leaves the
            // definition with no embedded bytes and keeps the current bind image.
            if (this.mBytes == null)
                this.mBytes = new ByteArray();
            this.mBytes.RemoveAll();
            if ((bytes != null) && bytes.Count > 0)
            {
                this.mBytes.AddRange(bytes);
                // The bind is reloaded from the new bytes straight away, so the Image getter does
                // not have to rebuild it.
                this.mImageBind.SelectImage(this.Bytes);
            }
            Update();  
        }      
        ///<summary>Do not use.Use it from Image class.</summary>
        public MiviTro.Geometry.ByteArray InternalGetBytes()
        {
            if (Image == null) return null;
            MiviTro.Geometry.ByteArray emb =
                new MiviTro.Geometry.ByteArray(this.Image.GetImageBytes());
            return emb;
        }

        /// <summary>
        /// Gets the GDI bitmap handle of the image.
        /// </summary>
        public System.IntPtr GetHbitmap()
        {
            if (Image == null)
                return IntPtr.Zero;
            return Image.GetHbitmap();
        }

        /// <summary>
        /// Sets current image
        /// </summary>
        /// <param name="dataobject"></param>
        public bool SetImageFromDataObject(object dataobject)
        {
            // The DIB format is tried first and converted to image bytes. Other image formats only
            // serve as a fallback.
            System.Windows.Forms.DataObject clipdata = new System.Windows.Forms.DataObject(dataobject);
            byte[] bits = null;
            System.IO.MemoryStream m = clipdata.GetData(System.Windows.Forms.DataFormats.Dib) as System.IO.MemoryStream;
            if (m != null)
            {
                InternalSetBytes(new ByteArray(MiviTro.Render.ImageBind.DibBytesToImageBytes(m.ToArray())));
                m.Close();
            }
            else if (clipdata.ContainsImage())
            {
                System.Drawing.Image clipimage = clipdata.GetImage();
                if (clipimage == null)
                    return false;
                // A null format is passed here. The format chosen for it depends on
                // ImageBind.GetImageBytes.
                bits = MiviTro.Render.ImageBind.GetImageBytes(clipimage, null);
                InternalSetBytes(new ByteArray(bits));
            }
            else
                return false;
            bits = null;
            return true;
        }

        /// <summary>
        /// Get the current image as dib
        /// </summary>
        /// <returns></returns>
        public IntPtr ImageAsDataObject()
        {
            if (!this.Image.IsValid())
                return IntPtr.Zero;

            System.Windows.Forms.DataObject dataobject = new System.Windows.Forms.DataObject();
            ByteArray b = this.InternalGetBytes();
            if (b == null)
                return IntPtr.Zero;
            byte[] bytes = b.ToByteArray();
            // Skips the first 14 bytes, which is the BMP file header, because the clipboard DIB
            // format starts at the bitmap info header. This assumes GetImageBytes returns
            // BMP-formatted data.
            System.IO.MemoryStream m = new System.IO.MemoryStream(bytes, 14, bytes.Length - 14);
            dataobject.SetData(System.Windows.Forms.DataFormats.Dib, m);
            // Returns a COM IDataObject pointer that the caller owns and must release.
            return Marshal.GetComInterfaceForObject(dataobject, typeof(System.Runtime.InteropServices.ComTypes.IDataObject));
        }
        /// <summary>
        /// Get the current image as dib with a maximum allocated memory limit
        /// </summary>
        /// <param name="maxImageMemBytes">if the image require more memory it will scale down image to achieve that</param>
        /// <returns></returns>
        public IntPtr ImageAsDataObject(int maxImageMemBytes)
        {
            if (!this.Image.IsValid())
            {
                return IntPtr.Zero;
            }
            int config_width = this.Width;
            int config_height = this.Height;
            if (maxImageMemBytes > 0)
            {
                // Halves both sides until 24-bit pixel data fits the limit. For example, 4000x3000
                // needs 36,000,000 bytes, over a limit of 10,000,000. After one halving, 2000x1500
                // needs 9,000,000 and the loop stops. A limit of zero or less keeps the full size.
                while (config_width * config_height * 3 > maxImageMemBytes && (config_width > 1 || config_height > 1))
                {
                    config_width = Math.Max(1, config_width / 2);
                    config_height = Math.Max(1, config_height / 2);
                }
            }
            System.Drawing.Imaging.PixelFormat _pf = System.Drawing.Imaging.PixelFormat.Format24bppRgb;
            Bitmap resizedImage = new Bitmap(config_width, config_height, _pf);

            Graphics graph = System.Drawing.Graphics.FromImage(resizedImage);
            graph.Transform.Reset();
            ImageAttributes ia = new ImageAttributes();
            // With a transparent colour set, the target is cleared to that colour with zero alpha
            // and the key colour is masked while drawing. Nearest-neighbour scaling keeps the key
            // colour exact so the mask still matches it.
            if (this.Transparency != System.Drawing.Color.Empty)
            {
                graph.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.None;
                graph.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor;
                graph.CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceOver;
                graph.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighSpeed;
                graph.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None;
                graph.Clear(System.Drawing.Color.FromArgb(0, Transparency));
                System.Drawing.Color f = this.Transparency;
                System.Drawing.Color t = this.Transparency;
                ia.SetColorKey(f, t);
            }
            // The whole source image is drawn into the possibly smaller target rectangle.
            graph.DrawImage(this.Image.Image, new Rectangle(0, 0, resizedImage.Width, resizedImage.Height),
                0, 0, this.Width, this.Height, GraphicsUnit.Pixel, ia);

            graph.Dispose();

            MemoryStream srcmSave = new MemoryStream();
            resizedImage.Save(srcmSave, System.Drawing.Imaging.ImageFormat.Bmp);
            // GetBuffer can return more bytes than were written, so the stream length includes any
            // spare capacity after the bitmap. The 14-byte offset again removes the BMP file
            // header for the DIB format.
            byte[] bytes = srcmSave.GetBuffer();
            System.IO.MemoryStream srcm = new System.IO.MemoryStream(bytes, 14, bytes.Length - 14);
            srcmSave.Dispose();
            resizedImage.Dispose();

            System.Windows.Forms.DataObject dataobject = new System.Windows.Forms.DataObject();
            dataobject.SetData(System.Windows.Forms.DataFormats.Dib, srcm);
            return Marshal.GetComInterfaceForObject(dataobject, typeof(System.Runtime.InteropServices.ComTypes.IDataObject));
        }

        /// <summary>
        /// Returns true if current image is valid
        /// </summary>
        /// <returns></returns>
        public bool IsImageValid()
        {
            return Image.IsValid();
        }

        /// <summary>
        /// Get a value if this definition has an assigned embedded picture.
        /// </summary>
        [Browsable(false)]
        public bool IsEmbeded
        {
            // Embedded means both a valid image and non-empty bytes. Bytes that fail to decode do
            // not count.
            get { return this.IsImageValid() && this.Bytes.Count > 0; }
        }

        /// <summary>
        /// Save the vdImageDef's image to disk.
        /// </summary>
        /// <param name="filename">Specifies the filename to use to save the image.Can specify all image formats like emf,png,jpg,bmp etc.</param>
        public void Save(String filename)
        {
            if (!this.IsImageValid())
                return;
            try
            {
                this.Image.Save(filename);
            }
            catch
            {
            }
        }

        #endregion
        #region IBaseObject Implementation

        ///<summary>
        ///Switch documents
        ///</summary>
        ///<param name="document">New Document.</param>
        ///<param name="isDocumentUnregister">True if the old didn't register.</param>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;
            return true;
        }

        /// <summary>
        ///  Implementation of IBaseObject::Initialize_properties.
        /// </summary>
        public override void InitializeProperties()
        {
            Transparency = System.Drawing.Color.Empty;
            InterpolationMode = ImageBind.ImageInterpolationMode.Bilinear;

            base.InitializeProperties();
        }

        /// <summary>
        /// Implementation of IBaseObject::Update().
        /// </summary>
        public override void Update()
        {
            base.Update();
            if (mImageBind != null)
                mImageBind.UpdateBinds(false);
        }

        #endregion

        #region Other

        /// <summary>
        /// Called after Owner changes.
        /// </summary>
        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
            // When the definition leaves its owner, it releases the loaded image but keeps its
            // bytes and file name. The Image getter can then load it again.
            if (Owner == null)
            {
                Update();
                if (mImageBind != null)
                    this.mImageBind.Dispose();
            }
        }

        /// <summary>
        /// Returns the string representation of this object.
        /// </summary>
        public override String ToString()
        {
            return Name;
        }

        /// <summary>
        /// Serialization rules.
        /// </summary>
        /// <param name="serializer">The serializer to use.</param>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(mName, "Name");
            serializer.Serialize(mFileName, "FileName");
            // An empty transparency is not written. On load, the value then stays as
            // InitializeProperties set it.
            if (!MiviTro.Render.vdRender.IsColorEmpty(Transparency))
                serializer.Serialize(Transparency.ToArgb(), "Transparency");
            serializer.Serialize(InterpolationMode, "InterpolationMode");
            serializer.Serialize(mBytes, "Bytes");
            // ActiveFrame is stored under the key "CurrentFrame", which DeSerialize reads back.
            serializer.Serialize(this.ActiveFrame, "CurrentFrame");
        }

        /// <summary>
        /// Deserialization rules.
        /// </summary>
        /// <param name="deserializer">The serializer to use.</param>
        /// <param name="fieldname">Name of the field we need to deserialize.</param>
        /// <param name="value">The value to be deserialized</param>
        /// <returns>True if and only if fieldname is known by the method otherwise false.</returns>
        public override bool DeSerialize(DeSerializer deserializer, String fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            if (fieldname == "Name")
                mName = (String)value;
            else if (fieldname == "FileName")
                mFileName = (string)value;
            else if (fieldname == "Transparency")
                Transparency = System.Drawing.Color.FromArgb((int)value);
            else if (fieldname == "InterpolationMode")
                InterpolationMode = (ImageBind.ImageInterpolationMode)value;
            else if (fieldname == "Bytes")
                mBytes = (MiviTro.Geometry.ByteArray)value;
            else if (fieldname == "CurrentFrame")
                mActiveFrame = (int)value;           
            else return false;
            return true;
        }

        /// <summary>
        /// Method that disposes the object.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            // Objects that still have an owner keep their bytes and bind. Only detached
            // definitions release them.
            if (Owner != null)
                return;
            if (mBytes != null)
                mBytes.RemoveAll();
            mBytes = null;
            if (mImageBind != null)
            {
                // The handler is removed before disposing, so the bind keeps no reference back to
                // this object. After this, the Image getter throws.
                mImageBind.OnSelectImage -= OnPDFbImageSelect;
                this.mImageBind.Dispose();
            }
            mImageBind = null;
        }

        public int GetCompareHashCode()
        {
            // The hash uses only the upper-cased name, matching the case-insensitive name
            // comparison.
            return unchecked(17 * 23) + this.Name.ToUpperInvariant().GetHashCode();
        }
        #endregion
    }
}
