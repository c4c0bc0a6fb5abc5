using System;
using System.IO;
using System.Windows.Forms;
using MiviTro.Serialize;
using MiviTro.Professional.Utilities;
using System.Security.Permissions;
using MiviTro.Professional.Dialogs;
using System.Globalization;
using MiviTro.Geometry;
using System.Drawing;

namespace MiviTro.Professional.vdObjects
{
	/// <summary>
	/// Internal class used to display Open - Save Dialog boxes
	/// </summary>
	internal class vdOpenSaveDialog
	{
		private vdDocument mDocument;
		public vdOpenSaveDialog(vdDocument document)
		{
			mDocument = document;
		}

		/// <summary>
		/// returns the "Open File" dialog box "filter" string.
		/// </summary>
		public static string GetOpenDialogFilter()
		{
			string filter = "";
			bool valid = vdOpenSaveValidation.vdxFcnv_ConversionUtilities_Validate("Validate");

			string filespattern_prefix = "*.vdml; *.vdcl; *.vds; *.vdf; *.vdi; *.vdp; *.dxf; *.skp; *.stl; *.sat; *.emf; *.wmf";
			if (valid)
			{
				// When licensed converters are present, non-Windows platforms get a list without
				// the VDF, VDI, VDP, SketchUp, EMF and WMF patterns.
				if (!WinMessages.Kernel32.IsWindowsPlatform)
					filespattern_prefix = "*.vdml;*.vdcl;*.vds;*.dwg;*.dxf;*.dgn;*.dwf;*.dae;*.stp;*.step;*.obj;*.ply;*.pdf;*.rtf;*.stl;*.sat";
				else
					filespattern_prefix = "*.vdml;*.vdcl;*.vds;*.vdf;*.vdi;*.vdp;*.dwg;*.dxf;*.dgn;*.dwf;*.dae;*.stp;*.step;*.obj;*.ply;*.skp;*.pdf;*.rtf;*.stl;*.sat;*.emf;*.wmf";
			}
			// VDI and VDP need both VDI support and Windows. The ".vdi" pattern is removed from
			// the combined list and the separate VDI/VDP entries are skipped in that case.
			bool isSupported = vdOpenSaveValidation.IsVDISupported && WinMessages.Kernel32.IsWindowsPlatform;
			if (!isSupported)
				filespattern_prefix = filespattern_prefix.Replace("*.vdi;", "");

			// Index 0 holds the IFC filter description and index 1 holds its file pattern. The
			// pattern also joins the combined "All Drawing Files" list.
			string[] ifcdesc = Utilities.Reflections.IFCDefaultOpenDialogFilter();
			if (ifcdesc != null)
			{
				filespattern_prefix += ";" + ifcdesc[1];
			}

			if (OpenLas.Native.isValid)
				filespattern_prefix += ";*.las;*.laz";
			// The first entry is the combined pattern, so FilterIndex 1 shows every readable
			// format.
			filter = string.Format("All Drawing Files ({0})|{0};", filespattern_prefix);
			filter += "|VDML Document (*.vdml)|*.vdml";
			filter += "|vdcl Document (*.vdcl)|*.vdcl";
			filter += "|MiviTro Web Script (*.vds)|*.vds";
			filter += "|MiviTro Files (*.vdf)|*.vdf";
			if (isSupported)
			{
				filter += "|MiviTroI Files (*.vdi)|*.vdi";
				filter += "|MiviTro Project Files (*.vdp)|*.vdp";
			}
			if (valid)
				filter += "|MiviTro Files (*.dwg)|*.dwg";
			filter += "|MiviTro Files (*.dxf)|*.dxf";
			if (valid)
				filter += "|MiviTro Files (*.dgn)|*.dgn";

			#region IFC

			if (ifcdesc != null)
			{
				filter += "|" + ifcdesc[0];
				filter += "|" + ifcdesc[1];
			}
			#endregion

			if (valid)
				filter += "|MiviTro Files (*.dwf)|*.dwf";
			if (valid)
				filter += "|MiviTro Files (*.dae)|*.dae";
			if (valid)
				filter += "|MiviTro Files (*.stp;*.step)|*.stp;*.step";
			filter += "|MiviTro Files (*.obj)|*.obj";
			filter+="|MiviTro Files (*.ply)|*.ply";
			if (WinMessages.Kernel32.IsWindowsPlatform)
				filter += "|SketchUp (*.skp)|*.skp";
			if (valid)
				filter += "|MiviTro Files (*.pdf)|*.pdf";
			if (valid)
				filter += "|Rich Text Format (*.rtf)|*.rtf";
			if (valid)
				filter += "|SAT Files (*.sat)|*.sat";
			
			filter += "|STL Files (*.stl)|*.stl";
			if (OpenLas.Native.isValid)
				filter += "|LAS Files (*.las;*.laz)|*.las;*.laz";
			
			filter += "|EMF Files (*.emf)|*.emf";
			filter += "|WMF Files (*.wmf)|*.wmf";
			filter += "|Images(*.bmp;*.gif;*.jpg;*.tif;*.ico;*.png)|*.bmp;*.gif;*.jpg;*.tif;*.ico;*.png";
			// The list ends with "||", matching the terminator added in GetOpenFileName.
			filter += "|All Files(*.*)|*.*||";
			return filter;
		}

