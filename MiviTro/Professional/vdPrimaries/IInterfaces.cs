/*
 * Declares the public contracts for table items and views: layer filters and groups, layouts and
 * split layouts, line types, multiline styles and their elements, named coordinate systems, proxy
 * export, reference objects, rendering views, table-dependency arguments, text styles and saved
 * views. Only signatures appear here, so every member's behavior lives in the implementing
 * classes. All interfaces except IvdProxyFigureExport carry ComVisible and a fixed Guid, exposing
 * them to COM clients under stable identities. Layout and view state can move in both directions:
 * IvdLayout and IvdRenderingView declare SetFromView, and IvdView declares SetFromLayout.
 */
using System;
using System.ComponentModel;
using System.Runtime.Serialization.Formatters;
using MiviTro.Geometry;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Cryptography;
using System.Threading;
using System.Runtime.InteropServices;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Render;
using MiviTro.Professional.Exceptions;
using static MiviTro.Professional.vdObjects.vdDocument;

namespace MiviTro.Professional.vdPrimaries 
{
   #region Interfaces
   /// <summary>
   /// The Guid gives this interface a fixed COM identity; COM clients built against it bind to that
   /// value, so changing it breaks them.
   /// </summary>
   [ComVisibleAttribute(true), Guid("FA9CBE52-C1F7-4200-B83F-32BF7112D3A7")]
   public interface IvdLayersFilterClass 
   {
	   /// <summary>
	   /// Every filter criterion is a string, including the on, frozen and lock states and the pen
	   /// color, so implementations must parse them; the interface fixes no format.
	   /// </summary>
	   string Frozen { get; set;}
	   string Lock { get; set;}
	   string On { get; set;}
	   string Name { get; set;}
	   string PenColor { get; set;}
	   string LineType { get; set;}
	   string LineWeight { get; set;}
   }
   [ComVisibleAttribute(true), Guid("8F4E9313-0193-4136-95DA-097159DE2DB5")]
   public interface IvdLayersGroup 
   {
	   string Name { get; set;}
	   /// <summary>
	   /// Count is read-only; membership changes only through the add and remove methods.
	   /// </summary>
	   int Count { get;}
	   void RemoveAll();
	   void AddItem(vdLayer value);
	   /// <summary>
	   /// AddRange takes the concrete vdLayersGroup rather than IvdLayersGroup, so a caller holding
	   /// only the interface cannot pass it without a cast.
	   /// </summary>
	   void AddRange(vdLayersGroup group);
	   void RemoveAt(int Index);
	   /// <summary>
	   /// RemoveItem reports its outcome as a bool, while RemoveAt and RemoveAll return nothing.
	   /// </summary>
	   bool RemoveItem(vdLayer Object);
	   bool FindItem(vdLayer item);
	   /// <summary>
	   /// The indexer is get-only; replacing a layer at a position means removing and adding.
	   /// </summary>
	   vdLayer this[int index] { get; }
	   bool VisibleOnForms { get; set; }
	   /// <summary>
	   /// GroupOwner is settable and typed as another vdLayersGroup, so groups can refer to other
	   /// groups.
	   /// </summary>
	   vdLayersGroup GroupOwner { get; set; }
   }
   /// <summary>
   /// Combines a layout's view state, picking, object snap, grid, snap, polar tracking, zoom and
   /// rendering settings behind one COM-visible contract.
   /// </summary>
   [ComVisibleAttribute(true),Guid("7EA8C93A-2179-4AEE-A8CE-28BE098A500C")]
   public interface IvdLayout : MiviTro.Professional.vdObjects.IvdPrimary
   {
		MiviTro.Professional.ActionUtility.Utility ActionUtility { get; }
	   MiviTro.Professional.vdFigures.vdViewport ActiveViewPort { get; set; }
	   System.Drawing.Color BkColorEx { get; set; }
	   int CurveResolution { get; set; }
	   MiviTro.Professional.vdCollections.vdEntities Entities { get; }
	   double FocalLength { get; set; }
	   /// <summary>
	   /// FreezeActions is get-only through this interface.
	   /// </summary>
	   bool FreezeActions { get; }
	   vdFigure GetEntityFromPoint(System.Drawing.Point Pt,int SelectingSize,bool BreakOnMessage);
	   MiviTro.Geometry.Int32Array getGripIndexes(vdFigure fig,MiviTro.Geometry.Box _box);
	   /// <summary>
	   /// Besides the returned inner figure, this passes back two results through out parameters, a
	   /// Matrix named EcsToWorld and the outermost figure, so callers must supply variables for
	   /// both.
	   /// </summary>
	   vdFigure GetInnerEntityFromPoint(out MiviTro.Geometry.Matrix EcsToWorld, out vdFigure outermost,System.Drawing.Point Pt,int SelectingSize,bool BreakOnMessage);
	   MiviTro.Geometry.OsnapPoints GetOsnapPoints(System.Drawing.Point Pt,int SelectingSize,MiviTro.Geometry.gPoint pickpoi,MiviTro.Geometry.gPoint LastPoi,MiviTro.Geometry.OsnapMode mode,MiviTro.Geometry.OsnapPoint ApparentEntitity,bool BreakOnMessage);
	   /// <summary>
	   /// The out flag AllObjectsAreSearched is a second result next to the figure, and callers
	   /// must supply a variable for it.
	   /// </summary>
	   vdFigure GetToolTipFigure(System.Drawing.Point Pt, int SelectingSize ,bool BreakOnMessage,out bool AllObjectsAreSearched);
	   bool GridMode { get; set;}
	   double GridSpaceX { get; set;}
	   double GridSpaceY { get; set;}
	   void Invalidate();
	   vdEntities LayoutOrViewPortEntities();
	   double LensAngle { get; set;}
	   MiviTro.Geometry.Box Limits { get; set; }
	   void MatchPropertiesWithoutEntities(vdPrimary _from, MiviTro.Professional.vdObjects.vdDocument thisdocument);
	   string Name { get; set; }
	   bool OrthoMode { get;set; }
	   MiviTro.Render.vdRender.OrthoModeAxisEnum OrthoModeAxis { get;set; }
	   MiviTro.Render.vdRender.VdConstPerspectiveMod PerspectiveMod { get;set; }
	   MiviTro.Geometry.Matrix Pixel2ViewMatrix { get; }
	   double PixelSize { get; }
	   MiviTro.Professional.vdObjects.vdPrint Printer { get; }
	   MiviTro.Render.vdRender.Mode RenderMode { get; set; }
	   MiviTro.Professional.vdCollections.vdSectionClips Sections { get; }
	   bool ShowHidenEdges { get; set; }
	   double SnapAngle { get; set; }
	   MiviTro.Geometry.gPoint SnapBase { get; set;}
	   MiviTro.Render.vdRender.VdConstSnapIso SnapIso { get; set; }
	   bool SnapMode { get; set;}
	   double SnapSpaceX { get; set; }
	   double SnapSpaceY { get; set; }
	   MiviTro.Render.vdRender.VdConstSnapStyle SnapStyle { get; set; }
	   VdConstSpaceMode SpaceMode { get;set; }
	   /// <summary>
	   /// TwistAngle and ViewDir are read-only here, unlike ViewCenter and ViewSize, which can be
	   /// set.
	   /// </summary>
	   double TwistAngle { get; }
	   /// <summary>
	   /// Only the world-to-user and world-to-view matrices have setters; their inverses
	   /// User2WorldMatrix and View2WorldMatrix and Pixel2ViewMatrix are read-only, so through this
	   /// interface a view change is applied via the World2 setters.
	   /// </summary>
	   MiviTro.Geometry.Matrix User2WorldMatrix { get; }
	   MiviTro.Geometry.Matrix View2WorldMatrix { get;  }
	   MiviTro.Geometry.gPoint ViewCenter { get; set; }
	   MiviTro.Geometry.Vector ViewDir { get; }
	   double ViewSize { get; set; }
	   MiviTro.Geometry.Matrix World2UserMatrix { get; set; }
	   MiviTro.Geometry.Matrix World2ViewMatrix { get; set; }
	   void ZoomAll();
	   void ZoomExtents();
	   /// <summary>
	   /// Unlike the other zoom methods, ZoomPrevious returns a bool.
	   /// </summary>
	   bool ZoomPrevious();
	   void ZoomScale(double scalefactor);
	   void ZoomWindow(MiviTro.Geometry.gPoint w1,MiviTro.Geometry.gPoint w2);

