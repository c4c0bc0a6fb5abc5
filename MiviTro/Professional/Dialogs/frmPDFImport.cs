/*
 * A modal dialog shows a thumbnail of each page of a PDF file and lets the user pick one page. A
 * property grid lets the user edit the scale, rotation and import flags. After an OK result, the
 * page becomes a block in the document and can also be inserted. The static Show entry point
 * checks the file, creates the dialog, calls InitializeForm before showing it, and then reads the
 * selected page and the property object. FillList rebuilds the thumbnails at the width and height
 * set by SetWidthHeightOfPreview, which runs on load and on every track-bar scroll.
 */
namespace MiviTro.Professional.Dialogs
{
  using System;
  using System.IO;
  using System.Windows.Forms;
  using System.ComponentModel;
  using System.Drawing;
  using System.Collections.Generic;

  using MiviTro.Geometry;
  using MiviTro.Professional.vdPrimaries;
  using MiviTro.Professional.vdFigures;
  using MiviTro.Professional.vdObjects;
  using MiviTro.Professional.Utilities;
  using MiviTro.Professional.Components;
  using MiviTro.Professional.Resources;
  using MiviTro.Generics;
  using MiviTro.Serialize;
  using MiviTro.Actions;

  public partial class frmPDFImport : System.Windows.Forms.Form
  {
    public frmPDFImport()
    {
    
      //
      // Required for Windows Form Designer support
      //
      InitializeComponent();
      butImport.Image = ResourcesEx.add;
    }

    /// <summary>
    /// Document that receives the block; it stays null until InitializeForm runs, and while it is
    /// null both Load and Import return without doing anything.
    /// </summary>
    private vdDocument mDoc;
    private string PDFfilename = "";
    /// <summary>
    /// Scale and Rotation live only in this object and are read back by Show. Its import flags are
    /// stored in mDoc's file properties instead.
    /// </summary>
    private DlgPDFImportProperties mDlgPDFImportProperties;

    /// <summary>
    /// Thumbnail size in pixels; it stays zero until SetWidthHeightOfPreview runs, so that call
    /// must come before FillList.
    /// </summary>
    private int PDFPreviewImageWidth = 0;
    private int PDFPreviewImageHeight = 0;

    private void InitializeForm(vdDocument Document, string Filename,bool ShowRotationScale)
    {
      mDoc = Document;
     
      mDlgPDFImportProperties = new DlgPDFImportProperties(mDoc);
      propertyGrid1.SelectedObject = mDlgPDFImportProperties;

      PDFfilename = Filename;

    }

    /// <summary>
    /// Only attaches an empty image list; FillList sets its image size and adds the images.
    /// </summary>
    private void InitializeList()
    {
      ImageList il = new ImageList();
      
      lstPages.LargeImageList = il;
      lstPages.FullRowSelect = true;
      lstPages.HideSelection = false;
    }

    /// <summary>
    /// Rebuilds the list in two passes: first one thumbnail per page, then one item per page whose
    /// ImageIndex equals the page index, so image order must match page order.
    /// </summary>
    private void FillList()
    {
      
      this.lstPages.Columns.Clear();
      this.lstPages.Items.Clear();

      this.lstPages.LargeImageList.Images.Clear();
      this.lstPages.Select();
      // Images added afterwards are stored at this size, so it must be set before the loop.
      this.lstPages.LargeImageList.ImageSize = new System.Drawing.Size(PDFPreviewImageWidth, PDFPreviewImageHeight);
      Bitmap NoPreviewImage = new Bitmap(PDFPreviewImageWidth, PDFPreviewImageHeight);
      int count = GetPDFPages(mDoc, PDFfilename);
      // Zero or a negative page count leaves the list empty and never starts the progress meter.
      if (count < 1) return;
      this.mDoc.MeterProgress.start("Load PDF Pages preview",count);
      for (int i = 0; i < count; i++)
      {
        mDoc.MeterProgress.Progress();
        Bitmap PreviewImage = PDFPageBitmapPreview(this.mDoc, this.PDFfilename, i, PDFPreviewImageWidth, PDFPreviewImageHeight);
        // A page without a preview gets a blank bitmap of the same size, so image indices stay
        // aligned with page numbers.
        if (PreviewImage == null) PreviewImage = NoPreviewImage;
        this.lstPages.LargeImageList.Images.Add(PreviewImage);
      }
      this.mDoc.MeterProgress.stop();
      for (int i = 0; i < count; i++)
      {
        ListViewItem lvitem = new ListViewItem();
        // Label is the one-based page over the total, e.g. the third of five pages reads "3/5".
        lvitem.Text = (i + 1).ToString() + "/" + count.ToString();
        lvitem.ImageIndex = i;
        this.lstPages.Items.Add(lvitem);
      }

      // The first page is preselected so Import works without a click.
      if (count > 0)
      {
        this.lstPages.Items[0].Focused = true;
        this.lstPages.Items[0].Selected = true;

      }
    }

   
    private void frmPDFImport_Load(object sender, System.EventArgs e)
    {
      if (mDoc == null || this.PDFfilename == "")
      return;
      if (!File.Exists(this.PDFfilename))
      return;
      // Size 2 matches the track bar's initial Value of 2.
      SetWidthHeightOfPreview(2);
      InitializeList();
      FillList();
    }