		/// <summary>
		/// returns the "Save File" dialog box "filter" string.
		/// </summary>
		public static string GetSaveDialogFilter()
		{
			bool isSupported = vdOpenSaveValidation.IsVDISupported && WinMessages.Kernel32.IsWindowsPlatform;
			string filter;
			string miprefix = "";
			

			bool valid = vdOpenSaveValidation.vdxFcnv_ConversionUtilities_Validate("Validate");

			#region  set filter

			filter = "";
			filter += "VDML (*.vdml)|*.vdml|";
			// Every filter entry appends one matching "?TOKEN" to miprefix, in the same order. The
			// position of a token must equal the 1-based FilterIndex of its entry, so add or
			// remove entries only in pairs.
			miprefix += "?VDML";
			filter += "vdcl (*.vdcl)|*.vdcl|";
			miprefix += "?VDCL";
			filter += "MiviTro Web Script (*.vds)|*.vds|";
			miprefix += "?VDS";
			filter += "VDF (*.vdf)|*.vdf|";
			miprefix += "?VDF";
			if (isSupported)
			{
				filter += "VDI (*.vdi)|*.vdi|";
				miprefix += "?VDI";
			}

            filter += "DXF 2013 (*.dxf)|*.dxf|";
			miprefix += "?DXF2013";
			filter += "DXF 2010 (*.dxf)|*.dxf|";
			miprefix += "?DXF2010";
			filter += "DXF 2004 (*.dxf)|*.dxf|";
			miprefix += "?DXF2004";
			filter += "DXF 2000 (*.dxf)|*.dxf|";
			miprefix += "?DXF2000";
			filter += "DXF 12 (*.dxf)|*.dxf|";
			miprefix += "?DXF12";
			if (valid)
			{
                filter += "DWG 2018 (*.dwg)|*.dwg|";
                // The DWG entries report "DXF…" version tokens, so the chosen version string alone
                // does not tell DWG from DXF. The file extension does.
                miprefix += "?DXF2018";
                filter += "DWG 2013 (*.dwg)|*.dwg|";
				miprefix += "?DXF2013";
				filter += "DWG 2010 (*.dwg)|*.dwg|";
				miprefix += "?DXF2010";
				filter += "DWG 2007 (*.dwg)|*.dwg|";
				miprefix += "?DXF2007";
				filter += "DWG 2004 (*.dwg)|*.dwg|";
				miprefix += "?DXF2004";
				filter += "DWG 2000 (*.dwg)|*.dwg|";
				miprefix += "?DXF2000";
				filter += "DWG 12 (*.dwg)|*.dwg|";
				miprefix += "?DXF12";
				filter += "DGN 8 (*.dgn)|*.dgn|";
				miprefix += "?DGN8";
			}

			string miprefix2 = null;
			string iFCfilepattern = Utilities.Reflections.IFCDefaultSaveDialogFilter(out miprefix2);
			if (iFCfilepattern != null)
			{
				filter += iFCfilepattern;
				// The IFC pattern and its tokens come as a matched pair and must be appended
				// together. Otherwise every later entry's index shifts against its token.
				miprefix += miprefix2;
			}

			if (WinMessages.Kernel32.IsWindowsPlatform)
			{
				filter += "SketchUp (*.skp)|*.skp|"; miprefix += "?SKP";
			}
			filter += "STL (*.stl)|*.stl|";
			miprefix += "?STL";

			filter += "WMF (*.wmf)|*.wmf|";
			miprefix += "?WMF";

			filter += "EMF (*.emf)|*.emf|";
			miprefix += "?EMF";

			filter += "BMP (*.bmp)|*.bmp|";
			miprefix += "?BMP";
			filter += "GIF (*.gif)|*.gif|";
			miprefix += "?GIF";
			filter += "JPG (*.jpg)|*.jpg|";
			miprefix += "?JPG";
			filter += "TIF (*.tif)|*.tif|";
			miprefix += "?TIF";
			filter += "PNG (*.png)|*.png|";
			miprefix += "?PNG";
			filter += "ICO (*.ico)|*.ico|";
			miprefix += "?ICO";
			filter += "SVG (*.svg)|*.svg|";
			miprefix += "?SVG";
			if (valid)
			{
				filter += "DWF (*.dwf)|*.dwf|";
				miprefix += "?DWF";
				filter += "DWF 3d (*.dwf)|*.dwf|";
				miprefix += "?DWF3d";
			}
			if (valid)
			{
				filter += "DAE (*.dae)|*.dae|";
				miprefix += "?DAE";
			}

			filter += "OBJ (*.obj)|*.obj|";
			miprefix += "?OBJ";

			filter += "PLY (*.ply)|*.ply|";
			miprefix += "?PLY";

			filter += "PDF (*.pdf)|*.pdf|";
			miprefix += "?PDF";

			// HP-GL files use the "HPG" extension, and the same text serves as the version token.
			string extHPgL = "HPG";
			filter += string.Format("{0} (*.{1})|*.{1}|", "HP-GL", extHPgL);
			miprefix += string.Format("?{0}", extHPgL);

			// This adds an empty pair after the last entry's trailing '|', and then the
			// '?'-separated version tokens follow. The save methods cut the filter at the first
			// '?' before handing it to the dialog.
			filter += "|";
			filter += miprefix;

			#endregion

			return filter;
		}

