using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using System.Xml;
using System.Runtime.InteropServices;
using System.Xml.Serialization;
using System.Windows.Forms.Design;
using System.Security.Cryptography.X509Certificates;
using System.Drawing.Imaging;

using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    #region IvdDocument
    /// <summary>
    /// This Guid is the COM identity of the document interface, so it must stay the same for
    /// clients compiled against it. Members are listed in declaration order, so appending new
    /// members at the end, rather than inserting them, keeps the order of the existing members
    /// unchanged.
    /// </summary>
    [Guid("35684147-FEB3-4DCE-90AF-9198D9D81094")]
    [ComVisible(true)]
    public interface IvdDocument
    {
        /// <summary>
        /// Returns the model layout.
        /// </summary>
        MiviTro.Professional.vdPrimaries.vdLayout ActionLayout { get;}

        /// <summary>
        /// Property to set or get the active dimension style.
        /// </summary>
        /// <example>
        ///	The following code sets the text height of all new dimensions.
        ///	<code>
        /// vdDimstyle dimstyle = doc.ActiveDimStyle;
        /// dimstyle.TextHeight=3;			    
        /// </code>
        /// </example>
        MiviTro.Professional.vdPrimaries.vdDimstyle ActiveDimStyle { get; set; }

        /// <summary>
        /// The Hatch fill style.
        /// </summary>
        vdHatchProperties ActiveHatchProperties { get; set; }

        /// <summary>
        /// Specifies the current 3D thickness. A non-zero value results in the creation of the object as a 3D object.
        /// </summary>
        double ActiveThickness { get; set; }

        /// <summary>
        /// Specifies the current layer. 
        /// </summary>
        MiviTro.Professional.vdPrimaries.vdLayer ActiveLayer { get; set; }

        /// <summary>
        ///  Sets or gets the layout that is currently selected. 
        /// </summary>
        MiviTro.Professional.vdPrimaries.vdLayout ActiveLayOut { get; set; }

        /// <summary>
        /// Specifies new object's ltype for future entities. 
        /// </summary>
        /// <example>
        ///	The following code sets the line type of all new objects.
        ///	<code>
        /// doc.ActiveLineType=doc.LineTypes["MyLineType"];
        /// </code>
        /// </example>
        MiviTro.Professional.vdPrimaries.vdLineType ActiveLineType { get; set; }

        /// <summary>
        /// Specifies new objects lineweight object for all future entities. 
        /// </summary>
        /// <example>
        ///	The following code sets the line weight of all new objects.
        ///	<code>
        /// doc.ActiveLineWeight=VdConstLineWeight.Line_Weight_100;
        /// </code>
        /// </example>
        MiviTro.Professional.Constants.VdConstLineWeight ActiveLineWeight { get; set; }

        /// <summary>
        /// Specifies new objects colors object for all future entities. 
        /// </summary>
        /// <example>
        ///	The following code sets the color of all new objects.
        ///	<code>
        /// doc.ActivePenColor=new vdColor(Color.Red);
        /// </code>
        /// </example>
        vdColor ActivePenColor { get; set; }

        /// <summary>
        /// Specifies the current pen width for new objects. A non-zero value results in the creation of the object as  width polyline (Only for LW-Polylines). 
        /// </summary>
        double ActivePenWidth { get; set; }

        /// <summary>
        /// Specifies the current text horizontal justification for new vdText objects.
        /// </summary>
        MiviTro.Professional.Constants.VdConstHorJust ActiveTextHorJustify { get; set; }

        /// <summary>
        ///		Specifies the text style for future vdText objects. 
        ///  	kHorLeft = 0 , 
        ///		kHorCenter = 1, 
        ///		kHorRight = 2 
        /// </summary>
        MiviTro.Professional.vdPrimaries.vdTextstyle ActiveTextStyle { get; set; }

        /// <summary>
        /// Specifies the vertical justification for new vdText objects.
        /// </summary>
        MiviTro.Professional.Constants.VdConstVerJust ActiveTextVerJustify { get; set; }

        /// <summary>
        /// Keeps a regiter of the specific object.
        /// </summary>
        /// <remarks>
        /// About when to call <see cref="AddObjectHandleToTable"/> please review document samples for more details.
        /// </remarks>
        void AddObjectHandleToTable(vdObject obj);

        /// <summary>
        /// Specifies the zero angle of the current angular measurement. 
        /// </summary>
        double AngBase { get; set; }

        /// <summary>
        /// Specifies the angular direction in degrees in which angles increase. 
        /// </summary>
        MiviTro.Professional.Constants.VdConstAngDir Angdir { get; set; }

        /// <summary>
        /// Current base position. 
        /// </summary>
        MiviTro.Geometry.gPoint BasePoint { get; set; }

        /// <summary>
        /// Collection of the blocks of this drawing.
        /// </summary>
        MiviTro.Professional.vdCollections.vdBlocks Blocks { get; }

        /// <summary>
        /// Deletes all the objects of the current drawing.
        /// </summary>
        void ClearAll();

        /// <summary>
        /// Releases any unused references to the document object database. It is useful to call when opening large files to ensure better memory utilization.
        /// </summary>
        void GarbageCollector();

        /// <summary>
        /// Creates a new document from the specified selection.
        /// </summary>
        /// <returns>A new <see cref="vdDocument"/> that encapsulates the created drawing.</returns>
        vdDocument CreateFromSelection(vdSelection set);

        /// <summary>
        /// Creates a new handle.
        /// </summary>
        /// <returns>The created handle</returns>
        ulong CreateNewHandle();

        /// <summary>
        /// Collection of the dimstyles of this drawing.
        /// </summary>
        MiviTro.Professional.vdCollections.vdDimstyles DimStyles { get; }

        /// <summary>
        /// Enable or disable tool tips. 
        /// </summary>
        bool EnableToolTips { get; set; }

        /// <summary>
        /// Enables or disables support for URLs on the <see cref="MiviTro.Professional.ActionUtilities.Project/VdObjects/HypeLink"/> on vdText or vdMText.
        /// </summary>
        bool EnableUrls { get; set; }

        /// <summary>
        /// Ensures that default values for this drawing exist in the dimstyle, layerstyle etc.
        /// </summary>
        void EnsureDefaults();

        /// <summary>
        /// Export all the used file in current document into given folder.
        /// </summary>
        /// <param name="retFiles">
        /// On return it contains all the file names it copied to the given folder.
        /// </param>
        /// <param name="FolderName">
        /// The folder to copy the files.
        /// </param>
        /// <param name="FileExtension">
        /// Filter to the type of the exporting files. Default is NULL to copy all the files.
        /// </param>
        /// <param name="version">
        /// The version of the copyed files. Default is NULL will take the version of the original document. Format like 4.5.2.6.
        /// </param>
        /// <param name="OverWriteExisting">
        /// If file exists into destination folder to overwrite it or not.
        /// </param>
        /// <remarks>If this document is Sql or Xml document, all the used files are the source images files (TestImageFile,BitonalImageFile) and the used shx files.
        /// If document format is DVD all the xref files are copyed too.
        /// </remarks>
        void ExportDistributionFiles(ref MiviTro.Professional.vdCollections.StringArray retFiles, string FolderName, string FileExtension, string version, bool OverWriteExisting);

        /// <summary>
        /// Retrieves a collection of all referenced documents to this instance document.
        /// </summary>
        /// <returns>A collection of referenced to this instance document.</returns>
        vdDocument[] GetExternalReferences();

        /// <summary>
        /// Represents the filename of document.
        /// </summary>
        string FileName { get; set; }

        /// <summary>
        /// Gets a collection of file attributes
        /// </summary>
        vdFileProperties FileProperties { get; }

        /// <summary> 
        /// Returns the full paths of the given filename. 
        /// </summary>
        /// <param name="filename">The name of the file name to retrieve.</param>
        /// <param name="retFileName">If the file is found it returns the full path.</param>
        /// <returns>'True' if the given filename found.</returns>
        bool FindFile(string filename, out string retFileName);

        /// <summary>
        /// Retrieves the names of all xproperties for all drawing objects.
        /// </summary>
        /// <returns>
        /// An array containing all xproperties names that existing into document.
        /// </returns>
        MiviTro.Professional.vdCollections.StringArray GetAllXpropertiesNames();

        /// <summary>
        /// When ignoreDeleted is true, items marked as deleted are to be left out of the returned
        /// list.
        /// </summary>
        vdPrimariesList GetPrimaries(bool ignoreDeleted);
        /// <summary>
        /// Finds a <see cref="vdObject"/> from the given handle.
        /// </summary>
        /// <param name="value">The <see cref="vdHandle"/> type of the object to search for.</param>
        /// <param name="type">The <see cref="System.Type"/> type of the object to search for. If this parameter is null will search for all computable object.</param>
        /// <returns>the object or null if not found.</returns>
        /// <example>
        ///	<code lang="cs">
        /// //Searching for a vdLayer with the handle '2'
        /// vdLayerstyle layer = (vdLayerstyle)doc.FindFromHandle(new vdHandle(2),typeof(vdLayerstyle));
        /// </code>
        /// </example>
        vdObject FindFromHandle(vdHandle value, Type type);
        /// <summary>
        /// Focal Length in degrees. 
        /// </summary>
        double FocalLength { get; set; }
        /// <summary>
        /// Retrieves the big shx names and their translations.
        /// </summary>
        /// <returns>A collection of shx fonts extracted from vdTextStyle</returns>
        MiviTro.Professional.vdCollections.StringArray GetBigSHXFonts();
        /// <summary>
        /// Retrieves the grip that the given point is into.
        /// </summary>
        /// <param name="ptViewCS">The point to search into a grip</param>
        /// <param name="index">On return is contain the index of the grip</param>
        /// <returns>The <see cref="MiviTro.Professional.vdPrimaries.vdFigure"/> </returns>
        MiviTro.Professional.vdPrimaries.vdFigure GetGripFromPoint(gPoint ptViewCS, ref int index);
        /// <summary>
        /// Retrieves the Shx names and their translations.
        /// </summary>
        /// <returns>A collection of shx fonts extracted from vdTextStyle</returns>
        MiviTro.Professional.vdCollections.StringArray GetSHXFonts();
        /// <summary>
        /// Retrieves the ttf names and their translations.
        /// </summary>
        /// <returns>A collection of shx fonts extracted from vdTextStyle</returns>
        MiviTro.Professional.vdCollections.StringArray GetTTFFonts();
        /// <summary>
        /// Retrieves uused tables of the current document.
        /// </summary>
        /// <param name="layers">On return is contain the unused layers.</param>
        /// <param name="blocks">On return is contain the unused blocks.</param>
        /// <param name="dimstyles">On return is contain the unused dimstyles.</param>
        /// <param name="linetypes">On return is contain the unused linetypes.</param>
        /// <param name="textstyles">On return is contain the unused textstyles.</param>
        /// <param name="images">On return is contain the unused images.</param>
        /// <param name="hatchpatterns">On return is contain the unused hatchpatterns.</param>
        void GetUnUsedTables(MiviTro.Professional.vdCollections.vdLayers layers, MiviTro.Professional.vdCollections.vdBlocks blocks, MiviTro.Professional.vdCollections.vdDimstyles dimstyles, MiviTro.Professional.vdCollections.vdLineTypes linetypes, vdTextstyles textstyles, vdImages images, vdHatchPatterns hatchpatterns);
        /// <summary>
        /// Retrieves used blocks of the current document.
        /// </summary>
        vdBlocks GetUsedBlocks();
        /// <summary>
        /// Retrieves used dimstyles of the current document.
        /// </summary>
        vdDimstyles GetUsedDimStyles();
        /// <summary>
        /// Retrieves used images of the current document.
        /// </summary>
        vdImages GetUsedImages();
        /// <summary>
        /// Retrieves used layers of the current document.
        /// </summary>
        vdLayers GetUsedLayers();
        /// <summary>
        /// Retrieves used linetypes of the current document.
        /// </summary>
        vdLineTypes GetUsedLineTypes();
        /// <summary>
        /// Retrieves used hatchpatterns of the current document.
        /// </summary>
        vdHatchPatterns GetUsedPatterns();
        /// <summary>
        /// Retrieves used tables of the current document.
        /// </summary>
        /// <param name="layers">On return is contain the used layers.</param>
        /// <param name="blocks">On return is contain the used blocks.</param>
        /// <param name="dimstyles">On return is contain the used dimstyles.</param>
        /// <param name="linetypes">On return is contain the used linetypes.</param>
        /// <param name="textstyles">On return is contain the used textstyles.</param>
        /// <param name="images">On return is contain the used images.</param>
        /// <param name="hatchpatterns">On return is contain the used hatchpatterns.</param>
        void GetUsedTables(MiviTro.Professional.vdCollections.vdLayers layers, MiviTro.Professional.vdCollections.vdBlocks blocks, MiviTro.Professional.vdCollections.vdDimstyles dimstyles, MiviTro.Professional.vdCollections.vdLineTypes linetypes, vdTextstyles textstyles, vdImages images, vdHatchPatterns hatchpatterns);
        /// <summary>
        /// Retrieves used textstyles of the current document.
        /// </summary>
        vdTextstyles GetUsedTextStyles();
        /// <summary>
        /// Grid Display Mode.Choose to display or not the Grid.
        /// </summary>
        bool GridMode { get; set; }

        /// <summary>
        /// Grid spacing in x dimension. 
        /// </summary>
        double GridSpaceX { get; set; }

        /// <summary>
        /// Grid spacing in y dimension. 
        /// </summary>
        double GridSpaceY { get; set; }

        /// <summary>
        /// This is the handle counter, read-only here. It moves through CreateNewHandle and
        /// SetCurrentHandle, and it stays an unsigned 64-bit value like the handles they produce.
        /// </summary>
        ulong HandleCurrent { get; }
        /// <summary>
        /// Returns the collection of regestered HatchPatterns.
        /// </summary>
        vdHatchPatterns HatchPatterns { get; }
        /// <summary>
        /// Returns the collection of the registered images.
        /// </summary>
        vdImages Images { get; }
        /// <summary>
        /// Sets or gets if this documet is modified. If it is an sql based document the Sql connection will be closed on set.
        /// </summary>
        bool IsModified { get; set; }
        /// <summary>
        /// Returns true if the given primaries object depends on any table stored in this document.
        /// </summary>
        bool IsTableObjectDependOn(vdPrimary obj);
        /// <summary>
        /// Returns the collection of the registered layers.
        /// </summary>
        vdLayers Layers { get; }
        /// <summary>
        /// Returns the collection of the layouts. The first layout is the model.
        /// </summary>
        vdLayouts LayOuts { get; }

        /// <summary>
        /// Lens Angle in degrees.
        /// </summary>
        double LensAngle { get; set; }

        /// <summary>
        /// Retrieves the collection of the lights of this document.
        /// </summary>
        MiviTro.Professional.vdCollections.vdLights Lights { get; }

        /// <summary>
        /// Limits of drawing. 
        /// </summary>
        /// <example>
        /// <code>
        ///  //Complete  example of setting the limits of a document .Only for windows or UC devices
        /// MiviTro.Professional.vdObjects.vdDocument doc = new vdDocument();
        /// double heigh = 0;
        /// double width=0;
        /// gPoint basepoint=new gPoint();
        /// basepoint.x=5;
        /// basepoint.y=5;
        /// basepoint.z= 0;
        ///	doc.Limits.PutBounding(width, heigh, basepoint);
        /// doc.Update();
        /// </code>
        /// </example>
        MiviTro.Geometry.Box Limits { get; set; }
        /// <summary>
        /// Returns the collection of the registered linetypes.
        /// </summary>
        vdLineTypes LineTypes { get; }
        /// <summary>
        /// Current LineType scale.
        /// </summary>
        double LineTypeScale { get; set; }
        /// <summary>
        /// Current Line weight value of the drawing.
        /// </summary>
        MiviTro.Professional.Constants.VdConstLineWeight LineWeight { get; set; }
        /// <summary>
        /// Gets or Sets if display the line weight of the drawing.
        /// </summary>
        bool LineWeightDisplay { get; set; }

        /// <summary>
        /// Loads a document definition from a memory stream.
        /// </summary>
        /// <param name="stream">A Memory Stream where the definition is kept.</param>
        /// <returns>True if Load succesfull , false else.</returns>
        /// <remarks>Load a document is not fast as save it to a memory stream. The option of saving it to <see cref="MemoryStream"/>
        /// it usefull to the architectures which works with client/sewrver structure. Also saving your document to MemoryStream and loading them 
        /// to undo redo procedure will prooved more faster.
        /// </remarks>
        bool LoadFromMemory(System.IO.Stream stream);
        /// <summary>
        /// Copy tables of the given document into this document. Keep in mind that a table is copyed only where it can find it objects into this document.
        /// A layer named "0" wont be copyed if the given document dont have a layer named "0".
        /// </summary>
        /// <param name="document">The document to query for tables.</param>
        /// <param name="mergeLayouts">Copy layout sections too.</param>
        /// <param name="replaceExist">If this table exists into this document replace or keep it.</param>
        bool MergeTables(vdDocument document, bool mergeLayouts, bool replaceExist);

        /// <summary>
        /// Keeps a progress meter for interactive opemration per document.
        /// </summary>
        MiviTro.Professional.Utilities.ProgressMeter MeterProgress { get; }

        /// <summary> 
        /// true if texts should be mirrored horizontally on mirror command 
        /// </summary>
        bool MirrorText { get; set; }

        /// <summary>
        ///  Returns the model Layout. 
        /// </summary>
        MiviTro.Professional.vdPrimaries.vdLayout Model { get;}

        /// <summary>
        /// Reset the document to the default state. Clears all of the layers, styles, objects etc.
        /// </summary>
        void New();

        /// <summary>
        /// Try to open the given file as a <see cref="vdDocument"/>.
        /// </summary>
        /// <param name="fileName">The file to open.</param>
        /// <returns>True if file was opened succesfully, false else.</returns>
        bool TryOpen(string fileName);

        /// <summary>
        /// Opens the given file.
        /// </summary>
        /// <param name="fileName">The file to open.</param>
        /// <returns>True if file was opened succesfully, false else.</returns>
        bool Open(string fileName);
        /// <summary>
        /// These flags control how Open and TryOpen treat the file.
        /// </summary>
        vdDocument.OpenFlagsEnum Openflags { get; set; }
        /// <summary>
        /// When orthomode is true orthographic projections are drawn. 
        /// </summary>
        bool OrthoMode { get; set; }
        /// <summary>
        /// Sets or gets the orthomode axis which orthoMode draws and creats vdFingue along. 
        /// </summary>
        MiviTro.Render.vdRender.OrthoModeAxisEnum OrthoModeAxis { get; set; }
        /// <summary>
        /// Specifies which osnap mode  will be active and which bypassed.
        /// </summary>
        /// <example>
        /// <list type="bullet">
        /// <description>
        /// <code>
        /// doc.osnapMode= OsnapMode.osApp + OsnapMode.osCen;
        ///  doc.osnapMode= OsnapMode.osApp ;
        ///  doc.osnapMode= OsnapMode.osCen;
        ///  or
        ///  doc.osnapMode=OsnapMode.osCen | OsnapMode.osApp;
        /// </code> 
        /// </description>
        /// </list>
        /// </example>
        OsnapMode osnapMode { get; set; }
        /// <summary>
        /// The colors and attributes of each drawing component (default).
        /// </summary>
        vdPalette Palette { get; }
        /// <summary>
        /// Dont Supported for now.
        /// </summary>
        MiviTro.Render.vdRender.VdConstPerspectiveMod PerspectiveMod { get; set; }
        /// <summary>
        /// Retrieves the matrix from pixels to view.
        /// </summary>
        MiviTro.Geometry.Matrix Pixel2ViewMatrix { get; }
        /// <summary>
        /// Draws the shape of an entered point. 
        /// </summary>
        /// <example>
        /// <code>
        /// //Change drawing's point style to rectangle 
        /// doc.PointStyleMode= PointStyleMode.Rectangle;
        /// </code>
        /// 
        /// </example>
        int PointStyleMode { get; set; }
        /// <summary>
        /// Specifies drawing's point style size 
        /// </summary>
        ///  <example>
        /// <code>
        /// //Change drawing's point size style to 2 
        /// doc.PointStyleSize=2;
        /// </code>
        /// 
        /// </example>
        double PointStyleSize { get; set; }
        /// <summary>
        /// This is a read-only count. Its value cannot be assigned through this interface.
        /// </summary>
        int PrimaryCount { get;}
        /// <summary>
        /// Returns the collection of the regestered ProxyClasses.
        /// </summary>
        vdProxyClasses ProxyClasses { get; }
        /// <summary>
        /// Removes unused vdLayers ,vdTextstyle and Blocks from the drawing.
        /// </summary>
        /// <returns>Returns the number of items that removed.</returns>
        int Purge();
        /// <summary>
        /// Keeps the register of the handles and their pointer to the object. <br/>
        /// Complete example of its use.
        /// </summary>
        /// <param name="obj">Object to Register.</param>
        /// <param name="handle">Handle of the object.</param>
        void RegisterObjectHandle(vdObject obj, vdHandle handle);
        /// <summary>
        /// Flat shading mode to draw for 3D.(Only for windows or UC devices) 
        /// </summary>
        MiviTro.Render.vdRender.Mode RenderMode { get; set; }
        /// <summary>
        /// Saves the document to the specified file with the specified version.
        /// </summary>
        /// <param name="fileName">The new filename to set.</param>
        /// <param name="PreviewImage">The preview image of the file.</param>
        /// <param name="version">The acad version of the file. For future implementation.</param>
        /// <returns>True if save was succesfull else false.</returns>
        bool SaveAs(string fileName, System.Drawing.Image PreviewImage, string version);
        /// <summary>
        /// Saves the document to the specified file.
        /// </summary>
        /// <param name="fileName">The new filename to set.</param>
        /// <returns>True if save was succesfull else false.</returns>
        bool SaveAs(string fileName);
        /// <summary>
        /// Saves the document to the specified file with the specified preview Image.
        /// </summary>
        /// <param name="fileName">The new filename to set.</param>
        /// <param name="PreviewImage">The preview Image of the file, used in Navigation Renderers,Views.</param>
        /// <returns>True if save was succesfull else false.</returns>
        bool SaveAs(string fileName, System.Drawing.Image PreviewImage);
        /// <summary>
        /// Collection of defined vdSelection.
        /// This collection stores the pickset definition to this document.
        /// <see cref="MiviTro.Professional.vdCollections.vdSelection"/>.
        /// </summary>
        vdSelections Selections { get; }

        /// <summary>
        /// Sets the current handle value. 
        /// </summary>
        /// <param name="value">The stating value
        /// for new handles </param>
        void SetCurrentHandle(ulong value);
        /// <summary>
        /// Indicates if is the UCS icon displayed.
        /// </summary>
        bool ShowUCSAxis { get; set; }
        ///<summary>
        ///Canonical angle of snap.Rotation angle in radians.
        ///</summary>
        double SnapAngle { get; set; }

        /// <summary>
        /// Base point of snap preset points, in user coordinates.
        /// </summary>
        gPoint SnapBase { get; set; }

        /// <summary>
        /// Whether the issometric spacing set true or not
        /// </summary>
        /// <example>
        /// <code>
        /// doc.SnapIso=vdDocument.VdConstSnapIso.Isometric_Vertical_Left;
        /// </code>
        /// <code> 
        /// //See in Basic sample ActionSnapGrids
        /// </code>
        /// </example>
        MiviTro.Render.vdRender.VdConstSnapIso SnapIso { get; set; }

        /// <summary>
        /// Grid drawing mode.
        /// </summary>
        bool SnapMode { get; set; }

        /// <summary>
        /// Snap spacing along X.
        /// </summary>
        double SnapSpaceX { get; set; }

        /// <summary>
        /// Snap spacing along Y.
        /// </summary>
        double SnapSpaceY { get; set; }

        /// <summary>
        /// Grid snap style. 
        /// </summary>
        /// <example>
        /// <code>
        /// doc.SnapStyle=SnapStyle.Isometric;
        /// //See in Basic sample ActionSnapGrids
        /// </code>
        /// </example>
        MiviTro.Render.vdRender.VdConstSnapStyle SnapStyle { get; set; }

        /// <summary>
        /// //Path to where draw will search for supporting files like AppName.Shx. 
        /// </summary>
        string SupportPath { get; set; }

        /// <summary>
        /// vdTextStyle of the drawing. 
        /// </summary>
        vdTextstyles TextStyles { get; }

        /// <summary>
        /// Saves the definition of the document to a memory stream.
        /// </summary>
        /// <returns>Returns the Memory stream where definition is kept. Or null if something fails.</returns>
        /// <remarks>Load a document is not fast as save it to a memory stream. The option of saving it to <see cref="MemoryStream"/>
        /// it usefull to the architectures which works with client/sewrver structure. Also saving your document to MemoryStream and loading them 
        /// to undo redo procedure will prooved more faster.
        /// </remarks>
        /// <example>
        /// <code>
        /// MiviTro.Serialize.vdDocument doc=new MiviTro.Serialize.vdDocument();
        ///	doc.Open(doc.FileName);
	    ///	MemoryStream memstream=doc.ToStream();
        /// memstream.WriteTo(new FileStream("NewName",FileMode.Create));
        /// doc.Close();
        /// </code>
        /// </example>
        MemoryStream ToStream();
        /// <summary>
        ///  Links to the ModificationHistory class for the document. 
        /// </summary>
        MiviTro.Professional.UndoRedo.ModificationHistory UndoHistory { get; }

        /// <summary>
        /// Updates the complete drawing definition.
        /// </summary>
        void Update();

        /// <summary>
        /// Current user-to-world transformation matrix. 
        /// </summary>
        MiviTro.Geometry.Matrix User2WorldMatrix { get; }
        /// <summary>
        /// Gets and sets the grid to use tables from this document. 
        /// </summary>
        string Version { get; set; }

        /// <summary>
        /// Retrieves the matrix from view to pixel coordinates.
        /// </summary>
        MiviTro.Geometry.Matrix View2PixelMatrix { get; }
        /// <summary>
        /// Retrieves the matrix from view to world coordinates.
        /// </summary>
        MiviTro.Geometry.Matrix View2WorldMatrix { get; }

        /// <summary>
        /// The target view point. 
        /// With this parameter you can provide pan effect on document.
        /// </summary>
        gPoint ViewCenter { get; set; }

        /// <summary>
        /// View height. 
        /// </summary>
        double ViewSize { get; set; }

        /// <summary>
        /// Retrieves the matrix from world to pixel coordinates.
        /// </summary>
        MiviTro.Geometry.Matrix World2PixelMatrix { get; }
        /// <summary>
        /// User's UCS definition.
        /// </summary>
        MiviTro.Geometry.Matrix World2UserMatrix { get; set; }

        /// <summary> 
        /// World-to-view matrix.
        /// </summary>
        MiviTro.Geometry.Matrix World2ViewMatrix { get; set; }
        /// <summary>
        /// Attaches on the document the given document as a Xref.
        /// </summary>
        /// <remarks>
        /// The document is stored in a collection of <see cref="vdDocuments"/> of this document. 
        /// Use document document.Xrefs collection to access the sub document. 
        /// <para>For each attached document is created an Entity of type vdInsert.
        /// To retrieve the vdInsert object use the document.XrefCollection which keeps a one to one mapping for each
        /// attached document and the vdInsert dictionally.
        /// </para>
        /// <para>
        /// If this document is Sql based document will check for locks before an document attach this one as Xref.
        /// </para>
        /// </remarks>
        /// <param name="filename">The full path of the drawing to attach, can be dwg,dxf or vdml.</param>
        /// <param name="insertionpoint">The insertion point of the Xref into the drawing.</param>
        /// <param name="EntitiesCollectionToAdd">The collection of the entities to add the attach entity. If null, the entity is added to the current layout.</param>
        /// <returns>Returns the vdInsert entity which is attached into.</returns>
        /// <example>
        ///	<code>
        ///	MiviTro.Serialize.vdDocument doc=new MiviTro.Serialize.vdDocument();
        ///	doc.Open(@"..\..\Drawings\MiviTro.vdml");
        ///	//Create a block and keep it into another file 
        /// vdInsert insert=doc.XrefAttach(doc.FileName,new gPoint(0,0,0),null);
        /// insert.BlockOriginal.Save(insert.BlockOriginal.FileName);
        /// //Open this file and lay out the block into
        ///	MiviTro.Serialize.vdDocument doc2=new MiviTro.Serialize.vdDocument();
        ///	doc2.Open(insert.BlockOriginal.FileName);
        /// ////Create a block and keep it into another file 
        ///	doc2.XrefAttach("C:/ip Original File 2 dwg.dwg",new gPoint(10,10,0),null);
        /// </code>
        /// </example>
        vdInsert XrefAttach(string filename, gPoint insertionpoint, vdEntities EntitiesCollectionToAdd);

        /// <summary>
        /// The string goes out through OnPrompt, whose handlers receive it by ref and can change it
        /// before it is shown.
        /// </summary>
        void Prompt(string str);


        /// <summary>
        /// Returns the section clips that are currently active.
        /// </summary>
        vdSectionClips GetActiveSections();
        /// <summary>
        /// Reloads the attached xref document like vdInsert entities <see cref="vdInsert.BlockOriginal"/>.
        /// </summary>
        void ReloadExternalReferences();

        /// <summary>
        /// Size used for the saved image, paired with the JPG quality below.
        /// </summary>
        int ImageSaveSize { get; set; }

        /// <summary>
        /// JPEG quality stored in a byte, so values are limited to 0–255.
        /// </summary>
        byte ImageSaveJPGQuality { get; set; }

        /// <summary>
        /// The command action object for this document, read-only here.
        /// </summary>
        MiviTro.Professional.ActionUtilities.vdCommandAction CommandAction { get;}
        /// <summary>
        /// Clears the items held as erased.
        /// </summary>
        void ClearEraseItems();


        /// <summary>
        /// Controls whether a frozen layer may be the active layer.
        /// </summary>
        bool EnableActiveLayerFrozen { get; set; }

        /// <summary>
        /// This raises the password request for the named drawing. The caller passes the password
        /// by ref so that handlers can fill it in, and the bool result reports the outcome.
        /// </summary>
        bool RaiseGetPassWord(string drawingname, ref string password);
        /// <summary>
        /// Insertion units of the drawing.
        /// </summary>
        vdDocument.InsUnitsEnum InsUnits { get; set; }

        /// <summary>
        /// Zoom factor applied for each mouse wheel step.
        /// </summary>
        double MouseWheelZoomScale { get; set; }
        /// <summary>
        /// These are the attached Xref documents that XrefAttach adds to.
        /// </summary>
        vdDocuments Xrefs
        {
            // Read-only. Documents are added through XrefAttach, not by assigning this collection.
            get;
        }
        /// <summary>
        /// Applies the given layer state and appearance to the layer named by
        /// XrefBlockAndlayerName.
        /// </summary>
        void SetXrefLayerProperties(string XrefBlockAndlayerName, bool isfrozen, bool isOn, bool islock, MiviTro.Professional.vdPrimaries.vdLineType linetype, vdColor pencolor, Professional.Constants.VdConstLineWeight lineweight);

        /// <summary>
        /// Looks up the value of the named variable for this document.
        /// </summary>
        string GetEnvironmentVariable(string variable);
        /// <summary>
        /// The polar tracking settings follow from here: lock, enable, infinite-line drawing and
        /// angle.
        /// </summary>
        bool PolarTrackLock { get; set; }
        bool PolarTrack { get; set; }
        bool PolarTrackInfinityLineDraw { get; set; }
        double PolarTrackAngle { get; set; }
        /// <summary>
        /// Render properties shared globally, read-only here.
        /// </summary>
        MiviTro.Render.vdRenderGlobalProperties GlobalRenderProperties { get; }

        /// <summary>
        /// Controls how locked layers are treated.
        /// </summary>
        vdDocument.LockLayerMethodEnum LockLayerMethod { get; set; }

        /// <summary>
        /// Controls whether osnapMode is kept after use.
        /// </summary>
        bool OsnapModePreserve { get; set; }

        /// <summary>
        /// Text shown when EnableToolTips is on.
        /// </summary>
        string ToolTipText { get; set; }

        /// <summary>
        /// Read-only accessor object for this document.
        /// </summary>
        MiviTro.Serialize.Activator Activator { get;}

        /// <summary>
        /// Read-only action utility for this document.
        /// </summary>
        MiviTro.Professional.ActionUtility.Utility ActionUtility { get;}

        /// <summary>
        /// Controls how block colors are resolved.
        /// </summary>
        vdDocument.BlockColorOperEnum BlockColorOper { get; set; }

         /// <summary>
         /// The group collection, read-only.
         /// </summary>
         vdGroups Groups { get;}

         /// <summary>
         /// Display settings for tooltips.
         /// </summary>
         MiviTro.Professional.Actions.ToolTipDisplayProps ToolTipDispProps { get; }

         /// <summary>
         /// When true, grid events are held back.
         /// </summary>
         bool FreezeGridEvents { get; set; }
        /// <summary>
        /// Key used with UrlActionMouse to trigger a URL action.
        /// </summary>
        Keys UrlActionKey { get; set; }

        /// <summary>
        /// When true, custom objects are exploded as they are saved.
        /// </summary>
        bool ExplodeCustomObjectsOnSave { get; set; }

        /// <summary>
        /// Returns the selection currently holding grips.
        /// </summary>
        MiviTro.Professional.vdCollections.vdSelection GetGripSelection();
        /// <summary>
        /// Sampling distance for sketch input.
        /// </summary>
        double SketchDistance { get;  set; }

        /// <summary>
        /// doitNow selects between redrawing at once and deferring the redraw.
        /// </summary>
        void Redraw(bool doitNow);
        /// <summary>
        /// Style used to draw the grid.
        /// </summary>
        MiviTro.Render.vdRender.GridDrawingStyle GridStyle { get; set; }

        /// <summary>
        /// Raises LoadUnknownObjects with the given args. Handlers report back through that args
        /// object.
        /// </summary>
        void RaiseLoadUnknownObjects(LoadUnknownObjectsEventArgs args);
        /// <summary>
        /// The named UCS collection.
        /// </summary>
        vdNamedUCSs NamedUCSs { get; }
        /// <summary>
        /// The named view collection.
        /// </summary>
        vdViews Views { get; }
        /// <summary>
        /// Makes the given layout the active one.
        /// </summary>
        void SelectActivelayout(MiviTro.Professional.vdPrimaries.vdLayout layout);
        /// <summary>
        /// Read-only measured grid data.
        /// </summary>
        GridMeasured GridMeasure { get; }

        /// <summary>
        /// Raises the GenericError event with the given member name and message.
        /// </summary>
        void RaiseGenericError(string membername, string errormessage);
        /// <summary>
        /// When true, external references are not loaded.
        /// </summary>
        bool DisableExternalReferencesLoad { get; set; }

        /// <summary>
        /// Draws fig through the action render.
        /// </summary>
        void ActionDrawFigure(MiviTro.Professional.vdPrimaries.vdFigure fig);
        /// <summary>
        /// Merges the given selection into this document. The bool result reports the outcome.
        /// </summary>
        bool MergeSelection(vdSelection set);
        /// <summary>
        /// Angle threshold for smoothing.
        /// </summary>
        double SmoothAngle { get; set; }

        /// <summary>
        /// Mode used to pick entities.
        /// </summary>
        PickEntityMode EntitySelectMode { get; set; }

        /// <summary>
        /// Mouse buttons that trigger panning.
        /// </summary>
        vdDocument.PanMouseButtons PanMouseButton { get; set; }

        /// <summary>
        /// Stored in a byte, so values range from 0 to 255.
        /// </summary>
        byte XrefFadeEffect { get; set; }

        /// <summary>
        /// Stored in a byte, so values range from 0 to 255, like XrefFadeEffect.
        /// </summary>
        byte LockLayerFadeEffect { get; set; }
        /// <summary>
        /// Controls how osnap cross points are added.
        /// </summary>
        OsnapPoints.OsnapCrossPointsAddenum OsnapCrossPointsAddvalue { get; set; }
        /// <summary>
        /// Enables edge-extended trim.
        /// </summary>
        bool EdgeExtendTrim { get; set; }


        /// <summary>
        /// Projects the model onto a 2D plane defined by the origin, the viewing direction and the
        /// twist.
        /// </summary>
        linesegments GetModel2dProjection(gPoint ViewOrigin, Vector VisibleDirection, double twistAngle);

        /// <summary>
        /// Args-based form of GetUnUsedTables.
        /// </summary>
        void GetUnUsedTables(vdPrimaries.vdTableDependeciesArgs tableArgs);
        /// <summary>
        /// Args-based form of GetUsedTables.
        /// </summary>
        void GetUsedTables(vdPrimaries.vdTableDependeciesArgs tableArgs);

        /// <summary>
        /// Deletes the unused tables passed in. The argument order is the same as in
        /// GetUnUsedTables, so that method's output can be passed straight in.
        /// </summary>
        void DeleteUnusedTables(Professional.vdCollections.vdLayers layers, Professional.vdCollections.vdBlocks blocks, Professional.vdCollections.vdDimstyles dimstyles, Professional.vdCollections.vdLineTypes linetypes, Professional.vdCollections.vdTextstyles textstyles, Professional.vdCollections.vdImages images, Professional.vdCollections.vdHatchPatterns hatchpatterns);

        /// <summary>
        /// Sends a command string to the command action. The bool result reports the outcome.
        /// </summary>
        bool SendCommandActionString(string String);
        /// <summary>
        /// Key that opens the osnap dialog, paired with OsnapDialogButton.
        /// </summary>
        Keys OsnapDialogKey { get; set; }
        /// <summary>
        /// The two keys below move the selection preview up and down.
        /// </summary>
        Keys SelectionPreviewUpKey { get; set; }
        Keys SelectionPreviewDownKey { get; set; }

        /// <summary>
        /// The multiline style collection.
        /// </summary>
        vdMultilineStyles MultilineStyles { get; }
        /// <summary>
        /// Controls how grips are shown for groups.
        /// </summary>
        vdDocument.GroupGripsEnum GroupGrips { get; set; }
        /// <summary>
        /// Keys used for walk-through navigation.
        /// </summary>
        vdDocument.WalkThroughKeysClass WalkThroughKeys { get; set; }
        /// <summary>
        /// Chamfer settings, paired with FilletRadius.
        /// </summary>
        vdDocument.ChamferSettingsClass ChamferSettings { get; set; }
        /// <summary>
        /// Shows or hides the tooltip.
        /// </summary>
        void ShowToolTip(bool bShow);
        /// <summary>
        /// Raises the progress event. Per OnProgress, percent runs from 0 to 100.
        /// </summary>
        void RaiseProgress(long percent, string jobDescription);
        /// <summary>
        /// The user table collection.
        /// </summary>
        MiviTro.Professional.Table.vdTables UserTables
        {
            // Read-only.
            get;
        }
        /// <summary>
        /// Projection mode used by trim and extend.
        /// </summary>
        vdDocument.ProjectionTrimExtendEnum ProjectionTrimExtend
        {
            // Read- and write-accessible.
            get; set;
        }
        /// <summary>
        /// Exports a script to the given file. The other two parameters are passed as object.
        /// </summary>
        bool ExportScript(string filename, object lics, object parameters);
        /// <summary>
        /// Elevation applied to mouse input.
        /// </summary>
        double MouseElevation { get; set; }
        /// <summary>
        /// Radius used by fillet.
        /// </summary>
        double FilletRadius
        {
            // Read- and write-accessible.
            get; set;
        }

        /// <summary>
        /// Controls how standard layers inside blocks are treated.
        /// </summary>
        vdDocument.BlockStdLayerOperFlag BlockStdLayerOper
        {
            // Read- and write-accessible.
            get; set;
        }
        /// <summary>
        /// Draws the entities on screen temporarily, outside the document content.
        /// </summary>
        void DrawScreenTemporary(vdSelection entities);
        /// <summary>
        /// Controls whether grip window selection is sorted.
        /// </summary>
        bool SortGripWindowSelection { get; set; }
        /// <summary>
        /// Controls whether the selection is sorted.
        /// </summary>
        bool SortSelection
        {
            // Read- and write-accessible.
            get; set;
        }
        /// <summary>
        /// Allows the dimension text height to be overridden.
        /// </summary>
        bool EnableDimTextHeightOverride
        {
            // Read- and write-accessible.
            get; set;
        }

        /// <summary>
        /// Key and mouse combination that starts orbiting.
        /// </summary>
        vdDocument.KeyWithMouseStroke OrbitActionKey { get; set; }
        /// <summary>
        /// The view cube, read-only.
        /// </summary>
        vdViewCube ViewCube { get; }
        /// <summary>
        /// Writes all the printers to a single multi-page PDF file.
        /// </summary>
        bool ExportMultiPagePDF(vdPrintArray printers, string filename);
        /// <summary>
        /// Active MText line spacing mode, used with the factor below.
        /// </summary>
        vdMText.LineSpaceFlag ActiveMTextLineSpacing { get; set; }

        /// <summary>
        /// Factor applied with ActiveMTextLineSpacing.
        /// </summary>
        double ActiveMTextLineSpacingFactor { get; set; }
        /// <summary>
        /// Controls how lists are shared.
        /// </summary>
        vdDocument.ShareListsEnum ShareLists { get; set; }
        /// <summary>
        /// True for the top-most document.
        /// </summary>
        bool IsTopMostDocumet { get; }
        /// <summary>
        /// Multiline style used for new multilines.
        /// </summary>
        vdPrimaries.vdMultilineStyle ActiveMultiLineStyle
        {
            // Read- and write-accessible.
            get; set;
        }
        /// <summary>
        /// Mouse action that triggers URLs, paired with UrlActionKey.
        /// </summary>
        vdDocument.UrlActionMouseEnum UrlActionMouse { get; set; }
        /// <summary>
        /// The active named view.
        /// </summary>
        vdPrimaries.vdView ActiveView { get; set; }
        /// <summary>
        /// When compress is true, the stream is read back only with LoadFromMemory using
        /// iscompressed set to true. The two flags must match.
        /// </summary>
        MemoryStream ToStream(bool compress);
        /// <summary>
        /// iscompressed must match the flag the stream was written with by ToStream(bool).
        /// </summary>
        bool LoadFromMemory(System.IO.Stream stream, bool iscompressed);
        /// <summary>
        /// When true, boundary hatching detects texts automatically.
        /// </summary>
        bool BhatchAutoDetectTexts { get; set; }
        /// <summary>
        /// Resolves handle references within the document.
        /// </summary>
        void ResolveHandles();
        /// <summary>
        /// Draw flags for polylines.
        /// </summary>
        vdPolyline.PLineDrawFlags PLineDrawFlag { get; set; }
        /// <summary>
        /// COM interop helpers for this document.
        /// </summary>
        MiviTro.Professional.Utilities.IvdDocumentComInterops ComInterops { get; }
        /// <summary>
        /// Serialize everything from the document and return an array of bytes.
        /// </summary>
        /// <remarks>
        /// The main difference with the ToStream method is that this method will serialize everything from the document including temporary objects.
        /// </remarks>
        byte[] SaveToDataBuffer(string fileTypeExtension);
        /// <summary>
        /// The bytes are read from offset up to offset plus count, so both must stay within the
        /// array. fileTypeExtension selects the format. It is meant as the counterpart of
        /// SaveToDataBuffer with the same extension.
        /// </summary>
        bool LoadFromDataBuffer(ref byte[] bytes, int offset, int count, string fileTypeExtension);
        /// <summary>
        /// Render of the active action, read-only.
        /// </summary>
        MiviTro.Actions.ActionWrapperRender ActiveActionRender { get; }
        /// <summary>
        /// Controls what snap mode affects.
        /// </summary>
        MiviTro.Render.vdRender.SnapModeFlags SnapModeAffect { get; set; }
        /// <summary>
        /// Mouse button that opens the osnap dialog.
        /// </summary>
        MouseButtons OsnapDialogButton { get; set; }
        /// <summary>
        /// Extra grips to show.
        /// </summary>
        vdDocument.ExtraGripsEnum ExtraGrips { get; set; }
        /// <summary>
        /// Osnap tracking flags.
        /// </summary>
        OsnapTrackFlag OsnapTrack { get; set; }
        /// <summary>
        /// Tooltip display settings for polar tracking.
        /// </summary>
        MiviTro.Professional.Actions.ToolTipDisplayProps PolarTrackDispProps { get; }

        /// <summary>
        /// Compares this document with another and returns the differences.
        /// </summary>
        IvdCompareResults Compare(vdDocument with);
    }
    #endregion

    #region IvdDocumentEvents
    /// <summary>
    /// The Guid, the IDispatch interface type and the DispId values together form the COM contract
    /// that event sinks bind to. Changing any of them, or reusing a DispId for a different member,
    /// breaks clients built against the existing values. New events need DispIds not already used
    /// in this interface.
    /// </summary>
    [Guid("27679E97-0A19-4BB0-B44C-B9BB512B13B6")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComVisible(true)]
    public interface IvdDocumentEvents
    {
        #region Serialize

        /// <summary>
        /// Occurs when the vdDocument.OpenDocument method is invoked to verify that the given file extension is valid for opening.
        /// Supply this event is good to knoow what extension are been support.
        /// </summary>
        /// <remarks>
        /// If the given extension supported set the success variable to true.
        /// </remarks>
        /// <param name="extension">Represents the extension to check.</param>
        /// <param name="success">Represents the return type if the given extension is valid for opening.</param>
        /// <example>
        ///		
        ///	<code>
        /// private bool document_IsValidOpenFormat(object sender, string  extension)
        /// {
        ///		if ( extension==".TestExtension") 
        ///			return true;
        ///		return false;
        /// }
        /// </code>
        /// </example>
        [DispId(60001)]
        void OnIsValidOpenFormat([MarshalAs(UnmanagedType.IDispatch)] object sender, string extension, ref bool success);

        /// <summary>
        /// Handlers append to or replace the open-dialog filter string through ref.
        /// </summary>
        [DispId(60003)]
        void OnGetOpenFileFilterFormat(ref string openFilter);

        /// <summary>
        /// Handlers append to or replace the save-dialog filter string through ref.
        /// </summary>
        [DispId(60004)]
        void OnGetSaveFileFilterFormat(ref string saveFilter);

        /// <summary>
        /// Occurbs when a new store value action is about to occure.
        /// </summary>
        /// <param name="sender">Represents the vdDocument send this action.</param>
        /// <param name="isRedo">True if value is been stored in redo stack, false if value is been stored in undo stack.</param>
        /// <param name="propObject">The object of the parameter change.</param>
        /// <param name="propName">The property name of the object that is goona change.</param>
        /// <param name="value">The current value of the object's porperty.</param>
        /// <param name="Cancel">True to cancel the store value.</param>
        [DispId(60005)]
        void OnUndoStoreValue([MarshalAs(UnmanagedType.IDispatch)] object sender, bool isRedo, object propObject, string propName, object value, ref bool Cancel);

        /// <summary>
        /// Occurbs when a new store value action is executed.
        /// </summary>
        /// <param name="sender">Represents the vdDocument send this action.</param>
        /// <param name="isRedo">True if value is been stored in redo stack, false if value is been stored in undo stack.</param>
        /// <param name="propObject">The object that the property changes.</param>
        /// <param name="propName">The name of the object's property that changes.</param>
        /// <param name="value">The current value of the object's porperty.</param>
        [DispId(60006)]
        void OnAfterUndoStoreValue([MarshalAs(UnmanagedType.IDispatch)] object sender, bool isRedo, object propObject, string propName, object value);

        /// <summary>
        /// Occurs when a umanaged opening format is processing.
        /// </summary>
        /// <param name="sender">The object which invoked this method.</param>
        /// <param name="fileName">The file to open .</param>
        /// <param name="success">The returned property for this event.If you plan on handling the load of the given filename, set value to True.</param>
        [DispId(60007)]
        void OnLoadUnknownFileName([MarshalAs(UnmanagedType.IDispatch)] object sender, string fileName, out bool success);

        /// <summary>
        /// Occurs when a umanaged saving format is processing.
        /// </summary>
        /// <param name="sender">The object which invoked this method.</param>
        /// <param name="fileName">The file to save .</param>
        /// <param name="success">The returned property for this event.If you plan on handling the save of the given filename, set value to True.</param>
        [DispId(60008)]
        void OnSaveUnknownFileName([MarshalAs(UnmanagedType.IDispatch)] object sender, string fileName, out bool success);

        /// <summary>
        /// Occurs when vdDocument read or write or iterates objects.
        /// </summary>
        /// <param name="sender">The object which invoked this method.</param>
        /// <param name="percent">The progress value (from 0 to 100).</param>
        /// <param name="jobDescription">The job description.</param>
        /// <example>
        ///	<code>
        /// //MiviTroNET.Professional.Sample.Basic/ActionProgress
        /// private void  Document_Progress(object sender, long percent, string jobDescription)
        /// {
        ///	this.progressBar1.Value=(int)percent;
        /// }
        /// </code>
        /// </example>
        [DispId(60009)]
        void OnProgress([MarshalAs(UnmanagedType.IDispatch)] object sender, long percent, string jobDescription);

        /// <summary>
        /// Method invokes just before opening a document.
        /// </summary>
        /// <param name="sender">The object which invoked this method.</param>
        [DispId(60010)]
        void OnBeforeOpenDocument([MarshalAs(UnmanagedType.IDispatch)] object sender);

        /// <summary>
        /// Method invokes just after opening a document.
        /// </summary>
        /// <param name="sender">The object which invoked this method.</param>
        [DispId(60011)]
        void OnAfterOpenDocument([MarshalAs(UnmanagedType.IDispatch)] object sender);

        /// <summary>
        /// Method invokes just after creating a new document.
        /// </summary>
        [DispId(60012)]
        void OnAfterNewDocument([MarshalAs(UnmanagedType.IDispatch)] object sender);

        /// <summary>
        /// Method invokes just before an action call open url on url.actionurl vdUrlText.
        /// </summary>
        /// <param name="sender">The object which invoked this method.</param>
        /// <param name="urlname">The url name in the action</param>
        /// <param name="cancel">Cansel or not the execution of the default action.</param>
        [DispId(60013)]
        void OnOpenUrl([MarshalAs(UnmanagedType.IDispatch)] object sender, ref string urlname, ref bool cancel);
        #endregion 


        #region Action
        /// <summary>
        /// see <see cref="invokeID.lSFilemanager"/>
        /// </summary>
        [DispId(60022)]
        void OnNoFileFind([MarshalAs(UnmanagedType.IDispatch)] object sender, ref string fileName, ref bool success);


        /// <summary>
        /// Accured when the client is resized.
        /// </summary>
        [DispId(60032)]
        void OnResizeControlWindow([MarshalAs(UnmanagedType.IDispatch)] object sender, int cx, int cy, ref bool cancel);


        /// <summary>
        /// Handlers may change the scroll amounts cx and cy through ref, or cancel the scroll.
        /// </summary>
        [DispId(60033)]
        void OnScroll([MarshalAs(UnmanagedType.IDispatch)] object sender, ref  double cx, ref double cy, ref bool cancel);

        /// <summary>
        /// Accured just before a command prompt is showen to user.
        /// </summary>
        /// <param name="sender">The drawing.</param>
        /// <param name="promptstr">The string to be shown.</param>
        [DispId(60034)]
        void OnPrompt([MarshalAs(UnmanagedType.IDispatch)] object sender, ref string promptstr);


        /// <summary>
        /// Accured when the grip selection is changed.
        /// </summary>
        [DispId(60036)]
        void GripSelectionModified([MarshalAs(UnmanagedType.IDispatch)] object sender, MiviTro.Professional.vdPrimaries.vdLayout layout, vdSelection gripSelection);

        /// <summary>
        /// Accured when the selected layout changed.
        /// </summary>
        [DispId(60037)]
        void ActionLayoutActivated([MarshalAs(UnmanagedType.IDispatch)] object sender, MiviTro.Professional.vdPrimaries.vdLayout deactivated, MiviTro.Professional.vdPrimaries.vdLayout activated);

        /// <summary>
        /// Accured just before the dimension text is drawn.
        /// </summary>
        [DispId(60040)]
        void GetDimensionText([MarshalAs(UnmanagedType.IDispatch)] object sender, ref string newText);

        /// <summary>
        /// Accured when an action has error.
        /// </summary>
        /// <param name="sender">The action called the error.</param>
        /// <param name="actionName">The action name.</param>
        [DispId(60041)]
        void ActionError([MarshalAs(UnmanagedType.IDispatch)] object sender, string actionName);

        /// <summary>
        /// see <see cref="MiviTro.Actions.AAction.OnActionEnded"/>
        /// </summary>
        /// <param name="sender">the action called the event.</param>
        /// <param name="actionName">The action name.</param>
        [DispId(60042)]
        void ActionEnd([MarshalAs(UnmanagedType.IDispatch)] object sender, string actionName);

        /// <summary>
        /// see <see cref="MiviTro.Actions.AAction.OnActionStarted"/>.
        /// </summary>
        /// <param name="sender">the action that called the event.</param>
        /// <param name="actionName">The action name</param>
        /// <param name="cancel">Set to true to cancel the action.</param>
        [DispId(60043)]
        void ActionStart([MarshalAs(UnmanagedType.IDispatch)] object sender, string actionName, ref bool cancel);
        #endregion


        /// <summary>
        /// The handler supplies the drawing's password through the ref parameter. It sets cancel to
        /// stop the request, which leaves the password unsupplied.
        /// </summary>
        [DispId(60044)]
        void GetPassWord([MarshalAs(UnmanagedType.IDispatch)] object sender, string drawingname, ref string password, ref bool cancel);


        /// <summary>
        /// Mirrors RaiseGenericError on the document. The member name identifies where the error
        /// came from.
        /// </summary>
        [DispId(60045)]
        void GenericError([MarshalAs(UnmanagedType.IDispatch)] object sender, string Membername, string errormessage);

        /// <summary>
        /// A handler may rewrite tooltipText for the point pair or set cancel to suppress it.
        /// </summary>
        [DispId(60047)]
        void OnPolarTrackToolTip([MarshalAs(UnmanagedType.IDispatch)] object sender, gPoint referencePoint, gPoint currentPoint, ref string tooltipText, ref bool cancel);

        /// <summary>
        /// A handler may replace the tracking angle, mark it invalid, or cancel it. DefaultEquality
        /// is supplied as a read-only input.
        /// </summary>
        [DispId(60048)]
        void OnPolarTrackAngleValidate([MarshalAs(UnmanagedType.IDispatch)] object sender, gPoint referencePoint, gPoint currentPoint, double DefaultEquality, ref double NewTrackingAngle, ref bool isValid, ref bool cancel);

        /// <summary>
        /// This reports a handle change for obj. ExistingHandleHEX carries a handle as hexadecimal
        /// text, not as a number.
        /// </summary>
        [DispId(60049)]
        void OnObjectHandleChanged([MarshalAs(UnmanagedType.IDispatch)] object sender, [MarshalAs(UnmanagedType.IDispatch)] vdObject obj, string ExistingHandleHEX);
   

        /// <summary>
        /// The handler returns the license value for the given file name through ref.
        /// </summary>
        [DispId(60050)]
        void OnRequestLicVal([MarshalAs(UnmanagedType.IDispatch)] object sender, string UrlFileName, ref string LicenseValue);


        /// <summary>
        /// The args object carries the osnap candidates for the handler to filter.
        /// </summary>
        [DispId(60051)]
        void OnFilterOsnap([MarshalAs(UnmanagedType.IDispatch)] object sender, MiviTro.Professional.vdEventArgs.FilterOsnapEventArgs args);

        /// <summary>
        /// Unlike the neighbouring events, neither parameter is marshalled as IDispatch. The
        /// event-args type crosses COM with its default marshalling.
        /// </summary>
        [DispId(60052)]
        void LoadUnknownObjects(object sender, LoadUnknownObjectsEventArgs eventArgs);

        /// <summary>
        /// Raised on mouse move during an action, with the action passed as IDispatch.
        /// </summary>
        [DispId(60053)]
        void OnActionMouseMove([MarshalAs(UnmanagedType.IDispatch)] object sender, [MarshalAs(UnmanagedType.IDispatch)] MiviTro.Actions.BaseAction action);

        /// <summary>
        /// Occurs when a mouse moves over a figure vdFigure.
        /// </summary>
        [DispId(70001)]
        void OnFigureMouseOver([MarshalAs(UnmanagedType.IDispatch)] object sender, MiviTro.Professional.vdPrimaries.vdFigure.FigureMouseEventArgs args);

        /// <summary>
        /// Occurs when the user clicks with the mouse at the view Cube area.
        /// </summary>
        [DispId(70151)]
        void OnViewCubeClick([MarshalAs(UnmanagedType.IDispatch)] object sender, [MarshalAs(UnmanagedType.IDispatch)] IViewCubeClickArgs args);


        /// <summary>
        /// Occurs when an action wants to read an extended point (action) , editor handles this event to supply the point values.
        /// </summary>
        [DispId(70152)]
        void FilterActionPoint([MarshalAs(UnmanagedType.IDispatch)] object sender, [MarshalAs(UnmanagedType.IDispatch)] object action, ref gPoint pt);



        /// <summary>
        /// The sender is typed as the document itself rather than as an IDispatch object, so COM
        /// clients get the default marshalling for it. Being named "Before", the event is meant to
        /// run while the contents it reports on are still present.
        /// </summary>
        [DispId(80011)]
        void OnBeforeDocumentClear(vdDocument sender);

        /// <summary>
        /// This DispId lies far outside the 60000, 70000 and 80000 ranges the other events use.
        /// Keep it as it is, because sinks bind by number. A handler sets cancel to reject the
        /// point and may replace pt through the ref parameter.
        /// </summary>
        [DispId(1103021)]
        void OnFilterSnapPoint(vdDocument sender, ref gPoint pt, ref bool cancel);
   

    }
    #endregion




    /// <summary>
    /// This Guid is the COM identity of the file properties interface. It must stay fixed for as
    /// long as the member list stays compatible with existing clients.
    /// </summary>
    [Guid("97143348-C5F4-43D1-8AC0-FF1743D8B678")]
    [ComVisible(true)]
    public interface IvdFileProperties
    {
        /// <summary>
        /// Returns the properties to their defaults.
        /// </summary>
        void Reset();
        /// <summary>
        /// Gets or Sets the Author of the file.
        /// </summary>
        string Author { get; set; }
        /// <summary>
        /// Gets the collection of the custom properties. A key value pair collection.
        /// </summary>
        MiviTro.Professional.vdCollections.StringArray CustomProperties { get; }


        /// <summary>
        /// Code page used by default for the drawing.
        /// </summary>
        MiviTro.Render.grTextStyle.VdConstCodePage DefaultDrawingCodePage { get; set; }

        /// <summary>
        /// Two forms of the preview bytes are given here: bitmap bytes, and DIB bytes below.
        /// </summary>
        MiviTro.Geometry.ByteArray GetPreviewBitmapBytes();

        MiviTro.Geometry.ByteArray GetPreviewBitmapDIBBytes();

        /// <summary>
        /// Preview image, paired with SetPreviewImage.
        /// </summary>
        System.Drawing.Image GetPreviewImage();

        /// <summary>
        /// Controls whether a preview image is saved.
        /// </summary>
        bool SaveImagePreview { get; set; }
        /// <summary>
        /// Set the Create Time in binary format.
        /// </summary>
        /// <param name="binary"></param>
        void SetCreatedTime(long binary);

        /// <summary>
        /// Sets the modified time in binary format, like SetCreatedTime.
        /// </summary>
        void SetModifiedTime(long binary);

        /// <summary>
        /// Sets the preview image returned by GetPreviewImage.
        /// </summary>
        void SetPreviewImage(System.Drawing.Image image);

        /// <summary>
        /// Subject metadata of the file.
        /// </summary>
        string Subject { get; set; }

        /// <summary>
        /// Title metadata of the file.
        /// </summary>
        string Title { get; set; }

        /// <summary>
        /// Represents text from the previous file version that generated this fileproperties.
        /// </summary>
        string ExternalFileVersion { get; set; }
        /// <summary>
        /// Precision setting for doubles.
        /// </summary>
        int DoublePrecision { get; set; }


        /// <summary>
        /// Represnts the size of the Image Preview.
        /// </summary>
        System.Drawing.Size ImagePreviewSize { get; set; }

        /// <summary>
        /// Copies the property values from another instance.
        /// </summary>
        void CopyFrom(vdFileProperties from);
        /// <summary>
        /// Returns a copy of these properties.
        /// </summary>
        vdFileProperties Clone();

        /// <summary>
        /// PDF export option flags.
        /// </summary>
        vdFileProperties.PDFExportPropertiesFlags PDFExportProperties { get; set; }
        /// <summary>
        /// Caching level setting.
        /// </summary>
        int CacheLevel { get; set; }

        /// <summary>
        /// Compression method used for the file.
        /// </summary>
        vdFileProperties.Compression CompressionMethod { get; set; }

        /// <summary>
        /// Import flags for DWG files, paired with ExportDWGFlags.
        /// </summary>
        vdFileProperties.DWGImportFlags ImportDWGFlags { get; set; }
        /// <summary>
        /// Export flags for the native format.
        /// </summary>
        MiviTro.Serialize.vdExportFlagsEnum vdExportFlags { get; set; }

        /// <summary>
        /// GPS map data stored with the file.
        /// </summary>
        MiviTro.Geometry.GPS.GPS_MAP Gps_Map { get; set; }
        /// <summary>
        /// Gets or Sets the meshe tallalation value on Dwg Export.
        /// </summary>
        double DwgMeshTessellation { get; set; }

        /// <summary>
        /// Pane shown by default in exported PDFs.
        /// </summary>
        vdFileProperties.PDFExportDefaultNavigationPaneEnum PDFExportDefaultNavigationPane { get; set; }

        /// <summary>
        /// Import option flags for PDF files.
        /// </summary>
        vdFileProperties.PDFImportPropertiesFlags PDFImportProperties { get; set; }
        /// <summary>
        /// Export option flags for SVG files.
        /// </summary>
        RenderFormats.SvgRender.SVGExportPropertiesFlags SVGExportProperties { get; set; }

        /// <summary>
        /// Import option flags for EMF files.
        /// </summary>
        vdFileProperties.EMFImportPropertiesFlags EMFImportProperties { get; set; }
        /// <summary>
        /// Export flags for DWG files.
        /// </summary>
        vdFileProperties.DWGExportFlags ExportDWGFlags { get; set; }

        /// <summary>
        /// Extended properties for the file.
        /// </summary>
        MiviTro.Professional.vdCollections.vdXProperties XProperties { get; }
        /// <summary>
        /// Only for Pdf support
        /// </summary>
        int DefaultPDFPage { get; set; }

        /// <summary>
        /// Resolution used for PDF import.
        /// </summary>
        vdFileProperties.PDFImportResolutionEnum PDFImportResolution { get; set; }
    }
}