    /// <summary>
    /// Setting DialogResult to OK closes the modal form; Show then relies on at least one selected
    /// index, which this check guarantees.
    /// </summary>
    private void butImport_Click(object sender, System.EventArgs e)
    {
      if (mDoc==null || this.PDFfilename=="")
        return;
      if (!File.Exists(this.PDFfilename))
        return;

      if (this.lstPages.SelectedIndices.Count > 0)
      {
        this.DialogResult = System.Windows.Forms.DialogResult.OK;
      }
      else
      {
        MessageBox.Show(GlobalizedDictionary.Dictionary["Please select a page to import!"]);
      }
    }

    private void butCancel_Click(object sender, System.EventArgs e)
    {
      this.DialogResult = System.Windows.Forms.DialogResult.Cancel;
    }

    /// <summary>
    /// FillList clears the items and the selection, so the selected indices are copied first and
    /// reapplied by position afterwards.
    /// </summary>
    private void trackPreviewSize_Scroll(object sender, System.EventArgs e)
    {
      SetWidthHeightOfPreview(this.trackPreviewSize.Value);
      ListView.SelectedIndexCollection indexes = this.lstPages.SelectedIndices;
      vdArray<int> indexvalues = new vdArray<int>();
      foreach (int index in indexes)
      {
        indexvalues.AddItem(index);
      }
      FillList();
      if(indexvalues.Count>0)
      {
        foreach(int idxs in indexvalues)
        {
          this.lstPages.Items[idxs].Selected = true;
        }
      }
     
    }

    /// <summary>
    /// The mapping runs in reverse: 1 gives the largest thumbnail (181x256) and 3 the smallest
    /// (63x89). Any other value falls back to the same size as 2. Each pair keeps a width-to-height
    /// ratio close to 1:√2.
    /// </summary>
    private void SetWidthHeightOfPreview(int size)
    {
      if (size == 3)
      {
        PDFPreviewImageWidth = 63;
        PDFPreviewImageHeight = 89;
        return;
      }
      if (size == 2)
      {
        PDFPreviewImageWidth = 105;
        PDFPreviewImageHeight = 148;
        return;
      }
      if (size == 1)
      {
        PDFPreviewImageWidth = 181;
        PDFPreviewImageHeight = 256;
        return;
      }
      else
      {
        PDFPreviewImageWidth = 105;
        PDFPreviewImageHeight = 148;
        return;
      }
    }

