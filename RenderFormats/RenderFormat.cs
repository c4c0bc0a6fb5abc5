/*
 * Abstract base for renderers that write drawings to files rather than to a screen, built on
 * vdRender. It fixes print-style display settings, turns each drawing color into its final output
 * color (black and white, grayscale, or faded toward the background), and keeps the precision and
 * document metadata that output code writes. It clips 2D wire geometry against section clips by
 * going to world space and back, and fills polygons by tiling a material image. The nested
 * TempImageBinding maps image keys to names, can save them to disk, and converts them to JPEG
 * bytes or compressed palette-indexed bytes. InitializeStream with a non-null stream ends scan
 * mode, and only then does EndDraw clear the bound images and publish the files it kept.
 */
using System;
using System.Collections.Generic;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Render;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;
using System.IO;
using Matrix = MiviTro.Geometry.Matrix;

namespace RenderFormats
{
	/// <summary>
	/// Derived formats supply the actual file writing; this class holds shared color, clipping,
	/// image and metadata handling.
	/// </summary>
	public abstract class RenderFormat : vdRender
	{
		public RenderFormat()
		{
			// The binding helper needs its owner to read ImageExtension when it builds file names,
			// so the owner must be set before any image is added.
			ImageBinds.Owner = this;
		}

		#region Properties

		private ImageFormat m_imageFormat = ImageFormat.Jpeg;
		public virtual ImageFormat imageFormat
		{
			get { return m_imageFormat; }
			set { m_imageFormat = value; }
		}
		protected string ImageExtension
		{
			get
			{
				// Each branch compares against the static ImageFormat instances, and any format
				// not listed falls back to ".bmp".
				if (imageFormat == ImageFormat.Png)
					return ".png";
				else if (imageFormat == ImageFormat.Bmp)
					return ".bmp";
				else if (imageFormat == ImageFormat.Jpeg)
					return ".jpg";
				else if (imageFormat == ImageFormat.Gif)
					return ".png";
				else if (imageFormat == ImageFormat.Tiff)
					return ".tif";
				else
					return ".bmp";
			}
		}


		#endregion

		#region Public Methods

		public override void StartDraw(bool updateproperties)
		{
			base.StartDraw(updateproperties);

		}
		/// <summary>
		/// Holds the saved image files reported by the last EndDraw outside scan mode; it is null
		/// until then and an empty array when the images were temporary and were deleted.
		/// </summary>
		string[] mExtraSavedFiles;
		public string[] ExtraSavedFiles { get { return mExtraSavedFiles; } }
		/// <summary>
		/// This method should called at the end of the DrawSession to postprocess the files
		/// </summary>
		public override void EndDraw()
		{
			// Returning early when drawing never started makes an unpaired or repeated EndDraw do
			// nothing.
			if (!Started)
				return;
			

			base.EndDraw();

			// In scan mode the bindings are kept, so images registered during the scan pass are
			// still there for the output pass.
			if (!IsScanMode)
			{
				mExtraSavedFiles = ImageBinds.ClearBinds();
			}

		}
		public override void Dispose()
		{
			base.Dispose();
			// Clearing here deletes temporary image files even if EndDraw was never reached; the
			// returned file list is discarded.
			ImageBinds.ClearBinds();

		}
		#endregion

		#region Overrides

		public override DisplayMode Display
		{
			get
			{
				return DisplayMode.PRINT_MAX;
			}
		}