		private string GetOpenDlgFilterFormats()
		{
			string filter = GetOpenDialogFilter();
			return mDocument.RaiseOnGetOpenFileFilterFormat(filter);
		}

		private string GetOpenDlgFilterRasterFormats()
		{
			// The combined entry comes first, so FilterIndex 1 covers every listed raster,
			// metafile and PDF type.
			string filter = "All Images(*.bmp;*.gif;*.jpg;*.tif;*.ico;*.png;*.emf;*.wmf;*.pdf)|*.bmp;*.gif;*.jpg;*.tif;*.ico;*.png;*.emf;*.wmf;*.pdf";
			filter += "|Bitmaps (*.bmp)|*.bmp";
			filter += "|GIF Files (*.gif)|*.gif";
			filter += "|JPEG Files (*.jpg)|*.jpg";
			filter += "|TIFF Files (*.tif)|*.tif";
			filter += "|ICO Files (*.ico)|*.ico";
			filter += "|PNG Files (*.png)|*.png";
			filter += "|Window Meta Files (*.emf;*.wmf)|*.emf;*.wmf";
			filter += "|PDF (*.pdf)|*.pdf";
			filter += "||";
			return filter;
		}

		private string GetSaveDlgFilterFormats()
		{
			string filter = GetSaveDialogFilter();
			return mDocument.RaiseOnGetSaveFileFilterFormat(filter);
		}

		private int GetSaveDefaultFilterIndex(string filter, string FileName)
		{
			int i = 0;
			// A result of -1 means no match or no usable name. Callers treat any value <= 0 as
			// "not found".
			if (FileName == null || FileName == "") return -1;
			if (!Path.HasExtension(FileName)) return -1;
			string ext = MiviTro.Serialize.Activator.GetExtension(FileName);
			ext = ext.ToUpper(CultureInfo.InvariantCulture);
			string[] filteres = filter.ToUpper(CultureInfo.InvariantCulture).Split('|');
			// This steps by two so that only the description half of each "description|pattern"
			// pair is tested, and i counts pairs. The result is the 1-based index WinForms
			// expects. The first description containing the extension wins, so a ".dxf" name
			// selects the first DXF entry, "DXF 2013".
			for (int j = 0; j < filteres.Length; j++, j++)
			{
				if (filteres[j].IndexOf(ext) != -1) return i + 1;
				i++;
			}
			return -1;
		}


		/// <summary>
		/// Returns true if the filename has valid mivitro format.
		/// </summary>
		public bool IsvalidSaveFormat(string filename)
		{
			string filter = GetSaveDlgFilterFormats();
			// Only a name whose extension appears in some save-filter description is accepted.
			// This includes filters altered by the document's save-filter event.
			if (GetSaveDefaultFilterIndex(filter, filename) <= 0) return false;
			return true;
		}

