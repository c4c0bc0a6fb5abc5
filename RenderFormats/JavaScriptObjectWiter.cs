/*
 * Turns a CAD document into a JavaScript program that rebuilds the document as nested object
 * literals. SaveDrawing creates one writer and calls WriteDocument for the document and, when
 * asked, for each external reference. WriteDocument first records which table objects are used,
 * then writes the document object, then writes every object queued in HandleEntities inside a
 * chain of functions that report progress and continue through setTimeout, and last writes glyph
 * outlines for the characters the text needs. WriteObject, WriteObjectProperties and
 * WritePropertyValue recurse through reflected ScriptSerialize properties. They share the
 * indentation depth, the table-object set and the character set kept in instance fields.
 * WriteContent writes the finished text either as it is or passed through lzw.Compress.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Reflection;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;

using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.DrawElements;
using MiviTro.Render;
using MiviTro.Serialize;

using MiviTro.Professional.Constants;
using MiviTro.Professional.Resources;

namespace RenderFormats
{
	/// <summary>
	/// Only SaveDrawing creates instances. The fields below hold per-export state: WriteDocument
	/// resets it at its start and CLear resets it at its end, so one instance can handle several
	/// documents one after another.
	/// </summary>
	internal class JavaScriptObjectWiter
	{
		private string[] _lcs;
		/// <summary>
		/// Format string passed to Serializer.DoubleToString for every double written; the
		/// constructor replaces this default through SetDecimalPrecision.
		/// </summary>
		private string mDoublePrecisionFormat = "0.000000";
		/// <summary>
		/// Appended to the file names of exported external references and to rewritten
		/// ExternalReferencePath values, so each reference points at its own script; SaveDrawing
		/// overwrites it from the target file name.
		/// </summary>
		private string FileExportExtension = ".js";
		private const string PropSeparator = ",";
		private MiviTro.Professional.vdObjects.vdDocument mActiveDocument;

		private string DoublePrecisionFormat { get { return mDoublePrecisionFormat; } }

		/// <summary>
		/// Clamps the requested precision to 2..17 and builds a format string with that many
		/// decimal zeros: 0 or 1 gives "0.00", 6 gives "0.000000", and 30 gives seventeen zeros.
		/// </summary>
		private void SetDecimalPrecision(uint Precision)
		{
			uint n = Math.Max(Precision, 2);
			n = Math.Min(17, n);
			mDoublePrecisionFormat = string.Format("0.{0}", new string('0', (int)n));
		}

		private bool mCompress;

		/// <summary>
		/// Largest pixel count an exported image may keep; WriteObjectExtraProperties shrinks
		/// larger images by an integer divisor until they fit.
		/// </summary>
		private int maxImageSize;

		private MiviTro.Professional.vdObjects.vdDocument.ExportScriptFlags mFlags;

		/// <summary>
		/// Used as a set, with key and value being the same object, of the table objects found to
		/// be used. IsObjectDepend checks it, so unused blocks, styles and patterns are written as
		/// empty objects at top level.
		/// </summary>
		private Dictionary<object, object> tableItems = new Dictionary<object, object>();

		/// <summary>
		/// Objects that are referenced elsewhere only by a handle string and still need their own
		/// top-level assignment. WriteDocument's function chain drains it while WriteObject and the
		/// hatch code keep appending to it.
		/// </summary>
		private vdPrimariesList HandleEntities = new vdPrimariesList();

		/// <summary>
		/// Current indentation depth in tabs. The property and array helpers raise and lower it in
		/// pairs, so each Start call needs its matching End call.
		/// </summary>
		private int pos;

		/// <summary>
		/// When false, WriteNewLine writes nothing. The Compressed setter clears it, and
		/// WriteObject turns it off while a single-line value is being written.
		/// </summary>
		private bool useNewLine = true;

		private MiviTro.Professional.Utilities.ProgressMeter mProgressmeter;

		/// <summary>
		/// Taken from Activator.isevl in the constructor and written as _a2 next to the image named
		/// "_bi" when it is not zero.
		/// </summary>
		private int evalstatus;

		private bool Formated
		{
			get { return !Compressed; }
		}

		/// <summary>
		/// Setting this also sets useNewLine to the opposite value, so compressed output gets no
		/// line breaks or tabs from the formatting helpers.
		/// </summary>
		private bool Compressed
		{
			get { return mCompress; }
			set
			{
				mCompress = value;
				useNewLine = !mCompress;
			}
		}

		private TextWriter writer;
		
		/// <summary>
		/// Set of UTF-16 code units whose glyphs will be exported. WriteDocument seeds it with
		/// 0..255 for each document, FormatValue adds characters from character-analyzed values,
		/// and the font builders create shapes only for codes found here.
		/// </summary>
		private Dictionary<ushort, ushort> _gcharacters = new Dictionary<ushort, ushort>();

		/// <summary>
		/// Only initializes fields and writes nothing. SetDecimalPrecision and the Compressed
		/// setter are used so that the derived format string and the useNewLine flag are set
		/// together with their source values.
		/// </summary>
		private JavaScriptObjectWiter(bool compressed, uint decimalPrecision, string[] lics, int _maxImageSize, MiviTro.Professional.vdObjects.vdDocument.ExportScriptFlags flags)
		{
			evalstatus = MiviTro.Serialize.Activator.isevl;
			SetDecimalPrecision(decimalPrecision);
			Compressed = compressed;
			_lcs = lics;
			maxImageSize = _maxImageSize;
			mFlags = flags;
		}

		/// <summary>
		/// Guards the static TrueType file cache that GetTTFiles builds once per process.
		/// </summary>
		static object lockThreadObj = new object();

		/// <summary>
		/// Returns the script text in a one-element array when fileName is null. Otherwise it
		/// returns the path of every file written, main file first and then each exported
		/// reference. Font files written beside them are not listed.
		/// </summary>
		public static string[] SaveDrawing(MiviTro.Professional.vdObjects.vdDocument document, string fileName, bool exportXrefs, string[] lics, vdPrimariesList extraKeepPrimaries, uint decimalPrecision, char[] ExtraUsedChars, bool embedFonts, string ResourcesPath, int maxImageSize, bool compressed, MiviTro.Professional.vdObjects.vdDocument.ExportScriptFlags flags)
		{
			string[] retVal = null;
			string retStr = null;

			// With no target file there is no place to put separate reference scripts, so
			// reference export is switched off.
			if (fileName == null)
				exportXrefs = false;

			vdArray<string> filenames = new vdArray<string>();

			// Any limit of 90000 or less, including zero and negative values, is replaced by
			// 552960 pixels.
			if (maxImageSize <= 90000)
				maxImageSize = 552960;
			JavaScriptObjectWiter wr = new JavaScriptObjectWiter(compressed, decimalPrecision, lics, maxImageSize, flags);

			wr.FileExportExtension = MiviTro.Serialize.Activator.GetExtension(fileName);

			// Separate font files go to this folder. With fileName null it becomes null, which
			// does no harm because WriteDocument embeds fonts whenever fileName is null.
			if (ResourcesPath == null || ResourcesPath == "")
				ResourcesPath = Path.GetDirectoryName(fileName);

			// Holding the document's monitor for the whole export keeps two exports of the same
			// document from interleaving. The writer instance is reused for every reference,
			// relying on WriteDocument to reset its state.
			lock (document)
			{
				retStr = wr.WriteDocument(document, fileName, embedFonts, ResourcesPath, extraKeepPrimaries, ExtraUsedChars);

				filenames.AddItem(fileName);

				// Only a top-most document exports its references, and references whose file was
				// not found are skipped.
				if (exportXrefs && document.IsTopMostDocumet)
				{
					var docs = document.GetExternalReferences();

					if (docs != null)
					{
						foreach (var doc in docs)
						{
							if (doc.mIsXrefFileNotFound == false)
							{
								// For example, target "C:\out\a.js", a reference file
								// "D:\x\part.dwg" and extension ".js" give "C:\out\part.dwg.js".
								// This matches the ExternalReferencePath rewrite in
								// WriteObjectProperties.
								string filenameTmp = Path.GetDirectoryName(fileName) + "\\" + Path.GetFileName(doc.FileName) + wr.FileExportExtension;

								wr.WriteDocument(doc, filenameTmp, embedFonts, ResourcesPath, extraKeepPrimaries, ExtraUsedChars);

								filenames.AddItem(filenameTmp);
							}
						}
					}
				}
			}

			if (fileName == null)
			{
				retVal = new string[1] { retStr };
			}
			else
			{
				retVal = new string[filenames.Count];
				Array.Copy(filenames.ArrayItems, 0, retVal, 0, filenames.Count);
			}

			return retVal;
		}

		/// <summary>
		/// In compressed mode this writes document._d called with an array of arrays of the codes
		/// from lzw.Compress, each inner array followed by a comma and CRLF. Otherwise it writes
		/// the text unchanged. The progress meter must not be null when compressed is true.
		/// </summary>
		private static void WriteContent(string content, TextWriter sw, bool compressed, MiviTro.Professional.Utilities.ProgressMeter progressmeter)
		{
			if (compressed)
			{
				sw.Write("document." + mExtraPropertyNames._d + "(");

				progressmeter.start("compress string", content.Length);

				var codes = lzw.Compress(content, progressmeter);

				progressmeter.stop();

				int n = codes.Count;

				// Inner arrays hold at most 32767 codes, so 70000 codes are written as chunks of
				// 32767, 32767 and 4466.
				int w = 32767;

				int pos = 0;

				sw.Write("[");

				do
				{
					// Shortens the last chunk. With zero codes the loop still runs once and writes
					// one empty inner array.
					if (pos + w > n)
					{
						w = n - pos;
					}

					sw.Write("[");

					for (int i = 0; i < w; i++)
					{
						sw.Write(codes[pos + i]);

						if (i < w - 1)
							sw.Write(",");
					}

					sw.Write("],\r\n");

					pos += w;

				} while (pos < n);

				sw.Write("]");

				sw.Write(");");
			}
			else
			{
				sw.Write(content);
			}
		}

		/// <summary>
		/// Returns the script text when fileName is null and null otherwise. The order of steps
		/// matters: used tables are recorded before anything is written, every object is written
		/// before the fonts are built from the characters seen, and f0() is emitted last.
		/// </summary>
		private string WriteDocument(MiviTro.Professional.vdObjects.vdDocument document, string fileName, bool embedFonts, string ResourcesPath, vdPrimariesList keepPrimaries, char[] ExtraUsedChars)
		{
			string retVal = null;

			// Without a target file there is no folder for separate font files, so the fonts must
			// go into the script itself.
			if (fileName == null)
				embedFonts = true;

			mActiveDocument = document;

			// ResolveHandles reads mActiveDocument, so the assignment must come first.
			ResolveHandles();

			// The return values are discarded; these calls are made for their effect on the model
			// and layout entity lists before they are written.
			document.Model.Entities.GetBoundingBox(false, false);

			foreach (var vdLayout in document.LayOuts)
			{
				((vdLayout)vdLayout).Entities.GetBoundingBox(false, false);
			}

			// Codes 0..255 are always exported; ExtraUsedChars lets the caller add characters that
			// the written strings would not reveal.
			_gcharacters.Clear();
			for (ushort i = 0; i < 256; i++)
				_gcharacters.Add(i, i);

			if (ExtraUsedChars != null)
			{
				foreach (var ch in ExtraUsedChars)
				{
					if (!_gcharacters.ContainsKey((ushort)ch))
						_gcharacters.Add((ushort)ch, (ushort)ch);
				}
			}

			// Clears the state left by a previous document when one writer exports several
			// documents.
			HandleEntities.RemoveAll();
			tableItems.Clear();

			{
				vdTableDependeciesArgs d = new vdTableDependeciesArgs();

				document.GetUsedTables(d);

				if (keepPrimaries != null)
				{
					foreach (MiviTro.Professional.vdObjects.vdPrimary item in keepPrimaries)
					{
						d.AddItem(item);
						item.GetTableDependecies(d);
					}
				}
				// Each used table object is recorded. Layers fail IsObjectTableDepend, so they add
				// nothing here, and IsObjectDepend treats every layer as used.
				if (d.Blocks != null)
				{
					foreach (MiviTro.Professional.vdObjects.vdPrimary item in d.Blocks)
					{
						AddObjectToTablePrimaries(item);
					}
				}
				if (d.ImageDefs != null)
				{
					foreach (MiviTro.Professional.vdObjects.vdPrimary item in d.ImageDefs)
					{
						AddObjectToTablePrimaries(item);
					}
				}
				if (d.Layers != null)
				{
					foreach (MiviTro.Professional.vdObjects.vdPrimary item in d.Layers)
					{
						AddObjectToTablePrimaries(item);
					}
				}
				if (d.LineTypes != null)
				{
					foreach (MiviTro.Professional.vdObjects.vdPrimary item in d.LineTypes)
					{
						AddObjectToTablePrimaries(item);
					}
				}
				if (d.HatchPatterns != null)
				{
					foreach (MiviTro.Professional.vdObjects.vdPrimary item in d.HatchPatterns)
					{
						AddObjectToTablePrimaries(item);
					}
				}
				if (d.TextStyles != null)
				{
					foreach (MiviTro.Professional.vdObjects.vdPrimary item in d.TextStyles)
					{
						AddObjectToTablePrimaries(item);
					}
				}
				if (d.MultilineStyles != null)
				{
					foreach (MiviTro.Professional.vdObjects.vdPrimary item in d.MultilineStyles)
					{
						AddObjectToTablePrimaries(item);
					}
				}
				if (d.DimStyles != null)
				{
					foreach (MiviTro.Professional.vdObjects.vdPrimary item in d.DimStyles)
					{
						AddObjectToTablePrimaries(item);
					}
				}

				d.Dispose();
				d = null;
			}

			// Default entries of every table are always kept, whether or not anything refers to
			// them.
			foreach (MiviTro.Professional.vdObjects.vdPrimary item in document.Blocks)
			{
				if (document.Blocks.IsDefault(item) == true)
					AddObjectToTablePrimaries(item);
			}
			foreach (MiviTro.Professional.vdObjects.vdPrimary item in document.Layers)
			{
				if (document.Layers.IsDefault(item) == true)
					AddObjectToTablePrimaries(item);
			}
			foreach (MiviTro.Professional.vdObjects.vdPrimary item in document.LineTypes)
			{
				if (document.LineTypes.IsDefault(item) == true)
					AddObjectToTablePrimaries(item);
			}
			foreach (MiviTro.Professional.vdObjects.vdPrimary item in document.HatchPatterns)
			{
				if (document.HatchPatterns.IsDefault(item) == true)
					AddObjectToTablePrimaries(item);
			}
			foreach (MiviTro.Professional.vdObjects.vdPrimary item in document.TextStyles)
			{
				if (document.TextStyles.IsDefault(item) == true)
					AddObjectToTablePrimaries(item);
			}
			foreach (MiviTro.Professional.vdObjects.vdPrimary item in document.MultilineStyles)
			{
				if (document.MultilineStyles.IsDefault(item) == true)
					AddObjectToTablePrimaries(item);
			}
			foreach (MiviTro.Professional.vdObjects.vdPrimary item in document.DimStyles)
			{
				if (document.DimStyles.IsDefault(item) == true)
					AddObjectToTablePrimaries(item);
			}
			// Multiline-text styles are recorded and also added to document.TextStyles, so they
			// are written with the text styles and can later supply fonts.
			foreach (vdTextstyle item in document.MtextStyles)
			{
				AddObjectToTablePrimaries(item);
				document.TextStyles.AddItem(item);
			}

			// The script is built in memory first because WriteContent needs the whole text before
			// it can compress it.
			MemoryStream ms = new MemoryStream();

			writer = new StreamWriter(ms);

			mProgressmeter = document.MeterProgress;

			// These handlers are removed again in CLear; their bodies are empty.
			mProgressmeter.OnProgress += new MiviTro.Professional.Utilities.ProgressEventHandler(mProgressmeter_OnProgress);
			mProgressmeter.OnProgressStart += new MiviTro.Professional.Utilities.ProgressStartEventHandler(mProgressmeter_OnProgressStart);
			mProgressmeter.OnProgressStop += new MiviTro.Professional.Utilities.ProgressStopEventHandler(mProgressmeter_OnProgressStop);

			// The document object is assigned first, so the later "_vdDocument.h_N=" lines add
			// members to an existing object.
			writer.Write("_vdDocument = ");
			WriteObject(document, false, null, null, null);
			writer.Write(";\r\n");

			vdArray<vdTextstyle> vdFonts = new vdArray<vdTextstyle>();

			// Only text styles recorded in tableItems at this point become font sources;
			// vdfont.CreateFonts builds glyph sets from them.
			foreach (vdTextstyle item in document.TextStyles)
			{
				if (IsObjectDepend(item))
					vdFonts.AddItem(item);
			}

			mProgressmeter.start("script saving figures...", HandleEntities.Count);

			int iii = 0;
			int lastperc = -1;
			// Opens f0. The chain splits into f0, f1, ... each time the integer percentage
			// changes, and each function schedules the next one with setTimeout.
			writer.Write("function f" + iii.ToString() + "(){try{\r\n");
			// Count is read again on every pass, so objects appended while items are being written
			// are also written in this same loop.
			for (int i = 0; i < HandleEntities.Count; i++)
			{
				var item = HandleEntities[i];

				mProgressmeter.Progress();
				// Produces lines such as "_vdDocument.h_42={...};".
				writer.Write("_vdDocument." + GetObjectHandle(item) + "=");
				WriteObject(item, false, null, null, null);
				writer.Write(";\r\n");

				// With a meter limit of 400 and a current position of 10 this gives 2. A new
				// function starts whenever this value differs from the last one.
				int perc = (int)(100.0 * mProgressmeter.CurrentPosition / mProgressmeter.MeterLimit);

				if (perc != lastperc)
				{
					iii++;

					writer.Write(string.Format("document.{1}({0});", perc, mExtraPropertyNames._p));
					// Closes the current function: an exception calls document._e with it and the
					// function number; otherwise setTimeout starts the next function, which is
					// opened on the next line.
					writer.Write("}catch(ex){document." + mExtraPropertyNames._e + "(ex," + iii.ToString() + ");return;}\r\nsetTimeout(f" + iii.ToString() + ",0);}\r\n");
					writer.Write("function f" + iii.ToString() + "(){try{\r\n");

					lastperc = perc;
				}
			}
			// The last function calls document._l instead of scheduling another one.
			writer.Write(string.Format("document." + mExtraPropertyNames._l + "();\r\n"));
			writer.Write("}catch(ex){document." + mExtraPropertyNames._e + "(ex," + iii.ToString() + ");}}\r\n");

			writer.Write(";\r\n");

			HandleEntities.RemoveAll();

			mProgressmeter.stop();

			tableItems.Clear();

			// Fonts are built only now, after every string has been written and _gcharacters holds
			// every character that was used.
			vdArray<vdfont> fonts = vdfont.CreateFonts(_gcharacters, vdFonts, mProgressmeter, document);
			_gcharacters.Clear();

			int fontCount = 0;
			// fontCount is the total number of glyph shapes and is used as the progress limit for
			// saving fonts.
			foreach (vdfont fontItem in fonts)
			{
				fontCount += fontItem.Shapes.Count;
			}
			if (embedFonts)
			{
				mProgressmeter.start("Saving fonts", fontCount);

				int fontPos = 0;

				writer.Write(";\r\n");

				foreach (vdfont fontItem in fonts)
				{
					// Each embedded font becomes a member of _vdDocument named by its font key,
					// which is also what text styles write as their Font property.
					writer.Write("_vdDocument." + fontItem.Name + "=");
					WriteObject(fontItem, false, null, null, null);
					writer.Write(";\r\n");

					fontPos++;
				}
				mProgressmeter.stop();
			}

			// Writes the assembly version of the document's type as _vdDocument.version.
			writer.Write(string.Format("_vdDocument.{0}='{1}';\r\n", mExtraPropertyNames.version, document.GetType().Assembly.GetName().Version.ToString()));

			// f0() is written last, so the document, fonts and version are all assigned before the
			// first chunk runs.
			writer.Write("f0();\r\n");

			writer.Flush();

			// Rewinds the memory stream so the whole script can be read back as one string.
			ms.Seek(0, 0);

			StreamReader readerInner = new StreamReader(ms);

			string scriptText = readerInner.ReadToEnd();

			readerInner.Close();

			writer.Close();

			Stream outputStream;
			if (fileName != null)
			{
				outputStream = File.Create(fileName);
			}
			else
			{
				outputStream = new MemoryStream();
			}
			{
				TextWriter myWriter = new StreamWriter(outputStream);

				WriteContent(scriptText, myWriter, Compressed, mProgressmeter);

				// For in-memory output the stream is flushed and rewound before being read,
				// otherwise the returned text would be empty or cut short.
				if (fileName == null)
				{
					myWriter.Flush();

					outputStream.Seek(0, 0);
					retVal = new StreamReader(outputStream).ReadToEnd();
				}

				myWriter.Close();
			}

			// Separate font files: each font is written on its own into ResourcesPath, named after
			// its key plus ".js".
			if (!embedFonts)
			{
				mProgressmeter.start("Saving fonts", fontCount);

				foreach (vdfont fontItem in fonts)
				{
					string filename = fontItem.Name + ".js";

					// Clears attributes such as read-only so that File.Create can overwrite an
					// existing font file.
					if (File.Exists(ResourcesPath + "\\" + filename))
					{
						File.SetAttributes(ResourcesPath + "\\" + filename, FileAttributes.Normal);
					}

					{
						// tableItems is cleared before and after each font so the table state from
						// the document does not carry over.
						tableItems.Clear();

						ms = new MemoryStream();
						writer = new StreamWriter(ms);

						WriteObject(fontItem, false, null, null, null);

						tableItems.Clear();

						writer.Flush();

						ms.Seek(0, 0);

						StreamReader readerInnerFont = new StreamReader(ms);

						scriptText = readerInnerFont.ReadToEnd();

						readerInnerFont.Close();

						writer.Close();
					}

					TextWriter myWriter = new StreamWriter(File.Create(ResourcesPath + "\\" + filename));

					// The font file assigns the font to a global named after its key, for example
					// "C_65_114_105_97_108_TTF = ...".
					myWriter.Write(fontItem.Name + " = ");

					WriteContent(scriptText, myWriter, Compressed, mProgressmeter);

					myWriter.Close();
				}
				mProgressmeter.stop();
			}
			// Releases the meter, the document and the handle map so the instance holds nothing
			// after the export.
			CLear();

			return retVal;
		}

		/// <summary>
		/// Undoes WriteDocument's event subscriptions and per-document state. Removing a newly
		/// created delegate works because delegates compare equal when their target and method
		/// match.
		/// </summary>
		private void CLear()
		{
			if (mProgressmeter != null)
			{
				mProgressmeter.OnProgress -= new MiviTro.Professional.Utilities.ProgressEventHandler(mProgressmeter_OnProgress);
				mProgressmeter.OnProgressStart -= new MiviTro.Professional.Utilities.ProgressStartEventHandler(mProgressmeter_OnProgressStart);
				mProgressmeter.OnProgressStop -= new MiviTro.Professional.Utilities.ProgressStopEventHandler(mProgressmeter_OnProgressStop);
			}
			mProgressmeter = null;
			tableItems.Clear();
			mActiveDocument = null;
			mResolvedHandles = new Dictionary<ulong, ulong>();
			mHandleCurrent = 0;
		}

		private void mProgressmeter_OnProgressStop(object sender, string jobDescription)
		{

		}

		private void mProgressmeter_OnProgressStart(object sender, string jobDescription, long meterLimit)
		{

		}

		private void mProgressmeter_OnProgress(object sender, long percent, string jobDescription)
		{

		}

		/// <summary>
		/// Shared instance through which the writer names the extra script members it emits.
		/// </summary>
		internal static JavaScriptObjectWiter.ExtraPropertyNames mExtraPropertyNames = new JavaScriptObjectWiter.ExtraPropertyNames();

		/// <summary>
		/// Each property returns its own name, so emitted member names come from one place. The
		/// ScriptSerialize marks make them visible to reflection like other serialized properties.
		/// </summary>
		public class ExtraPropertyNames
		{
			[ScriptSerialize]
			public string version { get { return "version"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string Items { get { return "Items"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string BoundingBox { get { return "BoundingBox"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string VPBOX { get { return "VPBOX"; } }


			[MiviTro.Serialize.ScriptSerialize]
			public string bytes { get { return "bytes"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string OriginalWidth { get { return "OriginalWidth"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string OriginalHeight { get { return "OriginalHeight"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string iformat { get { return "iformat"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string jpegData { get { return "jpegData"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string FrozenLayers { get { return "FrozenLayers"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string HatchPattern { get { return "HatchPattern"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string HatchPatternRef { get { return "HatchPatternRef"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string Solid2dTransparency { get { return "Solid2dTransparency"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string gradientTypeProp { get { return "gradientTypeProp"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string gradientColor2 { get { return "gradientColor2"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string gradientAngle { get { return "gradientAngle"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string IsDpi { get { return "IsDpi"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string DrawBoundary { get { return "DrawBoundary"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string FillBkColor { get { return "FillBkColor"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string FillColor { get { return "FillColor"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string HatchAngle { get { return "HatchAngle"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string HatchScale { get { return "HatchScale"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string HatchOrigin { get { return "HatchOrigin"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string width { get { return "width"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string height { get { return "height"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string Curves { get { return "Curves"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string OutLines { get { return "OutLines"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string Opers { get { return "Opers"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string ShapeStyle { get { return "ShapeStyle"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string Explode { get { return "Explode"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string VDSDIMFLAG { get { return "VDSDIMFLAG"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string Font { get { return "Font"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string _t { get { return "_t"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string CustomType { get { return "CustomType"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string _lc { get { return "_lc"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string _p { get { return "_p"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string _l { get { return "_l"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string _e { get { return "_e"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string _d { get { return "_d"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string _a1 { get { return "_a1"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string _a2 { get { return "_a2"; } }

			[MiviTro.Serialize.ScriptSerialize]
			public string DEFAULTFONT { get { return "DEFAULTFONT"; } }


		
			[MiviTro.Serialize.ScriptSerialize]
			public string Transparency { get { return "Transparency"; } }
		}

		private static MiviTro.Geometry.Vector defVector = new MiviTro.Geometry.Vector();

		/// <summary>
		/// Origin used to leave HatchOrigin out when it equals the default point.
		/// </summary>
		private static MiviTro.Geometry.gPoint defPoint000 = new MiviTro.Geometry.gPoint();

		/// <summary>
		/// Instances of these types are written only when tableItems records them as used; vdLayer
		/// is not among them.
		/// </summary>
		private static bool IsObjectTableDepend(object obj)
		{
			return (obj is vdTextstyle ||
					obj is vdImageDef ||
					obj is vdBlock ||
					obj is vdLineType ||
					obj is vdHatchPattern ||
					obj is vdDimstyle ||
					obj is vdMultilineStyles);
		}

		/// <summary>
		/// Types that FormatValue writes as one literal rather than as an object with reflected
		/// properties. Value types cover bool, enums, Color and Rectangle; the other listed types
		/// are checked one by one.
		/// </summary>
		private static bool IsSingleValueType(Type t)
		{
			return t.IsValueType ||
					t.Equals(typeof(string)) ||
					t.Equals(typeof(bool)) ||
					t.IsEnum ||
					t.Equals(typeof(gPoint)) ||
					t.Equals(typeof(MiviTro.Geometry.Vector)) ||
					t.Equals(typeof(Vertex)) ||
					t.Equals(typeof(MiviTro.Geometry.Matrix)) ||
					t.Equals(typeof(point2d)) ||
					t.Equals(typeof(Box)) ||
					t.Equals(typeof(Box2d)) ||
					t.Equals(typeof(Rectangle)) ||
                    t.Equals(typeof(MiviTro.Professional.vdObjects.MARGINS)) ||
					t.Equals(typeof(MiviTro.Professional.vdObjects.PrinterScale));

		}

		/// <summary>
		/// Turns a single value into script text. pi and owner are passed only for real reflected
		/// properties, and that is what selects the String.fromCharCode form for strings. Types not
		/// listed fall back to ToString.
		/// </summary>
		private string FormatValue(object value, string doublePrecisionFormat, ScriptSerialize attr, PropertyInfo pi, object owner)
		{
			// Character-analyzed ushort values are glyph codes, so they are added to the export
			// set.
			if (value is ushort && attr != null && attr.CharacterAnalyzer)
			{
				ushort chr = (ushort)value;
				if (_gcharacters.ContainsKey(chr) == false)
					_gcharacters.Add(chr, chr);
			}

			if (value is string)
			{
				bool chrAnalyzer = attr != null && attr.CharacterAnalyzer;

				string str = value.ToString();

				// A reflected string such as "Ab" becomes String.fromCharCode(65,98), and an empty
				// string becomes String.fromCharCode(). This avoids quoting and escaping the text.
				if (attr != null && pi != null && owner != null)
				{
					char[] chrs = str.ToCharArray();
					string strRetVal = "String.fromCharCode(";
					for (var i = 0; i < chrs.Length; i++)
					{
						char chr = chrs[i];

						if (chrAnalyzer && _gcharacters.ContainsKey(chr) == false)
							_gcharacters.Add(chr, chr);

						strRetVal += (int)chr;
						strRetVal += i == chrs.Length - 1 ? "" : ",";
					}
					strRetVal += ")";

					return strRetVal;
				}
				// Strings from extra properties are single-quoted: "it's\r\nok" becomes 'it\'sok'
				// because CR and LF are removed and quotes are escaped.
				str = str.Replace("\'", "\\\'");

				str = str.Replace("\r", "");

				str = str.Replace("\n", "");

				return ("\'" + str + "\'");
			}
			if (value is bool)
			{
				return ((bool)value).ToString().ToLower(System.Globalization.CultureInfo.InvariantCulture);
			}
			// Written as the hash code, which for an int-backed enum is its numeric value.
			if (value is Enum)
			{
				return value.GetHashCode().ToString();
			}
			if (value is Color)
			{
				Color c = (Color)value;
				return string.Format("[{0},{1},{2},{3}]", c.R, c.G, c.B, c.A);
			}
			if (value is double)
			{
				double d = (double)value;

				// Magnitudes above 1e17 are written as 0.
				if (Math.Abs(d) > 100000000000000000) /*1e+17*/
				{
					d = 0;
				}

				return Serializer.DoubleToString(d, doublePrecisionFormat);
			}
			if (value is MiviTro.Geometry.Matrix)
			{
				return ("[" + value.ToString() + "]");
			}
			if (value is gPoint)
			{
				return ("[" + ((gPoint)value).ToString(doublePrecisionFormat) + "]");
			}
			if (value is point2d)
			{
				return ("[" + ((point2d)value).ToString(doublePrecisionFormat) + "]");
			}
			if (value is Box)
			{
				// A box that is not normal is written as six zeros.
				if (((Box)value).IsNormal == false)
					return "[0,0,0,0,0,0]";
				else
					return ("[" + ((Box)value).ToString(doublePrecisionFormat) + "]");
			}
			if (value is Rectangle)
			{
				Rectangle r = (Rectangle)value;
				// Rectangle is written as [left,top,width,height], for example [0,0,640,480].
				return ("[" + r.Left + "," + r.Top + "," + r.Width + "," + r.Height + "]");
			}
			if (value is MARGINS)
			{
				return ("[" + ((MARGINS)value).ToString() + "]");
			}
			if (value is PrinterScale)
			{
				return ("[" + ((PrinterScale)value).ToString() + "]");
			}

			return (value.ToString());
		}



		/// <summary>
		/// If the document's next handle exceeds 9×10^15, every object in the sorted handle table
		/// is renumbered from 1 for this export, and the document is told about each object whose
		/// handle changed. Otherwise the map stays empty and handles are written unchanged.
		/// </summary>
		public void ResolveHandles()
		{
			mHandleCurrent = mActiveDocument.HandleCurrent;
			mResolvedHandles = new Dictionary<ulong, ulong>();

			if (mHandleCurrent > 9 * (ulong)Math.Pow(10, 15))
			{
				ulong handleValue = 0;
				foreach (System.Collections.DictionaryEntry item in mActiveDocument.GetSortedHandleTable())
				{
					var obj = item.Value as vdObject;
					// For example, handles 5 and 9000000000000003 map to 1 and 2, and the exported
					// HandleCurrent becomes 3.
					handleValue++;
					mResolvedHandles.Add(obj.HandleId, handleValue);
					if (handleValue != obj.HandleId)
					{
						mActiveDocument.FireVDSObjectHandleChanged(obj, handleValue);
					}
				}
				mHandleCurrent = handleValue + 1;

			}
		}

		ulong mHandleCurrent;

		Dictionary<ulong, ulong> mResolvedHandles = new Dictionary<ulong, ulong>();

		/// <summary>
		/// Handles that are not in the map are returned unchanged, which covers every handle when
		/// ResolveHandles did not renumber.
		/// </summary>
		private ulong FilterHandleValue(ulong hval)
		{
			if (mResolvedHandles.ContainsKey(hval))
				return mResolvedHandles[hval];
			return hval;
		}

		/// <summary>
		/// Handle 42 gives "h_42". vdshape handles are character codes, so they bypass the
		/// renumbering map.
		/// </summary>
		private string GetObjectHandle(IVDHandle obj)
		{
			ulong val = obj.HandleId;
			if ((obj is vdshape) == false)
				val = FilterHandleValue(val);
			return ("H_" + val.ToString()).ToLower(System.Globalization.CultureInfo.InvariantCulture);
		}

		/// <summary>
		/// A polyface whose CheckValid returns -1 is treated like a deleted object and is not
		/// written.
		/// </summary>
		private static bool IsObjDeleted(object obj)
		{
			if (obj is MiviTro.Professional.vdFigures.vdPolyface &&
				(obj as MiviTro.Professional.vdFigures.vdPolyface).CheckValid(null) == -1)
				return true;
			return (obj is IvdDeleted && (obj as IvdDeleted).Deleted);
		}

		/// <summary>
		/// Counts only items that are not deleted, so a collection holding only deleted items
		/// counts as empty.
		/// </summary>
		private static int CollectionCount(IEnumerable collection)
		{
			int retVal = 0;

			foreach (object item in collection)
			{
				if (IsObjDeleted(item) == false)
					retVal++;
			}

			return retVal;
		}

		/// <summary>
		/// Strings are enumerable but are never treated as arrays here.
		/// </summary>
		private static bool IsEmptyVdArray(object item)
		{
			return !(item is string) && item is System.Collections.IEnumerable && CollectionCount(item as System.Collections.IEnumerable) == 0;
		}

		/// <summary>
		/// True for values that WritePropertyValue leaves out: null, empty non-table collections,
		/// zero vdHandle values, deleted objects and hatch settings with no fill. The listed table
		/// collections are still written when empty.
		/// </summary>
		private static bool IsDefaultValue(object value)
		{
			if (value == null ||
				(!(value is vdEntities ||
				value is vdBlocks ||
				value is vdLayers ||
				value is vdTextstyles ||
				value is vdHatchPatterns ||
				value is vdImages ||
				value is vdLineTypes ||
				value is vdLights) &&
				IsEmptyVdArray(value)))
			{
				return true;
			}

			if (value is MiviTro.Professional.vdObjects.vdHandle && (value as MiviTro.Professional.vdObjects.vdHandle).Value == 0UL)
				return true;

			if (IsObjDeleted(value))
				return true;

			if (value is MiviTro.Professional.vdObjects.vdHatchProperties && (value as MiviTro.Professional.vdObjects.vdHatchProperties).FillMode == VdConstFill.VdFillModeNone)
				return true;

			return false;
		}

		/// <summary>
		/// May rename the property through propname, and the caller writes the new name. _TypeName
		/// becomes _t with a numeric code, handle values are remapped, and a few names are swapped
		/// for their script names.
		/// </summary>
		private object ConvertPropertyValue(object value, ref string propname, MiviTro.Serialize.ScriptSerialize attr, PropertyInfo pi, object owner)
		{

			if (propname == "_TypeName")
			{
				propname = mExtraPropertyNames._t;

				string type = value.ToString();

				switch (type)
				{
					case "vdLine":
						return (1);
					case "vdPolyline":
						return (2);
					case "vdText":
						return (3);
					case "vdRect":
						return (4);
					case "vdCircle":
						return (5);
					case "vdEllipse":
						return (6);
					case "vdArc":
						return (7);
					case "vdImage":
						return (8);
					case "vdInsert":
						return (9);
					case "vd3DFace":
						return (10);
					case "vdPolyface":
						return (11);
					case "vdAttrib":
						return (12);
					case "vdAttribDef":
						return (13);
					case "vdInfinityLine":
						return (14);
					case "vdPoint":
						return (15);
					case "vdViewport":
						return (16);
					case "vdPolyhatch":
						return (17);
					case "vdProxyFigure":
						return (1000);

					case "vdLayout":
					case "vdLayoutSplit":
						return (18);
					case "vdBlock":
						return (19);
					case "vdLayer":
						return (20);
					case "vdTextstyle":
						return (21);
					case "vdHatchPattern":
						return (22);
					case "vdLineType":
						return (23);
					case "vdDimension":
						{
							// A dimension that fails IsVDSdim gets code 1024 instead of 24.
							if ((owner is vdDimension) && IsVDSdim(owner as vdDimension) == false)
							{
								return (1024);
							}
							return (24);
						}
					case "vdMText":
						{
							// Simple multiline text is exported with code 3, the same as vdText,
							// to match IsSupportedPrimitive accepting it as a primitive.
							if ((owner is MiviTro.Professional.vdFigures.vdMText) && (owner as MiviTro.Professional.vdFigures.vdMText).IsMtextSimple())
							{
								return (3);
							}
							return (25);
						}
					case "vdImageDef":
						return (26);
					case "vdMultiline":
						return (27);
					case "vdGroundSurface":
						return (28);
					case "vdLeader":
						return (29);
					case "vdArcAlignedText":
						return (30);
					case "vdGroup":
						return (31);
					case "vdView":
						return (32);
					case "vdPointCloud":
						return (33);
					default:
						// Types not listed are written as the hash code of their name string.
						return value.GetHashCode();
				}
			}
			else if (propname == "XPropertiesRef")
			{
				// XPropertiesRef is emitted under the name XProperties.
				propname = "XProperties";
			}
			else if (owner is vdProxyFigure && propname == "DrawEntities")
			{
				propname = mExtraPropertyNames.Explode;
			}
			else if (owner is vdViewport && propname == mExtraPropertyNames.BoundingBox)
			{
				propname = mExtraPropertyNames.VPBOX;
			}
			else if (owner is IVDHandle && propname == "HandleId")
			{
				// Handle values go through the same renumbering as the handle strings, so h_N
				// names and HandleId values agree.
				return FilterHandleValue((ulong)value);
			}
			else if (owner is vdDocument)
			{
				if (propname == "HandleCurrent")
				{
					// The document's HandleCurrent is replaced by the value ResolveHandles settled
					// on.
					return mHandleCurrent;
				}
			}

			return value;
		}

		/// <summary>
		/// True only for a rotated or aligned dimension with no user block, no tolerance, no
		/// view-aligned text, default text position, matching arrows, no oblique angle, and either
		/// a non-fractional, non-architectural unit or unstacked fractions.
		/// WriteObjectExtraProperties uses it for VDSDIMFLAG.
		/// </summary>
		private static bool IsVDSdim(vdDimension dim)
		{
			if (dim.UserBlock == null &&
				(dim.dimType == VdConstDimType.dim_Rotated || dim.dimType == VdConstDimType.dim_Aligned) &&
				(dim.DimLunit != MiviTro.Geometry.LUnits.LUnitType.lu_Fractional && dim.DimLunit != MiviTro.Geometry.LUnits.LUnitType.lu_Architectural ||
				dim.FractionalType == FractionalTypeEnum.NotStacked) &&
				dim.DimTol == false &&
				dim.DimTextAlignToView == false &&
				dim.DimTextAlignToViewSize == 0 &&
				dim.UsingDefaultTextPosition &&
				dim.ArrowBlock2 == dim.ArrowBlock &&
				dim.Oblique == 0)
			{
				return true;
			}

			return false;
		}

		/// <summary>
		/// Values written on one line; WriteObject suspends line breaks while writing them.
		/// </summary>
		private static bool IsObjectSingleLine(object value)
		{
			return value is gPoint ||
					value is MiviTro.Geometry.Vector ||
					value is Vertex ||
					value is MiviTro.Geometry.Matrix ||
					value is MiviTro.Professional.vdObjects.vdColor ||
					value is point2d ||
					value is Rectangle ||
					value is MiviTro.Professional.vdObjects.MARGINS ||
					value is MiviTro.Professional.vdObjects.PrinterScale ||
					IsEmptyVdArray(value);
		}

		/// <summary>
		/// Pairs a reflected property with its ScriptSerialize attribute and orders the pairs by
		/// SortId.
		/// </summary>
		private class PropertyScriptAttribute : IComparable, IComparer<PropertyScriptAttribute>
		{
			public PropertyInfo pInfo;

			public MiviTro.Serialize.ScriptSerialize attrib;

			public PropertyScriptAttribute(PropertyInfo _pInfo, MiviTro.Serialize.ScriptSerialize _attrib)
			{
				pInfo = _pInfo;
				attrib = _attrib;
			}

			public int Compare(PropertyScriptAttribute x, PropertyScriptAttribute y)
			{
				// A null side counts as SortId 0; the difference sorts ascending, so SortId 0 is
				// written before SortId 1.
				return (x == null ? 0 : x.attrib.SortId) - (y == null ? 0 : y.attrib.SortId);
			}

			public int CompareTo(object obj)
			{
				return Compare(this, obj as PropertyScriptAttribute);
			}
		}

		private class ScriptProperties
		{
			public vdArray<PropertyScriptAttribute> Properties = new vdArray<PropertyScriptAttribute>();
		}

		private static Dictionary<Type, ScriptProperties> gTypeProperties = new Dictionary<Type, ScriptProperties>();


		/// <summary>
		/// Builds, once per type and under a lock, the list of public instance properties that
		/// carry ScriptSerialize, sorted by SortId. Later calls return the cached list.
		/// </summary>
		private static ScriptProperties getTypeProperties(Type t)
		{
			lock (gTypeProperties)
			{
				if (gTypeProperties.ContainsKey(t) == true)
					return gTypeProperties[t];
				ScriptProperties props = null;
				{
					props = new ScriptProperties();
					foreach (PropertyInfo property in t.GetProperties(BindingFlags.Public | BindingFlags.Instance | BindingFlags.GetProperty))
					{
						string name = property.Name;

						// inherit is false, so only attributes declared on the property found by
						// reflection count.
						object[] attributes = property.GetCustomAttributes(typeof(MiviTro.Serialize.ScriptSerialize), false);
						if (attributes.Length == 0)
							continue;

						var attrib = attributes[0] as MiviTro.Serialize.ScriptSerialize;
						props.Properties.AddItem(new PropertyScriptAttribute(property, attrib));
					}
					props.Properties.Sort();
					gTypeProperties.Add(t, props);
				}
				return props;
			}
		}


		/// <summary>
		/// Decides whether a figure is written as itself or exploded into primitives. Types are
		/// compared exactly, so a subclass of a listed type is not accepted unless a rule above
		/// accepts it.
		/// </summary>
		public static bool IsSupportedPrimitive(object item, Type t, MiviTro.Professional.vdObjects.vdDocument.ExportScriptFlags flags)
		{
			if (item is MiviTro.Professional.vdFigures.vdMText &&
				(item as MiviTro.Professional.vdFigures.vdMText).IsMtextSimple())
			{
				return true;
			}
			// With ExplodePolylineWidths set, a polyline with widths but no positive constant
			// width is exploded.
			if (item is MiviTro.Professional.vdFigures.vdPolyline &&
				((flags & MiviTro.Professional.vdObjects.vdDocument.ExportScriptFlags.ExplodePolylineWidths) != 0) &&
				(item as MiviTro.Professional.vdFigures.vdPolyline).HasWidths() &&
				(item as MiviTro.Professional.vdFigures.vdPolyline).constantwidth() <= 0)
			{
				return false;
			}
			if (t == null)
				t = item.GetType();
			return (t.Equals(typeof(MiviTro.Professional.vdFigures.vdLine)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdPolyline)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdText)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdRect)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdCircle)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdEllipse)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdArc)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdImage)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdInsert)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vd3DFace)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdPolyface)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdAttrib)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdAttribDef)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdInfinityLine)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdPoint)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdPointCloud)) ||
					t.Equals(typeof(MiviTro.Professional.vdFigures.vdViewport)) ||
					t.Equals(typeof(MiviTro.Professional.vdPrimaries.vdProxyFigure)));
		}

		/// <summary>
		/// Returns 1 when the object was newly recorded and 0 for null, non-table types and objects
		/// already recorded.
		/// </summary>
		private int AddObjectToTablePrimaries(object obj)
		{
			if (obj == null)
				return 0;
			if (IsObjectTableDepend(obj) == false)
				return 0;
			if (tableItems.ContainsKey(obj))
				return 0;
			tableItems.Add(obj, obj);

			return 1;
		}

		/// <summary>
		/// True for null and for every type outside the table types, so only table objects can be
		/// found unused.
		/// </summary>
		private bool IsObjectDepend(object obj)
		{
			if (obj == null)
				return (true);
			if (IsObjectTableDepend(obj) == false)
				return (true);
			if (tableItems.ContainsKey(obj))
				return (true);
			return (false);
		}

		private void WriteNewLine()
		{
			if (useNewLine)
				writer.Write("\r\n" + (Formated == true ? new string('\t', pos) : ""));
		}

		private void WriteStartProperty()
		{
			pos++;
			WriteNewLine();
		}

		/// <summary>
		/// Every property, the last one included, is followed by a comma.
		/// </summary>
		private void WriteEndProperty()
		{
			WritePropertySeparator();

			pos--;
		}

		private void WritePropertySeparator()
		{
			writer.Write(PropSeparator);
		}

		private void WriteStartObject()
		{
			if (Formated)
				WriteNewLine();
			writer.Write('{');
		}

		private void WriteEndObject()
		{
			if (Formated)
				WriteNewLine();
			writer.Write('}');
		}

		/// <summary>
		/// The depth goes up after the bracket and WriteEndArray lowers it before the closing line
		/// break, so items are indented one level deeper.
		/// </summary>
		private void WriteStartArray()
		{
			if (Formated)
				WriteNewLine();
			writer.Write('[');

			pos++;
		}

		private void WriteEndArray()
		{
			pos--;
			if (Formated)
				WriteNewLine();
			writer.Write(']');
		}

		private void WriteArrayItemsSeparator()
		{
			writer.Write(PropSeparator);
		}

		/// <summary>
		/// Adds script members that are not plain reflected properties, chosen by the item's type.
		/// It is called after the reflected properties, so these members come last in the object.
		/// </summary>
		private bool WriteObjectExtraProperties(object item)
		{
			Type type = item.GetType();
			if (item is vdLayout)
			{
				// The layout's bounding box goes out as the extra BoundingBox member.
				WritePropertyValue(mExtraPropertyNames.BoundingBox, (item as vdLayout).Entities.GetBoundingBox(true, true, true), null, null, null);
			}
			else if (item is vdTextstyle)
			{
				// The font key links the text style to the _vdDocument member or font file holding
				// its glyphs.
				string fontname = vdfont.FontNameFromTextStyle((item as vdTextstyle).GrTextStyle);
				WritePropertyValue(mExtraPropertyNames.Font, fontname, null, null, null);
			}
			else if (item is vdHatchProperties)
			{
				vdHatchProperties hatch = item as vdHatchProperties;

				// IsDpi is written only when true; solid, image, single and double fills clear it,
				// and named patterns take it from IsByDpiy.
				bool DPIbased = true;

				vdHatchPattern patt = null;

				vdColor fillColor = hatch.FillColor.Clone() as vdColor;

				fillColor.MaterialImage = null;

				double ang = hatch.HatchAngle;

				double scale = hatch.HatchScale;

				vdDocument doc = hatch.Document;

				if (doc == null)
					doc = mActiveDocument;

				if (doc != null)
				{
					// Each fill mode picks a pattern from the document. Modes not listed leave
					// patt null, and nothing below is written.
					switch (hatch.FillMode)
					{
						case VdConstFill.VdFillModeHatchBlock:
							{
								patt = doc.HatchPatterns.Single;
								break;
							}
						case VdConstFill.VdFillModeImage:
							{
								patt = doc.HatchPatterns.Solid;
								if (hatch.HatchImage != null && hatch.HatchImage.IsImageValid())
								{
									DPIbased = false;
									fillColor = new vdColor(Color.White);
									fillColor.MaterialImage = hatch.HatchImage;

									// For a valid image fill, the color carries the image and the
									// inverse of scale (image size times hatch scale), rotation by
									// the hatch angle and translation to the origin in the owner's
									// ECS.
									MiviTro.Geometry.Matrix matrix = new MiviTro.Geometry.Matrix();
									matrix.ScaleMatrix(hatch.HatchImage.Image.Width * scale, hatch.HatchImage.Image.Height * scale, 1);
									matrix.RotateZMatrix(ang);

									gPoint origin = hatch.HatchOrigin;

									if (hatch.Owner is vdFigure)
									{
										origin = ((vdFigure)((object)hatch.Owner)).ECSMatrix.GetInvertion().Transform(origin);
									}

									matrix.TranslateMatrix(origin);
									fillColor.MaterialMatrix = matrix.GetInvertion();
								}
								break;
							}
						case VdConstFill.VdFillModeSolid:
							{
								patt = doc.HatchPatterns.Solid;
								DPIbased = false;
								break;
							}
						case VdConstFill.VdFillModeHatchBDiagonal:
							{
								patt = doc.HatchPatterns.BDiagonal;
								break;
							}
						case VdConstFill.VdFillModeHatchCross:
							{
								patt = doc.HatchPatterns.Cross;
								break;
							}
						case VdConstFill.VdFillModeHatchDiagCross:
							{
								patt = doc.HatchPatterns.DiagCross;
								break;
							}
						case VdConstFill.VdFillModeHatchFDiagonal:
							{
								patt = doc.HatchPatterns.FDiagonal;
								break;
							}
						case VdConstFill.VdFillModeHatchHorizontal:
							{
								patt = doc.HatchPatterns.Horizontal;
								break;
							}
						case VdConstFill.VdFillModeHatchVertical:
							{
								patt = doc.HatchPatterns.Vertical;
								break;
							}
						case VdConstFill.VdFillModeSingleHatch:
							{
								patt = doc.HatchPatterns.Single;
								DPIbased = false;
								break;
							}
						case VdConstFill.VdFillModeDoubleHatch:
							{
								patt = doc.HatchPatterns.Double;
								DPIbased = false;
								break;
							}
						case VdConstFill.VdFillModePattern:
							{
								patt = doc.HatchPatterns.FindName(hatch.HatchPattern.Name);
								if (patt != null)
									DPIbased = patt.IsByDpiy();
								break;
							}
					}
				}

				// A pattern with handle 0 is skipped.
				if (patt != null && patt.HandleId != 0 /*last condition just in case the pattern not found*/)
				{
					// The pattern is recorded as used and queued so its own assignment is written
					// in the function chain.
					AddObjectToTablePrimaries(patt);

					if (HandleEntities.FindItem(patt) == false)
						HandleEntities.AddItem(patt);

					if (hatch.HatchPattern != null && hatch.FillMode == VdConstFill.VdFillModePattern)
					{
						// For pattern fills a clone is written inline, with the rotation and scale
						// undone by -angle and 1/scale. Other modes refer to the shared pattern by
						// handle string.
						vdHatchPattern clone = hatch.HatchPattern.Clone(null) as vdHatchPattern;
						clone.Transform(-ang, 1 / scale);

						patt = clone;
						WritePropertyValue(mExtraPropertyNames.HatchPatternRef, patt, null, null, null);
					}
					else
					{
						WritePropertyValue(mExtraPropertyNames.HatchPattern, GetObjectHandle(patt), null, null, null);
					}

					// The settings below are written only when they differ from their defaults:
					// boundary false, colors not ByBlock or ByLayer, transparency not 255, angle
					// not 0, scale not 1.
					if (DPIbased)
						WritePropertyValue(mExtraPropertyNames.IsDpi, DPIbased, null, null, null);

					if (hatch.DrawBoundary == false)
						WritePropertyValue(mExtraPropertyNames.DrawBoundary, hatch.DrawBoundary, null, null, null);

					if (hatch.FillBkColor.ByBlock == false && hatch.FillBkColor.ByLayer == false)
						WritePropertyValue(mExtraPropertyNames.FillBkColor, hatch.FillBkColor, null, null, null);
					if (fillColor.ByBlock == false && fillColor.ByLayer == false)
						WritePropertyValue(mExtraPropertyNames.FillColor, fillColor, null, null, null);
					if (hatch.Solid2dTransparency != 255)
						WritePropertyValue(mExtraPropertyNames.Solid2dTransparency, hatch.Solid2dTransparency, null, null, null);

					if (ang != 0)
						WritePropertyValue(mExtraPropertyNames.HatchAngle, ang, null, null, null);
					if (scale != 1)
						WritePropertyValue(mExtraPropertyNames.HatchScale, scale, null, null, null);
					if (hatch.gradientTypeProp != vdGdiPenStyle.GradientType.None)
						WritePropertyValue(mExtraPropertyNames.gradientTypeProp, hatch.gradientTypeProp, null, null, null);
					if (hatch.gradientColor2.IsColorIndexOrTrueColor)
						WritePropertyValue(mExtraPropertyNames.gradientColor2, hatch.gradientColor2.SystemColor, null, null, null);
					if (hatch.gradientAngle != 0)
						WritePropertyValue(mExtraPropertyNames.gradientAngle, hatch.gradientAngle, null, null, null);

					{
						gPoint origin = hatch.HatchOrigin;

						// The origin is brought into the owning figure's ECS by the inverse ECS
						// matrix, as in the image-fill case.
						if (hatch.Owner is vdFigure)
						{
							origin = ((vdFigure)((object)hatch.Owner)).ECSMatrix.GetInvertion().Transform(origin);
						}

						if (origin.Equals(defPoint000) == false)
							WritePropertyValue(mExtraPropertyNames.HatchOrigin, origin, null, null, null);
					}
				}
			}
			else if (item is LineTypeSegment && mActiveDocument != null)
			{
				LineTypeSegment seg = item as LineTypeSegment;

				// The segment's shape style is written by handle and recorded as used so the style
				// is not blanked.
				var textStyle = mActiveDocument.TextStyles.FindName(seg.ShapeStyleName);
				if (textStyle != null)
				{
					WritePropertyValue(mExtraPropertyNames.ShapeStyle, GetObjectHandle(textStyle), null, null, null);

					AddObjectToTablePrimaries(textStyle);
				}
			}
			else if (item is vdImageDef)
			{
				var bytes = (item as vdImageDef).Image;

				if (bytes != null && bytes.Image != null)
				{
					Color trans = (item as vdImageDef).Transparency;
					// With no explicit transparency, a color from the bitmap's palette is used.
					// Any found color is made fully opaque so it can serve as a color key.
					if (trans == Color.Empty)
						trans = GetBitmapDefaultTransparency(bytes.Image as Bitmap);
					if (trans != Color.Empty)
						trans = Color.FromArgb(255, trans);

					WritePropertyValue(mExtraPropertyNames.Transparency, trans, null, null, null);

					int size = maxImageSize;

					int div = 1;

					int w = bytes.Image.Width;
					int h = bytes.Image.Height;

					// For 2000×1500 with limit 552960: 3000000 at divisor 1 and 750000 at divisor
					// 2 are too large, and divisor 3 gives 666×500 = 333000.
					while ((w / div) * (h / div) > size)
					{
						div++;
					}

                    w = w / div;
                    h = h / div;

					ImageFormat ifomat = ImageFormat.Jpeg;

					PixelFormat pixelFormat = PixelFormat.Format32bppArgb;

					if (bytes.Image is Bitmap)
					{
						pixelFormat = (bytes.Image as Bitmap).PixelFormat;
					}

					// Indexed formats cannot be drawn into through Graphics, so 32-bit ARGB is
					// used instead.
					if ((pixelFormat & PixelFormat.Indexed) != 0)
						pixelFormat = PixelFormat.Format32bppArgb;

					Bitmap bmpOut = null;
					Graphics g = null;
					try
					{
						bmpOut = new Bitmap(w, h, pixelFormat);
						g = Graphics.FromImage(bmpOut);
					}
					catch
					{
						pixelFormat = PixelFormat.Format32bppArgb;
						bmpOut = new Bitmap(w, h, pixelFormat);
						g = Graphics.FromImage(bmpOut);
					}

					ImageAttributes attr = new ImageAttributes();

					// A transparency color or a PNG source switches output to PNG with
					// nearest-neighbor drawing. Otherwise the output is JPEG drawn with the
					// Graphics defaults.
					if (trans != Color.Empty ||
						((bytes.Image is Bitmap) &&
						(bytes.Image as Bitmap).RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Png)))
					{
						g.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.None;
						g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor;
						if (trans != Color.Empty)
						{
							g.CompositingMode = CompositingMode.SourceOver;
						}
						else
						{
							g.CompositingMode = CompositingMode.SourceCopy;
						}
						g.CompositingQuality = CompositingQuality.HighSpeed;
						g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None;
						ifomat = ImageFormat.Png;
						// With no transparency color this is opaque black, and SourceCopy then
						// replaces it along with the source alpha.
						g.Clear(Color.FromArgb(255, trans));

						if (trans != Color.Empty)
						{
							Color highColor = Color.FromArgb(trans.R, trans.G, trans.B);
							Color lowColor = Color.FromArgb(trans.R, trans.G, trans.B);
							// The color key makes pixels of exactly the transparency color
							// transparent while drawing.
							attr.SetColorKey(highColor, lowColor);
						}
					}

					g.DrawImage(bytes.Image, new Rectangle(0, 0, w, h), 0, 0, bytes.Image.Width, bytes.Image.Height, GraphicsUnit.Pixel, attr);

					g.Dispose();

					MemoryStream ms = new MemoryStream();
					bmpOut.Save(ms, ifomat);

					// Base64 of the encoded image, written under jpegData whichever format was
					// chosen; iformat tells which.
					string jpegData = Convert.ToBase64String(ms.ToArray());

					if ((item as vdImageDef).Name == "_bi")
					{
						// Written straight to the writer rather than through WritePropertyValue,
						// so these members are not indented.
						writer.Write(mExtraPropertyNames._a1 + ":false,");
						if (evalstatus != 0)
						{
							writer.Write(mExtraPropertyNames._a2 + ":" + evalstatus.ToString() + ",");
						}
					}

					
					WritePropertyValue(mExtraPropertyNames.width, w, null, null, null);
					WritePropertyValue(mExtraPropertyNames.height, h, null, null, null);

					if (ifomat == ImageFormat.Jpeg)
						WritePropertyValue(mExtraPropertyNames.iformat, "jpg", null, null, null);
					else
						WritePropertyValue(mExtraPropertyNames.iformat, "png", null, null, null);

					WritePropertyValue(mExtraPropertyNames.jpegData, jpegData, null, null, null);
				}
			}
			else if (item is MiviTro.Professional.vdFigures.IFrozenLayers)
			{
				// Writes FrozenLayers as an object of handle:true pairs, for example {h_12:true,};
				// names that match no layer, or a layer with handle 0, are skipped.
				var d = item as MiviTro.Professional.vdFigures.IFrozenLayers;
				var doc = d.Document;
				if (doc != null)
				{
					var strArr = d.FrozenLayerList;
					{
						WriteStartProperty();
						writer.Write(mExtraPropertyNames.FrozenLayers);
						writer.Write(":");
						WriteStartObject();
						foreach (string layerName in strArr)
						{
							var layer = doc.Layers.FindName(layerName);

							if (layer != null && layer.HandleId != 0 /*last condition just in case the layer attribute not found*/)
							{
								// isdictproperty is true, so the handle name is written without
								// ConvertPropertyValue.
								WritePropertyValue(GetObjectHandle(layer), true, true, null, null, null);
							}
						}
						WriteEndObject();
						WriteEndProperty();
					}
				}
			}
			else if (item is vdFigure && !IsSupportedPrimitive(item, type, mFlags))
			{
				if (item is vdPolyhatch)
				{
					// For hatches that are not primitives, the computed boundary curves, outlines
					// and clipping operations are written.
					vdHatchProperties h = (item as vdPolyhatch).HatchProperties;

					if (h != null)
					{
						vdArray<gPoints> bordersContainer;
						vdArray<gPoints> outLines;
						vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation> opers;

						// The hatch is updated with HatchMode set to Default for the geometry
						// query, then the original mode is restored and it is updated again.
						var temp = h.HatchMode;
						h.Update();
						h.HatchMode = MiviTro.Render.vdRender.HatchingMethod.Default;
						h.getHatchGeometry(out bordersContainer, out outLines, out opers);
						h.HatchMode = temp;
						h.Update();

						if ((bordersContainer != null && bordersContainer.Count > 0) || h.DrawBoundary == true)
						{
							WritePropertyValue(mExtraPropertyNames.Curves, bordersContainer, null, null, null);
							WritePropertyValue(mExtraPropertyNames.OutLines, outLines, null, null, null);
							WritePropertyValue(mExtraPropertyNames.Opers, opers, null, null, null);
						}
					}
				}
				else
				{
					// Other unsupported figures keep their type name as CustomType and carry their
					// exploded primitives under Explode.
					WritePropertyValue(mExtraPropertyNames.CustomType, (item as vdFigure)._TypeName, null, null, null);

					MiviTro.Professional.vdCollections.vdEntities ents = new MiviTro.Professional.vdCollections.vdEntities();

					ExplodeUnSupported(item as vdFigure, ents);

					var entities = new vdFigure[ents.Count];
					for (int i = 0; i < ents.Count; i++)
					{
						entities[i] = ents[i];
					}
					WritePropertyValue(mExtraPropertyNames.Explode, entities, null, null, null);
					var dim = item as vdDimension;
					if (dim != null)
					{
						// VDSDIMFLAG is 1 when IsVDSdim holds and 0 otherwise.
						int flagz = 0;
						if (IsVDSdim(dim))
						{
							flagz |= 1;
						}
						WritePropertyValue(mExtraPropertyNames.VDSDIMFLAG, flagz, null, null, null);
					}
				}
			}
			else if (item is vdPalette)
			{
				// Builds an image definition named "_bi" from the bytes of ResourcesEx.logo and
				// writes it under _lc.
				var stream = (MiviTro.Professional.Resources.ResourcesEx.logo);

				if (stream != null)
				{
					vdImageDef def = new vdImageDef();

					byte[] buffer = new byte[stream.Length];
					stream.Read(buffer, 0, (int)stream.Length);

					def.InternalSetBytes(new MiviTro.Geometry.ByteArray(buffer));

					def.Name = "_bi";

					WritePropertyValue(mExtraPropertyNames._lc, def, null, null, null);
				}
			}

			return true;
		}
		/// <summary>
		/// Looks for a transparency color only in palette images: first through property id 20740,
		/// then through 20739, using each item's first byte as a palette index. It returns
		/// Color.Empty for images without a palette.
		/// </summary>
		private static Color GetBitmapDefaultTransparency(Bitmap image)
		{
			Color retVal = Color.Empty;

			if (image == null)
				return retVal;

			if (image.Palette.Entries.Length > 0)
			{
				foreach (PropertyItem itm in image.PropertyItems)
				{
					if (itm.Id == 20740 && image.Palette.Entries.Length > itm.Value[0])
					{
						return Color.FromArgb(255, image.Palette.Entries[itm.Value[0]]);
					}
				}

				foreach (PropertyItem itm in image.PropertyItems)
				{
					if (itm.Id == 20739 && image.Palette.Entries.Length > itm.Value[0])
					{
						return Color.FromArgb(255, image.Palette.Entries[itm.Value[0]]);
					}
				}

				// A two-entry 1-bit palette uses entry 0.
				if (image.PixelFormat == PixelFormat.Format1bppIndexed)
				{
					if (image.Palette.Entries.Length == 2)
					{
						return Color.FromArgb(255, image.Palette.Entries[0]);
					}
				}

				// Otherwise the first palette entry with alpha 0 is used, made opaque.
				foreach (Color item in image.Palette.Entries)
				{
					if (item.A == 0)
					{
						return Color.FromArgb(255, item);
					}
				}
			}

			return retVal;
		}
		/// <summary>
		/// Each exploded item is added to ents. An unsupported one is also exploded recursively,
		/// with its parts added before it.
		/// </summary>
		private void ExplodeUnSupported(vdFigure fig, MiviTro.Professional.vdCollections.vdEntities ents)
		{
			var entsIn = fig.Explode();
			if (entsIn == null)
				return;

			foreach (vdFigure item in entsIn)
			{
				if (!IsSupportedPrimitive(item, item.GetType(), mFlags))
				{
					ExplodeUnSupported(item, ents);
				}
				ents.AddItem(item);
			}
		}

		/// <summary>
		/// Writes each ScriptSerialize property in SortId order, leaving out null values and values
		/// equal to the attribute's default, then the type-specific extras.
		/// </summary>
		private bool WriteObjectProperties(object item)
		{
			bool isXref = item is vdBlock && (item as vdBlock).IsXref;
			bool isPrimary = item is vdPrimary;
			bool isColor = item is vdColor;
			var propsColl = getTypeProperties(item.GetType());
			if (propsColl != null)
				for (int i = 0; i < propsColl.Properties.Count; i++)
				{
					var prop = propsColl.Properties[i].pInfo;
					MiviTro.Serialize.ScriptSerialize attr = propsColl.Properties[i].attrib;
					string propname = prop.Name;

					// An external-reference block's entities are not written; the reference is
					// written instead.
					if (isXref)
						if (propname == "Entities")
							continue;

					// Only primaries emit a type code.
					if (!isPrimary && propname == "_TypeName")
						continue;

					if (isColor)
					{
						vdColor c = item as vdColor;
						// A color writes only the fields its flag needs: ColorFlag for background,
						// ByBlock and ByLayer; ColorIndex for index and foreground colors; and,
						// for ByColor, everything except those two.
						if (
							((c.ColorFlag == vdColor.ColorType.Background ||
							 c.ColorFlag == vdColor.ColorType.ByBlock ||
							 c.ColorFlag == vdColor.ColorType.ByLayer) && propname != "ColorFlag") ||
							((c.ColorFlag == vdColor.ColorType.ByColorIndex ||
							 c.ColorFlag == vdColor.ColorType.Foreground) && propname != "ColorIndex") ||
							(c.ColorFlag == vdColor.ColorType.ByColor &&
							 (propname == "ColorIndex" || propname == "ColorFlag"))
							)
							continue;
					}

					object value = prop.GetValue(item, null);

					if (value != null)
					{
						// Simple multiline text is written as a vdText, so a baseline vertical
						// justification becomes top.
						if (item is vdMText && (item as vdMText).IsMtextSimple() && propname == "VerJustify" && value.Equals(VdConstVerJust.VdTextVerBaseLine))
						{
							value = VdConstVerJust.VdTextVerTop;
						}

						if (item is vdPolyline && propname == "PenWidth" && (item as vdPolyline).HasWidths())	
						{
							double d = (item as vdPolyline).constantwidth();

							// A polyline with widths writes its constant width as PenWidth when
							// that width is positive.
							if (d > 0)
								value = d;
						}


						// For example, "D:\x\part.dwg" becomes "part.dwg.js", the name SaveDrawing
						// gives that reference's script, unless DonNotChangeExternalReferencePaths
						// is set.
						if (isXref && (mFlags & MiviTro.Professional.vdObjects.vdDocument.ExportScriptFlags.DonNotChangeExternalReferencePaths) == 0 && propname == "ExternalReferencePath")
							value = Path.GetFileName(value as string) + FileExportExtension;

						if (isColor && propname == "SystemColor")
						{
							// SystemColor is written with its alpha taken from AlphaBlending.
							WritePropertyValue(propname, Color.FromArgb((int)(item as vdColor).AlphaBlending, (item as vdColor).SystemColor), null, null, null);
						}
						else if (!(attr.DefaultValue is string) ||
							string.Compare(value.ToString(), attr.DefaultValue.ToString(), true) != 0)
						{
							// Properties that allow handle references are written as an h_N
							// string, and the referenced object is recorded as used; handle 0
							// writes nothing.
							if (attr.CanUseHandleRef && MiviTro.Serialize.Activator.TypeContainsInterface(prop.PropertyType, "IVDHandle"))
							{

								MiviTro.Serialize.IVDHandle handle = value as MiviTro.Serialize.IVDHandle;
								if (handle.HandleId != 0)
								{
									WritePropertyValue(propname, GetObjectHandle(handle), null, null, null);

									AddObjectToTablePrimaries(value);
								}
							}
							else if (attr.DefaultValue == null || !value.Equals(attr.DefaultValue))
							{
								// Non-string defaults are compared with Equals; string defaults
								// were compared above without regard to case.
								WritePropertyValue(propname, value, attr, prop, item);
							}
						}
					}
				}
			WriteObjectExtraProperties(item);

			return true;
		}

		/// <summary>
		/// Makes sure a pattern-filled figure's pattern is in the document's pattern table before
		/// it is written. A missing pattern is added as a clone with angle and scale undone; a
		/// deleted one is restored.
		/// </summary>
		private void AddHatchPattern(object obj)
		{
			var hatchFigure = obj as MiviTro.Professional.vdObjects.IvdHatchFigure;
			if (hatchFigure == null)
				return;
			if (hatchFigure.HatchProperties == null)
				return;
			var doc = hatchFigure.HatchProperties.Document;
			if (doc == null)
				doc = mActiveDocument;
			if (doc == null)
				return;
			if (hatchFigure.HatchProperties.FillMode != VdConstFill.VdFillModePattern)
				return;
			if (hatchFigure.HatchProperties.HatchPattern == null)
				return;
			var patt = doc.HatchPatterns.FindName(hatchFigure.HatchProperties.HatchPattern.Name);

			if (patt == null)
			{
				vdHatchPattern hatchCloned = hatchFigure.HatchProperties.HatchPattern.Clone(null) as vdHatchPattern;

				hatchCloned.Transform(-hatchFigure.HatchProperties.HatchAngle, 1 / hatchFigure.HatchProperties.HatchScale);

				doc.HatchPatterns.AddItem(hatchCloned);
			}
			else
			{
				if (patt.Deleted)
				{
					patt.Deleted = false;
				}
			}
		}

		/// <summary>
		/// Returns false when it wrote an empty object in place of a deleted item, or in place of
		/// an unused table object written at top level. Property values are written even when their
		/// table object is unused.
		/// </summary>
		private bool WriteObject(object item, bool isPropertyValue, ScriptSerialize attr, PropertyInfo pi, object owner)
		{
			if (IsObjDeleted(item) || (!isPropertyValue && !IsObjectDepend(item)))
			{
				//no support for Undo..
				WriteStartObject();
				WriteEndObject();
				return false;
			}

			bool singleLine = false;

			// A single-line value turns line breaks off for everything nested in it; the flag is
			// restored at the end of this call.
			if (useNewLine)
			{
				singleLine = IsObjectSingleLine(item);
			}

			if (singleLine)
			{
				if (!isPropertyValue)
					WriteNewLine();
				useNewLine = false;
			}

			if (!IsSingleValueType(item.GetType()))
			{
				// Writes Properties
				WriteStartObject();
				// An object's reflected properties come first; for a collection, the Items array
				// follows.
				WriteObjectProperties(item);
				if (item is IEnumerable)
				{
					var collection = item as IEnumerable;

					MiviTro.Generics.IItemTypeCollection itmType =
						item as MiviTro.Generics.IItemTypeCollection;

					// For collections whose item type has handles, each written item's handle is
					// later added as name:index, such as h_65:0, unless the collection implements
					// IScriptSerializeArray.
					bool retval = !(item is MiviTro.Serialize.IScriptSerializeArray) &&
									itmType != null &&
									MiviTro.Serialize.Activator.TypeContainsInterface(itmType.ItemType, "IVDHandle");


					// Entities, groups and table collections list their items only as quoted
					// handle strings and queue the items for the function chain.
					bool isNeedHandleSorting = item is MiviTro.Professional.vdCollections.vdEntities ||
						item is vdGroup;

					bool isTable = item is vdLayers ||
									   item is vdBlocks ||
									   item is vdLineTypes ||
									   item is vdHatchPatterns ||
									   item is vdImages ||
									   item is vdTextstyles;

					Dictionary<string, int> dictItems = new Dictionary<string, int>();

					WriteStartProperty();
					writer.Write(mExtraPropertyNames.Items);
					writer.Write(":");

					// Writes Items
					WriteStartArray();

					if (isNeedHandleSorting | isTable)
					{
						// This local counter shadows the indentation field pos; the helpers called
						// here still use the field.
						int pos = 0;

						foreach (object itm in collection)
						{
							var handleObj = itm as MiviTro.Serialize.IVDHandle;
							if (handleObj == null || handleObj.HandleId == 0)
								continue;
							if (IsObjDeleted(itm))
								continue;
							// Unused table entries are left out of table lists entirely.
							if (isTable && !IsObjectDepend(itm))
								continue;

							AddHatchPattern(itm);

							writer.Write("'" + GetObjectHandle(handleObj) + "'");

							if (HandleEntities.FindItem(itm) == false)
								HandleEntities.AddItem(itm as vdPrimary);

							// Entities of a non-reference block are queued as well, so the handles
							// its list refers to are defined.
							if (itm is vdBlock)
							{
								var block = itm as vdBlock;
								if (block.IsXref == false)
								{
									foreach (var item1 in block.Entities)
									{
										if (HandleEntities.FindItem(item1) == false)
											HandleEntities.AddItem(item1);
									}
								}
							}


							WriteArrayItemsSeparator();

							pos++;
						}
					}
					else
					{
						// Other collections write their items inline. Because skipped items still
						// write {}, positions stay aligned with the array.
						int pos = 0;
						foreach (object itm in collection)
						{
							var handleObj = itm as MiviTro.Serialize.IVDHandle;
							if (handleObj != null && handleObj.HandleId != 0)
								if (mProgressmeter != null && itm is vdshape)
									mProgressmeter.Progress();

							bool hres = WriteObject(itm, false, null, null, null);

							// Two written items with the same handle string would make
							// Dictionary.Add throw.
							if (retval && hres && handleObj != null && handleObj.HandleId != 0)
							{
								dictItems.Add(GetObjectHandle(handleObj), pos);
							}

							WriteArrayItemsSeparator();
							pos++;
						}
					}
					WriteEndArray();
					WriteEndProperty();

					if (retval)
					{
						foreach (KeyValuePair<string, int> pair in dictItems)
						{
							WritePropertyValue(pair.Key, pair.Value, true, null, null, null);
						}
					}
				}
				WriteEndObject();
			}
			else
			{
				// A top-level literal starts on a new line; a property value follows its colon
				// directly.
				if (!isPropertyValue)
					WriteNewLine();
				writer.Write(FormatValue(item, DoublePrecisionFormat, attr, pi, owner));
			}


			if (singleLine)
				useNewLine = true;

			return true;
		}

		private bool WritePropertyValue(string PropertyName, object value, ScriptSerialize attr, PropertyInfo pi, object owner)
		{
			return this.WritePropertyValue(PropertyName, value, false, attr, pi, owner);
		}

		/// <summary>
		/// Writes name:value followed by a comma, or nothing when the value counts as default.
		/// isdictproperty skips the renaming and value conversion done by ConvertPropertyValue.
		/// </summary>
		private bool WritePropertyValue(string PropertyName, object value, bool isdictproperty, ScriptSerialize attr, PropertyInfo pi, object owner)
		{
			if (IsDefaultValue(value))
				return false;
			if (isdictproperty == false)
				value = ConvertPropertyValue(value, ref PropertyName, attr, pi, owner);

			WriteStartProperty();

			writer.Write(PropertyName);

			writer.Write(":");
			bool res = WriteObject(value, true, attr, pi, owner);

			WriteEndProperty();
			return res;
		}

		private class point2dArray : vdArray<point2d>
		{

		}

		/// <summary>
		/// A 2D point that serializes as x and y, and as "x,y" when inline.
		/// </summary>
		private class point2d
		{
			double _x;
			double _y;

			[ScriptSerialize]
			public double x
			{
				get { return _x; }
				set { _x = value; }
			}

			[ScriptSerialize]
			public double y
			{
				get { return _y; }
				set { _y = value; }
			}

			public point2d(double xvalue, double yvalue)
			{
				_x = xvalue;
				_y = yvalue;
			}

			public virtual string ToString(string format)
			{
				return Serializer.DoubleToString(this.x, format) + "," +
						Serializer.DoubleToString(this.y, format);
			}
		}

		/// <summary>
		/// A 2D box written inline as min x, min y, max x, max y.
		/// </summary>
		private class Box2d : Box
		{
			public Box2d(double xmin, double ymin, double xmax, double ymax)
				: base(new gPoint(xmin, ymin), new gPoint(xmax, ymax))
			{ }



			public override string ToString(string format)
			{
				return Serializer.DoubleToString(this.Min.x, format) + "," +
						Serializer.DoubleToString(this.Min.y, format) + "," +
						Serializer.DoubleToString(this.Max.x, format) + "," +
						Serializer.DoubleToString(this.Max.y, format);
			}
		}

		/// <summary>
		/// One outline stroke of a glyph: Flag comes first (SortId 0) and is left out when
		/// standard; Points follows.
		/// </summary>
		private class vdshapesegment
		{
			public vdshapesegment() { }
			public enum segmentflag
			{
				standard = 0,
				Bezier = 1,
			}

			segmentflag mFlag;
			point2dArray mpoints = new point2dArray();
			[ScriptSerialize(SortId = 1)]
			public point2dArray Points
			{
				get { return mpoints; }
			}

			[ScriptSerialize(DefaultValue = segmentflag.standard, SortId = 0)]
			public segmentflag Flag
			{
				get { return mFlag; }
				set { mFlag = value; }
			}
		}

		private class vdshapesegments : vdArray<vdshapesegment>
		{

		}

		/// <summary>
		/// One glyph. HandleId is the character code, so vdshapes lists it as h_&lt;code&gt;:index.
		/// Id itself is not serialized.
		/// </summary>
		private class vdshape : IVDHandle
		{
			ushort mid;
			vdshapesegments msegments = new vdshapesegments();
			double mAdvanceX, mAdvanceY;
			Box2d mbound = new Box2d(0, 0, 0, 0);

			[ScriptSerialize(SortId = 3)]
			public vdshapesegments Segments
			{
				get { return msegments; }
			}

			public ushort Id
			{
				get { return mid; }
				set { mid = value; }
			}

			[ScriptSerialize(SortId = 0)]
			public double AdvanceX
			{
				get { return mAdvanceX; }
				set { mAdvanceX = value; }
			}

			[ScriptSerialize(SortId = 1)]
			public double AdvanceY
			{
				get { return mAdvanceY; }
				set { mAdvanceY = value; }
			}

			[ScriptSerialize(SortId = 2)]
			public Box2d bb
			{
				get { return mbound; }
				set { mbound = value; }
			}

			#region IVDHandle Members

			public ulong HandleId
			{
				get { return this.Id; }
			}

			#endregion
		}

		/// <summary>
		/// Reporting vdshape as the item type makes WriteObject add the h_&lt;code&gt;:index
		/// entries after Items.
		/// </summary>
		private class vdshapes : vdArray<vdshape>, IItemTypeCollection
		{

			#region IItemTypeCollection Members

			public Type ItemType
			{
				get { return typeof(vdshape); }
			}

			#endregion
		}

		/// <summary>
		/// One exported font: FontType, Ascent, Descent and the glyph shapes. Name is not
		/// serialized and is used as the script member or global name.
		/// </summary>
		private class vdfont
		{
			vdshapes mshapes = new vdshapes();
			double mAscent, mDescent;
			string mName = "";
			int mFontType;

			[ScriptSerialize(SortId = 1)]
			public double Ascent
			{
				get { return mAscent; }
				set { mAscent = value; }
			}

			[ScriptSerialize(SortId = 2)]
			public double Descent
			{
				get { return mDescent; }
				set { mDescent = value; }
			}

			[ScriptSerialize(SortId = 3)]
			public vdshapes Shapes
			{
				get { return mshapes; }
			}

			/// <summary>
			/// FontType 0 equals the default and is left out. The builders set 0 for SHX, 1 in
			/// FillFromgrFont and 2 for other fonts in TovdFont2.
			/// </summary>
			[ScriptSerialize(DefaultValue = 0, SortId = 0)]
			public int FontType
			{
				get { return mFontType; }
				set { mFontType = value; }
			}

			public string Name
			{
				get { return mName; }
				set { mName = value; }
			}

			/// <summary>
			/// "Arial" becomes "C_65_114_105_97_108", and an empty name becomes "C".
			/// </summary>
			static string ConvertStringToChars(string name)
			{
				string ret = "C";

				foreach (char item in name)
				{
					ret += ("_" + ((int)item).ToString());
				}

				return ret;
			}

			/// <summary>
			/// Builds the key that names a font from its text style: draw fonts end with "_DTTF"
			/// (with "bold" before it when bold), SHX fonts with "_SHX", selected TrueType fonts
			/// with "_TTF". A style matching none of these gives an empty key.
			/// </summary>
			internal static string FontNameFromTextStyle(grTextStyle tstyle)
			{
				string fontkey = "";

				if (tstyle.DrawFont != null)
				{
					fontkey = ConvertStringToChars(tstyle.DrawFont.Name) + (tstyle.Extra.Bold ? "bold" : "") + "_DTTF";
				}
				else if (tstyle.IsSHX)
				{
					string fn = tstyle.FontFile.Trim();
					string fb = tstyle.SHXBigFontFile.Trim();

					try
					{
						fn = Path.GetFileName(fn);
					}
					catch { }

					try
					{
						fb = Path.GetFileName(fb);
					}
					catch { }

					// Font "txt.shx" with no big font gives "C_116_120_116_C_SHX". If GetFileName
					// throws, the trimmed path is used as it is.
					fontkey = ConvertStringToChars(fn.ToLower(System.Globalization.CultureInfo.InvariantCulture).Replace(".shx", "")) + "_" + ConvertStringToChars(fb.ToLower(System.Globalization.CultureInfo.InvariantCulture).Replace(".shx", "")) + "_SHX";
				}
				else if (tstyle.SelectedTrueTypeFont != null)
				{
					string fn = tstyle.FontFile.Trim();

					try
					{
						fn = Path.GetFileName(fn);
					}
					catch { }

					fontkey = ConvertStringToChars(fn.ToLower(System.Globalization.CultureInfo.InvariantCulture).Replace(".ttf", "")) + "_TTF";
				}

				fontkey = fontkey.Replace(' ', '_');
				fontkey = fontkey.Replace('.', '_');
				fontkey = fontkey.Replace('-', '_');

				return fontkey;
			}

			/// <summary>
			/// Copies metrics and outlines from a loaded font into fnt, making one shape for each
			/// exported code the font has a glyph for. Progress is reported once per code.
			/// </summary>
			private static void FillFromgrFont(Dictionary<ushort, ushort> _gcharacters, vdfont fnt, grFont ttFont, MiviTro.Professional.Utilities.ProgressMeter progressmeter)
			{
				fnt.Ascent = ttFont._Ascent;
				fnt.Descent = ttFont._Descent;
				fnt.FontType = 1;

				fnt.Shapes.RemoveAll();

				if (ttFont.NumGlyphChars() == 0)
				{
					return;
				}
				// Because j is a ushort, the bound j < 65535 is what ends the loop; code 65535 is
				// never considered.
				for (ushort j = 0; j < 65535; j++)
				{
					progressmeter.Progress();

					if (_gcharacters.ContainsKey(j) == false)
						continue;

					grChar gr = ttFont.getCharCode(j);

					if (gr != null)
					{
						vdshape shape = new vdshape();

						fnt.Shapes.AddItem(shape);

						shape.AdvanceX = gr._gmCellIncX;

						// A glyph with zero advance takes the right edge of the font's shape box.
						if (shape.AdvanceX == 0)
							shape.AdvanceX = ttFont.ShapeBox.Max.x;

						shape.AdvanceY = gr._gmCellIncY;

						shape.bb = new Box2d(gr._xMin, gr._yMin, gr._xMax, gr._yMax);

						shape.Id = (ushort)j;

						foreach (var item in gr.Childs)
						{
							grSPline spl = item as grSPline;
							// Splines with fewer than two vertices are skipped; a spline whose
							// flag is set becomes a Bezier segment.
							if (spl != null && spl._Vertexes.Count >= 2)
							{
								vdshapesegment seg = new vdshapesegment();

								shape.Segments.AddItem(seg);
								if (spl.mSplineFlag != MiviTro.DrawElements.grSPline.SplineFlag.None)
								{
									seg.Flag = vdshapesegment.segmentflag.Bezier;
								}

								foreach (Vertex lpoint in spl._Vertexes)
								{
									seg.Points.AddItem(new point2d(lpoint.x, lpoint.y));
								}
							}
						}
					}
				}
			}


			/// <summary>
			/// Builds glyph shapes from SHX outlines, from the selected TrueType font, or from the
			/// first installed TrueType file whose name contains the draw font's family name and
			/// yields shapes. Returns null when nothing was produced.
			/// </summary>
			private static vdfont TovdFont(Dictionary<ushort, ushort> _gcharacters, vdDocument document,
				grTextStyle tstyle, Dictionary<string, vdfont> _fonts, MiviTro.Professional.Utilities.ProgressMeter progressmeter)
			{
				vdfont retVal = new vdfont();

				retVal.Ascent = tstyle.Ascent;
				retVal.Descent = tstyle.Descent;

				if (tstyle.IsSHX)
				{
					retVal.FontType = 0;

					double adcX;
					double adcY;
					double byts;

					for (ushort j = 0; j < 65535; j++)
					{
						progressmeter.Progress();

						if (_gcharacters.ContainsKey(j) == false)
							continue;

						vdArray<gPoints> gpnts = tstyle.ShxShapeDesc((char)j, out adcX, out adcY, out byts);
						if (gpnts != null && gpnts.Count > 0)
						{
							vdshape shape = new vdshape();
							retVal.Shapes.AddItem(shape);
							Box b = new Box();
							foreach (gPoints item in gpnts)
							{
								if (item.Count < 2)
									continue;
								vdshapesegment seg = new vdshapesegment();

								shape.Segments.AddItem(seg);

								foreach (gPoint item1 in item)
								{
									point2d pt = new point2d(item1.x, item1.y);
									seg.Points.AddItem(pt);
									b.AddPoint(new gPoint(pt.x, pt.y));
								}
							}
							shape.AdvanceX = adcX;
							shape.AdvanceY = adcY;
							shape.bb = new Box2d(b.Min.x, b.Min.y, b.Max.x, b.Max.y);
							shape.Id = (ushort)j;
						}
					}
				}
				else if (tstyle.SelectedTrueTypeFont != null)
				{
					FillFromgrFont(_gcharacters, retVal, tstyle.SelectedTrueTypeFont, progressmeter);
				}
				else if (tstyle.DrawFont != null)
				{
					// Errors loading a candidate file are reported through RaiseGenericError, and
					// the search moves on to the next match.
					var fonts = GetTTFiles();

					string quer = tstyle.DrawFont.FontFamily.Name;

					grTextStyle.asWinCodePage(document.FileProperties.DefaultDrawingCodePage.GetHashCode());

					foreach (var item in fonts)
					{
						if (item.Key.IndexOf(quer, StringComparison.InvariantCultureIgnoreCase) != -1)
						{
							string ttFile = item.Value;

							try
							{
								grFont ttFont = new grFont(ttFile);
								FillFromgrFont(_gcharacters, retVal, ttFont, progressmeter);

								retVal.Ascent = tstyle.Ascent;
								retVal.Descent = tstyle.Descent;

								if (retVal.Shapes.Count > 0)
									break;
							}
							catch (Exception erq)
							{
								document.RaiseGenericError("vdDocument.ExportScript", erq.Message);
							}
						}
					}
				}

				if (retVal.Shapes.Count == 0)
				{
					return null;
				}
				return retVal;
			}

			/// <summary>
			/// Builds glyph outlines through TrueTypeAnalyzer.getShapePoly for every exported code.
			/// Returns null when no code produced a shape, which CreateFonts reports as an
			/// unsupported font file.
			/// </summary>
			private static vdfont TovdFont2(Dictionary<ushort, ushort> _gcharacters, vdDocument document,
				grTextStyle tstyle, Dictionary<string, vdfont> _fonts, MiviTro.Professional.Utilities.ProgressMeter progressmeter)
			{
				vdfont retVal = new vdfont();

				retVal.Ascent = tstyle.Ascent;
				retVal.Descent = tstyle.Descent;

				double y = 0, x = 0;

				if (tstyle.IsSHX)
				{
					retVal.FontType = 0;
				}
				else
				{
					retVal.FontType = 2;
					// Non-SHX outlines are shifted by the style's top-left offset: x minus
					// TopLeftOffsetX, y plus TopLeftOffsetY plus ascent. The bounding box is
					// shifted the same way.
					y = tstyle.TopLeftOffsetY + retVal.Ascent;
					x = tstyle.TopLeftOffsetX;
				}
				{
					double incX;
					double incY;

					double trXMax;
					double trYMax;
					double trYMin;
					double trXMin;

					int lastPenDown = 0;

					for (ushort j = 0; j < 65535; j++)
					{
						progressmeter.Progress();

						if (_gcharacters.ContainsKey(j) == false)
							continue;

						char chrj = (char)j;

						// For SHX styles, a code above 255 is first mapped through
						// StringToCharArray when that gives exactly one character.
						if (retVal.FontType == 0 && chrj > 255)
						{
							var ss = tstyle.StringToCharArray(new string(chrj, 1), false);
							if (ss.Length == 1)
							{
								chrj = ss[0];
							}
						}

						// lastPenDown is passed by reference, so its value carries over from one
						// character to the next.
						vdArray<gPoints> gpnts = MiviTro.Render.TrueTypeAnalyzer.getShapePoly(tstyle, null, chrj, j > 255, 320, out incX, out incY, out trXMin, out trYMin, out trXMax, out trYMax, ref lastPenDown);

						if (gpnts != null && gpnts.Count > 0)
						{
							vdshape shape = new vdshape();

							retVal.Shapes.AddItem(shape);

							foreach (gPoints item in gpnts)
							{
								if (item.Count >= 2)
								{
									// Outlines of non-SHX fonts are closed; SHX strokes stay open.
									if (retVal.FontType != 0)
										item.makeClosed();
									vdshapesegment seg = new vdshapesegment();

									shape.Segments.AddItem(seg);

									foreach (gPoint item1 in item)
									{
										point2d pt = new point2d(item1.x - x, item1.y + y);
										seg.Points.AddItem(pt);
									}
								}
							}
							shape.AdvanceX = incX;
							shape.AdvanceY = incY;
							shape.bb = new Box2d(trXMin - x, trYMin + y, trXMax - x, trYMax + y);

							shape.Id = (ushort)j;
						}
					}
				}
				if (retVal.Shapes.Count == 0)
				{
					return null;
				}
				return retVal;
			}

			/// <summary>
			/// Builds one vdfont for each distinct font key among the styles. A style whose font
			/// yields nothing raises an error and is left out, so a later style with the same key
			/// tries again.
			/// </summary>
			internal static vdArray<vdfont> CreateFonts(Dictionary<ushort, ushort> _gcharacters, vdArray<vdTextstyle> styles,
				MiviTro.Professional.Utilities.ProgressMeter progressmeter, vdDocument document)
			{
				Dictionary<string, vdfont> ret = new Dictionary<string, vdfont>();

				StringArray fontsstr = new StringArray();

				string fonstname = "";

				foreach (var item in styles)
				{
					fonstname = FontNameFromTextStyle(item.GrTextStyle);
					if (!fontsstr.Contains(fonstname, true))
						fontsstr.AddItem(fonstname);
				}

				vdfont fnt = null;

				// The limit of keys × 65535 matches the one Progress call per code made by the
				// builders.
				progressmeter.start("Creating fonts", fontsstr.Count * 65535);
				foreach (var item in styles)
				{
					fonstname = FontNameFromTextStyle(item.GrTextStyle);
					if (!ret.ContainsKey(fonstname))
					{
						fnt = TovdFont2(_gcharacters, document, item.GrTextStyle, ret, progressmeter);
						if (fnt == null)
						{
							document.RaiseGenericError("exporting Font",
								string.Format("TextStyle '{0}' contains unsuported FileName '{1}'. Replace it with a valid one.", item.Name, item.FontFile));
						}
						else
						{
							fnt.Name = fonstname;
							ret.Add(fonstname, fnt);
						}
					}
				}
				progressmeter.stop();

				vdArray<vdfont> retVal = new vdArray<vdfont>();

				foreach (var item in ret)
				{
					retVal.AddItem(item.Value);
				}

				return retVal;
			}
		}

		private static Dictionary<string, string> ttffiles = null;

		/// <summary>
		/// Maps installed TrueType font names to full paths, built once and cached. Files that
		/// IsValidTTTFile rejects are left out.
		/// </summary>
		public static Dictionary<string, string> GetTTFiles()
		{
			lock (lockThreadObj)
			{
				if (ttffiles != null)
					return ttffiles;

				ttffiles = new Dictionary<string, string>();

				foreach (var item in MiviTro.Render.grTextStyle.GetTTFFileNames())
				{
					// With the system folder at "C:\Windows\System32", a file "arial.ttf" resolves
					// to "C:\Windows\Fonts\arial.ttf".
					string fullfile = Path.Combine(Directory.GetParent(Environment.GetFolderPath(Environment.SpecialFolder.System)).FullName, "Fonts") + "\\" + item.Value;

					if (grTextStyle.IsValidTTTFile(fullfile))
						ttffiles.Add(item.Key, fullfile);
				}

				return ttffiles;
			}
		}
	}
}