    public static System.Windows.Forms.DialogResult Show(vdDocument Document, string Filename,bool ShowRotationScale, bool InsertThePage, out string SelectedPageBlockName, out double SelectedScale, out double SelectedRotation)
    {
     
      // Outputs are set before the checks so that an Abort result still returns defined values.
      SelectedPageBlockName = "";
      SelectedRotation = 0.0;
      SelectedScale = 0.0;

      // Abort is returned without showing the dialog when the document is null, the file name is
      // empty, or the file does not exist.
      if (Document == null || Filename == "") return System.Windows.Forms.DialogResult.Abort;
      if (!File.Exists(Filename)) return System.Windows.Forms.DialogResult.Abort;
      // Opens an undo group that the call at the end closes; that closing call is reached after
      // both OK and Cancel results.
      Document.UndoHistory.StoreUndoGroup(true);

      frmPDFImport importDialog = MiviTro.Professional.Dialogs.VdrawDialogs.getDialogRes(typeof(frmPDFImport), Document) as frmPDFImport;
      // Must run before ShowDialog, because the Load handler reads mDoc and PDFfilename.
      importDialog.InitializeForm(Document, Filename,ShowRotationScale);

      importDialog.StartPosition = FormStartPosition.CenterScreen;
      DialogResult res = MiviTro.Professional.Dialogs.VdrawDialogs.ShowDialog(importDialog, Document, Document.ActiveActionControl);

      SelectedPageBlockName = "";
      SelectedRotation = 0.0;
      // After the dialog, scale defaults to 1.0 rather than the 0.0 used before the checks.
      SelectedScale = 1.0;

      if (res == System.Windows.Forms.DialogResult.OK)
      {
        // Failed property reads fall back to rotation 0.0 and scale 1.0.
        try
        {
          SelectedRotation = importDialog.mDlgPDFImportProperties.Rotation;
        }
        catch
        {
          SelectedRotation = 0.0;
        }
        try
        {
          SelectedScale = importDialog.mDlgPDFImportProperties.Scale;
        }
        catch
        {
          SelectedScale = 1.0;
        }

        // The page index is zero-based, but the block name uses a one-based number: page index 2
        // of plan.pdf gives "plan_" + the translated "Page" + "_3". The image definition name
        // below keeps the zero-based index, giving "plan_2".
        int pageindex = importDialog.lstPages.SelectedIndices[0];
        SelectedPageBlockName = vdGlobals.GetFileNameWithoutExtension(importDialog.PDFfilename) + "_" + GlobalizedDictionary.Dictionary["Page"] + "_" + (pageindex + 1).ToString();

        if ((Document.FileProperties.PDFImportProperties & vdFileProperties.PDFImportPropertiesFlags.AsUnderlayImage)!=0)
        {
          vdImageDef imgDef = Document.Images.Add(System.IO.Path.GetFileNameWithoutExtension(importDialog.PDFfilename) + "_" + pageindex.ToString(), importDialog.PDFfilename);
          // ActiveFrame selects the PDF page. White becomes transparent through both the
          // Transparency colour and the transparent display flag.
          imgDef.ActiveFrame = pageindex;
          imgDef.Transparency = Color.White;
          // The image is placed at the origin with scale 1 and rotation 0. The chosen scale and
          // rotation are applied only by the insert command.
          vdImage img = new vdImage(Document, imgDef, new MiviTro.Geometry.gPoint(), 1.0, 0.0);
          img.Display = img.Display | Professional.Constants.VdConstImg.VdImageTransparent;
          // Uses the definition's PDF size when available and 1.0 otherwise.
          img.ImageScale = imgDef.PDFImageSize != null ? imgDef.PDFImageSize.x : 1.0;
          vdBlock block = new vdBlock();
          block.SetUnRegisterDocument(importDialog.mDoc);
          block.Name = SelectedPageBlockName;
          block.Entities.AddItem(img);
          importDialog.mDoc.Blocks.AddItem(block, true);
        }
        else
        {
          // The page is opened into a temporary document with the same import flags and the same
          // progress meter. Its content is copied into a block, and then the temporary component
          // is disposed.
          vdDocumentComponent docComponent = new vdDocumentComponent();
          docComponent.Document.New();
          docComponent.Document.FileProperties.PDFImportProperties = importDialog.mDoc.FileProperties.PDFImportProperties;
          docComponent.Document.InternalSetMeterProgress(Document.MeterProgress); // Internal call only when you need to share a vdDocument
          openpdf(docComponent.Document, importDialog.PDFfilename, pageindex);
          importDialog.mDoc.Blocks.AddFromDocument(SelectedPageBlockName, docComponent.Document, true);
          docComponent.Dispose();
          docComponent = null;
        }


        // If insertion fails, the result becomes Cancel and the name is cleared, but the block
        // already added stays in the document.
        if (InsertThePage)
          if (!Document.CommandAction.CmdInsert(SelectedPageBlockName, null, SelectedScale, SelectedScale, SelectedRotation))
          {
            SelectedPageBlockName = "";
            res = DialogResult.Cancel;
          }
      }
      Document.UndoHistory.StoreUndoGroup(false);
      return res;
    }

