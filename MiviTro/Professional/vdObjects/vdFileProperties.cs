/*
 * Holds one document's file information and open/save options in private fields and moves them
 * between instances and the serializer. Times are kept as DateTime.ToBinary longs, and the preview
 * image as PNG bytes that the preview getters decode or re-encode. Edit checks read the
 * FilePermissions flags unless the top of the DisableFilePermissions stack is true. Reset and
 * Clone both go through CopyFrom. Serialize writes a subset of the fields by name, and DeSerialize
 * maps the same names back. The two static PDF settings are shared by every instance and are left
 * alone by CopyFrom.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// The file information and the open/save settings of a document: summary fields (title,
    /// author, subject, custom properties), the preview image, compression and precision of the
    /// native format, import/export flags of the other formats, and the edit permissions of the
    /// file.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdFileProperties))]
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class vdFileProperties : MiviTro.Serialize.BaseObject, IVDSerialise, IvdFileProperties
    {
        public const string classname = "vdFileProperties";

        #region Enums

        /// <summary>How a native file is compressed when saved.</summary>
        public enum Compression
        {
            /// <summary>
            /// Default for a new instance is SharpZip, not None (see mCompressionMethod).
            /// </summary>
            None = 0,
            /// <summary>GZip through System.IO.Compression.</summary>
            GZip = 1,
            /// <summary>GZip through SharpZipLib.</summary>
            SharpZip = 2,
        }

        [Flags]
        public enum PDFExportPropertiesFlags
        {
            None = 0,
            UsePrinterProperties = 1,
            DrawTextAsSelected = 2,
            ExportAs_PDF_A = 4,
            /// <summary>
            /// Alias with the same value as UsePrinterProperties (1); a check for it cannot tell
            /// the two apart.
            /// </summary>
            printingPropertiesOnly = UsePrinterProperties,
            /// <summary>
            /// Equals 3 (1 | 2), so ExportAs_PDF_A (4) is not part of "all" and must be added on
            /// its own.
            /// </summary>
            AllProperties = UsePrinterProperties | DrawTextAsSelected,
        }

        public enum PDFExportDefaultNavigationPaneEnum
        {
            None = 0,
            Bookmarks = 1,
            Thumbnails = 2,
            Layers = 3,
        }

        [Flags]
        public enum PDFImportPropertiesFlags
        {
            None = 0,
            AsUnderlayImage = 1,
            ScaleToMillimeters = 2,
        }

        public enum PDFImportResolutionEnum
        {
            /// <summary>
            /// Plain values rather than flags: they are not marked [Flags] and are not meant to be
            /// combined.
            /// </summary>
            Low = 1,
            Medium = 2,
            High = 4,
        }

        [Flags]
        public enum DWGImportFlags
        {
            None = 0,
            IgnoreSections = 1,
            IgnoreDefPoints = 2,
            IgnoreXProperties = 4,
            PurgeUnusedBlocks = 8,
            OpenAsDXF = 16,
            ConvertToDxf = 32,
            /// <summary>Fitted polylines are read from their fitted vertices, without the frame control points.</summary>
            ReadingFilterFixStandardPline = 64,
        }

        [Flags]
        public enum DWGExportFlags
        {
            None = 0,
        }

        public enum EMFImportPropertiesFlags
        {
            AsBlockRef = 0,
            AsExploded = 1,
            AsImage = 2,
        }

        [Flags]
        public enum IFCImportPropertiesFlags
        {
            None = 0,
            IgnoreOpenningHoles = 1,
        }

        [Flags]
        public enum FilePermissionsEnum
        {
            None = 0,
            Edit = 1,
            /// <summary>
            /// Edit is the only permission, so All and Edit are the same value (1).
            /// </summary>
            All = Edit,
        }

        [Flags]
        public enum ClipboardFormats
        {
            None = 0,
            DocumentStream = 1,
            Image = 2,
            FileDrop = 4,
        }

        /// <summary>Colours used when two documents are compared.</summary>
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public class CompareDocumentSettingsClass
        {
            public Color SameObjectsColor = Color.Gray;
            public Color IncomparableObjectsColor = Color.Yellow;
            public Color NoMatchingObjectsColor1 = Color.Red;
            public Color NoMatchingObjectsColor2 = Color.Green;
            public Color RectangleColor = Color.Blue;
            public byte DifferentObjectsFadeEffect = 0;
        }

        #endregion

        #region Static

        /// <summary>The page of a PDF file that an import reads.</summary>
        public static int mDefaultPDFPage = 0;
        /// <summary>The resolution that a PDF underlay is drawn with.</summary>
        public static PDFImportResolutionEnum mPDFImportResolution = PDFImportResolutionEnum.Medium;
        /// <summary>Extra licence characters handed on by the document component.</summary>
        public static string _glcse = "";


        #endregion

        #region Variables

        string mTitle = "";
        string mAuthor = "";
        string mSubject = "";
        string mExternalFileVersion = "";
        StringArray mCustomProperties = new StringArray();
        MiviTro.Render.grTextStyle.VdConstCodePage mDefaultDrawingCodePage;
        bool mSaveImagePreview = true;
        Size mImagePreviewSize = new Size(128, 128);
        byte[] mPreviewImage = null;
        /// <summary>
        /// Both times are stored in DateTime.ToBinary form, which keeps the DateTimeKind; the
        /// properties turn them back with DateTime.FromBinary. A new instance starts with both set
        /// to the moment it was constructed.
        /// </summary>
        long mCreatedTime = DateTime.Now.ToBinary();
        long mModifiedTime = DateTime.Now.ToBinary();
        /// <summary>
        /// Default 8; the property setter keeps it within 2..17.
        /// </summary>
        int mDoublePrecision = 8;
        int mCacheLevel = 0;
        Compression mCompressionMethod = Compression.SharpZip;
        PDFExportPropertiesFlags mPDFExportProperties = PDFExportPropertiesFlags.UsePrinterProperties;
        PDFExportDefaultNavigationPaneEnum mPDFExportDefaultNavigationPane = PDFExportDefaultNavigationPaneEnum.None;
        PDFImportPropertiesFlags mPDFImportProperties = PDFImportPropertiesFlags.None;
        DWGImportFlags mImportDWGFlags = DWGImportFlags.None;
        EMFImportPropertiesFlags mEMFImportProperties = EMFImportPropertiesFlags.AsBlockRef;
        IFCImportPropertiesFlags mIFCImportProperties = IFCImportPropertiesFlags.None;
        vdExportFlagsEnum mvdExportFlags = vdExportFlagsEnum.UseStreamedArrays;
        MiviTro.Geometry.GPS.GPS_MAP mGps_Map = null;
        double mDwgMeshTessellation = 0.0;
        bool mUseGuidHandleTable = false;
        bool mContainsLargeRangeCharacters = false;
        /// <summary>
        /// Default 3: the document stream and an image are both placed on the clipboard.
        /// </summary>
        ClipboardFormats mClipboardFormat = ClipboardFormats.DocumentStream | ClipboardFormats.Image;
        FilePermissionsEnum mFilePermissions = FilePermissionsEnum.All;
        /// <summary>
        /// Readonly so the same stack instance is always the one callers push to and pop from; only
        /// its top entry matters (see PermissionsDisabled).
        /// </summary>
        readonly System.Collections.Generic.Stack<bool> mDisableFilePermissions = new System.Collections.Generic.Stack<bool>();
        byte mImageSaveJPGQuality = 90;
        /// <summary>
        /// -1 waits without limit and 0 turns loading off (see LoadLocalNetworkFilesTimeout).
        /// </summary>
        int mLoadLocalNetworkFilesTimeout = -1;
        /// <summary>
        /// Read by OnSaveUpdateTime. No property here sets it; it changes only through CopyFrom.
        /// </summary>
        bool mOnSaveUpdateTime = true;
        CompareDocumentSettingsClass mCompareDocumentSettings = new CompareDocumentSettingsClass();
        RenderFormats.SvgRender.SVGExportPropertiesFlags mSVGExportProperties = RenderFormats.SvgRender.SVGExportPropertiesFlags.Default;
        DWGExportFlags mExportDWGFlags = DWGExportFlags.None;
        vdXProperties mXProperties = new vdXProperties();

        #endregion

        /// <summary>
        /// All state comes from the field initialisers, so CreatedTime and ModifiedTime read as the
        /// moment of construction until they are set or deserialized.
        /// </summary>
        public vdFileProperties()
        {
        }

        #region Properties

        /// <summary>
        /// Null is stored as "", so Serialize's != "" checks and ToString get an empty string
        /// rather than null from these setters.
        /// </summary>
        public string Title { get { return mTitle; } set { mTitle = value ?? ""; } }
        public string Author { get { return mAuthor; } set { mAuthor = value ?? ""; } }
        public string Subject { get { return mSubject; } set { mSubject = value ?? ""; } }
        public string ExternalFileVersion { get { return mExternalFileVersion; } set { mExternalFileVersion = value ?? ""; } }
        public StringArray CustomProperties { get { return mCustomProperties; } }
        public MiviTro.Render.grTextStyle.VdConstCodePage DefaultDrawingCodePage { get { return mDefaultDrawingCodePage; } set { mDefaultDrawingCodePage = value; } }
        public bool SaveImagePreview { get { return mSaveImagePreview; } set { mSaveImagePreview = value; } }
        public Size ImagePreviewSize { get { return mImagePreviewSize; } set { mImagePreviewSize = value; } }
        /// <summary>
        /// Read-only; the stored long can only be replaced through SetCreatedTime, CopyFrom or
        /// DeSerialize.
        /// </summary>
        public DateTime CreatedTime { get { return DateTime.FromBinary(mCreatedTime); } }
        public DateTime ModifiedTime { get { return DateTime.FromBinary(mModifiedTime); } }

        /// <summary>Digits after the dot that doubles are written with (2 to 17).</summary>
        public int DoublePrecision
        {
            get { return mDoublePrecision; }
            // Clamps in two steps: 20 gives Max(2, 20) = 20, then Min(17, 20) = 17, while 0 gives
            // Max(2, 0) = 2.
            set { mDoublePrecision = Math.Min(17, Math.Max(2, value)); }
        }
        public int CacheLevel { get { return mCacheLevel; } set { mCacheLevel = value; } }
        public Compression CompressionMethod { get { return mCompressionMethod; } set { mCompressionMethod = value; } }
        public PDFExportPropertiesFlags PDFExportProperties { get { return mPDFExportProperties; } set { mPDFExportProperties = value; } }
        public PDFExportDefaultNavigationPaneEnum PDFExportDefaultNavigationPane { get { return mPDFExportDefaultNavigationPane; } set { mPDFExportDefaultNavigationPane = value; } }
        public PDFImportPropertiesFlags PDFImportProperties { get { return mPDFImportProperties; } set { mPDFImportProperties = value; } }
        public DWGImportFlags ImportDWGFlags { get { return mImportDWGFlags; } set { mImportDWGFlags = value; } }
        public EMFImportPropertiesFlags EMFImportProperties { get { return mEMFImportProperties; } set { mEMFImportProperties = value; } }
        public IFCImportPropertiesFlags IFCImportProperties { get { return mIFCImportProperties; } set { mIFCImportProperties = value; } }
        public vdExportFlagsEnum vdExportFlags { get { return mvdExportFlags; } set { mvdExportFlags = value; } }
        public MiviTro.Geometry.GPS.GPS_MAP Gps_Map { get { return mGps_Map; } set { mGps_Map = value; } }
        public double DwgMeshTessellation { get { return mDwgMeshTessellation; } set { mDwgMeshTessellation = value; } }
        /// <summary>True when the document keeps a GUID for each object (see vdGuidTable).</summary>
        public bool UseGuidHandleTable { get { return mUseGuidHandleTable; } set { mUseGuidHandleTable = value; } }
        /// <summary>True when strings hold characters that are written escaped (see Activator.GetUnicodeString).</summary>
        public bool ContainsLargeRangeCharacters { get { return mContainsLargeRangeCharacters; } set { mContainsLargeRangeCharacters = value; } }
        public ClipboardFormats ClipboardFormat { get { return mClipboardFormat; } set { mClipboardFormat = value; } }
        public FilePermissionsEnum FilePermissions { get { return mFilePermissions; } set { mFilePermissions = value; } }
        /// <summary>
        /// While the top entry is true the permissions of the file are not checked (an allowed
        /// command pushes true while it runs).
        /// </summary>
        public System.Collections.Generic.Stack<bool> DisableFilePermissions { get { return mDisableFilePermissions; } }

        bool PermissionsDisabled
        {
            // Count is checked first because Stack.Peek throws InvalidOperationException on an
            // empty stack. With pushes false then true, Peek gives true and checks are skipped
            // until the true is popped.
            get { return mDisableFilePermissions.Count > 0 && mDisableFilePermissions.Peek(); }
        }
        /// <summary>
        /// Any byte above 100 is cut to 100 (for example 150 gives 100); there is no lower bound,
        /// so 0 is kept.
        /// </summary>
        public byte ImageSaveJPGQuality { get { return mImageSaveJPGQuality; } set { mImageSaveJPGQuality = Math.Min((byte)100, value); } }
        /// <summary>Milliseconds to wait for a file on a network folder; 0 turns loading such files off, -1 waits as long as it takes.</summary>
        public int LoadLocalNetworkFilesTimeout { get { return mLoadLocalNetworkFilesTimeout; } set { mLoadLocalNetworkFilesTimeout = value; } }
        public CompareDocumentSettingsClass CompareDocumentSettings { get { return mCompareDocumentSettings; } }
        public RenderFormats.SvgRender.SVGExportPropertiesFlags SVGExportProperties { get { return mSVGExportProperties; } set { mSVGExportProperties = value; } }
        public DWGExportFlags ExportDWGFlags { get { return mExportDWGFlags; } set { mExportDWGFlags = value; } }
        /// <summary>Extra named values kept with the file.</summary>
        public vdXProperties XProperties { get { return mXProperties; } }
        /// <summary>The page of a PDF file that an import reads (shared by all documents).</summary>
        public int DefaultPDFPage { get { return mDefaultPDFPage; } set { mDefaultPDFPage = value; } }
        /// <summary>The resolution PDF underlays are drawn with (shared by all documents).</summary>
        public PDFImportResolutionEnum PDFImportResolution { get { return mPDFImportResolution; } set { mPDFImportResolution = value; } }

        #endregion

        #region Methods

        /// <summary>
        /// Expects a value in DateTime.ToBinary form, since CreatedTime decodes it with
        /// DateTime.FromBinary.
        /// </summary>
        public void SetCreatedTime(long binary) { mCreatedTime = binary; }
        public void SetModifiedTime(long binary) { mModifiedTime = binary; }

        /// <summary>True when the file lets the object's property be changed.</summary>
        public bool IsPropertyAllowed(object obj, string propertyname)
        {
            // The result depends only on the disable stack and the Edit bit: with FilePermissions
            // None and an empty stack this returns false.
            return PermissionsDisabled || (mFilePermissions & FilePermissionsEnum.Edit) == FilePermissionsEnum.Edit;
        }

        /// <summary>True when the file lets the action run.</summary>
        public bool IsActionAllowed(object action)
        {
            // Same test as IsPropertyAllowed; only the permission state decides.
            return PermissionsDisabled || (mFilePermissions & FilePermissionsEnum.Edit) == FilePermissionsEnum.Edit;
        }

        /// <summary>True when the file lets the command run.</summary>
        public bool IsCommandAllowed(string commandName)
        {
            // Same test as IsPropertyAllowed; only the permission state decides.
            return PermissionsDisabled || (mFilePermissions & FilePermissionsEnum.Edit) == FilePermissionsEnum.Edit;
        }

        /// <summary>Stores a preview image of the file (as PNG bytes); null clears it.</summary>
        public void SetPreviewImage(Image image)
        {
            if (image == null)
            {
                mPreviewImage = null;
                return;
            }
            // Re-encodes whatever format the image had as PNG, so the stored bytes are always PNG
            // for the getters below.
            using (MemoryStream ms = new MemoryStream())
            {
                image.Save(ms, ImageFormat.Png);
                mPreviewImage = ms.ToArray();
            }
        }

        /// <summary>The preview image; null when the file has none.</summary>
        public Image GetPreviewImage()
        {
            // Null and zero-length bytes both mean "no preview".
            if (mPreviewImage == null || mPreviewImage.Length == 0)
                return null;
            try
            {
                // Image.FromStream needs its stream kept open for the image's life, so a Bitmap
                // copy is returned and the stream can be disposed here. Bytes that do not decode
                // land in the catch and give null.
                using (MemoryStream ms = new MemoryStream(mPreviewImage))
                    return new Bitmap(Image.FromStream(ms));
            }
            catch
            {
                return null;
            }
        }

        /// <summary>The preview image as PNG bytes.</summary>
        public ByteArray GetPreviewBitmapBytes()
        {
            // Returns a copy, so a caller editing the result does not change the stored preview.
            return mPreviewImage == null ? new ByteArray() : new ByteArray((byte[])mPreviewImage.Clone());
        }

        /// <summary>The preview image as a device-independent bitmap (BMP bytes without the file header).</summary>
        public ByteArray GetPreviewBitmapDIBBytes()
        {
            // Goes through GetPreviewImage, so stored bytes that do not decode give an empty array
            // here too.
            Image img = GetPreviewImage();
            if (img == null)
                return new ByteArray();
            using (MemoryStream ms = new MemoryStream())
            {
                img.Save(ms, ImageFormat.Bmp);
                byte[] bmp = ms.ToArray();
                // A BMP file starts with a 14-byte file header; skipping it leaves the info header
                // and pixels, which is the DIB layout. For a 1078-byte BMP the result is 1064
                // bytes.
                const int fileHeader = 14;
                if (bmp.Length <= fileHeader)
                    return new ByteArray();
                byte[] dib = new byte[bmp.Length - fileHeader];
                Array.Copy(bmp, fileHeader, dib, 0, dib.Length);
                return new ByteArray(dib);
            }
        }

        /// <summary>Sets every property back to its default.</summary>
        public void Reset()
        {
            // A fresh instance supplies the defaults, so after Reset both times read as the moment
            // Reset ran, not the original creation time.
            CopyFrom(new vdFileProperties());
        }

        public void CopyFrom(vdFileProperties from)
        {
            // Copying from itself is skipped, and so is a null source, which leaves every field
            // unchanged.
            if (from == null || ReferenceEquals(from, this))
                return;
            mTitle = from.mTitle;
            mAuthor = from.mAuthor;
            mSubject = from.mSubject;
            mExternalFileVersion = from.mExternalFileVersion;
            // The custom-property array and the preview bytes are cloned so the two instances do
            // not share and edit the same array.
            mCustomProperties = (StringArray)from.mCustomProperties.Clone();
            mDefaultDrawingCodePage = from.mDefaultDrawingCodePage;
            mSaveImagePreview = from.mSaveImagePreview;
            mImagePreviewSize = from.mImagePreviewSize;
            mPreviewImage = from.mPreviewImage == null ? null : (byte[])from.mPreviewImage.Clone();
            mCreatedTime = from.mCreatedTime;
            mModifiedTime = from.mModifiedTime;
            mDoublePrecision = from.mDoublePrecision;
            mCacheLevel = from.mCacheLevel;
            mCompressionMethod = from.mCompressionMethod;
            mPDFExportProperties = from.mPDFExportProperties;
            mPDFExportDefaultNavigationPane = from.mPDFExportDefaultNavigationPane;
            mPDFImportProperties = from.mPDFImportProperties;
            mImportDWGFlags = from.mImportDWGFlags;
            mEMFImportProperties = from.mEMFImportProperties;
            mIFCImportProperties = from.mIFCImportProperties;
            mvdExportFlags = from.mvdExportFlags;
            mGps_Map = from.mGps_Map;
            mDwgMeshTessellation = from.mDwgMeshTessellation;
            mUseGuidHandleTable = from.mUseGuidHandleTable;
            mContainsLargeRangeCharacters = from.mContainsLargeRangeCharacters;
            mClipboardFormat = from.mClipboardFormat;
            mFilePermissions = from.mFilePermissions;
            mImageSaveJPGQuality = from.mImageSaveJPGQuality;
            mLoadLocalNetworkFilesTimeout = from.mLoadLocalNetworkFilesTimeout;
            // Carried over so a copy keeps the same rule for OnSaveUpdateTime.
            mOnSaveUpdateTime = from.mOnSaveUpdateTime;
            mSVGExportProperties = from.mSVGExportProperties;
            mExportDWGFlags = from.mExportDWGFlags;
        }

        /// <summary>
        /// The copy carries only the fields that CopyFrom assigns; the rest keep the new instance's
        /// defaults.
        /// </summary>
        public vdFileProperties Clone()
        {
            vdFileProperties c = new vdFileProperties();
            c.CopyFrom(this);
            return c;
        }

        public override string ToString()
        {
            // Returns "" when no title is set, because the Title setter never stores null.
            return mTitle;
        }

        #endregion

        #region IVDSerialise

        public void Serialize(Serializer serializer)
        {
            // Empty strings and an empty custom-property array are not written. On load the
            // missing names leave the field defaults ("" and an empty array), so the round trip
            // gives back the same values.
            if (mTitle != "") serializer.Serialize(mTitle, "Title");
            if (mAuthor != "") serializer.Serialize(mAuthor, "Author");
            if (mSubject != "") serializer.Serialize(mSubject, "Subject");
            if (mExternalFileVersion != "") serializer.Serialize(mExternalFileVersion, "ExternalFileVersion");
            if (mCustomProperties.Count > 0) serializer.Serialize(mCustomProperties, "CustomProperties");
            // Written on every save, even at default values, unlike the strings above.
            serializer.Serialize(mDefaultDrawingCodePage, "DefaultDrawingCodePage");
            serializer.Serialize(mCreatedTime, "CreatedTime");
            serializer.Serialize(mModifiedTime, "ModifiedTime");
            serializer.Serialize(mDoublePrecision, "DoublePrecision");
            serializer.Serialize(mCompressionMethod, "CompressionMethod");
            serializer.Serialize(mUseGuidHandleTable, "UseGuidHandleTable");
            serializer.Serialize(mContainsLargeRangeCharacters, "ContainsLargeRangeCharacters");
            serializer.Serialize(mSaveImagePreview, "SaveImagePreview");
            // The preview goes out as Base64 text, and only when previews are switched on and
            // bytes exist; DeSerialize reverses it with Convert.FromBase64String.
            if (mSaveImagePreview && mPreviewImage != null)
                serializer.Serialize(Convert.ToBase64String(mPreviewImage), "PreviewImage");
            serializer.Serialize(mFilePermissions, "FilePermissions");
            if (mXProperties.Count > 0)
                serializer.Serialize(mXProperties, "XProperties");
        }

        /// <summary>
        /// Returns true when the field name belongs to this class and was applied, and false for
        /// any other name so the caller can deal with it.
        /// </summary>
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            switch (fieldname)
            {
                case "Title": mTitle = (string)value; return true;
                case "Author": mAuthor = (string)value; return true;
                case "Subject": mSubject = (string)value; return true;
                case "ExternalFileVersion": mExternalFileVersion = (string)value; return true;
                // "as" with a fallback turns null or another type into an empty array instead of
                // throwing.
                case "CustomProperties": mCustomProperties = value as StringArray ?? new StringArray(); return true;
                case "DefaultDrawingCodePage": mDefaultDrawingCodePage = (MiviTro.Render.grTextStyle.VdConstCodePage)value; return true;
                // Convert.ToInt64 accepts any numeric type the reader yields, while the unboxing
                // casts on the other lines need the exact boxed type.
                case "CreatedTime": mCreatedTime = Convert.ToInt64(value); return true;
                case "ModifiedTime": mModifiedTime = Convert.ToInt64(value); return true;
                // Stored as read; the 2..17 clamp of the DoublePrecision setter is not applied on
                // this path.
                case "DoublePrecision": mDoublePrecision = (int)value; return true;
                case "CompressionMethod": mCompressionMethod = (Compression)value; return true;
                case "UseGuidHandleTable": mUseGuidHandleTable = (bool)value; return true;
                case "ContainsLargeRangeCharacters": mContainsLargeRangeCharacters = (bool)value; return true;
                case "SaveImagePreview": mSaveImagePreview = (bool)value; return true;
                // Expects Base64 text as written by Serialize; Convert.FromBase64String throws
                // FormatException on text that is not Base64.
                case "PreviewImage": mPreviewImage = Convert.FromBase64String((string)value); return true;
                case "FilePermissions": mFilePermissions = (FilePermissionsEnum)value; return true;
                case "XProperties": mXProperties = value as vdXProperties ?? new vdXProperties(); return true;
            }
            // Unknown names reach here and leave this object unchanged.
            return false;
        }

        #endregion
    }
}
