using System;
using System.Runtime.InteropServices;
using MiviTro.Generics;

namespace MiviTro.Geometry.Offset
{
    /// <summary>
    /// Handles  offset functions.
    /// </summary>
    public static class OffsetStatic
    {

        [ComVisible(true),Flags]
        public enum OffsetFlag
        {
            None=0,
            TryKeepInLinePoints=1,
        }
        static OffsetFlag mOffsetFlag=OffsetFlag.TryKeepInLinePoints;

        /// <summary>
        /// Gets and sets  if the offset routine will try to keep in line points always(MiviTro.Geometry.OffsetArcs).
        /// </summary>
        public static OffsetFlag OffsetFlags 
        { 
           get{ return mOffsetFlag;} 
           set{mOffsetFlag=value;} 
        }
        /// <summary>
        /// Offsets the Vertexes at a distance offset.
        /// </summary>
        /// <param name="verts">The Vertexes to be offset</param>
        /// <param name="offset">The distance</param>
        /// <returns>Returns a vdArray of Vertexes</returns>
        public static vdArray<Vertexes> Offset(Vertexes verts,double offset)
        {
            return Offset(verts,null , offset);
        }
        static bool SelfIntersect( Vertexes verts)
        {
            double mPointEquality = Globals.DefaultPointEquality;
            double mLinearEquality = Globals.DefaultLinearEquality;
            // The global tolerances are shared, so they are set to 0.0001 for this test and then
            // restored.
            Globals.DefaultPointEquality = 0.0001;
            Globals.DefaultLinearEquality = 0.0001;
            bool SelfIntersect = verts.SelfIntersect();
            Globals.DefaultPointEquality = mPointEquality;
            Globals.DefaultLinearEquality = mLinearEquality;
            return SelfIntersect;
        }
        /// <summary>
        /// Offsets the Vertexes at a distance offset.
        /// </summary>
        /// <param name="verts">The Vertexes to be offset</param>
        /// <param name="lineSegments">An optional vertexes that contains the linear segments(only linear segments).Usually to use if  curveResolution creates a lot of points for arcs</param>
        /// <param name="offset">The distance</param>
        /// <returns>Returns a vdArray of Vertexes</returns>
        public static vdArray<Vertexes> Offset(Vertexes verts, Vertexes lineSegments, double offset)
        {
            vdArray<Vertexes> OffsetVertexes = null;
            // A null verts is allowed here. It falls through and gives a null result unless
            // lineSegments is given.
            if (verts != null && verts.Count < 2)
                return OffsetVertexes;
            bool hasBulges = verts != null && verts.HasBulges();

            if (verts != null && (PlineOperations.UseAdvancedAlgorithm & PlineOperations.AdvancedAlgorithm.UseOffset) != 0)
            {
                int res = PlineOperations.NewOffset(PlineOperations.OffsetFlags.None, 0.0001, verts, offset, out OffsetVertexes);
                if (res >= 0)
                {
                    // The advanced result is kept when it is null, has several parts, did not add
                    // vertices, or when the input has arcs or more than 256 vertices. Otherwise
                    // the older arc and line methods are tried.
                    if ((OffsetVertexes == null || OffsetVertexes.Count > 1 || (OffsetVertexes.Count == 1 && !(OffsetVertexes[0].Count > verts.Count))) | hasBulges || verts.Count > 256)
                        return OffsetVertexes;
                }
            }
            Vertexes arcOffset = null;
            if (hasBulges)
                arcOffset =OffsetArcs.getOffsetArcs( verts, offset);
            // An arc offset is used only if it has at least two vertices and does not cross
            // itself. Otherwise the linear offset is used, built from lineSegments when given.
            if (arcOffset != null && arcOffset.Count > 1 && !SelfIntersect(arcOffset))
            {
                OffsetVertexes = new vdArray<Vertexes>();
                OffsetVertexes.AddItem(arcOffset);
            }
            else if (lineSegments != null)
                OffsetVertexes = OffsetLines.getOffsetLines(lineSegments, offset);
            else if (verts != null)
                OffsetVertexes =OffsetLines.getOffsetLines(verts, offset);
            return OffsetVertexes;
        }
        public static vdArray<gPoints> getPolyWidth(Vertexes _verts, bool isClosed, double constantWidth, DoubleArray widths, int curveResolution, double pixelSize, out vdArray<int> SegmentsFlag)
        {
            return OffsetArcs.getPolyWidth(_verts, isClosed, constantWidth, widths, curveResolution, pixelSize, out SegmentsFlag);
        }
    }
}