		public override Color GetFinalColor(Color color, byte AlphaBlending)
		{
			// The background starts as BkColor and is replaced by the palette background whenever
			// a palette exists.
			Color background = BkColor;
			byte alpha = AlphaBlending;
			if (GlobalProperties.IgnoreTransparency)
				alpha = 255;
			if (Palette != null)
				background = Palette.Background;
			switch (ColorPalette)
			{
				case ColorDisplay.BlackAndWhite:
					{
						Color backMatch = Color.White;
						Color foreMatch = Color.Black;
						if (IsColorEmpty(background) && Palette != null)
							background = Palette.Background;
						// The pair is picked by contrast: if the background lies nearer black than
						// white, the background maps to black and everything else to white.
						// Example: background (20,20,20) gives backMatch black and foreMatch
						// white. Only an exact RGB match with the background gets backMatch, and
						// alpha is ignored in that test.
						if (ColorDistance(background, Color.White) > ColorDistance(background, Color.Black))
						{
							backMatch = Color.Black;
							foreMatch = Color.White;
						}
						Color result;
						if (color.R != background.R || color.G != background.G || color.B != background.B)
							result = foreMatch;
						else
							result = backMatch;
						if (alpha != 255)
							result = vdGdiPenStyle.FromArgb(alpha, result);
						return result;
					}
				case ColorDisplay.GrayScale:
					// Alpha is applied before the gray conversion, so a translucent color stays
					// translucent.
					return vdGdiPenStyle.GetGrayColor(alpha == 255 ? color : vdGdiPenStyle.FromArgb(alpha, color));
				default:
					{
						Color result = color;
						// FadeEffect is a percentage that moves each channel toward the
						// background. Example: FadeEffect 50, red 200, background red 0 gives 200
						// + (0 - 200) * 0.5 = 100.
						if (FadeEffect > 0)
						{
							double fade = FadeEffect / 100d;
							result = vdGdiPenStyle.FromArgb((byte)(result.R + (background.R - result.R) * fade), (byte)(result.G + (background.G - result.G) * fade), (byte)(result.B + (background.B - result.B) * fade));
						}
						if (alpha != 255)
							result = vdGdiPenStyle.FromArgb(alpha, result);
						return result;
					}
			}
		}

		#endregion

		#region Protected
		/// <summary>
		/// Derived writers use this format string for doubles; it is rebuilt each time
		/// DoublePrecision is set.
		/// </summary>
		protected virtual string DoublePrecisionFormat
		{
			get { return mDoublePrecisionFormat; }
		}
		protected const string DoublePrecisionFormat8 = "0.00000000";
		protected const string DoublePrecisionFormat2 = "0.00";
		protected const string DoublePrecisionFormat4 = "0.0000";

		#endregion

		#region Properties

		int mDoublePrecision = 6;

		/// <summary>
		/// Default value is six(6). Valid values are from 2(0.00) to 17(0.0058823529411764708)
		///  related to precision formatting. The more the value the will be the bigger file size.
		/// </summary>
		public int DoublePrecision
		{
			get { return mDoublePrecision; }
			set
			{
				// The setting is clamped to 2..17. Values above 15 use the round-trip "R" format,
				// and the others give "0." followed by that many zeros; for example, 4 gives
				// "0.0000" and 1 is raised to 2, giving "0.00".
				mDoublePrecision = Math.Max(value, 2); //min value is 2 we do not want to have 0.0055-> 0
				mDoublePrecision = Math.Min(17, mDoublePrecision);
				mDoublePrecision = Math.Max(0, mDoublePrecision);
				if (mDoublePrecision > 15)
					mDoublePrecisionFormat = "R";
				else
					mDoublePrecisionFormat = string.Format("0.{0}", new string('0', mDoublePrecision));
			}
		}

		bool mDrawOutlineText = false;
		public bool DrawOutlineText
		{
			get { return mDrawOutlineText; }
			set { mDrawOutlineText = value; }
		}

		/// <summary>
		/// The default matches the default precision of 6 until DoublePrecision is assigned.
		/// </summary>
		string mDoublePrecisionFormat = "0.000000";

