using System;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.Constants;

namespace IxreNia
{
	/// <summary>
	/// vdPolyline Wrapper Object
	/// </summary>
	[System.Runtime.InteropServices.ComVisibleAttribute(true)]
    [System.Runtime.InteropServices.GuidAttribute("BABD7DE6-F124-4fc6-9FF6-8C8FB3C9E1B5")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdPolyline))]
	public class cvdPolyline : cvdFillFigure, IxveVo.vdPolyline
	{		
		internal MiviTro.Professional.vdFigures.vdPolyline Wrapper
		{
			get { return (MiviTro.Professional.vdFigures.vdPolyline) this.mObj; }
		}
        internal cvdPolyline(vdPolyline wrapObj)
		{
			this.mObj = wrapObj;
		}
		
		/// <summary>
		/// Gets an array of vertices.
		/// New vertices can be added, existing vertices can be modified or removed.
		/// Note that use like obj.VertexList.Add(...) does not work but needs to be
		/// therefore for VBA use obj.VertexList = newvert;
		/// </summary>
		/// <value>This property is an array of vertices.</value>
		public object VertexList
		{
			get {return Variants.Vertexes2Variant(this.Wrapper.VertexList) ; }
            // Setting the vertices keeps the existing bulges by position and ignores any bulge in
            // the incoming data. For example, if 3 old bulges exist and 5 new vertices arrive,
            // vertices 0 to 2 take the old bulges and vertices 3 and 4 keep whatever
            // Variant2Vertexes gave them.
            set
            {
                // The bulges are copied out before VertexList is replaced, because the old vertex
                // objects are no longer reachable afterwards.
                DoubleArray bulges = new DoubleArray();
                foreach (Vertex Vert in Wrapper.VertexList)
                {
                    bulges.Add(Vert.Bulge);
                }

                Wrapper.VertexList = Variants.Variant2Vertexes(value);

                int i = 0;
                foreach (Vertex Vert in Wrapper.VertexList)
                {
                    // If the new list is longer than the old one, the extra vertices are not
                    // touched.
                    if (i >= bulges.Count) break;
                    Vert.Bulge = bulges[i];
                    i++;
                }
            }
		}
		/// <summary>
		/// Gets the number of vertices of polyline
		/// </summary>
		/// <returns>NUmber of vertices of polyline</returns>
		public int GetNumVerticies()
		{
			return Wrapper.VertexList.Count;
		}
		/// <summary>
		/// Appends a vertex to this polyline.
		/// </summary>
		/// <param name="point">absolute coordinates to append</param>
		/// <returns>true if no errors</returns>
		public bool AppendVertex(object point)
		{
			return Wrapper.AppendVertex(Variants.Variant2Vertex(point));
		}
		/// <summary>
		/// Gets vertex specified by Index
		/// </summary>
		/// <param name="VertexNumber">0 based index</param>
		/// <returns>The cordinates of the specified vertex</returns>
		public object GetVertexAt(int VertexNumber)
		{
			return Variants.Vertex2Variant(this.Wrapper.VertexList[VertexNumber]);
		}
		/// <summary>
		/// Vertex of index # changes the size of the respective vertex. It's set
		/// to the value CoordPoint.
		/// <remarks>
		/// In the case of a closed polyline (vcdPolyFlag = = vdPolyline.Enums.POLYGON)
		/// shaped a polygon. A tip to the end of the list of vertices once more added directly,
		/// will be added to the end of the list. Vertex #index is therefore changed
		/// the size of the respective front edge.
		/// </remarks>
		/// </summary>
		/// <param name="VertexNumber">0 based index</param>
		/// <param name="CoordPoint">The new value of the viertex.</param>
		/// <returns>true for succseed</returns>
		public bool SetVertexAt(int VertexNumber,object CoordPoint)
		{
            // Only the position is replaced. The vertex keeps its old bulge, so the arc shape of
            // the segment is preserved.
            Vertex point = Variants.Variant2Vertex(CoordPoint);
            point.Bulge = this.Wrapper.VertexList[VertexNumber].Bulge;
            this.Wrapper.VertexList[VertexNumber] = point;
			return true;
		}
        /// <summary>
        /// Change the bulge of the specified vertex.
        /// </summary>
        /// <param name="Index">0 based Index</param>
        /// <param name="Value">Bulge's value</param>
        public void SetBulge(int Index, double Value)
        {
            // The range is checked explicitly so that a bad index raises vdGeneralException rather
            // than a collection error. GetBulge has no such check.
            if ((Index < 0) || (Index >= Wrapper.VertexList.Count))
            {
                throw new vdGeneralException("Wrong input value.");
            }
            Vertex vert = Wrapper.VertexList[Index];
            vert.Bulge = Value;
            // The vertex is written back after the change so the new bulge is stored even if
            // Vertex is copied by value.
            Wrapper.VertexList[Index] = vert;
        }

        /// <summary>
        /// Gets the bulge of the vertex of the specified Index.
        /// </summary>
        /// <param name="Index">0 based Index</param>
        /// <returns>Bulge's value</returns>
        public double GetBulge(int Index)
        {
            return Wrapper.VertexList[Index].Bulge;
        }
		/// <summary>
		/// Radius of arcs created by the vertices
		/// </summary>
		/// <param name="Radius">The arc's radius.</param>
		public void FilletRadius(double Radius)
		{
            Wrapper.FilletRadius(Radius);
		}
        /// <summary>
        /// inserts a vertex after the specified index.
        /// </summary>
        /// <param name="IndexAfter">The index</param>
        /// <param name="vertex">The vertex as point</param>
        public void InsertVertex(int IndexAfter, object vertex)
        {
            Wrapper.InsertVertex(IndexAfter, Variants.Variant2Vertex(vertex));
        }
        /// <summary>
        /// Removes a vertex from Polyline.
        /// </summary>
        /// <param name="Index">0 Based Indexx</param>
        public void RemoveVertex(int Index)
        {
            Wrapper.VertexList.RemoveAt(Index);
        }
        /// <summary>
        /// Given a point this method returns the nearest segment. Return value represents
        /// the start vertex of the specified segment
        /// </summary>
        /// <param name="point">The point to check.</param>
        /// <param name="equality">The tolerance of the comparission.</param>
        /// <returns>Returns the index of the start vertex of the nearest segment</returns>
        public int SegmentIndexFromPoint(object point, double equality)
        {
            return Wrapper.SegmentIndexFromPoint(Variants.Variant2GPoint(point), equality);
        }

        /// <summary>
        /// Radius of an arc created by vertex # index.
        /// The method is very useful for creating polygons with rounded corners.
        /// </summary>
        /// <param name="Radius">The arc's radius.</param>
        /// <param name="Index">The 0 based index of a vertex.</param>
        public void FilletRadiusAtIndex(double Radius, int Index)
        {
            Wrapper.FilletRadiusAtIndex(Radius, Index);
        }

		/// <summary>
		/// Gets or sets the spline flag of the polyline.
		/// </summary>
		/// <value>The specline flag.</value>
		public IxveVo.VdConstSplineFlag SPlineFlag
		{
			get { return (IxveVo.VdConstSplineFlag)Wrapper.SPlineFlag; }
			set { Wrapper.SPlineFlag = (VdConstSplineFlag) value; }
		}
		/// <summary>
		/// Returns the nearest point to the specified point relative to the vertices of the polylinie.
		/// </summary>
		/// <param name="FromPoint">The from point.</param>
		/// <returns>object</returns>
		public object GetNearestPoint(object FromPoint)
		{
			return Variants.GPoint2Variant(this.Wrapper.getClosestPointTo(Variants.Variant2GPoint(FromPoint)));
		}
		/// <summary>
		/// Gets or sets the specification of a polyline
		/// </summary>
		/// <value>The flag.</value>
		public IxveVo.VdConstPlineFlag flag
		{
			get {return (IxveVo.VdConstPlineFlag)this.Wrapper.Flag;}
			set {this.Wrapper.Flag = (VdConstPlineFlag)value;}
		}
		/// <summary>
		/// Determins if the polyline is defined with clockwise vertices.
		/// </summary>
		/// <value>If true polyline is defined with clockwise vertices.</value>
		public bool CLOCKWISE
		{
			get {return this.Wrapper.IsClockwise();}
		}
        /// <summary>
        /// Reverses the direction of the polyline.
        /// </summary>
		public void Reverse()
		{
			this.Wrapper.Reverse();
		}
        /// <summary>
        /// Unify two Polylines if they overlapped.
        /// </summary>
        /// <param name="withFigure">The new polyline</param>
        /// <returns>true if it make an operation</returns>
        public bool Union(IxveVo.vdFigure withFigure)
        {
            // withFigure must wrap a vdFigure. If it does not, the "as" cast passes null on to
            // Union.
            return Wrapper.Union(withFigure.WrapperObject as MiviTro.Professional.vdPrimaries.vdFigure);
        }
        /// <summary>
        /// Returns or sets bulges for all the vertices.
        /// </summary>
        /// <value>The bulge list.</value>
        public object BulgeList
        {
            get
            {
                DoubleArray list = new DoubleArray();
                foreach (Vertex Vert in Wrapper.VertexList)
                {
                    list.Add(Vert.Bulge);
                }
                return Variants.DoublesArray2Variant(list);
            }
            // Setting null clears every bulge to 0. Otherwise bulges are assigned by position, and
            // any vertex beyond the end of the given list keeps 0.
            set
            {
                DoubleArray list = new DoubleArray();
                foreach(Vertex Vert in Wrapper.VertexList)
                {
                    Vert.Bulge = 0;
                }
                if (value == null) return;
                list = Variants.Variant2Doubles(value);
                int i = 0;
                foreach (Vertex Vert in Wrapper.VertexList)
                {
                    // This check cannot trigger, because the foreach already stops at the last
                    // vertex. The list-length check on the next line is the one that ends the loop
                    // early.
                    if (i >= Wrapper.VertexList.Count) return;
                    if (i >= list.Count) return;
                    Vert.Bulge = list[i];
                    i++;
                }
            }
        }
        /// <summary>
        /// Calculates the area of the polyline.
        /// </summary>
        public override double Area
        {
            // The raw area is signed, presumably by winding direction, so Abs makes clockwise and
            // counter-clockwise outlines report the same value.
            get { return Math.Abs(Wrapper.Area()); }
        }
        /// <summary>
        /// Calculates the length of the polyline.
        /// </summary>
        public override double Length
        {
            get { return Wrapper.Length(); }
        }
        /// <summary>
        /// Gets or sets the thickness of a figure.
        /// </summary>
        /// <value>The thickness.</value>
        public override double Thickness
        {
            get { return Wrapper.Thickness; }
            set { Wrapper.Thickness = value;}
        }
        /// <summary>
        /// Gets or sets the extrusion vector.
        /// </summary>
        /// <value>The extrusion vector.</value>
        public override object ExtrusionVector
        {
            get { return Variants.GPoint2Variant(Wrapper.ExtrusionVector); }
            set { Wrapper.ExtrusionVector = new Vector(Variants.Variant2GPoint(value)); }
        }
        /// <summary>
        /// Gets the sample points.
        /// </summary>
        /// <param name="CurveResolution">The curve resolution.</param>
        /// <param name="PixelSize">Size of the pixel.</param>
        /// <returns>object</returns>
        public override object GetSamplePoints(int CurveResolution, double PixelSize)
        {
            gPoints points = Wrapper.GetSamplePoints(CurveResolution, PixelSize);
            // The sample points come back in the figure's own coordinate system. The ECS transform
            // moves them in place into world coordinates before they are converted to a variant.
            Wrapper.ECSMatrix.Transform(points);
            return Variants.GPoints2Variant(points);
        }
        /// <summary>
        /// Recalculates the polyline from the point inserted from the mouse to the
        /// nearest joint point of the rest of the polylines in the vdoc.vdfigures collection.
        /// </summary>
        /// <param name="origin">A point with x,y coordints. If Ok return the point of the vertex closest to this point.</param>
        /// <param name="equality">The tolerance of the comparission.</param>
        /// <returns>True if Ok and execution of the function recalculates the polyline.</returns>
        public bool GetBoundaryPolyFromPoint(object origin, double equality)
        {
            return Wrapper.GetBoundaryPolyFromPoint(Variants.Variant2GPoint(origin), equality);
        }
    }
}