		int DisplayWidth { get; }
	   int DisplayHeight { get; }
	   bool ShowUCSAxis { get; set; }

	   vdRender Render { get; }

	   bool PolarTrackLock { get;set ;}
	   bool PolarTrackInfinityLineDraw { get; set;}

	   bool PolarTrack { get;set;}
	   double PolarTrackAngle { get;set;}
	   System.Drawing.Color BkGradientColor { get; set; }
	   double BkGradientAngle { get; set; }
	   MiviTro.Render.vdRender.GridDrawingStyle GridStyle { get; set; }
	   bool VisibleOnForms { get; set; }
	   void SetFromView(MiviTro.Professional.vdPrimaries.vdView view);
	   MiviTro.Render.vdRender.ViewportLTScaleFlag ViewportLTScale { get; set; }
	   System.Drawing.Color EdgeColor { get; set; }
		/// <summary>
		/// Two overloads select by area: this one by a box, the next by a polygon, and only the
		/// polygon overload takes the isCrossing flag.
		/// </summary>
		MiviTro.Professional.vdObjects.SelectedObjectArray GetTransformedSelectedObjects(MiviTro.Geometry.Box SelectionViewBox);
		MiviTro.Professional.vdObjects.SelectedObjectArray GetTransformedSelectedObjects(MiviTro.Geometry.gPoints SelectionViewPolygon, bool isCrossing);
		double MouseElevation { get; set; }
	   bool DisableShowPrinterPaper { get;set;}