		string mTitle = "MiviTro Document";
		string mSubject = "";
		string mAuthor = "";
		string mKeywords = "";
		int mResolution = 96;
		public string Title
		{
			get
			{
				// The metadata getters store the trimmed value, or the default when it is empty,
				// back into the field, so a read can change what later reads return.
				mTitle = mTitle.Trim();
				if (mTitle == "")
					mTitle = "MiviTro Document";

				return mTitle;
			}
			set { mTitle = value; }
		}
		public string Subject
		{
			get
			{
				mSubject = mSubject.Trim();
				if (mSubject == "")
					mSubject = "MiviTro Drawing Document";

				return mSubject;
			}
			set { mSubject = value; }
		}
		public string Author
		{
			get
			{
				mAuthor = mAuthor.Trim();
				if (mAuthor == "")
					mAuthor = "MiviTro FrameWorks";
				return mAuthor;
			}
			set { mAuthor = value; }
		}
		public string Keywords
		{
			get
			{
				mKeywords = mKeywords.Trim();
				if (mKeywords == "")
					mKeywords = "MiviTro Developer Framework";

				// The truncated value is stored back, so the field itself holds at most 255
				// characters after the first read.
				if (mKeywords.Length > 255) //acrobat says max is 255 chars
					mKeywords = mKeywords.Substring(0, 255);
				return mKeywords;
			}
			set { mKeywords = value; }
		}
		public string Producer
		{
			get { return "MiviTro Developer Framework 12.0.2.0 -- www.cadexport.example"; }
		}

		/// <summary>
		/// This is the rendering resolution. This values is used for high quality Rasterization output
		/// </summary>
		public virtual int Resolution { get { return mResolution; } set { mResolution = value; } }
		/// <summary>
		/// Always white, whatever BkColor or the palette say.
		/// </summary>
		public virtual Color BackGroundColor { get { return Color.White; } }
		#endregion
		#region Utitilities
		/// <summary>
		/// Writes the memorystream to a file
		/// </summary>
		public virtual bool StreamToFile(MemoryStream stream, string filename)
		{
			// Any exception, whether opening, seeking, reading or writing, ends in false. The
			// source is rewound first so the whole buffer is written whatever its current
			// position, and the loop also stops when Read returns 0.
			try
			{
				//Open the stream and read it back.
				FileStream os = new FileStream(filename, FileMode.Create, FileAccess.Write, FileShare.Read);
				stream.Seek(0, System.IO.SeekOrigin.Begin);
				byte[] dataarray = new byte[4096];
				int len = 0;
				while (len < stream.Length)
				{
					int d = stream.Read(dataarray, 0, dataarray.Length);
					if (d == 0) break;
					os.Write(dataarray, 0, d);
					len += dataarray.Length;
				}
				os.Close();
				return true;
			}
			catch
			{
				return false;
			}
		}
		#endregion
		#region StreamIni
		/// <summary>
		/// A null stream means scan mode, so passing null to InitializeStream returns the renderer
		/// to scan mode.
		/// </summary>
		Stream mInitializeStream = null;
		public virtual bool IsScanMode { get { return mInitializeStream == null; } }
		public virtual string PathFileName 
		{ 
			// Returns "." followed by the platform directory separator; the setter ignores its
			// value.
			get{return '.' + new String(Path.DirectorySeparatorChar,1);} 
			set{} 
		}
		public virtual void InitializeStream(Stream stream)
		{
			mInitializeStream = stream;
		}
		#endregion
		#region Printer
		/// <summary>
		/// IntializePaper, StartPage and EndPage do nothing here and are hooks for derived formats.
		/// </summary>
		public virtual void IntializePaper(gPoint upperleft, double width, double height)
		{

		}
		int mNumPages = 1;
		public int NumPages
		{
			get { return mNumPages; }
			set { mNumPages = value; }
		}
		public virtual void StartPage()
		{
		}
		/// <summary>
		/// Stays -1 unless a derived class updates it through this protected field.
		/// </summary>
		protected int mCurrentPage = -1;
		public int CurrentPage { get { return mCurrentPage; } }
		public virtual void EndPage()
		{
		}
		#endregion
		#region Perspective Handling
		public override vdRender.VdConstPerspectiveMod PerspectiveMod { get { return vdRender.VdConstPerspectiveMod.PerspectOFF; } }
		#endregion