    //
    // Summary:
    // Show the dialog Import pdf and insert in the current actived page. returns Ok or Cancel action
    //
    // Parameters:
    //   Document:
    //     vdDocument object that we want to import the pdf and we want to invole the dialog.
    //
    //   Filename:
    //     the filename of pdf file with it's path.
    //
    //   ShowRotationScale:
    //     show the insert rotation and scale properties into the property grid.
    //
    //   InsertThePage:
    //     import and insert the selected page of PDF from the dialog.
    //
    //   SelectedPageBlockName:
    //     returns the inserted block name.
    //
    public static System.Windows.Forms.DialogResult Show(vdDocument Document, string Filename, bool ShowRotationScale, bool InsertThePage, out string SelectedPageBlockName)
    {
      double SelectedScale;
      double SelectedRotation;
      return Show(Document, Filename, ShowRotationScale, InsertThePage, out SelectedPageBlockName, out SelectedScale, out SelectedRotation);
    }

    internal static int GetPDFPages(vdDocument doc, string fname)
    {
      return Reflections.GetPDFPages(doc, fname);
    }

    internal static Bitmap PDFPageBitmapPreview(vdDocument document, string pdffilename, int pageid, int width, int height)
    {
      return Reflections.PDFPageBitmapPreview(document, pdffilename, pageid, width, height);
    }

    /// <summary>
    /// The static default page is swapped in only for the Open call and then restored, so Open
    /// loads the requested page. Returns 0 on success and -1 on failure; Show does not check the
    /// result.
    /// </summary>
    internal static int openpdf(vdDocument document, string filename, int pageindex)
    {
      int cellid = MiviTro.Professional.vdObjects.vdFileProperties.mDefaultPDFPage;
      MiviTro.Professional.vdObjects.vdFileProperties.mDefaultPDFPage = pageindex;
      bool open_done = document.Open(filename);
      MiviTro.Professional.vdObjects.vdFileProperties.mDefaultPDFPage = cellid;
      if (open_done)
      {
        return 0;
      }

      return -1;
    }



    /// <summary>
    /// A double-click follows the same path as the Import button, using the selection the click
    /// produced.
    /// </summary>
    private void lstPages_MouseDoubleClick(object sender, System.Windows.Forms.MouseEventArgs e)
    {
      this.butImport_Click(this, new System.EventArgs());
    }
  }

  /// <summary>
  /// Object shown in the property grid. Scale and Rotation are kept in local fields, while
  /// ImportFlags and the unit properties read and write the document directly.
  /// </summary>
  internal class DlgPDFImportProperties : IPDFImportProperties, MiviTro.Geometry.IUnits
  {
    vdDocument mDocument;
    public DlgPDFImportProperties(vdDocument document)
    {
      mDocument = document;
    }

    double mRotation = 0.0;
    double mScale = 1.0;

    [TypeConverter(typeof(MiviTro.Geometry.DoubleLinearConverterDecimalDefault)),
      GlobalizedCategory("Misc"),
      GlobalizedDisplayName("Scale"),
      GlobalizedDescription("Get/Set the Scale  of the inserted pdf page.")]
    public double Scale
    {
      get
      {
        return mScale;
      }
      set
      {
        mScale = value;
      }
    }

    [TypeConverter(typeof(MiviTro.Geometry.DoubleAngularConverter)),
     GlobalizedCategory("Misc"),
     GlobalizedDisplayName("Rotation"),
     GlobalizedDescription("Get/Set the rotation in current vdDocument aunits of the inserted pdf page.")]
    public double Rotation
    {
      get
      {
        return mRotation;
      }
      set
      {
        mRotation = value;
      }
    }

    /// <summary>
    /// Edits go straight into the document's file properties, so they persist even when the dialog
    /// is cancelled. Show reads them from there and copies them to the temporary document.
    /// </summary>
    [GlobalizedCategory("Misc"),
    GlobalizedDisplayName("ImportFlags"),
    GlobalizedDescription("Get/Set the PDF import properties used when opening a PDF file.")]
    public vdFileProperties.PDFImportPropertiesFlags ImportFlags
    {
      get
      {
        return this.mDocument.FileProperties.PDFImportProperties;
      }
      set
      {
        this.mDocument.FileProperties.PDFImportProperties = value;
      }
    }

    /// <summary>
    /// Hidden from the grid; it exposes the document's linear units through IUnits.
    /// </summary>
    [Browsable(false)]
    public LUnits lunits
    {
      get
      {
        return this.mDocument.lunits;
      }
      set
      {
        this.mDocument.lunits = value;
      }
    }

    /// <summary>
    /// Hidden from the grid; it exposes the document's angular units through IUnits, the units the
    /// Rotation description refers to.
    /// </summary>
    [Browsable(false)]
    public AUnits aunits
    {
      get
      {
        return this.mDocument.aunits;
      }
      set
      {
        this.mDocument.aunits = value;
      }
    }

  }
}