	   MiviTro.Render.vdRender.SnapModeFlags SnapModeAffect { get; set; }
	}
	/// <summary>
	/// Adds multiple-viewport control to IvdLayout; ActiveViewPortId here and the inherited
	/// ActiveViewPort are both settable.
	/// </summary>
	[ComVisibleAttribute(true),Guid("E401DD05-0CC0-4488-8221-C83B10567290")]
	public interface IvdLayoutSplit : IvdLayout
	{
		int NumViewPorts{ get;}
	   int ActiveViewPortId { get; set; }
	   vdLayoutSplit.SplitStyleEnum SplitStyle { get; set; }
	   double SplitWindowSize { get; set; }
	   /// <summary>
	   /// This indexer returns a viewport by position and is get-only; NumViewPorts gives the
	   /// count.
	   /// </summary>
	   MiviTro.Professional.vdFigures.vdViewport this[int index] { get; }
	   int SplitBorderWidth { get; set; }
	}
	[ComVisibleAttribute(true),Guid("75F7297C-1F99-42D4-8BB6-724B7B440ADF")]
	public interface IvdLineType : MiviTro.Professional.vdObjects.IvdPrimary
	{
		string Comment { get; set; }
	   LineType GetgrLineType();
	   /// <summary>
	   /// By-block and by-layer checks are methods, not properties, so COM clients call them rather
	   /// than read them.
	   /// </summary>
	   bool IsByBlock();
	   bool IsByLayer();
	   bool IsDPIScale { get; set; }
	   string Name { get; set; }
	   /// <summary>
	   /// Segments, DrawMethod and IsDPIScale repeat the members of ILineType in the render
	   /// namespace, which is not listed as a base here.
	   /// </summary>
	   MiviTro.Render.LineTypeSegments Segments { get; set; }
	   void SetDefault();
	   LineType.LineTypeDrawMethod DrawMethod { get; set; }
	   bool VisibleOnForms { get; set; }
	}
	/// <summary>
	/// Multiline style contract; its element list, fill color and hatch settings are all
	/// replaceable through setters.
	/// </summary>
	[ComVisibleAttribute(true),Guid("A4A85F06-D572-40a6-A9BF-88D942FA383B")]
	public interface IvdMultilineStyle : MiviTro.Professional.vdObjects.IvdPrimary
	{
		VdMultilineFlags Flags { get; set; }
		bool VisibleOnForms { get; set; }
		double EndAngle { get; set; }
		double StartAngle { get; set; }
		string Description { get; set; }
		string Name { get; set; }
		/// <summary>
		/// Elements is settable as a whole, as well as editable through IvdMultilineStyleElements.
		/// </summary>
		vdMultilineStyleElements Elements { get; set; }
		vdColor FillColor { get; set; }
		vdHatchProperties HatchProperties { get; set; }
	}
	[ComVisibleAttribute(true),Guid("5B9F76C2-4A5F-4115-9446-B9CD201A9483")]
	public interface IvdMultilineStyleElement
	{
		double Offset {get;set;}
		vdColor ElementColor { get; set; }
		vdLineType ElementLineType { get; set; }
		VdConstLineWeight ElementLineWeight { get; set; }
	}
	[ComVisibleAttribute(true),Guid("84593496-0E54-4013-8330-6D4C2E3F53D4")]
	public interface IvdMultilineStyleElements
	{
		/// <summary>
		/// Add appends, InsertAt places at a given index, and the indexer below can also overwrite
		/// a position.
		/// </summary>
		void Add(vdMultilineStyleElement value);
		void AddRange(vdMultilineStyleElements c);
		int Count { get; }
		void InsertAt(int index,vdMultilineStyleElement Object);
		vdMultilineStyleElement Last();
		void RemoveAll();
		void RemoveAt(int index);
		bool RemoveItem(vdMultilineStyleElement Object);
		void RemoveLast();
		/// <summary>
		/// Listing ToString on an interface is satisfied by the public ToString every .NET object
		/// already has, so implementers need not write one unless they change the text.
		/// </summary>
		string ToString();
		/// <summary>
		/// Unlike the layer group's indexer, this one has a setter.
		/// </summary>
		vdMultilineStyleElement this[int index] { get;set;}
	}