		#region Section Clipping Corrections

		/// <summary>
		/// Both matrices are null unless 2D section clipping is on and clips exist;
		/// SectionClipPoints skips a transform whose matrix is null.
		/// </summary>
		internal Matrix mEcs2WorldMatrix; //go from ecs to world
		internal Matrix mWorld2EcsMatrix;
		public override void MatrixViewChanged()
		{
			mEcs2WorldMatrix = null;
			mWorld2EcsMatrix = null;
			if (GlobalProperties.Wire2dSectionClip == vdRenderGlobalProperties.Wire2dSectionClipFlag.On && SectionClips != null && SectionClips.Count > 0)
			{
				// ECS to world is the current matrix followed by the view-to-world matrix captured
				// at start, and its inverse brings clipped points back. This runs on every view
				// change.
				mEcs2WorldMatrix = this.CurrentMatrix * this.StartedViewToWorldMatrix;
				mWorld2EcsMatrix = mEcs2WorldMatrix.GetInvertion();
			}
			base.MatrixViewChanged();
		}
		public override void ApplySectionClips(ISectionClips sections)
		{
			base.ApplySectionClips(sections);
			// Recomputing here builds the matrices for the new clip set, which a change of clips
			// alone would not do.
			MatrixViewChanged();
		}
		/// <summary>
		/// When clipping is off, this returns true and changes nothing. Otherwise the points go
		/// through an identity transform using the triangle-strip flag, ptype becomes Simple, and
		/// the points are moved to world space, closed for solid fills, clipped, and moved back.
		/// Fewer than 3 remaining points returns false, so the caller draws nothing.
		/// </summary>
		internal bool SectionClipPoints(ref gPoints inpoints, ref PolygonType ptype, bool isSolidFil)
		{
			if (GlobalProperties.Wire2dSectionClip == vdRenderGlobalProperties.Wire2dSectionClipFlag.On && SectionClips != null && SectionClips.Count > 0)
			{
				gPoints wpoints = Matrix.Identity.Transform(inpoints, ptype == vdRender.PolygonType.TriangleStrip);
				ptype = vdRender.PolygonType.Simple;
				if (mEcs2WorldMatrix != null)
					mEcs2WorldMatrix.Transform(wpoints);
				if (isSolidFil)
					wpoints.makeClosed();
				SectionClips.CLipPoints(wpoints);
				if (wpoints.Count < 3)
					return false;
				else
				{
					if (mWorld2EcsMatrix != null)
						mWorld2EcsMatrix.Transform(wpoints);
					inpoints = wpoints;
				}
			}
			return true;
		}

		#endregion