		/// <summary>
		/// Show the documents "GetOpenFileName" dialog box and returns the filename opened.
		/// </summary>
		/// <param name="control">[in] Control that owns the window to display the current dialog box.</param>
		/// <param name="DefExt">[in] Initial filter index of the dialog box.</param>
		/// <param name="FileName">[in] Intial Filename (you may specify the extension)</param> 
		/// <param name="MultiSelect">[in] Set the "MultiSelected Files" property of the OpenFileDialog.</param>
		/// <param name="mfilter">[in] Specify the wild cards and filters to be displayed in the "File name" and "File of type" combo boxes.
		///  eg "vdf (*.vdf)  |*.vdf"
		///</param>
		/// <returns></returns>
		[UIPermission(SecurityAction.Demand, Window = UIPermissionWindow.AllWindows)]
		public object GetOpenFileName(System.Windows.Forms.Control control, short DefExt, string FileName, short MultiSelect, string mfilter)
		{
			string filter = "";
			// Only an empty string selects the built-in list. Any other value is used as given.
			if (mfilter == "")
				filter = GetOpenDlgFilterFormats();
			else
				filter = mfilter;
			// Trimming and re-adding "||" leaves exactly one terminator whether the filter came
			// from the builder, the event handler or the caller.
			filter = filter.TrimEnd('|');
			filter += "||";
			OpenFileDialog dlg = new OpenFileDialog();
			dlg.Filter = filter;
			dlg.FilterIndex = DefExt;
			dlg.FileName = FileName;
			DialogResult result = DialogResult.OK;
			dlg.ShowReadOnly = false;
			dlg.Multiselect = (MultiSelect == 1);
			bool isPreViewDialog = true;
			// The preview dialog is used only on a real Windows NT platform. Elsewhere the plain
			// dialog is shown through VdrawDialogs.
			if (Environment.OSVersion.Platform != PlatformID.Win32NT || !WinMessages.Kernel32.IsWindowsPlatform) //this is no WINDOWS dialog.
				isPreViewDialog = false;
			if (isPreViewDialog)
			{
				OpenPreviewDialog d = new OpenPreviewDialog();
				d.SelectionChanged += new OpenPreviewDialog.SelectionChangedHandler(dlg_SelectionChanged);
				result = d.ShowDialogExt(dlg, control);
			}
			else
				result = VdrawDialogs.ShowDialog(dlg, mDocument, control);

			if (result == DialogResult.OK)
			{
				// This returns a single string for one file and a string array for several files.
				// It returns null on cancel or when nothing was chosen, so callers must test the
				// type.
				string[] fnames = dlg.FileNames;
				if (fnames.Length == 0) return null;
				if (fnames.Length == 1) return fnames[0];
				return fnames;
			}
			return null;
		}
		
		/// <summary>
		/// A preview is looked up first from the document and then from the application's event
		/// handler.
		/// </summary>
		private void dlg_SelectionChanged(OpenPreviewDialog.OpenPreviewDialogEventArgs args)
		{
			Image img = null;
			try
			{
				img = mDocument.GetFileImagePreview(args.FilePath);
				if (img == null)
					img = mDocument.RaiseOnGetFileImagePreview(args.FilePath);
			}
			catch
			{
				img = null;
			}
			args.SetImagePreview(img);
		}

		/// <summary>
		/// Show the documents "GetOpenImageFile" dialog box and returns the filename opened.
		/// </summary>
		/// <param name="control">[in] Control that owns the window to display the current dialog box.</param>
		///<returns></returns>
		[UIPermission(SecurityAction.Demand, Window = UIPermissionWindow.AllWindows)]
		public string GetOpenImageFile(System.Windows.Forms.Control control)
		{
			string filter = GetOpenDlgFilterRasterFormats();

			OpenFileDialog dlg = new OpenFileDialog();
			dlg.Filter = filter;
			dlg.FilterIndex = 1;

			DialogResult result = DialogResult.OK;
			dlg.ShowReadOnly = false;
			bool isPreViewDialog = true;
			if (Environment.OSVersion.Platform != PlatformID.Win32NT || !WinMessages.Kernel32.IsWindowsPlatform) //this is no WINDOWS dialog.
				isPreViewDialog = false;
			if (isPreViewDialog)
			{
				OpenPreviewDialog d = new OpenPreviewDialog();
				d.SelectionChanged += new OpenPreviewDialog.SelectionChangedHandler(dlg_SelectionChanged);
				result = d.ShowDialogExt(dlg, control);
			}
			else
				result = VdrawDialogs.ShowDialog(dlg, mDocument, control);

			if (result == DialogResult.OK)
				return dlg.FileName;
			return null;
		}