	[ComVisibleAttribute(true),Guid("5A9E90E9-2F44-4fa5-BEC2-ADD51A2BEFC1")]
	public interface IvdNamedUCS
	{
		string Name { get;set;}
	   string Description { get; set; }
	   MiviTro.Geometry.Matrix UCSMatrix { get; set; }
		/// <summary>
		/// Three overloads set the coordinate system: from a point and two vectors, from three
		/// points, or from a layout.
		/// </summary>
		void SetNamedUCS(gPoint origin, Vector xdir, Vector ydir);
		void SetNamedUCS(gPoint origin, gPoint xdir, gPoint ydir);
		void SetNamedUCS(MiviTro.Professional.vdPrimaries.vdLayout layout);
	}
	/// <summary>
	/// The only interface here without ComVisible or a Guid; all three members are read-only.
	/// </summary>
	public interface IvdProxyFigureExport 
	{
		MiviTro.Professional.vdCollections.vdXProperties ProxyProperties { get; }
		 string CustomType { get; }
		vdEntities DrawEntities { get; }
	}
	[ComVisibleAttribute(true),Guid("08A718AE-F826-484f-8299-8B54F9AA2C5A")]
	public interface IvdReferenceObj : MiviTro.Professional.vdCollections.ISupportResolveReferenceObjects
	{
		/// <summary>
		/// param1 is typed as object, so it can hold a value of any type.
		/// </summary>
		object param1 { get; set; }
		vdFigure ReferenceObj { get; set; }
		/// <summary>
		/// Takes a selection set and a Disconnect flag and answers with a bool.
		/// </summary>
		bool ShouldBeTransformed(MiviTro.Professional.vdCollections.vdSelection selset, bool Disconnect);
	}
	/// <summary>
	/// Rendering-view contract built on IgrPrinterProperties, repeating the zoom, grid and snap
	/// members also found on IvdLayout.
	/// </summary>
	[ComVisibleAttribute(true),Guid("C33582E3-B7C1-48c0-ABBF-FC44922FFEC6")]
	public interface IvdRenderingView : IgrPrinterProperties
	{
		MiviTro.Render.vdRender Render { get; }
	   Matrix World2UserMatrix { get; set; }
	   GridMeasured GridMeasure { get; }
	   void Refresh();
	   vdRenderGlobalProperties.SelectionPreviewFlags SelectionPreview { get; set; }
	   double ViewSize { get; set; }
	   gPoint ViewCenter { get; set; }
	   Matrix World2ViewMatrix { get; set; }
	   /// <summary>
	   /// Two overloads, one tagging the history entry with a command id string.
	   /// </summary>
	   void AddCurentZoomToHistory();
	   void AddCurentZoomToHistory(string commandid);
	   vdSectionClips AppliedSections();
	   Box GetExtents();
	   void ZoomAll();
	   void ZoomExtents();
	   void ZoomScale(double scalefactor);
	   void ZoomWindow(gPoint w1, gPoint w2);
	   void SetFromView(MiviTro.Professional.vdPrimaries.vdView view);
	   bool GridMode { get;set;}
	   double GridSpaceX { get;set;}
	   double GridSpaceY { get; set; }
	   vdRender.GridDrawingStyle GridStyle   {get;set;}
		double SnapSpaceX { get; set; }
		double SnapSpaceY { get; set; }
		double SnapAngle { get; set; }
	   MiviTro.Render.vdRender.VdConstSnapStyle SnapStyle { get; set; }
		gPoint SnapBase { get; set; }
	   MiviTro.Render.vdRender.VdConstSnapIso SnapIso { get; set; }
		MiviTro.Render.vdRenderGlobalProperties.ActionFlags ActionProperties{ get; set;}
	}