		#region Image Fill
		internal bool PureDrawImagePattern(object sender, gPoints inpoints, PolygonType ptype)
		{

			// False without a valid material, so the caller can draw the fill another way.
			if (this.PenStyle.MaterialBind == null || !PenStyle.MaterialBind.IsValid())
				return false;

		

			// True when clipping removed the whole polygon: the fill counts as handled with
			// nothing drawn.
			if (!SectionClipPoints(ref  inpoints, ref ptype, true))
				return true;

			Matrix mat = new Matrix(this.PenStyle.MaterialMatrix);
		
			double dx = 1.0;
			double dy = 1.0;
			
			// In material space one image tile covers a 1×1 cell, so the tile grid is laid over
			// the bounding box of the transformed points.
			gPoints pts = mat.Transform(inpoints, ptype == vdRender.PolygonType.TriangleStrip);
			Box box = pts.GetBox();
			gPoint stp = new gPoint(box.Min);
			// The start snaps down to a whole cell. Example: -2.3 % 1 = -0.3, so x drops by 0.7 to
			// -3.0, and 3.4 snaps to 3.0. The Math.Min calls below then cap the start at 0, so a
			// positive minimum still starts tiling at 0.
			if (stp.x < 0)
				stp.x -= stp.x % dx + dx;
			else
				if (stp.x > 1.0)
					stp.x -= (stp.x % dx);
			if (stp.y < 0)
				stp.y -= stp.y % dy + dy;
			else
				if (stp.y > 1.0)
					stp.y -= (stp.y % dy);
			stp.x = Math.Min(0, stp.x);
			stp.y = Math.Min(0, stp.y);
		
			// The inverse material matrix maps tiles drawn in material space back, and the clip is
			// pushed afterwards under that matrix. The pops at the end must undo them in reverse
			// order: clip first, then matrix.
			this.PushMatrix(mat.GetInvertion());
			this.PushClipPerigram(this.CurrentMatrix, pts, MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection);

			Matrix matrix = new Matrix(); ;
			for (double x = stp.x; x < box.Max.x; x += dx)
			{
				for (double y = stp.y; y < box.Max.y; y += dy)
				{
					matrix.IdentityMatrix();
					matrix.TranslateMatrix(new gPoint(x, y));
					this.PushMatrix(matrix);
					// The flag is set only around each tile's DrawImage so overrides can tell a
					// pattern tile from a normal image draw.
					this.DrawImageFrom_PureDrawImagePattern = true;
					this.DrawImage(sender, this.PenStyle.MaterialBind, dx, dy);
					this.DrawImageFrom_PureDrawImagePattern = false;
					this.PopMatrix();
				}

			}
			this.PopClipPerigram();
			this.PopMatrix();
			return true;
		}
		public override bool PushClipPolygon(gPoints pts)
		{
			// A null polygon pushes nothing and returns false, so the caller must not call
			// PopClipPolygon for it.
			if (pts == null)
				return false;
			PushClipPerigram(this.CurrentMatrix, pts, MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection);
			return true;
		}
		public override void PopClipPolygon()
		{
			PopClipPerigram();
		}
		#endregion

		#region InnerClass

		internal bool DrawImageFrom_PureDrawImagePattern = false;
		/// <summary>
		/// Helper Class to manage the temporary images on the disc
		/// </summary>
		internal class TempImageBinding : System.Collections.IEnumerable
		{
			/// <summary>
			/// In the result of GetImageBind, colordata is null for JPEG output and holds RGB
			/// triples for palette output.
			/// </summary>
			internal struct ImageData
			{
				public static ImageData Create()
				{
					return new ImageData()
					{
						width = 0,
						height = 0,
						bitsPerComponent = 0,
						Iscompressed = false,
						bytes = null,
						colordata = null,
						transparency = Color.Empty
					};
				}
				public static ImageData Empty = Create();
				public int width;
				public int height;
				public int bitsPerComponent;
				public bool Iscompressed;
				public byte[] bytes;
				public byte[] colordata;
				public Color transparency;
			}
			/// <summary>
			/// mTempFiles lists every file written; mImages maps each key to its assigned name.
			/// </summary>
			MiviTro.Generics.vdArray<string> mTempFiles = new MiviTro.Generics.vdArray<string>();
			System.Collections.Generic.Dictionary<object, string> mImages = new System.Collections.Generic.Dictionary<object, string>();
			RenderFormat mowner = null;
			string mImagePath = "";
			public string ImagePath { get { return mImagePath; } set { mImagePath = value; } }

			internal RenderFormat Owner { get { return mowner; } set { mowner = value; } }

