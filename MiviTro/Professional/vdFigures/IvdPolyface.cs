/*
 * Declares the COM-visible contract for a polyface mesh figure. It extends IvdFigure with the mesh
 * data: FaceList as an Int32Array, VertexList as gPoints, plus texture coordinates, selection
 * mode, images and gradient colors. Its operations either build or alter geometry or return
 * derived results. Most editing operations (Slice, Cut, MergePolyface, MergeTriangles, PushPull,
 * Generate3dPathSection) report their outcome as a bool. The Guid attribute fixes the interface
 * identity seen by COM clients, so its value must stay unchanged.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using ProgressArgs = MiviTro.Professional.Utilities.ProgressMeter;
namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Provides a mechanism for managing a <see cref="vdPolyface"/> entity.
    /// </summary>
    [ComVisible(true), Guid("D7827251-1AC1-4797-BF19-4BA19816431D")]
    public interface IvdPolyface : IvdFigure
    {
        #region Methods

        /// <summary>
        /// Retrieves region for this polyline
        /// </summary>
        /// <returns>region for this polyline</returns>
        MiviTro.Professional.vdFigures.vdPolyline GetPlineRegion();

        /// <summary>
        /// Each face entry takes four vertex indexes and one color value.
        /// </summary>
        void AddFaceItem(int Index1, int Index2, int Index3, int Index4, int color);

        void ClearVerticies();

        MiviTro.Geometry.Int32Array FaceList { get; set; }

        MiviTro.Geometry.gPoints VertexList { get; set; }

        /// <summary>
        /// Takes a path curve, a section curve, a base point for the section, a curve resolution
        /// and a scale, and reports success as a bool.
        /// </summary>
        bool Generate3dPathSection(vdCurve path, vdCurve section, MiviTro.Geometry.gPoint sectionBase, int CurveResolution, double sectionscale);

        double Area();
        #endregion

        #region Properties

        MiviTro.Render.PolyFaceSelectingMode SelectingMode { get; set; }

        MiviTro.Professional.vdObjects.vdMappedImages MappedImages { get; }

        MiviTro.Render.ElevatedGradientColors GradientColors { get; set; }


        /// <summary>
        /// Returns a new vdEntities collection rather than altering this mesh in place, with an
        /// optional ProgressMeter for long runs.
        /// </summary>
        vdEntities ToPolylines(double PointEquality, bool RemoveInLinePoints, Professional.Utilities.ProgressMeter progress);

        bool Slice(gPoint origin, Vector direction, bool CreateCoverFaces,bool CreatedFacesEdgesVisibility);

        bool Cut(vdCurve curve, gPoint sideToKeep, bool CreateCoverFaces, bool CreatedFacesEdgesVisibility);

        bool MergePolyface(vdPolyface polyface);

        bool MergeTriangles(gTriangles triangles);

        gTriangles GetTriangles();

        /// <summary>
        /// Overload of Cut that adds a KeepFacesVisibility flag; the four-argument form has no such
        /// flag.
        /// </summary>
        bool Cut(vdCurve curve, gPoint sideToKeep, bool CreateCoverFaces, bool CreatedFacesEdgesVisibility,bool KeepFacesVisibility);

        bool isPointInside(gPoint point);

        /// <summary>
        /// Both Volume overloads report success as a bool and return the volume through an out
        /// parameter; this one also returns a center point.
        /// </summary>
        bool Volume(double precision,out double volume,out gPoint CenterOfVolume);

        bool Volume(double precision, out double volume);

        /// <summary>
        /// Both operands are passed in explicitly, so neither has to be this instance.
        /// </summary>
        void CombinePolyfacesEx(vdPolyface A, vdPolyface B, BooleanOperation operation);

        /// <summary>
        /// Returns an array of point lists instead of a single gPoints.
        /// </summary>
        gPoints[] GetIntersectionPoints(vdPolyface A, vdPolyface B);

        vdEntities GetPolylineSlice(Vector V, gPoint origin);

        bool CombineCuttedEdgesVisibility { get; set; }

        bool PushPull(vdCurve curve, double Thickness);

        vdPolyface.MeshType MeshDrawType { get; set; }

        MiviTro.Geometry.DoubleArray TexCoords { get; set; }

        #endregion
    }
}