	/// <summary>
	/// Every member is read-only, so this is a contract for consumers of the arguments, not for
	/// filling them in.
	/// </summary>
	[ComVisibleAttribute(true),Guid("2583BF3C-C80F-4f05-82C2-860864436525")]
	public interface IvdTableDependeciesArgs 
	{
		/// <summary>
		/// BreakOnObject and IsObjectFound are read-only here.
		/// </summary>
		object BreakOnObject{get;}
		vdLayers Layers { get; }
		vdBlocks Blocks { get; }
		vdDimstyles DimStyles { get; }
		vdLineTypes LineTypes { get; }
		vdTextstyles TextStyles { get; }
		vdImages ImageDefs { get; }
		vdHatchPatterns HatchPatterns { get; }
		bool IsObjectFound { get;}
	}
	/// <summary>
	/// Unlike IvdLineType and IvdLayout, this text style contract declares no base interface.
	/// </summary>
	[ComVisibleAttribute(true),Guid("F6C35F73-F01C-4A21-A318-EB9CD2FE66D3")]
	public interface IvdTextstyle
   {
	   string BigFontFile { get; set;}
	   MiviTro.Render.grTextStyleExtra Extra { get; set; }
	   MiviTro.Professional.Constants.VdConstTextstyleFlag Flag { get; set; }
	   string FontFile { get; set; }
	   MiviTro.Render.grTextStyle GrTextStyle { get; }
	   double Height { get; set; }
	   string Name { get; set; }
	   double WidthFactor { get; set; }
	   bool IsItalic { get; set; }
	   bool IsOverLine { get; set; }
	   bool IsUnderLine { get; set; }
	   bool IsStrikeOut{ get;set;}
	   bool Bold { get; set; }
	   bool DrawOutline { get; set; }
	   MiviTro.Render.grTextStyle.VdConstCodePage CodePage { get; set; }
	   double ObliqueAngle { get; set; }
	   bool VisibleOnForms { get; set; }
	   /// <summary>
	   /// The background mask members form a group: on/off, offset, fill color, and a border with
	   /// its own on/off, pen width and color.
	   /// </summary>
	   bool BackGroundMask { get; set; }
	   double BackGroundMaskOffset { get; set; }
	   vdColor BackGroundMaskColor { get; set; }
	   bool BackgroundMaskBorder { get; set; }
	   VdConstLineWeight BackGroundMaskBorderPenWidth { get; set; }
	   vdColor BackGroundMaskBorderColor { get; set; }
   }
   [ComVisibleAttribute(true),Guid("D95EF1F2-B312-4453-B850-A69057134D61")]
   public interface IvdView 
   {
      string Name { get; set; }
      string Description { get; set; }
	   MiviTro.Render.vdRender.VdConstPerspectiveMod ViewPerspectiveMod { get; set; }
	   vdLayout ViewLayout { get; set; }
	   MiviTro.Render.vdRender.Mode ViewRenderMode { get; set; }
	   double ViewLensAngle { get; set; }
	   double ViewFocalLength { get; set; }
	   gPoint ViewCenter { get; set; }
	   double ViewSize { get; set; }
	   vdNamedUCS ViewNamedUCS { get; set; }
	   Matrix ViewWorldToViewMatrix { get; set; }
	   /// <summary>
	   /// Counterpart of SetFromView on IvdLayout: this copies in the other direction, from a
	   /// layout into the view.
	   /// </summary>
	   void SetFromLayout(vdLayout lay);
	   bool VisibleOnForms { get; set; }
	   double AspectRatioX { get; set; }
	   /// <summary>
	   /// A flag plus a list of layer names held as a StringArray, both settable.
	   /// </summary>
	   bool IgnoreFrozenLayers { get; set; }
	   StringArray FrozenLayerList { get; set; }
   }

   #endregion
}
