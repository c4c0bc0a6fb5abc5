/*
 * Declares the rendering layer's flag enums and the contracts between the renderer and what it
 * draws, including document settings such as tooltips, polar tracking and units, bounding boxes,
 * mapped images, lights, line types, polyfaces and display lists. IRenderList produces lists
 * through GenList, NewList, EndList and DrawList, and its methods take an IRenderListItem, which
 * exposes a DrawingList handle, a Draw3DFlag and its own Draw. Draw3DFlagEnum declared here is
 * what IDraw3DFlag and IRenderListItem expose. All members are signatures, so any required call
 * order lives in implementations.
 */
using System;
using System.Drawing;
using MiviTro.Geometry;
using MiviTro.Serialize;
using System.Runtime.InteropServices;
using System.Drawing.Drawing2D;
using Matrix = MiviTro.Geometry.Matrix;
using System.Security.Cryptography;
using System.ComponentModel;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Actions;
using System.Windows.Forms;

namespace MiviTro.Render
{
	#region Enums
	/// <summary>
	/// TypeConverter and the UITypeEditor attribute control how the value is shown and edited in a
	/// property grid, and Flags makes values combine bitwise.
	/// </summary>
	[TypeConverter(typeof(EnumTypeConverter))]
	[Editor(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
	[ComVisibleAttribute(true)]
	[Flags]
	public enum Draw3DFlagEnum : int
	{
		/// <summary>
		/// Default is 0, no bits set; the others are single bits 1, 2 and 4, so ExcludeFrom3DList
		/// together with DrawWire is 3.
		/// </summary>
		Default = 0,
		/// <summary>
		/// Members appear out of numeric order; only the assigned values matter, so reordering
		/// lines does not change them.
		/// </summary>
		ExcludeFromList = 4,
		DrawWire = 2,
		ExcludeFrom3DList = 1,
	}

	[TypeConverter(typeof(EnumTypeConverter))]
	[Editor(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
	[ComVisibleAttribute(true)]
	[Flags]
	public enum FLAG_ELEMENT_EX : int
	{
		None = 0,
		IGNORE_LIGHTING = 65536,
		HIDE_OFF = 4194304,
		PENCAPSSQUARE = 8388608,
	}
	#endregion

	#region Interfaces
	/// <summary>
	/// Carries no COM attributes; its Keys properties come from System.Windows.Forms.
	/// </summary>
	public interface IDocumentProperties
	{
		MiviTro.Geometry.OsnapMode ActionOsnapMode(object action);
		Keys SelectionPreviewDownKey { get; set; }
		Keys SelectionPreviewUpKey { get; set; }
		bool EnableToolTips { get; set; }
		bool EnableUrls { get; set; }
		/// <summary>
		/// PolarTrack, PolarTrackAngle and OrthoMode are read-only here, while IvdLayout declares
		/// settable members of the same names.
		/// </summary>
		bool PolarTrack { get; }
		double PolarTrackAngle { get; }
		bool OrthoMode { get; }
		ToolTipDisplayProps PolarTrackDispProps { get; }
		LUnits lunits { get; }
		AUnits aunits { get; }
		/// <summary>
		/// tooltipText and cancel are passed by ref, so the implementation can replace the text or
		/// set cancel and the caller sees the change.
		/// </summary>
		void RaisePolaTrackToolTip(gPoint referencePoint, gPoint currentPoint, ref string tooltipText, ref bool cancel);
		OsnapTrackFlag OsnapTrack { get; }
	}

	[ComVisibleAttribute(true), Guid("EDE2892A-AD0F-4910-AF43-AB1E2A19C8E3")]
	public interface IDraw3DFlag
	{
		Draw3DFlagEnum Draw3DFlag { get; set; }
	}

	public interface IDrawScene
	{
		/// <summary>
		/// Draw takes no renderer, unlike IRenderListItem.Draw.
		/// </summary>
		vdRender.DrawStatus Draw();
	}

	[ComVisibleAttribute(true), Guid("D413221E-4206-4663-A825-E9CA7BB0BAA6")]
	public interface IElevatedGradientColors 
	{
		int Count { get; }
		DoubleArray Elevations { get; }
		bool IsIndexed { get; set; }
		bool IgnoreForWireEdges { get; set; }
		/// <summary>
		/// The indexer is keyed by a double elevation, not a position; GetAt adds a fallback color
		/// argument the indexer lacks.
		/// </summary>
		Color this[double ElevationKey] { get; }
		Color GetAt(double Elevation, Color defaultValue);
		void SetAt(double Elevation, Color colorValue);
		void Clear();
	}

	public interface IHasDocument
	{
		IDocumentProperties DocProperties { get; }
	}

	/// <summary>
	/// Extends IvdDeleted; GetBindPtr takes the renderer and returns an IntPtr handle.
	/// </summary>
	[ComVisibleAttribute(true), Guid("0A9F0292-8358-40f6-B950-7ACD25C01425")]
	public interface IBindMappedImage : IvdDeleted
	{
		ImageBind ImageBind { get; }
		Matrix MaterialMatrix { get; }
		vdRectangle SourceRectangle { get; }
		double Aspect { get; }
		IntPtr GetBindPtr(vdRender render);
		System.Drawing.Bitmap GetBitmap(); 
		bool clipbound(IBoundingBox iBound);
		bool Visible { get; }
		double RenderingOffset { get; }
	}

	/// <summary>
	/// Extends IObjectToWorldMatrix with a read-only Box.
	/// </summary>
	public interface IBoundingBox : IObjectToWorldMatrix
	{
		Box BoundingBox { get; }
	}

	[ComVisibleAttribute(true), Guid("A520DBC2-F73B-4094-9789-EA0A58BBC098")]
	public interface IClipLineObj 
	{
		/// <summary>
		/// Each bound has its own setter.
		/// </summary>
		double Xmax { get; set; }
		double Xmin { get; set; }
		double Ymax { get; set; }
		double Ymin { get; set; }
	}

	[ComVisibleAttribute(true), Guid("651AADBE-92F0-42d3-A9FE-00421864F145")]
	public interface IRenderingLight
	{
		string Name { get; set; }
		LightType TypeOfLight { get; set; }
		bool Enable { get; set; }
		bool GlobalLight { get;}
		bool VisibleIn2d { get; set; }
		gPoint Position { get; set; }
		Vector Direction { get; set; }
		Color color { get; set; }
		double SpotAngle { get; set; }
		/// <summary>
		/// Being a byte, IntensityValue ranges from 0 to 255.
		/// </summary>
		byte IntensityValue { get; set; }
		double SpotFallOff { get; set; }
		bool ApplyShadow { get; set; }
	}

	[ComVisibleAttribute(true), Guid("88F8B67B-CAE1-4440-9C7A-EC9988A8B82A")]
	public interface ISectionClipCoverFacesColor
	{
		System.Drawing.Color SectionClipCoverFacesColor { get; set; }
	}

	[ComVisibleAttribute(true), Guid("8ED8DBF6-D6EB-4590-8563-1356124643CD")]
	public interface ISupportGradientColors
	{
		ElevatedGradientColors GradientColors { get; }
	}

	[ComVisibleAttribute(true), Guid("BD87850A-5184-44f5-B559-E0250DB47961")]
	public interface ISupportSmoothAngle
	{
		double SmoothAngle { get; set; }
	}

	/// <summary>
	/// Offers the images both as one array and through a count with indexed access.
	/// </summary>
	[ComVisibleAttribute(true), Guid("F221CFF6-2712-4be1-9156-55FCFE11AB9F")]
	public interface ISupportdMappedImages
	{
		IBindMappedImage[] GetMappedImages();
		int GetNumMappedImages();
		IBindMappedImage GetMappedImageAt(int index);
	}

	[ComVisibleAttribute(true), Guid("8CCCBC00-C30C-4f17-B388-43E01307D86C")]
	public interface IImageBind
	{
		Color Transparency { get; set; }
		int Width { get; }
		int Height { get; }
		bool IsValid();
		void SelectImage(string filename);
		void Save(string pathname, RasterImageType RasterFormat);
		int FrameCount { get; }
		int ActiveFrame { get; set; }
		ImageBind.ImageInterpolationMode InterpolationMode { get; set; }
	}

	[ComVisibleAttribute(true), Guid("20A34440-B04E-4248-8177-6CBC46C2B913")]
	public interface ILineType
	{
		LineTypeSegments Segments { get; set; }
		LineType.LineTypeDrawMethod DrawMethod { get; set; }
		bool IsDPIScale { get; set; }
	}

	[ComVisibleAttribute(true), Guid("AA15743C-9158-446c-B4E1-652B0DD05C7C")]
	public interface ILineTypeSegment
	{
		LineTypeSegment.LineTypeElementType Flag { get; set; }
		double DashLen { get; set; }
		double ShapeOffsetX { get; set; }
		double ShapeOffsetY { get; set; }
		double ShapeScale { get; set; }
		double ShapeRotation { get; set; }
		ushort Shapenumber { get; set; }
		string ShapeText { get; set; }
		grTextStyle ShapeStyle { get; set; }
		string ShapeStyleName { get; }
		void FromString(string str);
		string ToString();
	}

	[ComVisibleAttribute(true), Guid("38FF6B42-BCE1-4c72-8DE0-6DCB74AC57B6")]
	public interface ILineTypeSegments
	{
		void AddItem(LineTypeSegment value);
		void AddRange(LineTypeSegments c);
		void ChangeOrder(LineTypeSegment Object, bool ToBack);
		int Count { get; }
		void InsertAt(int index, LineTypeSegment Object);
		double OverAllLength { get; }
		void RemoveAll();
		void RemoveAt(int index);
		bool RemoveItem(LineTypeSegment Object);
		void Reverse();
		LineTypeSegment this[int index] { get; set; }
		void UpdateLength();
	}

	/// <summary>
	/// Gathers six contracts into one polyface type: drawing, display-list item, mapped images,
	/// smooth angle, gradient colors and section cover color.
	/// </summary>
	[ComVisibleAttribute(true), Guid("48B3CAE1-9502-4e1a-87F6-FB74864A421D")]
	public interface IPolyface : IPolyfaceDraw, IRenderListItem, ISupportdMappedImages, ISupportSmoothAngle, ISupportGradientColors, ISectionClipCoverFacesColor
	{
		PolyFaceSelectingMode SelectingMode { get; set; }
		MiviTro.Geometry.Int32Array FaceList { get; set; }
		MiviTro.Geometry.gPoints VertexList { get; set; }
		/// <summary>
		/// The three arrays are passed by ref, so the implementation may replace them and the
		/// caller receives the new arrays.
		/// </summary>
		void GetNormals(vdRender render, ref MiviTro.Geometry.Vector[] VertexNormals, ref MiviTro.Geometry.Vector[] FaceNormals, ref MiviTro.Geometry.Int32Array OrientedFaceList);
		MiviTro.Geometry.DoubleArray TexCoords { get; set; }
#pragma warning disable CS0108
		vdRender.DrawStatus DrawMeshes(vdRender render);
		bool CanDrawMeshes(vdRender render);
		MiviTro.Geometry.gPoint MeshOffset { get; }
        IElevatedColors Colors { get; }
		void MatchColor(IPolyface with);
		PolyFaceFlags Flag { get; set; }
		vdGdiPenStyle GetPenStyleAtIndex(int index, vdRender render);
#pragma warning restore CS0108
	}

	public interface IRenderList {
		SupportListFlag SupportLists { get; }
		/// <summary>
		/// GenList returns an IntPtr handle; NewList and EndList then bracket an item's list and
		/// DrawList draws it.
		/// </summary>
		IntPtr GenList();
		void NewList(IRenderListItem listItem);
		void EndList(IRenderListItem listItem);
		int DrawList(IRenderListItem listItem);
		void DrawBindMappedImageList(IRenderListItem sender, ISupportdMappedImages polyface);
		int CurentListDepth{ get; }
		bool IsSelectingMode { get; }
		/// <summary>
		/// Notifies the list owner that an item's list is deleted.
		/// </summary>
		void ListDeleted(IRenderListItem fig);
		IntPtr vdContext { get; }

	}

	/// <summary>
	/// An IRenderListItem holds its list handle in DrawingList and can draw directly through Draw.
	/// </summary>
	public interface IRenderListItem
	{
		IntPtr DrawingList { get; }
		Draw3DFlagEnum Draw3DFlag{ get;}
		bool IsVisible();
		vdRender.DrawStatus Draw(vdRender render);
		/// <summary>
		/// SupportOpenGLPrimitives answers whether OnDrawOpenGLPrimitives applies for a given
		/// IvdOpenGLRender.
		/// </summary>
		bool SupportOpenGLPrimitives(IvdOpenGLRender openglrender);
		void OnDrawOpenGLPrimitives(IvdOpenGLRender openglrender);
		uint PixelIDFlag { get; }
	}
	#endregion
}
