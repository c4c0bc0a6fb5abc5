using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Provides a mechanism for managing a <see cref="vdPolyline"/> entity.
    /// </summary>
    [ComVisible(true), Guid("12077C89-62E7-4AC4-88B6-92C7CC935715")]
    public interface IvdPolyline:IvdCurve, IvdHatchFigure
    {
        #region Methods
        /// <summary>
        /// Adds the vertex to the end of VertexList.
        /// </summary>
        bool AppendVertex(MiviTro.Geometry.Vertex point);
        /// <summary>
        /// Returns the bulge of the segment at param together with the bulge of the segment before
        /// it.
        /// </summary>
        bool BulgeAtParam(double param,out double bulge, out double PreviousBulge);
        vdCurve GetFigureAtSegmentIndex(int index);
        bool InsertPointAtParam(double param);
        /// <summary>
        /// The new vertex is inserted after the vertex at IndexAfter.
        /// </summary>
        void InsertVertex(int IndexAfter, Vertex vertex);
        bool HasBulges();
        bool Is2D();
        bool IsClockwise();
        void Reverse();
        /// <summary>
        /// Maps a curve parameter to the index of the segment that contains it.
        /// </summary>
        int SegmentIndexFromParam(double param);
        /// <summary>
        /// equality is the distance tolerance used when matching point to a segment.
        /// </summary>
        int SegmentIndexFromPoint(gPoint point, double equality);
        #endregion

        #region Properties
        VdConstPlineFlag Flag { get; set; }
        VdConstSplineFlag SPlineFlag { get; set; }
        /// <summary>
        /// Bulges and per-vertex data are stored with these vertices, so Widths and Weights are
        /// expected to follow the same indexing.
        /// </summary>
        Vertexes VertexList { get; set; }
        DoubleArray Weights { get; set; }

        #endregion

        #region FilletMethods
        bool Union(MiviTro.Professional.vdPrimaries.vdFigure withFigure);
        void FilletRadius(double Radius);
        /// <summary>
        /// Fillets only the corner at Index instead of every corner as FilletRadius does.
        /// </summary>
        bool FilletRadiusAtIndex(double Radius, int Index);
        /// <summary>
        /// Adds <see cref="vdFigure"/>, if possible, into this entity's vertex list. 
        /// </summary>
        /// <param name="figure">Specifies <see cref="vdFigure"/> to be joined
        /// with this entity.</param>
        /// <param name="equality">Specifies the allowed distance between this entity
        /// and <paramref name="figure"/> endpoints.</param>
        /// <returns>If succeed returns true else false.</returns>
        bool JoinEntity(vdCurve figure, double equality);
        /// <summary>
        /// These tangents apply to the spline form that SPlineFlag selects.
        /// </summary>
        Vector StartTangent { get; set; }
        Vector EndTangent { get; set; }
        gPoints CalculateControlPoints();
        DoubleArray CalculateKnots();
        /// <summary>
        /// Adds entities from <paramref name="entities"/> if possible into 
        /// vertex list.
        /// </summary>
        /// <param name="entities">Specifies entities to be joined with this entity.</param>
        /// <param name="equality">Specifies the allowed distance between this entity
        /// and <paramref name="entities"/> endpoints.</param>
        /// <returns>A collection with the joined entities.</returns>
        vdEntities JoinEntities(MiviTro.Professional.vdCollections.vdSelection entities, double equality);
        bool UnionEx(vdFigure withFigure, bool useSamplePoints);
        DoubleArray Knots { get; set; }
        /// <summary>
        /// These overloads return the same spline data; the longer ones also return the fitting
        /// points and the degree.
        /// </summary>
        void getSplineData(out gPoints controlpoints, out DoubleArray knots, out DoubleArray weights, out Vector startTangent, out Vector endTangent);
        vdCurves Combine(vdCurve curve, vdPolyline.CombineMode combineMode);
        void getSplineData(out gPoints controlpoints, out DoubleArray knots, out DoubleArray weights, out Vector startTangent, out Vector endTangent, out gPoints FittingPoints);
        void getSplineData(out int degree, out gPoints controlpoints, out DoubleArray knots, out DoubleArray weights, out Vector startTangent, out Vector endTangent, out gPoints FittingPoints);
        #endregion

        #region Widths
        bool HasWidths();
        DoubleArray Widths { get;set; }
        /// <summary>
        /// Sets the start and end width of the segment at index.
        /// </summary>
        void setWidthsAt(int index, double StartWidth, double EndWidth);
        #endregion

        /// <summary>
        /// When CheckSelfIntersect is true, self-intersection is taken into account in the area.
        /// </summary>
        double Area(bool CheckSelfIntersect);
        vdPolyline.PLineDrawFlags PLineDrawFlag { get; set; }
        /// <summary>
        /// With use2dcompare, endpoints are matched in 2D only.
        /// </summary>
        vdEntities JoinEntities(vdSelection entities, double equality, bool use2dcompare);
        bool JoinEntity(vdCurve _figure, double equality, bool use2dcompare);
    }
}
