/*
 * Declares the COM-visible interface contracts for drawing entities: curves such as arcs, circles,
 * ellipses, lines and helices, plus text, attributes, dimensions, leaders, inserts, images,
 * lights, multilines, point clouds and ground surfaces. The interfaces hold no state and no code.
 * Each lists the members an implementing entity class must supply. Most reach IvdFigure, either
 * directly or through IvdCurve, and arc, circle and ellipse also take IvdHatchFigure, so one
 * object can serve as both a curve and a hatch figure. Every interface carries a fixed GUID and is
 * marked COM-visible so COM clients can bind to it.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using System.Runtime.InteropServices;


namespace MiviTro.Professional.vdFigures
{
	/// <summary>
	///An interface for vdArc Entity.
	/// </summary>
	[GuidAttribute("711F037B-EF99-4D7E-B226-C48EDC831B50")]
	[ComVisibleAttribute(true)]

	public interface IvdArc : IvdCurve, MiviTro.Professional.vdObjects.IvdHatchFigure
	{
        /// <summary>
        /// Because IvdArc extends IvdCurve, an arc must also supply every curve member, such as
        /// Length, Break and getPointAtParam. A COM-visible interface defaults to a dual layout,
        /// where declaration order sets the vtable slots COM clients bind to. Inserting or
        /// reordering members, here or in any interface below, therefore changes the layout those
        /// clients expect. The GUID attribute fixes the interface identifier they look up.
        /// </summary>
        vdEllipse AsEllipse();
        gPoint Center { get; set; }
        double EndAngle { get; set; }
        double Radius { get; set; }
        double StartAngle { get; set; }
    }

	/// <summary>
	/// Although it repeats Center, Radius, StartAngle and EndAngle like IvdArc, this interface
	/// extends IvdFigure rather than IvdCurve. Arc-aligned text therefore cannot be passed where an
	/// IvdCurve is expected, and it has no Length or parameter methods through this contract.
	/// </summary>
	[GuidAttribute("A2D938D6-C4A7-4341-AC66-BA1841DC8B53")]
	[ComVisibleAttribute(true)]

	public interface IvdArcAlignedText : IvdFigure
	{
        bool Bold { get; set; }
        double Height { get; set; }
        double ObliqueAngle { get; set; }
        vdTextstyle Style { get; set; }
        string TextString { get; set; }
        double Thickness { get; set; }
        double WidthFactor { get; set; }
        MiviTro.Geometry.Vector ExtrusionVector { get; set; }
        double ArcOffset { get; set; }
        double LeftOffset { get; set; }
        double RightOffset { get; set; }
        MiviTro.Geometry.gPoint Center { get; set; }
        double Radius { get; set; }
        double EndAngle { get; set; }
        double StartAngle { get; set; }
        bool IsClockWise { get; set; }
        /// <summary>
        /// Orientation and Side use enums nested in the vdArcAlignedText class, so this interface
        /// depends on that concrete class for both value sets.
        /// </summary>
        vdArcAlignedText.OrientationEnum Orientation { get; set; }
        vdArcAlignedText.SideEnum Side { get; set; }
    }
    
	/// <summary>
	/// IsMText is read-only here, so callers using this interface can query it but cannot switch an
	/// attribute between forms.
	/// </summary>
	[GuidAttribute("B3B60C3E-A471-4529-A4ED-F667E4F58BA7")]
	[ComVisibleAttribute(true)]

	public interface IvdAttrib : IvdText
	{
        bool InVisibleMode { get; set; }
        bool IsConstant { get; set; }
        string TagString { get; set; }
        string ValueString { get; set; }
        bool IsLockedPosition { get; set; }
        bool IsMText { get; }
        double BoxWidth { get; set; }
    }

	/// <summary>
	/// Unlike IvdAttrib, the definition carries a PromptString and has no IsMText or BoxWidth. The
	/// two share no base beyond IvdText, so code written against one does not accept the other.
	/// </summary>
	[GuidAttribute("826F80DB-3082-4F1F-8997-559DE9EFB61D")]
	[ComVisibleAttribute(true)]

	public interface IvdAttribDef : IvdText
	{
        bool InVisibleMode { get; set; }
        bool IsConstant { get; set; }
        string PromptString { get; set; }
        string TagString { get; set; }
        string ValueString { get; set; }
        bool IsLockedPosition { get; set; }
    }

	[GuidAttribute("3DC05B04-2296-4EC5-B3A5-E56953D1B655")]
	[ComVisibleAttribute(true)]

	public interface IvdCircle : IvdCurve, MiviTro.Professional.vdObjects.IvdHatchFigure
	{
        /// <summary>
        /// AsPolyline has the same signature as the one in IvdAsPolyline, so a class implementing
        /// both interfaces satisfies both with a single public method.
        /// </summary>
        vdPolyline AsPolyline();
        vdEllipse AsEllipse();
        MiviTro.Geometry.gPoint Center { get; set; }
        double Radius { get; set; }
    }

	/// <summary>
	/// This is the shared curve contract extended by the arc, circle, ellipse, helix, infinity
	/// line, line and multiline interfaces. It exposes length, area, sampling, offset, break, trim
	/// and extend members, so callers need not know the concrete type.
	/// </summary>
	[GuidAttribute("51473FDC-D983-4EFA-877E-B85F1DD98DA3")]
	[ComVisibleAttribute(true)]

	public interface IvdCurve : IvdFigure
	{
        double Area();
        /// <summary>
        /// Break reports through its bool result and hands back a second entity through an out
        /// parameter typed vdFigure. As with any C# out parameter, the implementation must assign
        /// newEntity on every return path, including when it returns false.
        /// </summary>
        bool Break(MiviTro.Geometry.gPoint p1, MiviTro.Geometry.gPoint p2, out vdFigure newEntity);
        MiviTro.Geometry.Vector ExtrusionVector { get; set; }
        /// <summary>
        /// The lookup methods pair up in opposite directions: getParamAtPoint with getPointAtParam,
        /// getParamAtDist with getDistAtParam, and getPointAtDist with getDistAtPoint. Together
        /// they let a caller move between a point, a distance and a parameter value on the same
        /// curve.
        /// </summary>
        MiviTro.Geometry.gPoint getClosestPointTo(MiviTro.Geometry.gPoint givenPoint);
        double getDistAtParam(double param);
        double getDistAtPoint(MiviTro.Geometry.gPoint pt);
        double getEndParam();
        MiviTro.Geometry.gPoint getEndPoint();
        double getFirstOffsetParam();
        MiviTro.Professional.vdCollections.vdCurves getOffsetCurve(double offsetDist);
        double getParamAtDist(double dist);
        double getParamAtPoint(MiviTro.Geometry.gPoint pt);
        MiviTro.Geometry.gPoint getPointAtDist(double dist);
        MiviTro.Geometry.gPoint getPointAtParam(double param);
        MiviTro.Geometry.gPoints GetSamplePoints(int CurveResolution, double PixelSize);
        double getStartParam();
        MiviTro.Geometry.gPoint getStartPoint();
        bool IsParamValid(double param);
        double Length();
        bool PointOnCurve(MiviTro.Geometry.gPoint pt, bool IsInECS);
        double Thickness { get; set; }
        vdPolyface ToMesh(int CurveResolution);
        double TestOffsetSide(MiviTro.Geometry.gPoint pt);
        /// <summary>
        /// Trim also reports through a bool and an out parameter, but its out is typed vdCurve
        /// rather than vdFigure as in Break. Extend takes the same selection and point yet returns
        /// no second entity.
        /// </summary>
        bool Trim(MiviTro.Professional.vdCollections.vdSelection entities, MiviTro.Geometry.gPoint pt, out vdCurve newEntity);
        bool Extend(MiviTro.Professional.vdCollections.vdSelection entities, MiviTro.Geometry.gPoint pt);
    }

	[GuidAttribute("3E76064B-F794-42DA-91B7-9C687F90782E")]
	[ComVisibleAttribute(true)]

	public interface IvdDimension : IvdFigure
	{
        vdBlock ArrowBlock { get; set; }
        vdBlock ArrowBlock2 { get; set; }
        double ArrowSize { get; set; }
        short DecimalPrecision { get; set; }
        MiviTro.Geometry.gPoint DefPoint1 { get; set; }
        MiviTro.Geometry.gPoint DefPoint2 { get; set; }
        MiviTro.Geometry.gPoint DefPoint3 { get; set; }
        MiviTro.Geometry.gPoint DefPoint4 { get; set; }
        short DimAdec { get; set; }
        MiviTro.Geometry.AUnits.AUnitType DimAunit { get; set; }
        MiviTro.Geometry.AUnits.AZeroSuppression DimaZin { get; set; }
        double DimLength { get; }
        MiviTro.Professional.vdObjects.vdColor DimLineColor { get; set; }
        MiviTro.Geometry.LUnits.LUnitType DimLunit { get; set; }
        int DimOverwriteValue { get; }
        int DimOverwriteValueEx { get; }
        string dimText { get; set; }
        double DimTm { get; set; }
        bool DimTol { get; set; }
        double DimTp { get; set; }
        MiviTro.Professional.Constants.VdConstDimType dimType { get; set; }
        MiviTro.Geometry.LUnits.LZeroSuppression DimZin { get; set; }
        MiviTro.Professional.vdObjects.vdColor ExtLineColor { get; set; }
        double ExtLineDist1 { get; set; }
        double ExtLineDist2 { get; set; }
        bool ExtLineVisible { get; set; }
        string GetFormattedText();
        bool HasOverwritevalue(vdDimension.DimOverWrite value);
        double LinearScaleFactor { get; set; }
        bool LineIsInvisible { get; set; }
        MiviTro.Geometry.gPoint LinePosition { get; set; }
        string PostString { get; set; }
        double Rotation { get; set; }
        double Oblique { get; set; }
        double ScaleFactor { get; set; }
        vdDimstyle Style { get; set; }
        MiviTro.Professional.vdObjects.vdColor TextColor { get; set; }
        double TextDist { get; set; }
        double TextHeight { get; set; }
        MiviTro.Professional.Constants.VdConstDimTextHorRot TextHorRotation { get; set; }
        MiviTro.Geometry.gPoint TextPosition { get; set; }
        vdTextstyle TextStyle { get; set; }
        MiviTro.Professional.Constants.VdConstDimTextVerJust TextVerJust { get; set; }
        bool UsingDefaultTextPosition { get; set; }
        MiviTro.Geometry.Vector ExtrusionVector { get; set; }
        MiviTro.Professional.Constants.VdConstDimTextMovement TextMovement { get; set; }
        vdBlock UserBlock { get; set; }
        double Measurement { get; set; }
        double HorizontalRotation { get; set; }
        MiviTro.Professional.Constants.VdConstDimAngularType AngularType { get; set; }
        void SetAngularFrom2Lines(MiviTro.Geometry.gPoint Line1Start, MiviTro.Geometry.gPoint Line1End, MiviTro.Geometry.gPoint Line2Start, MiviTro.Geometry.gPoint Line2End, MiviTro.Geometry.gPoint ArcPoint);
        bool DimTextAlignToView { get; set; }
        int DimTextAlignToViewSize { get; set; }
        bool LineForced { get; set; }
        bool TextBackGroundMask { get; set; }
        MiviTro.Professional.vdObjects.vdColor TextBackGroundMaskColor { get; set; }
        double ExtLineFixedLength { get; set; }
        bool EnableExtLineFixedLength { get; set; }
        MiviTro.Professional.Constants.FractionalTypeEnum FractionalType { get; set; }
        bool TextBackgroundMaskBorder { get; set; }
        MiviTro.Professional.Constants.VdConstLineWeight TextBackGroundMaskBorderPenWidth { get; set; }
        MiviTro.Professional.vdObjects.vdColor TextBackGroundMaskBorderColor { get; set; }
        double TextBackGroundMaskOffset { get; set; }
        vdLineType DimLineLineType { get; set; }
        vdLineType ExtLineLineType1 { get; set; }
        vdLineType ExtLineLineType2 { get; set; }
        MiviTro.Professional.Constants.VdConstLineWeight DimLineLineWeight { get; set; }
        MiviTro.Professional.Constants.VdConstLineWeight ExtLineLineWeight { get; set; }
    }

	/// <summary>
	/// Ellipse exposes MajorLength and MinorLength as separate setters, alongside
	/// fixMajorMinorLength, which takes and returns nothing. Whatever that method does therefore
	/// works through the object's own state.
	/// </summary>
	[GuidAttribute("BC9F2A48-DCA7-4DBE-B966-EF324ED47150")]
	[ComVisibleAttribute(true)]
	public interface IvdEllipse : IvdCurve, MiviTro.Professional.vdObjects.IvdHatchFigure
	{
		MiviTro.Geometry.gPoint Center  {get;set;}
        double EndAngle  {get; set;}
        double MajorAngle  { get; set; }
        double MajorLength   { get; set; }
        double MinorLength   { get; set; }
        double StartAngle   { get; set; }
        void fixMajorMinorLength();
    }

	/// <summary>
	/// IvdFillet extends no other interface, so any class can implement it. The ref on withObject
	/// lets the implementation replace the caller's curve reference. The arc comes back through the
	/// out parameter, which must be assigned even when Fillet returns false.
	/// </summary>
	[GuidAttribute("9BACDBB7-7426-4E80-A101-5890E977DB59")]
	[ComVisibleAttribute(true)]

	public interface IvdFillet
	{
        bool Fillet(double Radius, ref vdCurve withObject, MiviTro.Geometry.gPoint pointOnThis, MiviTro.Geometry.gPoint pointOnWithObject, out vdArc arc);
    }

	[GuidAttribute("6E1F8F94-57AB-4011-8461-BEFA08C158F9")]
	[ComVisibleAttribute(true)]

	public interface IvdGroundSurface : IvdFigure
	{
        vdGroundSurface.DisplayMode DispMode { get; set; }
		double MeshSize{get; set;}
        MiviTro.Geometry.gPoints Points { get; set; }
        /// <summary>
        /// Triangles, Contours and MappedImages are get-only here, while Points and ContourLevels
        /// have setters, so only those two can be replaced through this interface.
        /// </summary>
        MiviTro.Geometry.gTriangles Triangles { get;}
        vdPolyface ToMesh(int CurveResolution);
        /// <summary>
        /// The result collection is taken by ref, so the implementation may fill the caller's
        /// collection or replace it with another. The argument must be a variable or field, because
        /// C# does not accept a property as a ref argument.
        /// </summary>
        void CalculateContours(MiviTro.Geometry.gPoint planePoint, MiviTro.Geometry.Vector planeNormal, ref MiviTro.Professional.vdCollections.vdPolyCurves result);
        bool FitContours { get; set; }
        bool GradientFill { get; set; }
        MiviTro.Professional.vdObjects.vdColor GradientMinimunColor { get; set; }
        MiviTro.Professional.vdObjects.vdColor GradientMaximunColor { get; set; }
        MiviTro.Geometry.DoubleArray ContourLevels { get; set; }
        MiviTro.Professional.vdCollections.vdPolyCurves Contours { get; }
        bool LockTriangles { get; set; }
        MiviTro.Professional.vdObjects.vdMappedImages MappedImages { get; }
        double MinLevel();
        double MaxLevel();
        void CalculateContourLevels(double step, double minLevel, double maxLevel);
        double SmoothAngle { get; set; }
    }

	[GuidAttribute("947E1D71-28A9-4dad-8C41-4C3149EE9642")]
	[ComVisibleAttribute(true)]

	public interface IvdHelix : IvdCurve
	{
        /// <summary>
        /// A helix is a curve through IvdCurve but, unlike IvdArc, IvdCircle and IvdEllipse, not an
        /// IvdHatchFigure.
        /// </summary>
        MiviTro.Geometry.gPoint BaseCenter { get; set; }
        double BaseRadius { get; set; }
        double TopRadius { get; set; }
        double Height { get; set; }
        double TurnHeight { get; set; }
        double Turns { get; set; }
        MiviTro.Professional.Constants.VdConstHelixTwist Twist { get; set; }
        MiviTro.Professional.Constants.VdConstHelixConstrain Constrain { get; set; }
        double StartAngle { get; set; }
    }

	[GuidAttribute("6C3E16E7-1640-4740-AF6E-508DB5B067EB")]
	[ComVisibleAttribute(true)]

	public interface IvdImage : IvdRect
	{
        /// <summary>
        /// ClipBoundary is a gPoints list here, while IvdInsert declares a property of the same
        /// name as a single vdCurve, so the two cannot be handled through one shared member.
        /// </summary>
        MiviTro.Geometry.gPoints ClipBoundary { get; set; }
        MiviTro.Professional.Constants.VdConstImg Display { get; set; }
        vdImageDef ImageDefinition { get; set; }
		double ImageScale{get; set;}
        bool KeepAspect { get; set; }
        double VerticalDeviation { get; set; }
        /// <summary>
        /// GetOrientation returns origin and both direction vectors through out parameters in the
        /// same order SetOrientation takes them, so values read by one can be passed straight to
        /// the other.
        /// </summary>
        void GetOrientation(out MiviTro.Geometry.gPoint origin, out MiviTro.Geometry.Vector xdir, out MiviTro.Geometry.Vector ydir);
        void SetOrientation(MiviTro.Geometry.gPoint origin, MiviTro.Geometry.Vector xdir, MiviTro.Geometry.Vector ydir);
    }

	[GuidAttribute("57641F89-FF1C-4385-AFEB-91C2D3AB6C16")]
	[ComVisibleAttribute(true)]

	public interface IvdInfinityLine : IvdCurve
	{
        MiviTro.Geometry.gPoint BasePoint { get; set; }
        vdInfinityLine.InfinityTypes InfinityType { get; set; }
        MiviTro.Geometry.Vector Direction { get; set; }
    }
    
	[GuidAttribute("9DF70389-0685-4E38-97D3-7EF963A87EA1")]
	[ComVisibleAttribute(true)]

	public interface IvdInsert : IvdFigure
	{
        MiviTro.Professional.vdCollections.vdAttribs Attributes { get;}
        vdBlock Block { get; set; }
		double ColumnDist{get; set;}
        int Columns { get; set; }
        void CreateDefaultAttributes();
        MiviTro.Geometry.gPoint InsertionPoint { get; set; }
        MiviTro.Geometry.Vector ExtrusionVector { get; set; }
        double Rotation { get; set; }
		double RowDist{get; set;}
		int Rows{get; set;}
        double Xscale { get; set; }
        double Yscale { get; set; }
        double Zscale { get; set; }
        vdCurve ClipBoundary { get; set; }
    }
 
	[GuidAttribute("15DD3A1A-AB22-4F47-8E68-C46116E45AD6")]
	[ComVisibleAttribute(true)]

	public interface IvdLeader : IvdFigure
	{
        vdBlock ArrowBlock { get; set; }
        double ArrowSize { get; set; }
        /// <summary>
        /// IvdLeader repeats parts of IvdDimension, such as ArrowBlock, ArrowSize, Style,
        /// DimOverwriteValue and HasOverwritevalue. The two share no base beyond IvdFigure, and
        /// HasOverwritevalue takes a different enum in each.
        /// </summary>
        int DimOverwriteValue { get; }
        MiviTro.Geometry.Vector ExtrusionVector { get; set; }
        vdMText LeaderMText { get; set; }
        vdLeader.DimLeaderType LeaderType { get; set; }
        MiviTro.Professional.vdObjects.vdColor LineColor { get; set; }
        double ScaleOverall { get; set; }
        vdDimstyle Style { get; set; }
        double TextOffset { get; set; }
        MiviTro.Geometry.Vertexes VertexList { get; set; }
        bool HasOverwritevalue(vdLeader.DimLeaderOverWrite value);
        MiviTro.Professional.Constants.VdConstDimTextVerJust TextIsAbove { get; set; }
        MiviTro.Geometry.Vector HorizontalDirection { get; set; }
    }

	[GuidAttribute("6499ED59-E80C-4E6A-B4F0-AC1D4EA32F0D")]
	[ComVisibleAttribute(true)]

	public interface IvdLight : IvdFigure
	{
		/// <summary>
		/// color uses System.Drawing.Color rather than the vdColor used elsewhere, and the three
		/// Set methods take that same type.
		/// </summary>
		System.Drawing.Color color {get;set;}
        MiviTro.Geometry.Vector Direction { get; set; }
        bool Enable { get; set; }
        bool GlobalLight { get;}
        vdLight.LightIntensity Intensity { get; set; }
        string Name { get; set; }
        MiviTro.Geometry.gPoint Position { get; set; }
        /// <summary>
        /// Each Set method takes an intensity and a colour along with the placement that kind of
        /// light needs. SetSpotLight alone takes both a position and a direction, plus a spot
        /// angle.
        /// </summary>
        void SetDirectionalLight(MiviTro.Geometry.Vector direction, vdLight.LightIntensity intensity, System.Drawing.Color _color);
        void SetPositionlLight(MiviTro.Geometry.gPoint position, vdLight.LightIntensity intensity, System.Drawing.Color _color);
        void SetSpotLight(MiviTro.Geometry.gPoint position, MiviTro.Geometry.Vector direction, double spotAngle, vdLight.LightIntensity intensity, System.Drawing.Color _color);
        double SpotAngle { get; set; }
        MiviTro.Geometry.Vector SpotDirection { get; set; }
        LightType TypeOfLight { get; set; }
        /// <summary>
        /// IntensityValue is a byte, so it holds 0 to 255. An int variable holding 300 cast to byte
        /// in an unchecked context becomes 44.
        /// </summary>
        byte IntensityValue { get; set; }
        bool VisibleIn2d { get; set; }
        double SpotFallOff { get; set; }
        bool ApplyShadow { get; set; }
    }

	[GuidAttribute("574E2CEA-3215-45A4-8111-B28F910604C7")]
	[ComVisibleAttribute(true)]

	public interface IvdLine : IvdCurve
	{
        MiviTro.Geometry.gPoint StartPoint { get; set; }
        MiviTro.Geometry.gPoint EndPoint { get; set; }
    }

	[GuidAttribute("4CE22D8B-447A-40C9-96B5-0AF85BE91400")]
	[ComVisibleAttribute(true)]

	public interface IvdMText : IvdFigure
	{
        double BoxWidth { get; set; }
		double Height{get;set;}
        MiviTro.Professional.Constants.VdConstHorJust HorJustify { get; set; }
        MiviTro.Geometry.gPoint InsertionPoint { get; set; }
        vdMText.LineSpaceFlag LineSpaceStyle { get; set; }
        double LineSpacingFactor { get; set; }
        double Rotation { get; set; }
        vdTextstyle Style { get; set; }
        MiviTro.Geometry.Box TextBox { get;}
        string TextString { get; set; }
        double Thickness { get; set; }
        MiviTro.Professional.Constants.VdConstVerJust VerJustify { get; set; }
        MiviTro.Geometry.Vector ExtrusionVector { get; set; }
        bool BackGroundMask { get; set; }
        double BackGroundMaskOffset { get; set; }
        MiviTro.Professional.vdObjects.vdColor BackGroundMaskColor { get; set; }
        bool BackgroundMaskBorder { get; set; }
        MiviTro.Professional.Constants.VdConstLineWeight BackGroundMaskBorderPenWidth { get; set; }
        MiviTro.Professional.vdObjects.vdColor BackGroundMaskBorderColor { get; set; }
        vdPolyline GetBackgroundBorderPolyline();
        Professional.Constants.VdConstTextstyleFlag Flag { get; set; }
        bool BreakCharacters { get; set; }
        /// <summary>
        /// contentsRTF and setContentsRTF form a get/set pair declared as methods rather than as a
        /// property, separate from the plain TextString property.
        /// </summary>
        string contentsRTF();
        void setContentsRTF(string text);
    }

	[GuidAttribute("9B4B5BAD-45DE-4cb2-B823-A892C1C101D7")]
	[ComVisibleAttribute(true)]

	public interface IvdMultiline : IvdCurve
	{
        MiviTro.Professional.Constants.VdConstMultilineFlags Flags { get; set; }
        MiviTro.Professional.Constants.VdConstMultilineJustification Justification { get; set; }
        vdMultilineStyle MultilineStyle { get; set; }
        double ScaleFactor { get; set; }
        MiviTro.Geometry.Vertexes VertexList { get; set; }
        void FixJoints(MultiLineJoints joints);
        MiviTro.Geometry.DoubleArray GetJoints(double offset, MiviTro.Geometry.gPoint vertex, MiviTro.Geometry.gPoint mitterpoint);
    }

	[GuidAttribute("33905223-2266-4A2A-B74B-C713EF1FF485")]
	[ComVisibleAttribute(true)]

	public interface IvdPoint : IvdFigure
	{
        MiviTro.Geometry.gPoint InsertionPoint { get; set; }
        MiviTro.Geometry.Vector ExtrusionVector { get; set; }
    }

	[GuidAttribute("3F9EE2DE-BE74-4CD1-B986-4D33AF14DA6F")]
	[ComVisibleAttribute(true)]

	public interface IvdPointCloud : IvdFigure
	{
        #region Properties

		/// <summary>
		/// digitQuality and points start in lowercase, and COM and C# clients see these exact
		/// names, so renaming either changes the public surface.
		/// </summary>
		int digitQuality { get; set ; }
		
		int PointSize { get; set; }

        MiviTro.Geometry.gPoints points { get; set; }

        MiviTro.Geometry.Matrix ECSMatrix { get; set; }

        #endregion

        MiviTro.Geometry.Int32Array Colors { get; set; }
        /// <summary>
        /// The default for mergePoints is compiled into each C# call made through this interface. A
        /// caller that omits it passes false even if an implementing class declares another default
        /// on its own method. Calls made through the class type use the class's default instead.
        /// </summary>
        bool ImportFromFile(string filename, bool mergePoints = false);
        bool ExportToFile(string filename);
        MiviTro.Geometry.Int32UniqueArray Select(MiviTro.Geometry.gPoints pts, System.Drawing.Color hightLightColor);
    }

	/// <summary>
	/// IvdAsPolyline is a standalone single-method interface with no base, so any class can offer
	/// AsPolyline through it without being a figure.
	/// </summary>
	[GuidAttribute("6E094498-9BD7-4183-B52A-6AF413150F0D")]
	[ComVisibleAttribute(true)]

	public interface IvdAsPolyline
	{
        vdPolyline AsPolyline();
    }
}