			/// <summary>
			/// Temporary files are deleted and an empty array returned; with an ImagePath set, the
			/// files stay on disk and their paths are returned. Both lists are emptied either way.
			/// </summary>
			internal string[] ClearBinds()
			{
				mImages.Clear();
				string[] files = new string[0];

				if (IsTemporaryImages)
				{
					foreach (string file in mTempFiles)
						if (File.Exists(file))
							File.Delete(file);
				}
				else
				{
					files = new string[mTempFiles.Count];
					for (int c = 0; c < mTempFiles.Count; c++)
						files[c] = mTempFiles[c];
				}
				mTempFiles.RemoveAll();
				return files;
			}
			bool IsTemporaryImages { get { return ImagePath == ""; } }
			string SaveImagePath
			{
				get
				{
					if (ImagePath != "")
						return ImagePath;
					return System.IO.Path.GetTempPath();
 
				}
			}
			private string GetTempPrintImageFile(string filekey)
			{
				// Example: with ImagePath "out", key "Im7" and Jpeg format, this gives "out" +
				// separator + "Im7.jpg".
				return SaveImagePath + System.IO.Path.DirectorySeparatorChar.ToString() + filekey + Owner.ImageExtension;
			}

			/// <summary>
			/// An explicit Transparency wins. Otherwise only a 32bpp ARGB bitmap is scanned: bytes
			/// run B,G,R,A, and the RGB of the first pixel whose alpha is 0 becomes the key color.
			/// Any failure gives Color.Empty.
			/// </summary>
			private unsafe Color imageBindTransparency(ImageBind bind)
			{
				if (bind.Transparency != Color.Empty)
					return bind.Transparency;

				Bitmap img = bind.Image as Bitmap;
				if (img == null) return Color.Empty;
				if (img.PixelFormat != PixelFormat.Format32bppArgb) return Color.Empty;

				Color cEmpty = Color.Empty;
				try
				{
					BitmapData data = img.LockBits(new System.Drawing.Rectangle(0, 0, img.Width, img.Height), ImageLockMode.ReadWrite, System.Drawing.Imaging.PixelFormat.Format32bppArgb);
					byte* srcPtr = (byte*)data.Scan0.ToPointer();
					for (int k = 0; k < (data.Stride * data.Height); k += 4)
					{
						if (srcPtr[k + 3] == 0)
						{
							cEmpty = Color.FromArgb(srcPtr[k + 2], srcPtr[k + 1], srcPtr[k + 0]);
							break;
						}
					}
					img.UnlockBits(data);
				}
				catch { }
				return cEmpty;
			}
			/// <summary>
			/// A string key reloads the file AddImage saved for it, and a missing file gives Empty.
			/// For an ImageBind the memory limit is raised, an integer shrink factor is chosen so
			/// width*height*3 fits, and then the limit is restored. Example: 10000×10000 needs
			/// 300,000,000 bytes, over the 64-bit limit, so factor 2 gives 75,000,000.
			/// </summary>
			public unsafe ImageData GetImageBind(object key,vdRender render ) 
			{
				int imageCompersionLevel = 100;
				ImageData imData = ImageData.Create();
				Bitmap imsource = null;
				bool needdispose = false;
				if (key is string)
				{



					string fname = GetTempPrintImageFile("Im" + key.ToString());
					if (!File.Exists(fname))
						return ImageData.Empty;

					imsource = new Bitmap(fname);
					needdispose = true;
				}
				else if (key is ImageBind)
				{
					ImageBind bind = key as ImageBind;
					if (bind != null && bind.IsValid())
					{
						int maxmem = render.GlobalProperties.MaxBmpMemorySize;
						render.GlobalProperties.MaxBmpMemorySize = IntPtr.Size == 4 ? 67108863 : 251658240;//BMP memory
						double factor = 1;
						while (((bind.Width / factor) * (bind.Height / factor) * 3) > render.GlobalProperties.MaxBmpMemorySize)
							factor = factor + 1;

						Color cEmpty = imageBindTransparency(bind);
						// The image is redrawn into a 24bpp bitmap when it must shrink, has a key
						// color, or is not a Bitmap. Clearing with the key color fills the
						// transparent areas with it. A short EMF is enlarged: height 100 gives
						// factor 0.2 and a 500-pixel-high bitmap.
						if (factor > 1 || cEmpty != Color.Empty || !(bind.Image is Bitmap))
						{
							if (bind.IsEMF && bind.Height < 250)
								factor *= bind.Height / 500.0;
							imsource = new Bitmap((int)(bind.Width / factor), (int)(bind.Height / factor), PixelFormat.Format24bppRgb);
							needdispose = true;
							Graphics g = Graphics.FromImage(imsource);
							g.PixelOffsetMode = PixelOffsetMode.None;
							g.InterpolationMode = InterpolationMode.NearestNeighbor;
							g.CompositingMode = CompositingMode.SourceOver;
							g.CompositingQuality = CompositingQuality.HighSpeed;
							g.SmoothingMode = SmoothingMode.None;
							if (cEmpty != Color.Empty)
							{
								imData.transparency = cEmpty;
								g.Clear(cEmpty);
							}
							// A failed draw sets imsource to null, so Empty is returned below.
							try
							{
								if (factor == 1)
									bind.DrawImage(g, 0, 0);
								else
									bind.DrawImage(g, new Rectangle(0, 0, imsource.Width, imsource.Height),
									   new Rectangle(0, 0, bind.Width, bind.Height), 255);
							}
							catch
							{ imsource = null; }
							g.Dispose();
						}
						else
						{
							// The bind's own bitmap is used directly, so it must not be disposed
							// here.
							imsource = bind.Image as Bitmap;
							needdispose = false;
						}
						render.GlobalProperties.MaxBmpMemorySize = maxmem;
					}
				}
				if (imsource == null)
					return ImageData.Empty;
				System.Collections.Generic.Dictionary<Color, byte> colorList = new System.Collections.Generic.Dictionary<System.Drawing.Color, byte>();
				// Colors are counted only when there is no key color. Each new RGB gets its
				// insertion index, and more than 256 marks the image as full color.
				if (imData.transparency == System.Drawing.Color.Empty)
				{
					BitmapData data = imsource.LockBits(new System.Drawing.Rectangle(0, 0, imsource.Width, imsource.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb);
					byte* srcPtr = (byte*)data.Scan0.ToPointer();

					for (int k = 0; k < data.Height; k++)
						for (int l = 0; l < data.Width; l++)
						{
							int loc = k * data.Stride + l * 3;
							Color c = Color.FromArgb(srcPtr[loc + 2], srcPtr[loc + 1], srcPtr[loc + 0]);
							if (!colorList.ContainsKey(c))
							{
								colorList.Add(c, (byte)colorList.Count);
								if (colorList.Count > 256)
									break;
							}
						}
					imsource.UnlockBits(data);
				}
			
				// More than 256 colors, or none counted (always the case with a key color), sends
				// the image to JPEG at quality 100.
				if (colorList.Count > 256 || colorList.Count == 0)
				{
					imData.width = imsource.Width;
					imData.height = imsource.Height;
					imData.bitsPerComponent = 8;
					imData.Iscompressed = true;
					imData.colordata = null;
					MemoryStream pdfStream = new MemoryStream();
				
					System.Drawing.Imaging.ImageCodecInfo ici = ImageBind.GetEncoderInfo("image/jpeg");
					System.Drawing.Imaging.Encoder enc = System.Drawing.Imaging.Encoder.Quality;
					System.Drawing.Imaging.EncoderParameter encp;
					System.Drawing.Imaging.EncoderParameters ep = new System.Drawing.Imaging.EncoderParameters(1);
					if (imData.transparency != Color.Empty)
						imageCompersionLevel=100;
					encp = new System.Drawing.Imaging.EncoderParameter(enc, imageCompersionLevel);
					ep.Param[0] = encp;
					imsource.Save(pdfStream, ici, ep);
					imData.bytes = pdfStream.ToArray();
					pdfStream.Dispose();
				}
				else
				{
					// Palette output: one index byte per pixel, row by row, width bytes per row
					// without stride padding, then compressed. Example: 3×2 pixels give 6 bytes
					// before compression.
					int widthp = imsource.Width;
					imData.width = widthp;
					imData.height = imsource.Height;
					imData.bitsPerComponent = 8;
					imData.Iscompressed = false;
				
					imData.colordata = new byte[colorList.Count * 3];
					int l = 0;
					foreach (KeyValuePair<Color, byte> kvp in colorList)
					{
						imData.colordata[l] = kvp.Key.R;
						l++;
						imData.colordata[l] = kvp.Key.G;
						l++;
						imData.colordata[l] = kvp.Key.B;
						l++;
					}
                  
					BitmapData bmData;

					bmData = imsource.LockBits(new System.Drawing.Rectangle(0, 0, imsource.Width, imsource.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb);
					imData.bytes = new byte[widthp * imData.height];
					byte* bmscan = (byte*)bmData.Scan0.ToPointer();
					l = 0;
					Color c1;
					unsafe
					{
						for (int k = 0; k < bmData.Height; k++)
						{
							l = k * widthp;
							for (int j = 0; j < bmData.Width; j++)
							{
								int loc = k * bmData.Stride + j * 3;
								c1 = Color.FromArgb(bmscan[loc + 2], bmscan[loc + 1], bmscan[loc + 0]);
								if (colorList.ContainsKey(c1))
									imData.bytes[l] = colorList[c1];
								else
									imData.bytes[l] = 0;
								l++;
							}
						}
					}
					imsource.UnlockBits(bmData);
					MemoryStream sm = new MemoryStream(imData.bytes);
					imData.bytes = zipUtil.PDFCompressStream(sm);
					

				}
				if (needdispose)
					imsource.Dispose();
				return imData;
			}
			/// <summary>
			/// A string sender becomes the key, so one ImageBind saved under different names gets
			/// separate entries.
			/// </summary>
			object GetBind(object sender, ImageBind cImage)
			{
				object bind = null;
				if (sender is string)
					bind = sender;
				else
					bind = cImage;
				return bind;
			}
			public string getImageName(object sender, ImageBind cImage)
			{
				object bind = GetBind(sender, cImage);
				if (!mImages.ContainsKey(bind))
					return null;

				return mImages[bind];
			}
			/// <summary>
			/// A key already registered is ignored. An ImageBind is written only when ImagePath is
			/// set. A string key with an image is always written, any old temporary file being
			/// deleted first, after which the image is deselected; GetImageBind later reloads that
			/// file.
			/// </summary>
			public void AddImage(object sender, ImageBind cImage)
			{
				object bind = GetBind(sender, cImage);
				if (mImages.ContainsKey(bind))
					return;

				string imageName = "Im";
				if (bind is ImageBind)
				{
					imageName += ((ImageBind)bind).Id.ToString();
					if (!IsTemporaryImages)
					{
						string wrtfilename = GetTempPrintImageFile(imageName);
						((ImageBind)bind).Save(wrtfilename);
						mTempFiles.AddItem(wrtfilename);
					}
				}
				else if (bind is string)
				{
					imageName += bind.ToString();

					if (cImage != null)
					{
						string wrtfilename = GetTempPrintImageFile(imageName);
						if (IsTemporaryImages)
							File.Delete(wrtfilename);

						cImage.Save(wrtfilename);
						mTempFiles.AddItem(wrtfilename);
						cImage.SelectImage(null);
					}

				}
				mImages.Add(bind, imageName);
			}

			/// <summary>
			/// Enumerates key-to-name pairs as KeyValuePair&lt;object, string&gt;.
			/// </summary>
			public System.Collections.IEnumerator GetEnumerator()
			{
				return mImages.GetEnumerator();
			}
		};
		/// <summary>
		/// Each renderer has its own bindings, and its constructor sets their owner.
		/// </summary>
		internal TempImageBinding ImageBinds = new TempImageBinding();

		#endregion

		#region DocumentLayers
		MiviTro.Serialize.IgrLayers mDocumentLayers = null;
		public MiviTro.Serialize.IgrLayers DocumentLayers { get { return mDocumentLayers; } set { mDocumentLayers = value; } }
		#endregion
	}
}
