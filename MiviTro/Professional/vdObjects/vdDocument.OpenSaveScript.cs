namespace MiviTro.Professional.vdObjects
{
	using System;
	using System.Runtime.CompilerServices;
	using System.IO;
	using System.Linq;
	using System.Runtime.InteropServices;

	using MiviTro.Actions;
	using MiviTro.Geometry;
	using MiviTro.Professional.Constants;
	using MiviTro.Professional.Utilities;
	using MiviTro.Professional.vdCollections;
	using MiviTro.Professional.vdFigures;
	using MiviTro.Professional.vdPrimaries;
	using MiviTro.Professional.UndoRedo;
	using MiviTro.Render;
	using MiviTro.Serialize;
	using System.Windows.Forms;
	using System.Text;
	using ExportScriptFlags = vdDocument.ExportScriptFlags;

	public sealed partial class vdDocument : vdBaseObject, IvdDocument, System.IDisposable, MiviTro.Actions.ISupportObjectSnaps, MiviTro.Render.IDocumentProperties
	{
		/// <summary>
		///  Exports the document to the fileformat preserving the document name .
		/// </summary>
		///<seealso cref="RenderFormats"/>
		public bool ExportToFile(string filename)
		{
			// A null or empty name is reported through RaiseGenericError and returns false without
			// touching any file.
			if (filename==null || filename == "")
			{
				RaiseGenericError("vdDocument.ExportToFile", EMPTYFILENAME);
				return false;
			}
			bool success = false;
			// Native extensions are written through SaveAs. SaveAs sends only non-native names
			// back here, so the two methods never call each other in a loop.
			if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".vdcl") 
                || MiviTro.Serialize.Activator.IsExtensionOf(filename, ".vdml"))
				success = this.SaveAs(filename);
			else
			{
				int cEvl = MiviTro.Serialize.Activator.isevl;
				if (!IsvalidVdrawWebFormat(filename) && testevl(0))
					return false;
				if (!this.TopMostDocumet.IsvalidSaveFormat(filename))
				{
					RaiseGenericError("vdDocument.ExportToFile", UNSUPPORTEDFORMAT);
					return false;
				}
				// An existing file at the target path is handed to BackupFile before anything is
				// written.
				this.TopMostDocumet.BackupFile(filename);

				// The export uses a copy of the active layout's printer, with the file name as the
				// printer name, so the layout's own printer settings stay as they were.
				vdPrint printer = new vdPrint(this.ActiveLayOut.Printer);
				printer.PrinterName = filename;
				printer.isevlchecked = true;
                if (printer.IsFileExport && printer.FilePathNameExist)
                {
                    // Raster and EMF exports always recompute the paper and window below. Other
                    // formats do so only when the PDF flag UsePrinterProperties is clear;
                    // otherwise the copied printer settings are used as they are.
                    bool blockdefs = printer.IsRasterExprot || printer.IsEmfExport;
                    if (blockdefs || (this.FileProperties.PDFExportProperties & vdFileProperties.PDFExportPropertiesFlags.UsePrinterProperties) == 0)
                    {
                        vdRender activeRender = this.ActiveLayOut.Render;
                        // When a viewport is maximized, its render decides the perspective test
                        // instead of the layout render.
                        if (printer.Layout.ActiveViewPort != null && printer.Layout.ActiveViewPort.ViewMaximized
                            )
                            activeRender = printer.Layout.ActiveViewPort.Render;

                        double dRatio = 1.0;
                        bool PrintWindow;
                        printer.Resolution = (int)printer.Layout.Render.DpiY;
                        bool haslandscpape;
                        // HPGL, PDF and SVG are page formats. They get a fixed paper with margins,
                        // while the other formats get a paper sized from ImageSaveSize.
                        PrintWindow = printer.IsHPGLExport || printer.IsPdfExport || printer.IsSvgExport;

                        // Only a perspective view that is printed to an image-like target keeps
                        // what is on screen. Every other case prints the drawing extents.
                        bool Use3Dview = !PrintWindow && !printer.IsEmfExport && !printer.IsSplitLayout && activeRender.IsPerspectiveModeOn;

                        if (Use3Dview)
                        {
                            printer.PrintWindow = printer.GetDisplay();
                        }
                        else
                        {
                            printer.PrintExtents();
                        }

                        // dRatio is width over height of the print window. It stays at 1.0 when
                        // the window is empty, which also avoids a division by zero.
                        if (!printer.PrintWindow.IsEmpty)
                            dRatio = printer.PrintWindow.Width / printer.PrintWindow.Height;
                        if (!PrintWindow)
                        {
                            printer.LandScape = false;
                            printer.PrintAsAPIWhenPossible = !blockdefs || printer.IsEmfExport;

                            printer.margins = new MiviTro.Professional.vdObjects.MARGINS();
                            // The paper is measured in hundredths of an inch, and the longer side
                            // gets ImageSaveSize pixels at the printer resolution. For example,
                            // with ImageSaveSize 1000, resolution 96 and dRatio 2, the width is
                            // (int)(0.5 + 100*1000*2/96) = 2083 and the height is (int)(0.5 +
                            // 100*1000/96) = 1042. The 0.5 rounds to the nearest value.
                            if (dRatio > 1.0)
                            {
                                printer.paperSize = new System.Drawing.Rectangle(0, 0, (int)(0.5 + 100d * this.ImageSaveSize * dRatio / printer.ResolutionPositive), (int)(0.5 + 100d * this.ImageSaveSize / printer.ResolutionPositive));
                            }
                            else
                            {
                                // For a portrait or square window the width gets ImageSaveSize,
                                // and the height grows by 1/dRatio.
                                printer.paperSize = new System.Drawing.Rectangle(0, 0, (int)(0.5 + 100d * this.ImageSaveSize / printer.ResolutionPositive), (int)(0.5 + 100d * (this.ImageSaveSize / dRatio) / printer.ResolutionPositive));
                            }
                        }
                        else
                        {
                            haslandscpape = dRatio > 1;
                            printer.LandScape = haslandscpape;
                            printer.PrintAsAPIWhenPossible = true;
                            printer.margins = new MiviTro.Professional.vdObjects.MARGINS(25, 25, 25, 25);
                            // 827 x 1169 hundredths of an inch is an A4 sheet. LandScape, set just
                            // above, turns it when the window is wider than it is tall.
                            printer.paperSize = new System.Drawing.Rectangle(0, 0, 827, 1169);
                        }

                        // Scaling has to come before centering, because centering uses the scaled
                        // size.
                        printer.PrintScaleToFit();
                        printer.CenterDrawingToPaper();
                    }
                    // The background color flag is switched only for the duration of PrintOut and
                    // then put back, so the shared printer state does not change. Raster exports
                    // keep the drawing background, and other exports use the printer default.
                    bool defaultBC = printer.UseDefaultPrinterBkColor;
                    printer.UseDefaultPrinterBkColor = !printer.IsRasterExprot;
                    success = printer.PrintOut();
                    printer.UseDefaultPrinterBkColor = defaultBC;
                }
				else 
					if (IsvalidVdrawWebFormat(filename))
					{
						string[] exportedFiles;
						success = this.ExportScript(filename, false, null, null, out exportedFiles);
					}
				else
				{
					// When cEvl is positive, text is added before the save handler runs and
					// removed right after. The add and remove calls must stay paired.
					if(cEvl>0 ) AddEvalText(this);
					this.TopMostDocumet.FireSaveUnknownFileName(this, filename, out success);
					if(cEvl>0 )RemoveEvalText(this);

				}
			}
			// IsModified is cleared only on success, so a failed export leaves the document marked
			// as changed.
			if (success)
				this.IsModified = false;


			return success;
		}

		///<summary>
		///Export all images,xrefs and block definitions as files in the given folder.
		///</summary>
        public void ExportDistributionFiles(ref StringArray retFiles, string FolderName, string FileExtension, string version, bool OverwriteExisting)
        {
            ExportDistributionFiles(ref retFiles, FolderName, FileExtension, version, RasterImageType.UNDEFINED, OverwriteExisting);
        }
        ///<summary>
        ///Export all images,xrefs and block definitions as files in the given folder.
        ///</summary>
        public void ExportDistributionFiles(ref StringArray retFiles,string FolderName, string FileExtension,string version, RasterImageType imageformat,bool OverwriteExisting)
		{
			// A relative folder is placed under the root of the document's file path, not under
			// the current directory.
			if (!System.IO.Path.IsPathRooted(FolderName))
			{
				FolderName = System.IO.Path.GetPathRoot(this.FileName) + System.IO.Path.DirectorySeparatorChar +  FolderName;
			}
			DirectoryInfo info = new DirectoryInfo(FolderName);
			if (info == null)
				return;
			if (!info.Exists)
				info.Create();
			FolderName = info.FullName;


			
			string filename="";
			string filetoDel ="";
			string fileDist ="";

			// All path changes below are recorded in one undo group and undone at the end. The
			// document therefore keeps its original file names after the distribution files are
			// written. Undo history is disabled meanwhile, so none of this reaches the user's
			// history.
			bool OldModifiedState = this.IsModified;
			this.UndoHistory.PushEnable(false);
			ModificationHistory mods = new ModificationHistory();
			mods.StoreUndoGroup(true);//Enable final undo group

			foreach (vdImageDef iImage in this.Images)
			{
				if (iImage.Image != null && iImage.Image.IsValid())
				{
					string bmpfilename = iImage.FileName;
					if (bmpfilename == "")
					{
						// An image with no file name gets a name made from the image name, the
						// first 10 characters of a new GUID and ".bmp", so two such images do not
						// collide.
						bmpfilename = iImage.Name + "_" + System.Guid.NewGuid().ToString().Substring(0, 10) + ".bmp";
					}
					fileDist = vdGlobals.GetFileName(bmpfilename);
					fileDist = FolderName + Path.DirectorySeparatorChar + fileDist;
                    TopMostDocumet.BackupFile(fileDist);

					if (OverwriteExisting || (!OverwriteExisting && !vdGlobals.IsFileExist(fileDist)))
					{
						if (!retFiles.Contains(fileDist, true))
						{
							iImage.Image.Save(fileDist, imageformat);
						}
					}
					// When overwriting is off and the target is already in retFiles, the image is
					// saved again under its definition name in the same folder.
					if (!OverwriteExisting && retFiles.Contains(fileDist, true))
					{
						fileDist = FolderName + Path.DirectorySeparatorChar + iImage.Name + Path.GetExtension(fileDist);
						iImage.Image.Save(fileDist, imageformat);
					}
					// The old file name is stored before the change, so the final Undo can restore
					// it.
					mods.Store(iImage, "FileName", iImage.FileName);
					iImage.FileName = vdGlobals.GetFileName(fileDist);
					if (!retFiles.Contains(fileDist, true))
						retFiles.AddItem(fileDist);
				}
			}

			foreach (vdTextstyle iValue in TextStyles)
			{
				// Only SHX text styles refer to font files that need copying. The copy is made
				// only when FindFile resolves the font.
				if (iValue.GrTextStyle.IsSHX)
				{
					string shx;
					if (this.FindFile(iValue.FontFile, out shx))
					{
						fileDist = vdGlobals.GetFileName(iValue.FontFile);
						fileDist = FolderName + Path.DirectorySeparatorChar + fileDist;
						TopMostDocumet.BackupFile(fileDist);
						if (OverwriteExisting || (!OverwriteExisting && !vdGlobals.IsFileExist(fileDist)))
						{
							if (!retFiles.Contains(fileDist, true))
							{
								// The copy is skipped when the source and target are the same
								// path, compared without regard to case.
								if (String.Compare(shx, fileDist, true) != 0)
								{
									try
									{
										// File.Copy overwrites the target. The attributes are
										// reset to Normal so that a read-only source does not
										// leave a read-only copy.
										System.IO.File.Copy(shx, fileDist, true);
										if (System.IO.File.Exists(fileDist))
											System.IO.File.SetAttributes(fileDist, FileAttributes.Normal);
									}
									catch (Exception ex)
									{
										// A failed copy is reported but does not stop the export.
										// The style's path is still rewritten and added to
										// retFiles.
										this.RaiseGenericError("vdDocument.ExportToFile", ex.Message);
									}
								}

							}
						}
						mods.Store(iValue, "FontFile", iValue.FontFile);
						iValue.FontFile = vdGlobals.GetFileName(iValue.FontFile);
						if (!retFiles.Contains(fileDist, true))
							retFiles.AddItem(fileDist);
					}
				}
			}

			foreach (vdBlock iBlock in Blocks)
			{
				if (iBlock.ExternalReference != null)
				{
					// An external reference is pointed at a file of the same base name with the
					// requested extension, in the same folder. The referenced drawing itself is
					// written by the recursive call below.
					string fname = vdGlobals.GetFileNameWithoutExtension(iBlock.ExternalReferencePath) + FileExtension;
					mods.Store(iBlock, "ExternalReferencePath", iBlock.ExternalReferencePath);
					iBlock.ExternalReference.FileName = fname;
					iBlock.ExternalReferencePath = fname;

				}
			}

			foreach (MiviTro.Professional.vdObjects.vdDocument iLayerDoc in this.ExternalReferences)
			{
				// Each external reference document exports into the same folder and shares
				// retFiles, so files already written by one document are not written again by
				// another.
				iLayerDoc.ExportDistributionFiles(ref retFiles, FolderName, FileExtension, version, imageformat, OverwriteExisting);
			}

			// The document is saved under its own base name with FileExtension. The save happens
			// while the rewritten relative paths are in place, so the saved file refers to the
			// copied files.
			this.FindFile(this.FileName, out filename);
			filename = vdGlobals.GetFileNameWithoutExtension(filename);
			filename = FolderName + Path.DirectorySeparatorChar + filename + FileExtension;

			mods.Store( this, "FileName", this.FileName);
			// The version is stored because SaveAs with a version changes it, and the Undo below
			// restores it.
			mods.Store( this, "ExternalFileVersion", this.Version);
			if (OverwriteExisting || (!OverwriteExisting && !vdGlobals.IsFileExist(filename)))
			{
				if (!retFiles.Contains(filename, true))
				{
					if (this.SaveAs(filename, null, version))
						retFiles.AddItem(filename);
				}
			}

			// The undo group must be closed before Undo, so that all stored changes are reverted
			// as one unit.
			mods.StoreUndoGroup(false);//Disable Last final undo group
			mods.Undo();
			this.UndoHistory.PopEnable();
			// IsModified is restored after Undo, because the temporary edits would otherwise leave
			// the document marked as modified.
			this.IsModified = OldModifiedState;

		}

		internal void FireSaveUnknownFileName(object sender, string fileName,out bool success)
		{
			success = false;
			var trgDoc = sender as vdDocument;
			if (trgDoc == null)
				return;
			trgDoc.UndoHistory.PushEnable(false);
			// When no preview image is set, the current render bitmap becomes the preview before
			// an outside handler writes the file.
			System.Drawing.Image im = trgDoc.FileProperties.GetPreviewImage();
			if (im == null&&trgDoc.ActiveLayOut.Render.GraphicsContext!=null)
			{
				im=trgDoc.ActiveLayOut.Render.GraphicsContext.MemoryBitmap;
				trgDoc.FileProperties.SetPreviewImage(im);
			}
			// The OnSaveUnknownFileName event gets the first try. vdOpenSaveValidation is asked
			// only when the event is missing or reports failure.
			if (OnSaveUnknownFileName!=null)
				OnSaveUnknownFileName(sender, fileName, out success);
			if (!success)
			{
				vdOpenSaveValidation.FireSaveUnknownFileName(sender as MiviTro.Professional.vdObjects.vdDocument,
					fileName, 
					out success);
			}

			trgDoc.UndoHistory.PopEnable();
		}
		internal void FireLoadUnknownFileName(object sender, string fileName, out bool success)
		{
			success=false;
			
			vdDocument trgDoc = sender as vdDocument;
			if (trgDoc == null)
				return;
			// The target document is cleared first, because the unknown format is loaded into it
			// rather than merged.
			trgDoc.ClearAll(); //If trgDoc has data so remove them all, because the new drawing will be loaded into trgDoc
			vdDocument.OpenFlagsEnum flag = trgDoc.Openflags;
			// Duplicate handles and table names are repaired during a foreign load. The caller's
			// flags are restored afterwards.
			trgDoc.Openflags |= vdDocument.OpenFlagsEnum.RecoverDublicateHandles;
			trgDoc.Openflags |= vdDocument.OpenFlagsEnum.RecoverTableNames;
			trgDoc.UndoHistory.PushEnable(false);
			string supportPath = trgDoc.SupportPath;
			string _supportPath = this.SupportPath;
			// The loaded file's folder is added to the support paths of both documents, so that
			// files referenced next to it can be found. Both paths are put back after the load,
			// whatever the result.
			trgDoc.SupportPath = trgDoc.SupportPath + ";" + Path.GetDirectoryName(fileName);
			this.SupportPath = this.SupportPath + ";" + Path.GetDirectoryName(fileName);
			
			if (OnLoadUnknownFileName!=null)
				OnLoadUnknownFileName(sender, fileName, out success);
			if(!success)
			{
				vdOpenSaveValidation.FireLoadUnknownFileName(
					sender as MiviTro.Professional.vdObjects.vdDocument,
					fileName, 
					out success);
			}
			trgDoc.SupportPath = supportPath	;
			this.SupportPath=_supportPath;
			trgDoc.UndoHistory.PopEnable();
			
			trgDoc.Openflags = flag;
			// On failure the target is reset to a new empty drawing instead of being left partly
			// cleared.
			if (!success)
				trgDoc.New();
			else
			{
				// After a successful foreign load both documents store doubles with 17 digits.
				this.FileProperties.DoublePrecision= 17;
				trgDoc.FileProperties.DoublePrecision = 17;
			}
		}

		///<summary>
		/// Load the document from the Clipboard
		/// can accept types that can be found in vdDocument.ClipboardVDMLFormat as format
		///</summary>
		public bool LoadFromClipboard()
		{
			bool success = false;
			// Clipboard formats are tried in a fixed order: native bytes, native stream, a single
			// dropped file, a bitmap, then text. The first one that loads successfully wins.
			string[] formats = Clipboard.GetDataObject().GetFormats();
			vdCollections.StringArray clp_Formats = new StringArray();
			foreach (var item in formats)
				clp_Formats.AddItem(item);
			if (!success && clp_Formats.Contains(ClipboardVDMLBytesFormat, true))
			{
				Byte[] clp = (Byte[])Clipboard.GetData(ClipboardVDMLBytesFormat);
				if (clp != null)
				{
					MemoryStream memory = new MemoryStream(clp);
					success = LoadFromMemory(memory);
					memory.Close();
					memory.Dispose();
				}
			}
			if (!success && clp_Formats.Contains(ClipboardVDMLFormat, true))
			{
				// This cast gives null when the data is not a MemoryStream.
				MemoryStream memory = Clipboard.GetData(ClipboardVDMLFormat) as MemoryStream;
				if (memory != null)
				{
					success = LoadFromMemory(memory);
					memory.Close();
					memory.Dispose();
				}
			}
			if (!success && clp_Formats.Contains(DataFormats.FileDrop, true))
			{
				System.Collections.Specialized.StringCollection clp =
													Clipboard.GetFileDropList();
				// A drop list is opened only when it holds exactly one file. Several files leave
				// success false so the next formats are tried.
				if (clp.Count == 1)
				{
					success = Open(clp[0]);
				}
			}
			if (!success && clp_Formats.Contains(DataFormats.Dib, true))
			{
				System.Drawing.Image img = Clipboard.GetImage();
				if (img != null)
				{
					// A bitmap or text replaces the drawing. New() clears it first, and then one
					// entity holding the clipboard content is added.
					New();
					MemoryStream memory = new MemoryStream();
					// The bitmap is converted to BMP bytes and stored inside the image definition,
					// so the image does not depend on any file.
					img.Save(memory, System.Drawing.Imaging.ImageFormat.Bmp);
					ByteArray clp = new ByteArray( memory.ToArray());
					memory.Close();
					memory.Dispose();
					img.Dispose();

					// getUniqueTableName turns the "VDCLIP_6_" prefix into a name that is not
					// already used in the table.
					vdImageDef imdef = this.Images.Add(this.Images.getUniqueTableName("VDCLIP_6_"));
					imdef.InternalSetBytes(clp);

					vdImage cImage = new vdImage();
					// The entity gets the document's defaults before it is added, so its layer,
					// color and similar settings come from this document.
					cImage.SetUnRegisterDocument(this);
					cImage.setDocumentDefaults();
					cImage.ImageDefinition = imdef;
					Model.Entities.AddItem(cImage);
					success = true;
				}
			}
			if (!success && clp_Formats.Contains(DataFormats.Text, true))
			{
				string text = Clipboard.GetText(TextDataFormat.UnicodeText);
				if (text != null)
				{
					New();
					vdTextstyle tStyle = this.TextStyles.Add(this.TextStyles.getUniqueTableName("VDCLIP_6_"));
					vdMText mText = new vdMText();
					mText.SetUnRegisterDocument(this);
					mText.setDocumentDefaults();
					mText.Style = tStyle;
					mText.Height = 0;
					mText.TextString = text;
					Model.Entities.AddItem(mText);

					success = true;
				}
			}
			return success;

		}

		///<summary>
		/// Loads the document from a <see cref="System.IO.Stream">stream</see>
		///</summary>
		///<seealso cref="M:MiviTro.Professional.vdObjects.vdDocument.SetDocument(object)"/> 
		///<seealso cref="System.IO.Stream"/> 
		public bool LoadFromMemory(System.IO.Stream stream)
		{
			return LoadFromMemory(stream, false);
		}

		
		///<summary>
		///Returns the activator of the filename or null if not valid
		///</summary>
		///<param name="fileName">The file Name to examine.</param>
		public static MiviTro.Serialize.Activator GetFileActivator(string fileName)
		{
			// Only the object of the requested type is read from the file, not the whole drawing.
			// The result is null when the file is missing or cannot be read.
			object ret = GetFileObjectType(typeof(MiviTro.Serialize.Activator), fileName);
			return ret as MiviTro.Serialize.Activator;

		}

        ///<summary>
        /// Returns the vdFileProperties of the filename or null if not valid
        ///</summary>
        ///<param name="fileName">The file Name to examine.</param>
        public static vdFileProperties GetFileProperties(string fileName)
        {
            object ret = GetFileObjectType(typeof(vdFileProperties), fileName);
            return ret as vdFileProperties;

        }

        /// <summary>
        /// This returns the last object of exactly the given type found in the file, or null.
        /// Subclasses do not match, because the test compares the types for equality.
        /// </summary>
        internal static object GetFileObjectType(System.Type type, string fileName)
        {
            if (type == null)
                return null;
            string filename = fileName;
            // The file name is resolved to an existing full path first. Nothing is opened when the
            // file is not found.
            if (!vdGlobals.GetExistingFullPathName(
                    fileName,
                    out (filename),
                    "", "", "", 100
                    ))
                return null;

            FileDeSerializer des = null;
            MiviTro.Serialize.Activator actie = vdproActivator.CreateActivator(null);
            try
            {
                if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".vdml"))
                {
                    des = new XMLDeSerializer(filename, actie);
                }
                else
                    if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".vdcl"))
                {
                    des = new GZIPDeSerializer(filename, actie);
                }
                else
                {

                    bool ifc = false;

                    string extension = "";
                    try
                    {
                        extension= MiviTro.Serialize.Activator.GetExtension(filename);
                    }
                    catch { }
                    if (extension == null)
                        extension = "";
                    // A file with no extension is never examined.
                    if (extension == "")
                        return null;
                    // IFC files and the listed foreign or image extensions are not native. They
                    // give no deserializer, so the method returns null for them.
                    ifc = Reflections.IsSupportedIFCExtension(filename);
                    if (!ifc)
                    {
                        string[] SupIfc = new string[] { ".vdf", ".vdi", ".vdp", ".dwg", ".dxf", ".dgn", ".dwf", ".rtf", ".dae", ".stp", ".step", ".obj", ".ply", ".skp", ".stl", ".sat", ".emf", ".wmf", ".bmp", ".gif", ".jpg", ".tif", ".ico", ".png" };
                        foreach (var ifcs in SupIfc)
                        {
                            if (string.Compare(extension, ifcs, true) == 0)
                            { ifc = true; break; }
                        }
                    }

                    // Any other extension is identified by its content. When the first 500 bytes,
                    // read as UTF-8, begin with the native XML header, the file is read as XML;
                    // otherwise it is read as compressed data. Position is reset to 0 so the
                    // deserializer reads from the start.
                    if (!ifc)
                    {
                        Stream str = System.IO.File.OpenRead(filename);
                        byte[] bar13 = new byte[500];
                        str.Read(bar13, 0, 500);
                        string res = System.Text.Encoding.UTF8.GetString(bar13, 0, bar13.Length);
                        str.Position = 0;
                        if (res.StartsWith("<?xml version=\"1.0\" encoding=\"utf-8\"?><Begin><Activator>"))
                            des = new XMLDeSerializer(filename, actie, str);
                        else
                            des = new GZIPDeSerializer(filename, actie, str);
                        str.Close();
                    }
                }
            }
            catch { des = null; }
            if (des == null)
                return null;
            des.SetReturnOnlyObjectOfType(type);
            object res1 = null;
            try
            {
                // When several objects of the type appear, the last one is kept.
                foreach (var item in des.Read())
                    if (item.GetType().Equals(type))
                        res1 = item;
            }
            catch { res1 = null; }
            des.Close();
            // A file that names no Activator object still returns the activator the deserializer
            // used.
            if (res1 == null && type.Equals(typeof(MiviTro.Serialize.Activator)))
                res1 = des.actiVator;
            return res1;

        }

        ///<summary>
        ///Opens a file without modifing the current drawing.
        ///</summary>
        ///<param name="fileName">The file Name to open.</param>
        public bool TryOpen(string fileName)
		{
			// The file is opened into a temporary document and copied in only on success, so this
			// drawing stays unchanged when the open fails. The temporary document takes the
			// top-level open flags and is always disposed.
			vdDocument doc = new vdDocument(true);
			doc.Openflags |= this.TopMostDocumet.Openflags;
			doc.SetDocument(this, false);
			bool success = false;
			try
			{
				success = doc.Open(fileName);
				if (success)
					success = LoadFromMemory(doc.ToStream());
			} catch(Exception ex)
			{
				RaiseGenericError("vdDocument.TryOpen",ex.Message);
				success = false;
			}
			doc.Dispose();
			return success;

		}
		///<summary>
		/// Opens a file or import any supported file in the current drawing.
		///</summary>
		///<param name="fileName">The file Name to open.</param>
		///<returns>True on success otherwise false</returns>
		public bool Open(string fileName)
		{
			bool success = false;
			if (fileName == null || fileName == "")
			{
				RaiseGenericError("vdDocument.Open", EMPTYFILENAME);
				return false;
			}
			string filename = fileName;

			// The format check, the OnBeforeOpen event and the file lookup happen in this order.
			// An unsupported format raises no open event, while a missing file does raise it.
			if (!this.TopMostDocumet.IsvalidOpenFormat(filename))
			{
				RaiseGenericError("vdDocument.Open", UNSUPPORTEDFORMAT);
				return false;
			}

			TopMostDocumet.RaiseOnBeforeOpenDocument(this);

			if (!this.TopMostDocumet.FindFile(fileName, out filename))
			{
				RaiseGenericError("vdDocument.Open", FILENOTFOUND);
				return false;
			}
			// Non-native files are imported into the current drawing and return here, before any
			// state below is frozen.
			if (!(MiviTro.Serialize.Activator.IsExtensionOf(fileName, ".vdcl") || MiviTro.Serialize.Activator.IsExtensionOf(fileName, ".vdml")))
			{
				return ImportFromFile(fileName);
			}
			// The previous file name is kept so that it can be restored when loading fails.
			string last_fileName = mFileName;
			mFileName = fileName;
			bool _disableredraw = this.mDisableRedraw;
			this.mDisableRedraw = true;

			// Actions, modify events, layer locking and undo on both this document and the
			// top-most document are suspended for the load. They are resumed below in the reverse
			// order.
			PushFreezeActionsTrue();
			this.FreezeModifyEvents.Push(true);
			this.LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.EnableAll);
			this.TopMostDocumet.UndoHistory.PushEnable(false);
			this.UndoHistory.PushEnable(false);
			FileDeSerializer des = null;
			try
			{
				if (MiviTro.Serialize.Activator.IsExtensionOf(filename,".vdml"))
				{
				     des = new XMLDeSerializer(   filename , this.Activator);
						success = (deserialize(des));
				}
				else
					if (MiviTro.Serialize.Activator.IsExtensionOf(filename,".vdcl"))
				{
					 des = new GZIPDeSerializer(filename, this.Activator);
						success = (deserialize(des));
				}
				
			}
			catch(Exception ex)
			{
				RaiseGenericError("vdDocument.Deserialize",ex.Message);
				success = false;
			}			
			if (des != null)
				des.Close();

			this.FreezeModifyEvents.Pop();
			this.LockLayerMethodStack.Pop();

			this.UndoHistory.PopEnable();
			this.TopMostDocumet.UndoHistory.PopEnable();
			this.mDisableRedraw = _disableredraw; 
			PopFreezeActions();
			// The document is marked unmodified after every open attempt, including a failed one.
			this.IsModified = false;
			if (success)
			{
				mFileName = fileName;
				// External references are loaded only after the main drawing is complete, and
				// before OnAfterOpen is raised.
				ExternalReferences.LoadAll();
				Document.Model.DisableShowPrinterPaper = true;
				this.TopMostDocumet.RaiseOnAfterOpenDocument(this);
			}
	
			if (!success)
				mFileName = last_fileName;

			return success;
		}
		///<summary>
		/// Exports the Document to a javascript file and returns specific data in an array
		///</summary>
		///<param name="filename">The File Name to export.</param>
		///<seealso cref="vdObjects.vdDocument.ExportScript(string , StringArray , object [] )"/>
		public bool ExportScript(string filename,object lics, object parameters)
		{
		    string[] licensies = null;
		    object[] parar = null;

            // Only one-dimensional arrays are accepted. Empty or blank license strings are trimmed
            // and dropped, and licensies stays null when none remain.
            if (lics is Array)
            {
                var lis = (Array)lics;
                if (lis.Rank == 1)
                {
					var list = new vdCollections.StringArray();
					for (int i = lis.GetLowerBound(0); i <= lis.GetUpperBound(0); i++)
					{
						var str = lis.GetValue(i).ToString().Trim();
						if (str.Length > 0)
							list.AddItem(str);
					}
					if (list.Count > 0)
						licensies = list.ToStringArray();
			    }
            }


            if (parameters is Array)
            {
                var lis = (Array)parameters;
                if (lis.Rank == 1)
                {
                    parar = new object[lis.Length];
                    int j = 0;
                    for (int i = lis.GetLowerBound(0); i <= lis.GetUpperBound(0); i++)
                    {
                        parar[j] = lis.GetValue(i);
                        j++;
                    }
                    // The precision value is parsed from text. A value that fails to parse becomes
                    // 0.
                    if (parar.Length > 1 && parar[1] != null)
                    {
                        UInt32 res;
                        UInt32.TryParse(parar[1].ToString(), out res);
                        parar[1] = res;
                    }
                    if (parar.Length > 2 && parar[2] != null)
                    {
                        // An array of strings is flattened into one char[]. For example,
                        // {"ab","c"} becomes {'a','b','c'}.
                        if (parar[2] is Array)
                        {
                            object[] prs=parar[2] as object[];
                            var list = new vdArray<char>();
                            for (int k = 0; k < prs.Length; k++)
                            {
                                foreach (var chr in ((String)prs[k]).ToCharArray())
                                    list.AddItem(chr);
                            }

                            char[] prsA=new char[list.Count];
                            j=0;
                            foreach (var chr in list)
                            {
                                prsA[j] = chr;
                                j++;
                            }

                            parar[2] = prsA;
                        }
                    }
                }
            }
            return this.ExportScript(filename, licensies, parar);
		}

	    /// <summary>
        /// Exports the Document to a javascript file and returns specific data in an array
        /// </summary>
        /// <param name="filename">The File Name to export.</param>
		///<param name="lics">Licenses to encoded in the javascript file</param>
		///<param name="parameters">Parameters array:<br/>
		/// <list type="number">
		///<item><term>vdPrimariesList</term> a list of entities in the javascript file</item><br/>
		///<item><term>uint</term> decimal presicion </item><br/>
		///<item><term>char[]</term> additional chars to export to the file to ensure that no problems occured with fonts</item><br/>
		///<item><term>bool</term>Ignore text 3D rotation</item><br/>
		///<item><term>string</term>JavaScript context area name</item><br/>
		///<item><term>int</term>Max image size in Bytes</item><br/>
		///<item><term>bool</term>Set the toBMP as base image</item><br/>
		/// </list>
		///</param>
		///<seealso cref="MiviTro.Render.RenderFormats.JavaScriptObjectWiter.SaveSelectedEntities"/>
		///<seealso cref="vdObjects.vdDocument.ExportScript(string, String[], object[])"/>
		public bool ExportScript(string filename, string[] lics, object[] parameters)
		{
		    string[] ExportedFileNames=null;
		    return ExportScript(filename, true, lics, parameters, out ExportedFileNames);
		}
		/// <summary>
		/// Exports the Document to a javascript file and returns specific data in an array
		/// </summary>
		/// <param name="filename">The File Name to export.</param>
		///<param name="ExportExternalReferences">true to export all external referenced drawings and files(images etc).</param>
		///<param name="lics">Licenses to encoded in the javascript file</param>
		///<param name="parameters">Parameters array:<br/>
		/// <list type="number">
		///<item><term>vdPrimariesList</term> a list of entities in the javascript file</item><br/>
		///<item><term>uint</term> decimal presicion </item><br/>
		///<item><term>char[]</term> additional chars to export to the file to ensure that no problems occured with fonts</item><br/>
		///<item><term>bool</term>Ignore text 3D rotation</item><br/>
		///<item><term>string</term>JavaScript context area name</item><br/>
		///<item><term>int</term>Max image size in Bytes</item><br/>
		///<item><term>bool</term>Set the toBMP as base image</item><br/>
		/// </list>
		///</param>
		///<param name="ExportedFileNames">Returns the Names of the exported files</param>
		///<seealso cref="MiviTro.Render.RenderFormats.JavaScriptObjectWiter.SaveSelectedEntities"/>
		///<seealso cref="vdObjects.vdDocument.ExportScript(string, String[], object[])"/>
		public bool ExportScript(string filename,bool ExportExternalReferences, string[] lics, object[] parameters,out String[] ExportedFileNames)
		{
			ExportedFileNames = null;

            try
            {
                var exportlist = (vdPrimariesList)null;
                var DecPrec = (uint)FileProperties.DoublePrecision;
                char[] extra_chars = null;
                var ignoreclgms = true;
                string gr_context_name = null;
                // Images are limited to 552960 bytes unless index 5 holds an Int32.
                int dourcemaxImSize = 552960;
                bool first_tobmp = true;
                var export_script_aFlags = ExportScriptFlags.Default;
                if (parameters != null)
                {
                    if (parameters.Length > 0)
                    {
                        // Each parameter is used only when it has the expected type. Any other
                        // value keeps the default.
                        if (parameters[0] is vdPrimariesList)
                            exportlist = (vdPrimariesList)parameters[0];
                    }
                    if (parameters.Length > 1)
                    {
                        if (parameters[1] is UInt32)
                            DecPrec = (uint)parameters[1];
                    }
                    if (parameters.Length > 2)
                    {
                        if (parameters[2] is char[])
                            extra_chars = (char[])parameters[2];
                    }
                    if (parameters.Length > 3)
                    {
                        if (parameters[3] is bool)
                            ignoreclgms = (bool)parameters[3];
                    }
                    if (parameters.Length > 4)
                    {
                        if (parameters[4] is string)
                            gr_context_name = (string)parameters[4];
                    }
                    if (parameters.Length > 5)
                    {
                        if (parameters[5] is Int32)
                            dourcemaxImSize = (int)parameters[5];
                    }
                    if (filename != null)
                    {
                        if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".js"))
                        {
                            // Index 6 is honored only when the target file ends in ".js".
                            if (parameters.Length > 6)
                            {
                                if (parameters[6] is bool)
                                    first_tobmp = (bool)parameters[6];
                            }
                        }
                    }
                }

                // With a null file name, SaveDrawing returns the script text as the first element
                // instead of writing a file.
                ExportedFileNames = RenderFormats.JavaScriptObjectWiter.SaveDrawing(this, filename, ExportExternalReferences, lics, exportlist, (UInt32)DecPrec, extra_chars, ignoreclgms, gr_context_name, dourcemaxImSize, first_tobmp, export_script_aFlags);
            }
            catch (Exception ex)
            {
                RaiseGenericError("vdDocument.ExportScript", ex.Message);
                return false;
            }
            return true;
		}
		///<summary>
		/// Exports the Document to a script file and returns specific data in an array
		///</summary>
		///<param name="filename">The File Name to export.</param>
        ///<param name="flags">The <see cref="MiviTro.Professional.vdObjects.vdDocument.ExportScriptFlags">flags</see> to export the output data.</param>
        ///<param name="decimalPrecision">Data Decimal Precision</param>
        ///<param name="ExtraUsedChars">Extra used chars in Texts, Dimensions etc</param>
		///<param name="maxImageSize">Maximum Exported Image Size in Bytes</param>
        ///<param name="extraKeepPrimaries">Extra <see cref="MiviTro.Professional.vdCollections.vdPrimariesList">primitiveslist</see> to export</param>
		/// <seealso cref="Render.RenderFormats.JavaScriptObjectReader"/>
		///<seealso cref="vdObjects.vdDocument.ExportScript(string, String[], object[])"/>
		/// <example>
		/// A Use scenario is
		/// <code>
		///var SourceDoc = new MiviTro.Professional.vdObjects.vdDocument();
		///SourceDoc.Open(@"BIG.vdml");
		///var TargetDoc = new MiviTro.Professional.vdObjects.vdDocument();
		///TargetDoc.Open(STARTUP);
		///var text = SourceDoc.ToScriptData(vdDocument.ExportScriptFlags.Default, 17, null, -1, null);
		///TargetDoc.FromScriptData(text);
		///TargetDoc.SaveAs(@"test.vdml");
		///</code>
		///Create the VDML file from the test.vds exported file
		///<code>
        ///var SourceDoc = new MiviTro.Professional.vdObjects.vdDocument();
		///SourceDoc.Open(@"test.vds");
		///SourceDoc.SaveAs(@"test.vdml");
		///</code>
		///<seealso cref="bool ExportScript(string, String[], object[])"/>
		///<seealso cref="bool FromScriptData(string)"/>
		///<seealso cref="string ToScriptData(ExportScriptFlags, uint, char[], int, vdPrimariesList)"/>
		/// </example>
		public bool  ExportScript(string filename, 
            ExportScriptFlags flags, 
			UInt32 decimalPrecision,
			char[] ExtraUsedChars, 
			int maxImageSize ,
			vdPrimariesList extraKeepPrimaries)
		{			
			try
			{
				RenderFormats.JavaScriptObjectWiter.SaveDrawing(this, filename, false, null, extraKeepPrimaries,
					(UInt32)decimalPrecision, ExtraUsedChars, true, null, maxImageSize, true, flags);
			}
			catch (Exception ex)
			{
				RaiseGenericError("vdDocument.ExportScript", ex.Message);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Exports the Document to a script data and returns specific data in an array
		/// </summary>
		/// <param name="flags">Gets or Sets the export flags</param>
		/// <param name="decimalPrecision">Data Decimal Precision</param>
		/// <param name="ExtraUsedChars">Extra used chars in Texts, Dimensions etc</param>
		/// <param name="maxImageSize">Maximum Exported Image Size in Bytes</param>
		/// <param name="extraKeepPrimaries">Extra vdPrimariesList to export</param>
		/// <returns>The vds string Data</returns>
		///<seealso cref="bool FromScriptData(string)"/>
		///<seealso cref="bool ExportScript(string, String[], object[])"/>
		///<seealso cref="bool ExportScript(string, ExportScriptFlags, uint, char[], int, vdPrimariesList)"/>
		///<seealso cref="bool ImportScript(string)"/>
		public string ToScriptData(ExportScriptFlags flags,
            UInt32 decimalPrecision,
            char[] ExtraUsedChars,
            int maxImageSize,
            vdPrimariesList extraKeepPrimaries)
		{
			try
			{
				string []res= RenderFormats.JavaScriptObjectWiter.SaveDrawing(this, null, false, null, extraKeepPrimaries,
					(UInt32)decimalPrecision, ExtraUsedChars, true, null, maxImageSize, true, flags);
				// Element 0 holds the script text. The result is null on error or empty output.
				if (res!=null)
				if (res.Length>0)
					return res[0];
			}
			catch (Exception ex)
			{
				RaiseGenericError("vdDocument.ExportScript", ex.Message);
			}
			return null;

		}
		/// <summary>
		/// Imports the data to the the current document.
		/// </summary>
		/// <param name="data">A string where the script data are contained in.</param>
		///<example>
		///<inheritdoc cref="ExportScript(string, ExportScriptFlags, uint, char[], int, vdPrimariesList)"/>
		///</example>
		///<returns>True on success</returns>
		///<seealso cref="string ToScriptData(ExportScriptFlags, uint, char[], int, vdPrimariesList)"/>
		///<seealso cref="bool ImportScript(string)"/>
		///<seealso cref="bool ImportScriptFromStream(Stream)"/>
		public bool FromScriptData(string data)
		{
			if (data == null)
				return false;
			// The text is written to a memory stream through a StreamWriter, which uses UTF-8 by
			// default.
			System.IO.MemoryStream mem = new System.IO.MemoryStream();
			TextWriter wr = new StreamWriter(mem);
			wr.Write(data);
			wr.Flush();

			bool success = false;
			// Duplicate handles and table names are repaired during the import. The caller's flags
			// are restored whether the import fails or throws.
			vdDocument.OpenFlagsEnum fls = this.Openflags;
			this.Openflags |= vdDocument.OpenFlagsEnum.RecoverDublicateHandles;
			this.Openflags |= vdDocument.OpenFlagsEnum.RecoverTableNames;
			try
			{
				// The current drawing is cleared, so the script replaces it instead of merging
				// into it.
				this.ClearAll();
				success = RenderFormats.JavaScriptObjectReader.ImportVDS(this, mem);
			}
			catch { }
			this.Openflags = fls;
			wr.Close();
			return success;
		}



		/// <summary>
		/// Exports the Document to a script file as a memory stream
		/// </summary>		
		/// <returns>The vds string in MemoryStream form</returns>
		///<seealso cref="bool ImportScriptFromStream(Stream)"/>
		public System.IO.MemoryStream ExportScriptAsMemoryStream()
		{
			System.IO.MemoryStream res = null;
			string[] rem =null;
			if (!this.ExportScript(null, false, null, null, out rem))
				return null;
			string filedata = null;
			if (rem!=null)
				if (rem.Length>0)
					filedata=rem[0];
			if (filedata != null)
			{
				res = new System.IO.MemoryStream();
				TextWriter wr = new StreamWriter(res);
				wr.Write(filedata);
				wr.Flush();
				// The stream is rewound so the caller can read it from the start. The StreamWriter
				// is not closed, because closing it would close the returned stream.
				res.Seek(0, System.IO.SeekOrigin.Begin);
			}
			return res;
		}


		/// <summary>
		/// Imports the script file from a stream of the current document.
		/// </summary>
		/// <param name="stream">A binary stream to load.</param>
		///<returns>True on success</returns>
		///<seealso cref="bool FromScriptData(string)"/>
		///<seealso cref="System.IO.Stream"/>
		///<example>
		///<inheritdoc cref="ExportScriptAsMemoryStream"/>
		///</example>
		///<seealso cref="string ToScriptData(ExportScriptFlags, uint, char[], int, vdPrimariesList)"/>
		///<seealso cref="bool ImportScript(string)"/>
		///<seealso cref="bool ExportScript(string, String[], object[])"/>
		///<seealso cref="bool ExportScript(string, ExportScriptFlags, uint, char[], int, vdPrimariesList)"/>
		public bool ImportScriptFromStream(System.IO.Stream stream)
		{
			bool success = false;
			try
			{
				success = RenderFormats.JavaScriptObjectReader.ImportVDS(this, stream);

				return success;
			}
			catch { }
			return success;
		}	

		/// <summary>
		/// Imports the script file to the current document.
		/// </summary>
		/// <param name="filename">The script or vds file Name to import.</param>
		///<returns>True on success</returns>
		///<example>
		///<inheritdoc cref="ExportScript(string, ExportScriptFlags, uint, char[], int, vdPrimariesList)"/>
		///</example>
		///<seealso cref="bool FromScriptData(string)"/>
		///<seealso cref="string ToScriptData(ExportScriptFlags, uint, char[], int, vdPrimariesList)"/>
		///<seealso cref="bool ImportScriptFromStream(Stream)"/>
		///<seealso cref="bool ExportScript(string, String[], object[])"/>
		///<seealso cref="bool ExportScript(string, ExportScriptFlags, uint, char[], int, vdPrimariesList)"/>

		public bool ImportScript(string filename)
		{
			if (!System.IO.File.Exists(filename))
				return false;
			// The file is opened read-only and other readers are allowed, so the script can be
			// imported while another process has it open.
			System.IO.FileStream strm = new System.IO.FileStream(filename, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read);
			bool success = this.ImportScriptFromStream(strm);
			strm.Close();
			return success;
		}

        /// <summary>
        /// Imports the external commmands(MLIB) to the Drawing's webscript. <see cref=" MiviTro.Professional.vdObjects.vdDocument.ExportScript(string, String[], object[])"/>
        /// </summary>
        /// <param name="filename">External Command file name</param>
		///<returns>True on success</returns>
		///<seealso cref="bool ExportScript(string, String[], object[])"/>
		///<seealso cref="bool ExportScript(string, ExportScriptFlags, uint, char[], int, vdPrimariesList)"/>
		public bool ImportWebScriptCommands(string filename, string lineseparator)
		{
			return webscriptManager.ImportWebScript(filename, lineseparator);
		}

		///<summary>
		/// Saves the Document from the given name and type.
		///</summary>
		///<param name="filename">The filename where the document will be saved</param>
		///<example>
		/// // Creates a new <see cref="MiviTro.Professional.vdObjects.vdDocument">Document</see><br/>
		/// vdDocument doc = new vdDocument();<br/>
		/// // Opens an exsisting .vdml drawing named Drawing1.vdml<br/>
		/// doc.Open("Drawing1.vdml");<br/>
		/// // Draws a red <see cref="MiviTro.Professional.vdFigures.vdCircle">circle</see><br/>
		/// vdCircle circle = new vdCircle();<br/>
		/// circle.SetCenter(new MiviTro.Geometry.Point(10,10));<br/>
		/// circle.Radius = 10;<br/>
		/// circle.Color = 1;<br/>
		/// doc.Model.Entities.AddItem(circle);<br/>
		/// // Save the changes<br/>
		/// doc.SaveAs("Drawing1.vdml");<br/>
		///</example>
		///<returns>True on success,otherwise false.</returns>
		///<seealso cref="vdObjects.vdDocument.SaveAs(string, Image, string)"/>
		public bool SaveAs(string fileName)
		{
			return this.SaveAs(fileName,null);
		}

		///<summary>
		/// Saves the Document from the given name and type.
		///</summary>
		///<param name="fileName">The filename where the document will be saved.</param>
		///<param name="PreviewImage">The Preview Image.</param>
		///<param name="version">The version of save output</param>
		///<returns>True on success,otherwise false.</returns>
		///<seealso cref="vdObjects.vdDocument.SaveAs(string, Image)"/>
		public bool SaveAs(string fileName,System.Drawing.Image PreviewImage,string version)
		{
			// The version is set before saving and restored only when the save fails. After a
			// successful save the document keeps the new version.
			string last_version = this.Version;
			this.Version = version;
			bool success = SaveAs(fileName, PreviewImage);
			if (!success)
				this.Version = last_version;
			return success;
		}


		/// <summary>
		/// Saves the Document from the given name and type
		/// </summary>
		/// <param name="fileName">The filename where the document will be saved</param>
		///<param name="PreviewImage">The Preview Image that will be displayed in windows explroer </param>
		public bool SaveAs(string fileName, System.Drawing.Image PreviewImage)
		{
			if (fileName == null || fileName == "")
			{
				RaiseGenericError("vdDocument.SaveAs", EMPTYFILENAME);
				return false;
			}
			bool success = false;
			System.Drawing.Image img = PreviewImage;
			// When no preview image is given, the current render bitmap is stored as the preview.
			if (img == null && this.ActiveLayOut.Render.GraphicsContext!=null)
				img = this.ActiveLayOut.Render.GraphicsContext.MemoryBitmap;
			if (img != null)
				this.FileProperties.SetPreviewImage(img);
			// Non-native names are exported through ExportToFile, which returns here only for
			// native extensions.
			if (!(MiviTro.Serialize.Activator.IsExtensionOf(fileName, ".vdcl") || MiviTro.Serialize.Activator.IsExtensionOf(fileName, ".vdml")))
				success = ExportToFile(fileName);
			else
			{
				if (!this.TopMostDocumet.IsvalidSaveFormat(fileName))
				{
					RaiseGenericError("vdDocument.SaveAs", UNSUPPORTEDFORMAT);
					return false;
				}
				this.TopMostDocumet.BackupFile(fileName);
				if (MiviTro.Serialize.Activator.IsExtensionOf(fileName, ".vdml"))
				{
					try
					{
						// ".vdml" is written as uncompressed XML (compression 0), and ".vdcl" uses
						// the document's compression method.
						MiviTro.Serialize.XMLSerializer Ser = new MiviTro.Serialize.XMLSerializer(fileName, 0);
						success = serialize(Ser);
						Ser.Close();
						Ser.Dispose();
					}
					catch (Exception ex)
					{
						RaiseGenericError("vdDocument.SaveAs", ex.Message);
						return false;
					}

				}
				else
					if (MiviTro.Serialize.Activator.IsExtensionOf(fileName, ".vdcl"))
				{
					try
					{
						MiviTro.Serialize.XMLSerializer Ser = new MiviTro.Serialize.XMLSerializer(fileName, this.FileProperties.CompressionMethod.GetHashCode());
						success = serialize(Ser);
						Ser.Close();
						Ser.Dispose();
					}
					catch (Exception ex)
					{
						RaiseGenericError("vdDocument.SaveAs", ex.Message);
						return false;
					}

				}
			}
			if (success)
			{
				 System.IO.FileInfo info = new System.IO.FileInfo(fileName);
				 // The stored name is rebuilt from the file's folder and name, so the document
				 // keeps a full path even when a relative name was given.
				 mFileName = info.Directory?.ToString() + new String(Path.DirectorySeparatorChar, 1) + info.Name;
				 this.IsModified = false;
			}
			return success;
		}

		/// <summary>
		/// Provides the stream that will be used for serializing process.
		/// </summary>
		/// <param name="compress">True tou create a compressed file, otherwise false.</param>
		/// <returns>The stream that will be used for serializing process.</returns>
		///<remarks>The invoker must dispose the object after its use</remarks>		
		public System.IO.MemoryStream ToStream(bool compress)
		{
			if (testevl(0))
				return null;
			// Compression code 0 means no compression. The caller must dispose the returned
			// stream, and it is null when serializing fails.
			MiviTro.Serialize.MemorySerializer Ser = new MiviTro.Serialize.MemorySerializer(compress ? this.FileProperties.CompressionMethod.GetHashCode() : 0);
			bool success = serialize(Ser);
			System.IO.MemoryStream ret = null;
			if (success)
			{
				ret = Ser.ToMemoryStream();
			}
			Ser.Close();
			Ser.Dispose();
			return ret;
		}
    }
}