		/// <summary>
		/// Displays a save dialog box for image files and returns the selected filename.
		/// </summary>
		/// <param name="control">[in] Control that owns the window to display the current dialog box.</param>
		/// <param name="defaultFileName">[in] default FileName</param>
		///<param name="version">Out parameter, contains the format version</param>
		///<returns>The filename selected from the user</returns>
		[UIPermission(SecurityAction.Demand, Window = UIPermissionWindow.AllWindows)]
		public string GetSaveImageDialog(System.Windows.Forms.Control control, string defaultFileName, out string version)
		{
			version = "";
			SaveFileDialog dlg = new SaveFileDialog();

			string filter = GetOpenDlgFilterRasterFormats();

			int index = filter.IndexOf('?');
			if (index > 0)
				dlg.Filter = filter.Substring(0, index);
			else
				dlg.Filter = filter;


			// An empty default name becomes "MiviTro". A null name leaves the dialog's own
			// defaults.
			if (defaultFileName == "")
				defaultFileName = "MiviTro";
			if (defaultFileName != null && defaultFileName != "")
			{
                // Only the bare name and folder are set. The extension follows from the
                // preselected filter.
                dlg.FileName = vdGlobals.GetFileNameWithoutExtension(defaultFileName);
                dlg.InitialDirectory = vdGlobals.GetDirectoryName(defaultFileName);
				int fileindex = GetSaveDefaultFilterIndex(filter, defaultFileName);
				// Here a miss falls back to 0, whereas GetSaveFileName falls back to 1.
				if (fileindex <= 0) fileindex = 0;
				dlg.FilterIndex = fileindex;
			}

			// This puts the working directory back after the dialog closes, so choosing a folder
			// does not change later relative paths.
			dlg.RestoreDirectory = true;
			if (VdrawDialogs.ShowDialog(dlg, mDocument, control) != DialogResult.OK) return null;
			string[] versions = filter.Split('?');
			if (dlg.FilterIndex > 0 && dlg.FilterIndex < versions.Length)
				version = versions[dlg.FilterIndex].Trim();
			return dlg.FileName;
		}

		/// <summary>
		/// Displays the documents "GetSaveFileName" dialog box and returns the filename opened.
		/// </summary>
		/// <param name="control">[in] Control that owns the window to display the current dialog box.</param>
		/// <param name="defaultFileName">[in] default FileName</param>
		///<param name="version">Out parameter, contains the format version (eg DWG12,DXF2007)</param>
		///<returns>The filename selected from the user</returns>
		[UIPermission(SecurityAction.Demand, Window = UIPermissionWindow.AllWindows)]
		public string GetSaveFileName(System.Windows.Forms.Control control, string defaultFileName, out string version)
		{
			version = "";
			SaveFileDialog dlg = new SaveFileDialog();

			string filter = GetSaveDlgFilterFormats();

			int index = filter.IndexOf('?');
			if (index > 0)
				dlg.Filter = filter.Substring(0, index);
			else
				dlg.Filter = filter;


			if (defaultFileName == "")
				defaultFileName = "MiviTro";
			if (defaultFileName != null && defaultFileName != "")
			{
                dlg.FileName = vdGlobals.GetFileNameWithoutExtension(defaultFileName);
                dlg.InitialDirectory = vdGlobals.GetDirectoryName(defaultFileName);
				int fileindex = GetSaveDefaultFilterIndex(filter, defaultFileName);
				// If the default name's extension is unknown, the dialog preselects the first
				// entry, VDML.
				if (fileindex <= 0) fileindex = 1;
				dlg.FilterIndex = fileindex;
			}

			dlg.RestoreDirectory = true;
			if (VdrawDialogs.ShowDialog(dlg, mDocument, control) != DialogResult.OK) return null;
			string[] versions = filter.Split('?');
			// versions[0] is the whole filter text before the first '?', so the 1-based
			// FilterIndex maps straight onto the token list. For example, FilterIndex 1 gives
			// "VDML" and FilterIndex 6 gives "DXF2013" when VDI is listed.
			if (dlg.FilterIndex > 0 && dlg.FilterIndex < versions.Length)
				version = versions[dlg.FilterIndex].Trim();
			return dlg.FileName;
		}

	}
}
