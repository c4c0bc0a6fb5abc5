/*
 * Stores one triangle of a Pface3pt mesh as signed 1-based indices into the owner's vertexlist,
 * with optional per-vertex texture coordinates and colors, and supplies ray picking, plane slicing
 * and triangle-against-triangle splitting. UpdateValues gates every geometric operation: it
 * resolves the indices to points and caches the normal, bounding box, Mid and the barycentric
 * terms that PointInTriangle3D reads. It then skips that work until Update marks the triangle
 * stale again. slice leaves this triangle untouched and appends the pieces it cuts, with fresh
 * vertex copies, to two target faces, while Split and split cut this triangle in place inside its
 * own owner and rewrite its indices. Each vertex made on a cut gets texture and color values
 * interpolated along its edge with ClippingOperations.gradient and interpolate.
 */
using System;
using MiviTro.Geometry;

namespace MiviTro.SolidModel
{
	/// <summary>
	/// Summary description for triangle.
    /// vertices must be properly named, respecting math or cartesian coord. system. that means +y (up)
	/// </summary>
	public class triangle
    {
        /// <summary>
        /// Returned by Mid; UpdateValues sets it from gPoint.MidPoint of p1 and of the MidPoint of
        /// p2 and p3, so it is null until the first update.
        /// </summary>
        MiviTro.Geometry.gPoint mid;
		/// <summary>
		/// The face whose vertexlist the indices address and whose hasTexCoords and hasColors flags
		/// decide whether texture and color fields are copied or interpolated; clone leaves it
		/// unset, so a clone needs one before UpdateValues runs.
		/// </summary>
		internal Pface3pt owner;
		/// <summary>
		/// Indices are 1-based and signed: reads use Math.Abs(i) - 1, and the sign is carried
		/// separately, copied from the source index, set from newEdgesVisibility for a vertex made
		/// on a cut, or forced negative.
		/// </summary>
		internal int i1;//the index of vertex 1 in list
		internal int i2;
		internal int i3;

		internal double t1x, t1y, t2x, t2y, t3x, t3y;//texture coordinates of the triangle
        /// <summary>
        /// Red, green and blue for vertices 1 to 3; read and written only when owner.hasColors, and
        /// a vertex made on a cut gets values interpolated along its edge.
        /// </summary>
        internal double c1r,c1g,c1b,c2r,c2g,c2b,c3r,c3g,c3b;
        /// <summary>
        /// Copied unchanged to every clone and to every triangle built by slice or split.
        /// </summary>
        internal int colorindex = -1;
		
		/// <summary>
		/// Filled by CalculateNormal3P in UpdateValues; RayIntersect takes dot products with it,
		/// and intersectwith passes it as the plane normal of this triangle.
		/// </summary>
		internal MiviTro.Geometry.Vector normal;
		/// <summary>
		/// UpdateValues clears it even when the triangle proves invalid, so the invalid result is
		/// cached until Update sets it again.
		/// </summary>
		private bool needupdate=true;//if so must calculate normal again
		/// <summary>
		/// UpdateValues returns false at once for a deleted triangle, so RayIntersect, slice and
		/// Split treat it as absent.
		/// </summary>
		public bool deleted=false;//if true, must be deleted.
		/// <summary>
		/// Rebuilt from the three points on each recomputation; Split tests it against the other
		/// triangle's box before any plane work.
		/// </summary>
		MiviTro.Geometry.Box bbox=new MiviTro.Geometry.Box();

		/// <summary>
		/// Set from CalculateNormal3P and cleared again when the barycentric denominator area is
		/// zero within DivisionByZeroEquality; returned as is while no update is pending.
		/// </summary>
		private bool isvalid=false;//if invalid do not draw;
		/// <summary>
		/// Resolved from owner.vertexlist by UpdateValues; split reads them for interpolation, so
		/// they match the indices only as of the last update.
		/// </summary>
		internal MiviTro.Geometry.gPoint p1,p2,p3;

        #region Properties

        /// <summary>
        /// Like P2, P3, BBox, Normal and Mid, returns the value cached by the last UpdateValues;
        /// reading it triggers no recomputation.
        /// </summary>
        public     MiviTro.Geometry.gPoint P1
        {
            get { return p1; }
        }
        public MiviTro.Geometry.gPoint P2
        {
            get { return p2; }
        }
        public MiviTro.Geometry.gPoint P3
        {
            get { return p3; }
        }

        public MiviTro.Geometry.Box BBox
        {
            get{ return bbox;}
        }
        public MiviTro.Geometry.Vector Normal
        {
            get 
            {   return normal; }
        }

        public MiviTro.Geometry.gPoint Mid
        {
            get
            { return mid; }
        }
        #endregion

        /// <summary>
        /// Recomputes the cached geometry only while needupdate is set, under a lock on this
        /// triangle, and returns whether the triangle can be used geometrically. equality is the
        /// tolerance handed to CalculateNormal3P. The bounding box and Mid are rebuilt even when
        /// the triangle turns out invalid.
        /// </summary>
        public bool UpdateValues(double equality)
        {
            lock (this)
            {
                // A deleted triangle reports false without refreshing anything.
                if (this.deleted)
                    return false;
                if (!this.needupdate)
                    return this.isvalid;
                // Math.Abs drops the sign flag, and the -1 turns the 1-based index into a list
                // position.
                this.p1 = this.owner.vertexlist[Math.Abs(this.i1) - 1];
                this.p2 = this.owner.vertexlist[Math.Abs(this.i2) - 1];
                this.p3 = this.owner.vertexlist[Math.Abs(this.i3) - 1];
                // When CalculateNormal3P returns false, the barycentric terms below keep their
                // values from the previous update.
                this.isvalid = ClippingOperations.CalculateNormal3P(equality, p1, p2, p3, out this.normal);
                if (this.isvalid)
                {
                    // v0 runs from p1 to p3 and v1 from p1 to p2; PointInTriangle3D writes a point
                    // as p1 + u*v0 + v*v1 using these and the dot products below.
                    v0x = p3.x - p1.x;
                    v0y = p3.y - p1.y;
                    v0z = p3.z - p1.z;
                    v1x = p2.x - p1.x;
                    v1y = p2.y - p1.y;
                    v1z = p2.z - p1.z;
                    dot00 = v0x * v0x + v0y * v0y + v0z * v0z;
                    dot01 = v0x * v1x + v0y * v1y + v0z * v1z;
                    dot11 = v1x * v1x + v1y * v1y + v1z * v1z;
                    // dot00*dot11 - dot01^2 is the squared length of the cross product of v0 and
                    // v1, four times the squared area. Example: p1=(0,0,0), p2=(1,0,0), p3=(0,1,0)
                    // give dot00=1, dot11=1, dot01=0 and area=1; collinear points give 0.
                    area = dot00 * dot11 - dot01 * dot01;
                    // A zero denominator would make PointInTriangle3D divide by zero, so such a
                    // sliver is marked invalid even though it got a normal.
                    if (ClippingOperations.IsEqual(area, 0, ClippingOperations.DivisionByZeroEquality))
                    {
                        this.isvalid = false;
                    }
                }
                // Emptied first so points from an earlier shape do not widen the box.
                this.bbox.Empty();
                this.bbox.AddPoint(this.p1);
                this.bbox.AddPoint(this.p2);
                this.bbox.AddPoint(this.p3);
                this.mid = MiviTro.Geometry.gPoint.MidPoint(p1, MiviTro.Geometry.gPoint.MidPoint(p2, p3));
                // Cleared on both outcomes; the next call returns isvalid directly until Update is
                // called.
                this.needupdate = false;
                return this.isvalid;
            }
        }

		/// <summary>
		/// Returns the intersection point with a vector . IF MAXINT then no intersection ,if MININT then on one of the edges.
		/// </summary>
        public double RayIntersect(MiviTro.Geometry.gPoint point, MiviTro.Geometry.gPoint RayNormal, double equality, bool checkonedges)
        {

            // Returns the parameter t at which the line point + t*RayNormal meets this triangle's
            // plane. It is a distance only when RayNormal has unit length, and it is negative for
            // a hit behind point. An invalid or deleted triangle yields double.MaxValue, like a
            // miss.
            if (UpdateValues(equality))
            {
                // d, t1 and t2 are the components of point - p1.
                double d = point.x - p1.x;
                double t1 = point.y - p1.y;
                double t2 = point.z - p1.z;

                // t3 = n·dir and t4 = -n·(point - p1); the plane is n·(X - p1) = 0, so t = t4 /
                // t3. Example: normal (0,0,1), p1 on z=0, point (0.2,0.2,5), RayNormal (0,0,-1)
                // give t3=-1, t4=-5, t=5, hit (0.2,0.2,0); a flipped normal flips both, leaving t
                // unchanged.
                double t3 = normal.x * RayNormal.x + normal.y * RayNormal.y + normal.z * RayNormal.z;
                double t4 = -(normal.x * d + normal.y * t1 + normal.z * t2);

                // A direction perpendicular to the normal runs parallel to the plane or lies in
                // it, and is reported as no hit.
                if (ClippingOperations.IsEqual(t3, 0, ClippingOperations.DivisionByZeroEquality))
                    return double.MaxValue;////line and plane are parallel

                double t5 = t4 / t3;

                double xx = point.x + RayNormal.x * t5;
                double yy = point.y + RayNormal.y * t5;
                double zz = point.z + RayNormal.z * t5;

                // The hit point lies in the plane; PointInTriangle3D uses the terms UpdateValues
                // cached above.
                int hitKind = PointInTriangle3D(xx, yy, zz, equality, checkonedges);

                // An edge hit, possible only with checkonedges, is reported as double.MinValue
                // instead of a distance.
                if (hitKind == 2)
                    return double.MinValue;
                if (hitKind==1)
                {
                    // Hits within equality of the ray origin snap to exactly 0.
                    if (ClippingOperations.IsEqual(t5, 0, equality))
                        return 0;

                    return t5;
                }
            }

            // Reached for an invalid triangle and for a plane hit outside the triangle.
            return double.MaxValue;
        }

		/// <summary>
		/// Copies the indices with their signs, the texture coordinates, colors and colorindex. The
		/// copy has no owner, no cached points and needupdate still true, so the caller must set
		/// owner before any geometry call.
		/// </summary>
		internal triangle clone()
		{
			triangle Newobj=new triangle();
			Newobj.i1=this.i1;
			Newobj.i2=this.i2;
			Newobj.i3=this.i3;

			Newobj.t1x=this.t1x; Newobj.t1y=this.t1y;
			Newobj.t2x=this.t2x; Newobj.t2y=this.t2y;
			Newobj.t3x=this.t3x; Newobj.t3y=this.t3y;
			Newobj.colorindex=this.colorindex;
            Newobj.c1r = this.c1r; Newobj.c1g = this.c1g; Newobj.c1b = this.c1b;
            Newobj.c2r = this.c2r; Newobj.c2g = this.c2g; Newobj.c2b = this.c2b;
            Newobj.c3r = this.c3r; Newobj.c3g = this.c3g; Newobj.c3b = this.c3b;
			return Newobj;
		}

		
		/// <summary>
		/// Only marks the cache stale; the work happens on the next UpdateValues, as split relies
		/// on after rewriting its own indices.
		/// </summary>
		internal void Update()
		{
            lock (this)
            {
                this.needupdate = true;
            }
		}

		/// <returns> 0 if outside.1 if inside or on the face . 2 if on one of the edges</returns>
        internal int PointInTriangle3D(double x, double y, double z, double equality, bool checkonedges)
        {
            // Solves for barycentric u along v0 (p1 to p3) and v along v1 (p1 to p2) from the
            // cached dot products, so UpdateValues must have returned true first, since area is
            // the divisor. The point need not lie in the plane: d1 and d2 are dot products with
            // in-plane vectors, so only its projection counts.
            double vp2x = x - p1.x; double vp2y = y - p1.y; double vp2z = z - p1.z;
            double d1 = v0x * vp2x + v0y * vp2y + v0z * vp2z;
            double d2 = v1x * vp2x + v1y * vp2y + v1z * vp2z;
            double invdemon = 1 / area;

            // Example with p1=(0,0,0), p2=(1,0,0), p3=(0,1,0) (dot00=dot11=area=1, dot01=0) and
            // point (0.25,0.5,0): d1=0.5 and d2=0.25, so u=0.5, v=0.25 and u+v=0.75, which is
            // inside.
            double u = (dot11 * d1 - dot01 * d2) * invdemon;
            double v = (dot00 * d2 - dot01 * d1) * invdemon;

            if (checkonedges)
            {
                // Compared exactly, not with equality: u==0 is edge p1–p2, v==0 is edge p1–p3 and
                // u+v==1 is edge p2–p3. A point just off an edge falls through to the tolerant
                // test below and returns 1.
                if (u == 0 || v == 0 || u + v == 1.0)
                {
                    return 2;
                }
            }

            // equality widens all three bounds, so points slightly outside still count as inside.
            if (u >= -equality && v >= -equality && u + v <= 1 + equality)
            {
                return 1;
            }

            return 0;
        }

        /// <summary>
        /// Written by UpdateValues and read by PointInTriangle3D; they describe the triangle as of
        /// the last successful update.
        /// </summary>
        double v0x, v0y, v0z;
        double v1x, v1y, v1z;
        double dot00, dot01, dot11;
        double area;

        /// <summary>
        /// Cuts this triangle with the plane through planepoint with normal planenormal and hands
        /// the results to the two faces, leaving this triangle unchanged. A triangle the plane does
        /// not cut is merged whole into sliced or Rejected; a cut one gets fresh vertex copies
        /// appended to the target's vertexlist and new triangles added through triangles.AddItem.
        /// Returns false when invalid, when the chosen target is null, or for an unhandled code.
        /// Rejected may be null; sliced is used without a null check in the on-plane shortcuts.
        /// </summary>
        internal bool slice(double equality, bool newEdgesVisibility, MiviTro.Geometry.gPoint planepoint, MiviTro.Geometry.Vector planenormal,
                 out MiviTro.Geometry.gPoint t1, out MiviTro.Geometry.gPoint t2, Pface3pt sliced, Pface3pt Rejected)
        {
            triangle tempObj = null;
            t1 = null;
            t2 = null;
            Pface3pt objrejected = null;
            Pface3pt objsliced = null;
            int offs, offr, onplaneflag;
            int _i1 = 0;
            int _i2 = 0;
            int _i3 = 0;
            double distance = 0;
            // This also resolves p1 to p3, which the intersection call and every distance test
            // below read.
            if (!UpdateValues(equality))
                return false;
            // Code 1 is the cut case, with cut points t1 and t2 on edges offs and offr. Edges 0, 1
            // and 2 are p1–p2, p2–p3 and p3–p1, as the gradient calls below use them. onplaneflag
            // bits 1 and 2 mark a cut point flagged as lying on a corner.
            int inter = ClippingOperations.Intersection3DTrianglePlane(equality,
                  this.p1, this.p2, this.p3, planenormal, planepoint, out t1, out offs,
                  out t2, out offr, out onplaneflag);

            if (inter == 1)//slice....
            {
                double tu1, tu2, tu3, tv1, tv2, tv3, du;
                double nr1, ng1, nb1, nr2, ng2, nb2, nr3, ng3, nb3, dc;
                tu1 = tu2 = tu3 = tv1 = tv2 = tv3 = du = 0;
                nb3 = ng3 = nr3 = nb2 = ng2 = nr2 = nb1 = ng1 = nr1 = dc = 0;
                bool t1OnCorner = (onplaneflag & 1) == 1;
                bool t2OnCorner = (onplaneflag & 2) == 2;

                // Sorting the edge numbers so that offs < offr leaves three cases; the points and
                // corner flags are swapped too, so each stays paired with its edge.
                if (offs > offr)
                {
                    int temp = offs;
                    offs = offr;
                    offr = temp;

                    gPoint t = t1; t1 = t2; t2 = t;

                    bool temp2 = t1OnCorner;
                    t1OnCorner = t2OnCorner;
                    t2OnCorner = temp2;
                }
                

                // The cut crosses p1–p2 and p2–p3, so p2 sits alone on one side. The lone-vertex
                // piece becomes the triangle (t1, p2, t2), and the quadrilateral p1, t1, t2, p3
                // becomes two triangles.
                if (offs == 0 && offr == 1)
                {
                    // The sign of this negated plane distance of the lone vertex picks the
                    // targets; a positive value sends the lone-vertex piece to sliced.
                    distance = -1 * Globals.DistancePointToPlane(p2, planenormal, planepoint);

                    // When the lone vertex lies on the plane, no pieces are built; the whole
                    // triangle is merged into one side, chosen by the sign of p3's distance.
                    if (ClippingOperations.IsEqual(distance, 0, equality))//one edge is on projection plane....
                    {
                        distance = -1 * Globals.DistancePointToPlane(p3, planenormal, planepoint);
                        if (distance > 0)
                            sliced.merge(this, equality);
                        else if (Rejected != null)
                            Rejected.merge(this, equality);

                        return true;
                    }

                    // objsliced always takes the lone-vertex triangle and objrejected the two
                    // quadrilateral triangles; the else branch swaps which face receives each.
                    if (distance > 0)
                    {
                        objrejected = Rejected;
                        objsliced = sliced;
                    }
                    else
                    {
                        objrejected = sliced;
                        objsliced = Rejected;
                    }


                    // gradient gives where the cut point lies along its edge, and interpolate
                    // mixes the edge's end values by it; t1 lies on p1–p2 and t2 on p2–p3.
                    if (owner.hasTexCoords)//find the new texture coords
					{
                        du = ClippingOperations.gradient(p1, p2, t1);
                        tu1 = ClippingOperations.interpolate(t1x, t2x, du);
                        tv1 = ClippingOperations.interpolate(t1y, t2y, du);

                        du = ClippingOperations.gradient(p2, p3, t2);
                        tu2 = ClippingOperations.interpolate(t2x, t3x, du);
                        tv2 = ClippingOperations.interpolate(t2y, t3y, du);
                	}

                    if (owner.hasColors)//find the new colors
                    {
                        dc = ClippingOperations.gradient(p1, p2, t1);
                        nr1 = ClippingOperations.interpolate(this.c1r, this.c2r, dc);
                        ng1 = ClippingOperations.interpolate(this.c1g, this.c2g, dc);
                        nb1 = ClippingOperations.interpolate(this.c1b, this.c2b, dc);

                        dc = ClippingOperations.gradient(p2, p3, t2);
                        nr2 = ClippingOperations.interpolate(this.c2r, this.c3r, dc);
                        ng2 = ClippingOperations.interpolate(this.c2g, this.c3g, dc);
                        nb2 = ClippingOperations.interpolate(this.c2b, this.c3b, dc);
                    }
                    
					// Count is read right after each Add, so the stored numbers are the new
					// 1-based indices. Example: a list of 10 gives t1=11, t2=12, p1=13 and p3=14.
					// No vertex is shared with earlier triangles.
					if(objrejected!=null)
					{
						objrejected.vertexlist.Add(new MiviTro.Geometry.gPoint(t1));
						offs = objrejected.vertexlist.Count;
						objrejected.vertexlist.Add(new MiviTro.Geometry.gPoint(t2));
						offr = objrejected.vertexlist.Count;

						objrejected.vertexlist.Add(new MiviTro.Geometry.gPoint(p1));
						// Copied corners keep the sign of the index they copy.
						_i1 = objrejected.vertexlist.Count * (i1 < 0 ? -1 : 1);
						objrejected.vertexlist.Add(new MiviTro.Geometry.gPoint(p3));
						_i3 = objrejected.vertexlist.Count * (i3 < 0 ? -1 : 1);
                        
						// When t1 is flagged as a corner, the triangle (p1, t1, p3) is not
						// emitted.
						if (!t1OnCorner)
						{
							tempObj=new triangle();
							tempObj.owner=objrejected;
							tempObj.i1=_i1;
							// The cut vertex takes its sign from newEdgesVisibility.
							tempObj.i2=offs * (newEdgesVisibility ? 1 : -1);
							tempObj.i3=_i3;
							tempObj.colorindex=this.colorindex;
							
							if(owner.hasTexCoords)
							{
								tempObj.t1x = this.t1x; tempObj.t1y = this.t1y;
								tempObj.t2x=tu1;tempObj.t2y=tv1;
								tempObj.t3x = this.t3x; tempObj.t3y = this.t3y;							
							}
                            if (owner.hasColors)
                            {
                                tempObj.c1r = c1r; tempObj.c1g = c1g; tempObj.c1b = c1b;
                                tempObj.c2r = nr1; tempObj.c2g = ng1; tempObj.c2b = nb1;
                                tempObj.c3r = c3r; tempObj.c3g = c3g; tempObj.c3b = c3b;
                            }
                            objrejected.triangles.AddItem(tempObj);
						}
						
						// Second quadrilateral triangle (t1, t2, p3); its p3 index is forced
						// negative whatever the sign of i3.
						tempObj=new triangle();
						tempObj.owner=objrejected;
						tempObj.i1=offs * (newEdgesVisibility ? 1 : -1);
						tempObj.i2=offr * (i2 < 0 ? -1 : 1);
						tempObj.i3=Math.Abs(_i3) * -1;
						tempObj.colorindex=this.colorindex;
						
						if(owner.hasTexCoords)
						{
							tempObj.t1x=tu1;  tempObj.t1y=tv1;
							tempObj.t2x=tu2;	tempObj.t2y=tv2;
							tempObj.t3x=t3x; tempObj.t3y=t3y;
						}
                        if (owner.hasColors)
                        {
                            tempObj.c1r = nr1; tempObj.c1g = ng1; tempObj.c1b = nb1;
                            tempObj.c2r = nr2; tempObj.c2g = ng2; tempObj.c2b = nb2;
                            tempObj.c3r = c3r; tempObj.c3g = c3g; tempObj.c3b = c3b;
                        }
						objrejected.triangles.AddItem(tempObj);
					}

                    // The lone-vertex piece is cloned from this triangle, so slot 2 keeps p2's
                    // texture and color, and only the two cut slots are replaced.
                    if (objsliced != null)
                    {
                        objsliced.vertexlist.Add(new MiviTro.Geometry.gPoint(t1));
                        offs = objsliced.vertexlist.Count;
                        objsliced.vertexlist.Add(new MiviTro.Geometry.gPoint(t2));
                        offr = objsliced.vertexlist.Count;
                        objsliced.vertexlist.Add(new MiviTro.Geometry.gPoint(p2));
                        _i2 = objsliced.vertexlist.Count * (i2 < 0 ? -1 : 1);

                        tempObj = clone();
                        tempObj.owner = objsliced;
                        tempObj.i1 = offs * (i1 < 0 ? -1 : 1);
                        // Only t2 takes its sign from newEdgesVisibility here; t1 copies the sign
                        // of i1.
                        tempObj.i3 = offr * (newEdgesVisibility ? 1 : -1);
                        tempObj.i2 = _i2;

                        if (owner.hasTexCoords)
                        {
                            tempObj.t1x = tu1; tempObj.t1y = tv1;
                            tempObj.t3x = tu2; tempObj.t3y = tv2;
                        }
                        if (owner.hasColors)
                        {
                            tempObj.c1r = nr1; tempObj.c1g = ng1; tempObj.c1b = nb1;
                            tempObj.c3r = nr2; tempObj.c3g = ng2; tempObj.c3b = nb2;
                        }
                        objsliced.triangles.AddItem(tempObj);
                    }
                }
                else if (offs == 0 && offr == 2)
                {
                    // The cut crosses p1–p2 and p3–p1, leaving p1 alone; its distance picks the
                    // targets, and p2 decides for the whole triangle when p1 lies on the plane.
                    distance = -1 * Globals.DistancePointToPlane(p1, planenormal, planepoint);
                    if (ClippingOperations.IsEqual(distance, 0, equality))//one edge is on projection plane....
                    {
                        distance = -1 * Globals.DistancePointToPlane(p2, planenormal, planepoint);
                        if (distance > 0)
                            sliced.merge(this, equality);
                        else if (Rejected != null)
                            Rejected.merge(this, equality);

                        return true;
                    }

                    if (distance > 0)
                    {
                        objrejected = Rejected;
                        objsliced = sliced;
                    }
                    else
                    {
                        objrejected = sliced;
                        objsliced = Rejected;
                    }
                    

                    // t2 lies on p3–p1, so the second gradient runs from p3 to p1, and its results
                    // go into tu2, tv2 and nr3, ng3, nb3.
                    if (owner.hasTexCoords)//find the new texture coords
                    {
                        du = ClippingOperations.gradient(p1, p2, t1);
                        tu1 = ClippingOperations.interpolate(t1x, t2x, du);
                        tv1 = ClippingOperations.interpolate(t1y, t2y, du);

                        du = ClippingOperations.gradient(p3, p1, t2);
                        tu2 = ClippingOperations.interpolate(t3x, t1x, du);
                        tv2 = ClippingOperations.interpolate(t3y, t1y, du);
                    }

                    if (owner.hasColors)//find the new colors
                    {
                        dc = ClippingOperations.gradient(p1, p2, t1);
                        nr1 = ClippingOperations.interpolate(this.c1r, this.c2r, dc);
                        ng1 = ClippingOperations.interpolate(this.c1g, this.c2g, dc);
                        nb1 = ClippingOperations.interpolate(this.c1b, this.c2b, dc);

                        dc = ClippingOperations.gradient(p3, p1, t2);
                        nr3 = ClippingOperations.interpolate(this.c3r, this.c1r, dc);
                        ng3 = ClippingOperations.interpolate(this.c3g, this.c1g, dc);
                        nb3 = ClippingOperations.interpolate(this.c3b, this.c1b, dc);
                    }

                    // Appends t1, t2, p2 and p3, then builds (p3, t2, p2), skipped when t2 is
                    // flagged as a corner, and (t2, t1, p2) with p2 forced negative.
                    if (objrejected != null)
                    {
                        objrejected.vertexlist.Add(new MiviTro.Geometry.gPoint(t1));
                        offs = objrejected.vertexlist.Count;
                        objrejected.vertexlist.Add(new MiviTro.Geometry.gPoint(t2));
                        offr = objrejected.vertexlist.Count;

                        objrejected.vertexlist.Add(new MiviTro.Geometry.gPoint(p2));
                        _i2 = objrejected.vertexlist.Count * (i2 < 0 ? -1 : 1);
                        objrejected.vertexlist.Add(new MiviTro.Geometry.gPoint(p3));
                        _i3 = objrejected.vertexlist.Count * (i3 < 0 ? -1 : 1);

                        

                        if (!t2OnCorner)
                        {
                            tempObj = new triangle();
                            tempObj.owner = objrejected;
                            tempObj.i1 = _i3;
                            tempObj.i2 = offr * (newEdgesVisibility ? 1 : -1);
                            tempObj.i3 = _i2;
                            tempObj.colorindex=this.colorindex;

                            if(owner.hasTexCoords)
                            {
                                tempObj.t1x = this.t3x; tempObj.t1y = this.t3y;
                                tempObj.t2x =tu2;tempObj.t2y=tv2;
                                tempObj.t3x = this.t2x; tempObj.t3y = this.t2y;							
                            }
                            if (owner.hasColors)
                            {
                                tempObj.c1r = c3r; tempObj.c1g = c3g; tempObj.c1b = c3b;
                                tempObj.c2r = nr3; tempObj.c2g = ng3; tempObj.c2b = nb3;
                                tempObj.c3r = c2r; tempObj.c3g = c2g; tempObj.c3b = c2b;
                            }
                            objrejected.triangles.AddItem(tempObj);
                        }

                        tempObj = new triangle();
                        tempObj.owner = objrejected;
                        tempObj.i1 = offr * (newEdgesVisibility ? 1 : -1);
                        tempObj.i2 = offs * (i1 < 0 ? -1 : 1);
                        tempObj.i3 = Math.Abs(_i2) * -1;
                        tempObj.colorindex=this.colorindex;
                        
                        if(owner.hasTexCoords)
                        {
                            tempObj.t1x = tu2; tempObj.t1y = tv2;
                            tempObj.t2x = tu1; tempObj.t2y = tv1;
                            tempObj.t3x = t2x; tempObj.t3y = t2y;								
                        }
                        if (owner.hasColors)
                        {
                            tempObj.c1r = nr3; tempObj.c1g = ng3; tempObj.c1b = nb3;
                            tempObj.c2r = nr1; tempObj.c2g = ng1; tempObj.c2b = nb1;
                            tempObj.c3r = c2r; tempObj.c3g = c2g; tempObj.c3b = c2b;
                        }
                        objrejected.triangles.AddItem(tempObj);
                    }

                    // The lone-vertex piece is (p1, t1, t2), cloned so that slot 1 keeps p1's
                    // texture and color.
                    if (objsliced != null)
                    {
                        objsliced.vertexlist.Add(new MiviTro.Geometry.gPoint(t1));
                        offs = objsliced.vertexlist.Count;
                        objsliced.vertexlist.Add(new MiviTro.Geometry.gPoint(t2));
                        offr = objsliced.vertexlist.Count;

                        objsliced.vertexlist.Add(new MiviTro.Geometry.gPoint(p1));
                        _i1 = objsliced.vertexlist.Count * (i1 < 0 ? -1 : 1);

                        tempObj = clone();
                        tempObj.owner = objsliced;
						tempObj.i2=offs * (newEdgesVisibility ? 1 : -1);
						tempObj.i3=offr * (i3 < 0 ? -1 : 1);
                        tempObj.i1 = _i1;

                        if (owner.hasTexCoords)
                        {
                            tempObj.t2x = tu1; tempObj.t2y = tv1;
                            tempObj.t3x = tu2; tempObj.t3y = tv2;
                        }
                        if (owner.hasColors)
                        {
                            tempObj.c2r = nr1; tempObj.c2g = ng1; tempObj.c2b = nb1;
                            tempObj.c3r = nr3; tempObj.c3g = ng3; tempObj.c3b = nb3;
                        }
                        objsliced.triangles.AddItem(tempObj);
                    }
                }
                else if (offs == 1 && offr == 2)
                {
                    // The cut crosses p2–p3 and p3–p1, leaving p3 alone; p1 decides for the whole
                    // triangle when p3 lies on the plane.
                    distance = -1 * Globals.DistancePointToPlane(p3, planenormal, planepoint);
                    if (ClippingOperations.IsEqual(distance, 0, equality))//one edge is on projection plane....
                    {
                        distance = -1 * Globals.DistancePointToPlane(p1, planenormal, planepoint);
                        if (distance > 0)
                            sliced.merge(this, equality);
                        else if (Rejected != null)
                            Rejected.merge(this, equality);

                        return true;
                    }

                    if (distance > 0)
                    {
                        objrejected = Rejected;
                        objsliced = sliced;
                    }
                    else
                    {
                        objrejected = sliced;
                        objsliced = Rejected;
                    }


                    if (owner.hasTexCoords)//find the new texture coords
                    {
                        du = ClippingOperations.gradient(p2, p3, t1);
                        tu1 = ClippingOperations.interpolate(t2x, t3x, du);
                        tv1 = ClippingOperations.interpolate(t2y, t3y, du);

                        du = ClippingOperations.gradient(p3, p1, t2);
                        tu2 = ClippingOperations.interpolate(t3x, t1x, du);
                        tv2 = ClippingOperations.interpolate(t3y, t1y, du);
                    }

                    if (owner.hasColors)//find the new colors
                    {
                        dc = ClippingOperations.gradient(p2, p3, t1);
                        nr1 = ClippingOperations.interpolate(this.c2r, this.c3r, dc);
                        ng1 = ClippingOperations.interpolate(this.c2g, this.c3g, dc);
                        nb1 = ClippingOperations.interpolate(this.c2b, this.c3b, dc);

                        dc = ClippingOperations.gradient(p3, p1, t2);
                        nr3 = ClippingOperations.interpolate(this.c3r, this.c1r, dc);
                        ng3 = ClippingOperations.interpolate(this.c3g, this.c1g, dc);
                        nb3 = ClippingOperations.interpolate(this.c3b, this.c1b, dc);
                    }


                    // Appends t1, t2, p1 and p2, then builds (p2, t1, p1), skipped when t1 is
                    // flagged as a corner, and (t1, t2, p1) with p1 forced negative.
                    if (objrejected != null)
                    {
                        objrejected.vertexlist.Add(new MiviTro.Geometry.gPoint(t1));
                        offs = objrejected.vertexlist.Count;
                        objrejected.vertexlist.Add(new MiviTro.Geometry.gPoint(t2));
                        offr = objrejected.vertexlist.Count;

                        objrejected.vertexlist.Add(new MiviTro.Geometry.gPoint(p1));
                        _i1 = objrejected.vertexlist.Count * (i1 < 0 ? -1 : 1);
                        objrejected.vertexlist.Add(new MiviTro.Geometry.gPoint(p2));
                        _i2 = objrejected.vertexlist.Count * (i2 < 0 ? -1 : 1);

                        if (!t1OnCorner)
                        {
                            tempObj = new triangle();
                            tempObj.owner = objrejected;
                            tempObj.i1 = _i2;
                            tempObj.i2 = offs * (newEdgesVisibility ? 1 : -1);
                            tempObj.i3 = _i1;
                            tempObj.colorindex=this.colorindex;

                    
                            if(owner.hasTexCoords)
                            {
                                tempObj.t1x = t2x; tempObj.t1y = t2y;
                                tempObj.t2x = tu1; tempObj.t2y = tv1;
                                tempObj.t3x = t1x; tempObj.t3y = t1y;							
                            }
                            if (owner.hasColors)
                            {
                                tempObj.c1r = c2r; tempObj.c1g = c2g; tempObj.c1b = c2b;
                                tempObj.c2r = nr1; tempObj.c2g = ng1; tempObj.c2b = nb1;
                                tempObj.c3r = c1r; tempObj.c3g = c1g; tempObj.c3b = c1b;
                            }
                            objrejected.triangles.AddItem(tempObj);
                        }

                        tempObj = new triangle();
                        tempObj.owner = objrejected;
                        tempObj.i1 = offs * (newEdgesVisibility ? 1 : -1);
                        tempObj.i2 = offr * (i3 < 0 ? -1 : 1);
                        tempObj.i3 = Math.Abs(_i1) * -1;
                        tempObj.colorindex=this.colorindex;
                        
                        if(owner.hasTexCoords)
                        {
                            tempObj.t1x = tu1; tempObj.t1y = tv1;
                            tempObj.t2x = tu2; tempObj.t2y = tv2;
                            tempObj.t3x = t1x; tempObj.t3y = t1y;								
                        }
                        if (owner.hasColors)
                        {
                            tempObj.c1r = nr1; tempObj.c1g = ng1; tempObj.c1b = nb1;
                            tempObj.c2r = nr3; tempObj.c2g = ng3; tempObj.c2b = nb3;
                            tempObj.c3r = c1r; tempObj.c3g = c1g; tempObj.c3b = c1b;
                        }
                        objrejected.triangles.AddItem(tempObj);
                    }

                    // The lone-vertex piece is (t1, p3, t2); p3 moves from slot 3 to slot 2, so
                    // its texture and color are copied across explicitly.
                    if (objsliced != null)
                    {
                        objsliced.vertexlist.Add(new MiviTro.Geometry.gPoint(t1));
                        offs = objsliced.vertexlist.Count;
                        objsliced.vertexlist.Add(new MiviTro.Geometry.gPoint(t2));
                        offr = objsliced.vertexlist.Count;

                        objsliced.vertexlist.Add(new MiviTro.Geometry.gPoint(p3));
                        _i3 = objsliced.vertexlist.Count * (i3 < 0 ? -1 : 1);

                        tempObj = clone();
                        tempObj.owner = objsliced;
                        tempObj.i1 = offs * (i2 < 0 ? -1 : 1);
                        tempObj.i2 = _i3;
                        tempObj.i3 = offr * (newEdgesVisibility ? 1 : -1);
                       
                        if (owner.hasTexCoords)
                        {
                            tempObj.t1x = tu1; tempObj.t1y = tv1;
                            tempObj.t2x = t3x; tempObj.t2y = t3y;
                            tempObj.t3x = tu2; tempObj.t3y = tv2;
                        }
                        if (owner.hasColors)
                        {
                            tempObj.c1r = nr1; tempObj.c1g = ng1; tempObj.c1b = nb1;
                            tempObj.c2r = c3r; tempObj.c2g = c3g; tempObj.c2b = c3b;
                            tempObj.c3r = nr3; tempObj.c3g = ng3; tempObj.c3b = nb3;
                        }
                        objsliced.triangles.AddItem(tempObj);
                    }
                }
                else
                {
                    // Any other edge pair, such as equal edge numbers, is not handled and reports
                    // failure.
                    return false;
                }

            }
            else
            {
                // Not cut: code 3 goes to sliced unconditionally, while codes 0 and 2 are routed
                // by the side of one vertex.
                if (inter == 3)
                {
                    objsliced = sliced;
                }
                else if (inter == 0)
                {
                    distance = -1 * Globals.DistancePointToPlane(p1, planenormal, planepoint);
                    if (distance > 0)
                        objsliced = sliced;
                    else
                        objsliced = Rejected;
                }
                else if (inter == 2)
                {
                    // For code 2, offs picks the vertex tested: 0 tests p2, 1 tests p3 and 2 tests
                    // p1. Any other offs leaves distance at 0, which is not positive and sends the
                    // triangle to Rejected.
                    if (offs == 0)
                        distance = -1 * Globals.DistancePointToPlane(p2, planenormal, planepoint);
                    else if (offs == 1)
                        distance = -1 * Globals.DistancePointToPlane(p3, planenormal, planepoint);
                    else if (offs == 2)
                        distance = -1 * Globals.DistancePointToPlane(p1, planenormal, planepoint);

                    if (distance > 0)
                        objsliced = sliced;
                    else
                        objsliced = Rejected;
                }

                // objsliced is null for an unknown code, or when the chosen side is a null
                // Rejected; then nothing is merged.
                if (objsliced != null)
                {
                    objsliced.merge(this, equality);
                    return true;
                }
                else
                {
                    return false;
                }
            }

            // Reached after one of the three cut cases has added its pieces.
            return true;
        }

        #region Spliter
        /// <summary>
        /// Cuts this triangle in place along t1–t2, whose ends lie on edges _i1 and _i2 (0: p1–p2,
        /// 1: p2–p3, 2: p3–p1). It adds up to two new triangles to owner and rewrites this triangle
        /// to cover the lone-vertex piece. The cached p1 to p3 must be current, since the
        /// interpolation reads them.
        /// </summary>
        void split(gPoint t1, gPoint t2, int _i1, int _i2, int onplaneflag, bool newEdgesVisibility)
        {
            // Nothing is split when both ends are flagged as corners.
            if ((onplaneflag & 3) == 3)
                return;

            double tu1, tu2, tu3, tv1, tv2, tv3, du;
            double nr1, ng1, nb1, nr2, ng2, nb2, nr3, ng3, nb3, dc;
            tu1 = tu2 = tu3 = tv1 = tv2 = tv3 = du = 0;
            nb3 = ng3 = nr3 = nb2 = ng2 = nr2 = nb1 = ng1 = nr1 = dc = 0;
            bool firstOnCorner = (onplaneflag & 1) == 1;
            bool secondOnCorner = (onplaneflag & 2) == 2;

            // Sorted as in slice, so only three edge pairs remain, with the points and corner
            // flags swapped along.
            if (_i1 > _i2)
            {
                int temp = _i1;
                _i1 = _i2;
                _i2 = temp;

                gPoint t = t1; t1 = t2; t2 = t;
                bool temp2=firstOnCorner;
                firstOnCorner=secondOnCorner;
                secondOnCorner=temp2;
            }
            triangle tempObj;

            // The cut isolates p2. The new triangles read this triangle's current indices and
            // attributes, so they must be built before the reassignments at the end overwrite
            // them.
            if (_i1 == 0 && _i2 == 1)
            {
                if (owner.hasTexCoords)//find the new texture coords
                {
                    du = ClippingOperations.gradient(p1, p2, t1);
                    tu1 = ClippingOperations.interpolate(this.t1x, this.t2x, du);
                    tv1 = ClippingOperations.interpolate(this.t1y, this.t2y, du);

                    du = ClippingOperations.gradient(p2, p3, t2);
                    tu2 = ClippingOperations.interpolate(this.t2x, this.t3x, du);
                    tv2 = ClippingOperations.interpolate(this.t2y, this.t3y, du);
                }

                if (owner.hasColors)//find the new colors
                {
                    dc = ClippingOperations.gradient(p1, p2, t1);
                    nr1 = ClippingOperations.interpolate(this.c1r, this.c2r, dc);
                    ng1 = ClippingOperations.interpolate(this.c1g, this.c2g, dc);
                    nb1 = ClippingOperations.interpolate(this.c1b, this.c2b, dc);

                    dc = ClippingOperations.gradient(p2, p3, t2);
                    nr2 = ClippingOperations.interpolate(this.c2r, this.c3r, dc);
                    ng2 = ClippingOperations.interpolate(this.c2g, this.c3g, dc);
                    nb2 = ClippingOperations.interpolate(this.c2b, this.c3b, dc);
                }

                // AddVertex returns the indices used from here on, replacing the edge numbers held
                // in _i1 and _i2; both calls run under one lock on owner.
                lock (owner)
                {
                    _i1 = owner.AddVertex(t1);
                    _i2 = owner.AddVertex(t2);
                }
                // (p1, t1, p3), skipped when t1 is flagged as a corner; i1 and i3 are copied with
                // their signs.
                if (!firstOnCorner)
                {
                    tempObj = new triangle();
                    tempObj.owner = owner;
                    tempObj.i1 = this.i1;
                    tempObj.i2 = _i1 * (newEdgesVisibility ? 1 : -1);
                    tempObj.i3 = this.i3;
                    tempObj.colorindex=this.colorindex;
                   
                    if (owner.hasTexCoords)
                    {
                        tempObj.t1x = this.t1x; tempObj.t1y = this.t1y;
                        tempObj.t2x = tu1; tempObj.t2y = tv1;
                        tempObj.t3x = this.t3x; tempObj.t3y = this.t3y;
                    }
                    if (owner.hasColors)
                    {
                        tempObj.c1r = c1r; tempObj.c1g = c1g; tempObj.c1b = c1b;
                        tempObj.c2r = nr1; tempObj.c2g = ng1; tempObj.c2b = nb1;
                        tempObj.c3r = c3r; tempObj.c3g = c3g; tempObj.c3b = c3b;
                    }
                    lock (owner)
                    {
                        owner.AddTriangle(tempObj);
                    }
                }

                // (t1, t2, p3): t1 keeps the sign AddVertex returned, t2 takes the sign of i2, and
                // p3 is forced negative.
                tempObj = new triangle();
                tempObj.owner = owner;
                tempObj.i1 = _i1;
                tempObj.i2 = _i2 * (i2 < 0 ? -1 : 1);
                tempObj.i3 = Math.Abs(this.i3) * -1;
                tempObj.colorindex=this.colorindex;
                
                if (owner.hasTexCoords)
                {
                    tempObj.t1x = tu1; tempObj.t1y = tv1;
                    tempObj.t2x = tu2; tempObj.t2y = tv2;
                    tempObj.t3x = t3x; tempObj.t3y = t3y;
                }
                if (owner.hasColors)
                {
                    tempObj.c1r = nr1; tempObj.c1g = ng1; tempObj.c1b = nb1;
                    tempObj.c2r = nr2; tempObj.c2g = ng2; tempObj.c2b = nb2;
                    tempObj.c3r = c3r; tempObj.c3g = c3g; tempObj.c3b = c3b;
                }
                lock (owner)
                {
                    owner.AddTriangle(tempObj);
                }
                // This triangle becomes (t1, p2, t2) with i2 kept; Update then marks the cached
                // points, normal and box stale.
                i1 = _i1 * (i1 < 0 ? -1 : 1);
                i3 = _i2;

                if (owner.hasTexCoords)
                {
                    t1x = tu1; t1y = tv1;
                    t3x = tu2; t3y = tv2;
                }
                if (owner.hasColors)
                {
                    c1r = nr1; c1g = ng1; c1b = nb1;
                    c3r = nr2; c3g = ng2; c3b = nb2;
                }
                this.Update();
            }
            else if (_i1 == 0 && _i2 == 2)
            {
                // The cut isolates p1; t2 lies on p3–p1, so its values come from the p3-to-p1
                // gradient.
                if (owner.hasTexCoords)//find the new texture coords
                {
                    du = ClippingOperations.gradient(p1, p2, t1);
                    tu1 = ClippingOperations.interpolate(this.t1x, this.t2x, du);
                    tv1 = ClippingOperations.interpolate(this.t1y, this.t2y, du);

                    du = ClippingOperations.gradient(p3, p1, t2);
                    tu2 = ClippingOperations.interpolate(this.t3x, this.t1x, du);
                    tv2 = ClippingOperations.interpolate(this.t3y, this.t1y, du);
                }

                if (owner.hasColors)//find the new colors
                {
                    dc = ClippingOperations.gradient(p1, p2, t1);
                    nr1 = ClippingOperations.interpolate(this.c1r, this.c2r, dc);
                    ng1 = ClippingOperations.interpolate(this.c1g, this.c2g, dc);
                    nb1 = ClippingOperations.interpolate(this.c1b, this.c2b, dc);

                    dc = ClippingOperations.gradient(p3, p1, t2);
                    nr3 = ClippingOperations.interpolate(this.c3r, this.c1r, dc);
                    ng3 = ClippingOperations.interpolate(this.c3g, this.c1g, dc);
                    nb3 = ClippingOperations.interpolate(this.c3b, this.c1b, dc);
                }

                lock (owner)
                {
                    _i1 = owner.AddVertex(t1);
                    _i2 = owner.AddVertex(t2);
                }
                // (p3, t2, p2), skipped when t2 is flagged as a corner.
                if (!secondOnCorner)
                {
                    tempObj = new triangle();
                    tempObj.owner = owner;
                    tempObj.i1 = this.i3;
                    tempObj.i2 = _i2 * (newEdgesVisibility ? 1 : -1);
                    tempObj.i3 = this.i2;
                    tempObj.colorindex=this.colorindex;
                    
                    if (owner.hasTexCoords)
                    {
                        tempObj.t1x = t3x; tempObj.t1y = t3y;
                        tempObj.t2x = tu2; tempObj.t2y = tv2;
                        tempObj.t3x = t2x; tempObj.t3y = t2y;
                    }
                    if (owner.hasColors)
                    {
                        tempObj.c1r = c3r; tempObj.c1g = c3g; tempObj.c1b = c3b;
                        tempObj.c2r = nr3; tempObj.c2g = ng3; tempObj.c2b = nb3;
                        tempObj.c3r = c2r; tempObj.c3g = c2g; tempObj.c3b = c2b;
                    }
                    lock (owner)
                    {
                        owner.AddTriangle(tempObj);
                    }
                }

                // (t2, t1, p2), with p2 forced negative.
                tempObj = new triangle();
                tempObj.owner = owner;
                tempObj.i1 = _i2;
                tempObj.i2 = _i1 * (i1 < 0 ? -1 : 1);
                tempObj.i3 = Math.Abs(this.i2) * -1;
                tempObj.colorindex=this.colorindex;
               

                if (owner.hasTexCoords)
                {
                    tempObj.t1x = tu2; tempObj.t1y = tv2;
                    tempObj.t2x = tu1; tempObj.t2y = tv1;
                    tempObj.t3x = t2x; tempObj.t3y = t2y;
                }
                if (owner.hasColors)
                {
                    tempObj.c1r = nr3; tempObj.c1g = ng3; tempObj.c1b = nb3;
                    tempObj.c2r = nr1; tempObj.c2g = ng1; tempObj.c2b = nb1;
                    tempObj.c3r = c2r; tempObj.c3g = c2g; tempObj.c3b = c2b;
                }
                lock (owner)
                {
                    owner.AddTriangle(tempObj);
                }
                // This triangle becomes (p1, t1, t2), keeping i1 and its slot-1 texture and color.
                i2 = _i1;
                i3 = _i2 * (i3 < 0 ? -1 : 1);

                if (owner.hasTexCoords)
                {
                    t2x = tu1; t2y = tv1;
                    t3x = tu2; t3y = tv2;
                }
                if (owner.hasColors)
                {
                    c2r = nr1; c2g = ng1; c2b = nb1;
                    c3r = nr3; c3g = ng3; c3b = nb3;
                }
                this.Update();
            }
            else if (_i1 == 1 && _i2 == 2)
            {
                // The cut isolates p3; t1 lies on p2–p3 and t2 on p3–p1.
                if (owner.hasTexCoords)//find the new texture coords
                {
                    du = ClippingOperations.gradient(p2, p3, t1);
                    tu1 = ClippingOperations.interpolate(this.t2x, this.t3x, du);
                    tv1 = ClippingOperations.interpolate(this.t2y, this.t3y, du);

                    du = ClippingOperations.gradient(p3, p1, t2);
                    tu2 = ClippingOperations.interpolate(this.t3x, this.t1x, du);
                    tv2 = ClippingOperations.interpolate(this.t3y, this.t1y, du);
                }

                if (owner.hasColors)//find the new colors
                {
                    dc = ClippingOperations.gradient(p2, p3, t1);
                    nr1 = ClippingOperations.interpolate(this.c2r, this.c3r, dc);
                    ng1 = ClippingOperations.interpolate(this.c2g, this.c3g, dc);
                    nb1 = ClippingOperations.interpolate(this.c2b, this.c3b, dc);

                    dc = ClippingOperations.gradient(p3, p1, t2);
                    nr3 = ClippingOperations.interpolate(this.c3r, this.c1r, dc);
                    ng3 = ClippingOperations.interpolate(this.c3g, this.c1g, dc);
                    nb3 = ClippingOperations.interpolate(this.c3b, this.c1b, dc);
                }

                lock (owner)
                {
                    _i1 = owner.AddVertex(t1);
                    _i2 = owner.AddVertex(t2);
                }
                // (p2, t1, p1), skipped when t1 is flagged as a corner.
                if (!firstOnCorner)
                {
                    tempObj = new triangle();
                    tempObj.owner = owner;
                    tempObj.i1 = this.i2;
                    tempObj.i2 = _i1 * (newEdgesVisibility ? 1 : -1);
                    tempObj.i3 = this.i1;
                    tempObj.colorindex=this.colorindex;

                    
                    if (owner.hasTexCoords)
                    {
                        tempObj.t1x = t2x; tempObj.t1y = t2y;
                        tempObj.t2x = tu1; tempObj.t2y = tv1;
                        tempObj.t3x = t1x; tempObj.t3y = t1y;
                    }
                    if (owner.hasColors)
                    {
                        tempObj.c1r = c2r; tempObj.c1g = c2g; tempObj.c1b = c2b;
                        tempObj.c2r = nr1; tempObj.c2g = ng1; tempObj.c2b = nb1;
                        tempObj.c3r = c1r; tempObj.c3g = c1g; tempObj.c3b = c1b;
                    }
                    lock (owner)
                    {
                        owner.AddTriangle(tempObj);
                    }
                }

                // (t1, t2, p1), with p1 forced negative.
                tempObj = new triangle();
                tempObj.owner = owner;
                tempObj.i1 = _i1;
                tempObj.i2 = _i2 * (i3 < 0 ? -1 : 1);
                tempObj.i3 = Math.Abs(this.i1) * -1;
                tempObj.colorindex=this.colorindex;

                if (owner.hasTexCoords)
                {
                    tempObj.t1x = tu1; tempObj.t1y = tv1;
                    tempObj.t2x = tu2; tempObj.t2y = tv2;
                    tempObj.t3x = t1x; tempObj.t3y = t1y;
                }
                if (owner.hasColors)
                {
                    tempObj.c1r = nr1; tempObj.c1g = ng1; tempObj.c1b = nb1;
                    tempObj.c2r = nr3; tempObj.c2g = ng3; tempObj.c2b = nb3;
                    tempObj.c3r = c1r; tempObj.c3g = c1g; tempObj.c3b = c1b;
                }
                lock (owner)
                {
                    owner.AddTriangle(tempObj);
                }
                // This triangle becomes (t1, p3, t2). p3 moves from slot 3 to slot 2, so i2 = i3
                // and the copies of t3 and c3 into slot 2 must come before slot 3 is overwritten.
                i1 = _i1 * (i2 < 0 ? -1 : 1);
                i2 = i3;
                i3 = _i2;

                if (owner.hasTexCoords)
                {
                    t1x = tu1; t1y = tv1;
                    t2x = t3x; t2y = t3y;
                    t3x = tu2; t3y = tv2;
                }
                if (owner.hasColors)
                {
                    c1r = nr1; c1g = ng1; c1b = nb1;
                    c2r = c3r; c2g = c3g; c2b = c3b;
                    c3r = nr3; c3g = ng3; c3b = nb3;
                }
                this.Update();
            }

        }
        #endregion

        /// <summary>
        /// Cuts this triangle with the plane of with, and with with this triangle's plane; both
        /// must return code 1 before getIntersectLine combines the two segments into i1 and i2. The
        /// cached points and normals of both triangles are read as they stand, so both must have
        /// been updated. The edge numbers are discarded.
        /// </summary>
        internal bool intersectwith(triangle with,double equality,out gPoint i1,out gPoint i2)
        {
            gPoint t1,t2,t3,t4; int offs,offr,rem,onf;

            i1=null;i2=null;

            if(ClippingOperations.Intersection3DTrianglePlane(equality,this.p1,this.p2,this.p3,with.normal,with.p1,
                out t1,out offs,out t2,out offr,out onf)!=1)
                return false;

            if(ClippingOperations.Intersection3DTrianglePlane(equality,with.p1,with.p2,with.p3,normal,this.p1,
                out t3,out rem,out t4,out offs,out onf)!=1)
                return false;

            return ClippingOperations.getIntersectLine(equality,t1,t2,t3,t4,out i1,out i2);									

        }

        /// <summary>
        /// Runs the same two plane tests but returns the code, edge numbers and corner flags. If
        /// this triangle is not cut, its code comes back with the with outputs left at their
        /// defaults. If with is not cut, that second code is returned. When both are cut, the
        /// result is 1 only if IntSectionLines accepts the two segments, else 0.
        /// </summary>
        int intersectwith(double equality, triangle with,
          out gPoint thisint1, out int _i1, out gPoint thisint2, out int _i2, out int onplaneflag,
          out gPoint withint1, out int _wi1, out gPoint withint2, out int _wi2, out int withonplaneflag)
        {
            // Defaults that stand when the second plane test never runs.
            withint1 = null; withint2 = null;_wi1 = _wi2 = -1; withonplaneflag=0;

            int result = ClippingOperations.Intersection3DTrianglePlane(equality, this.p1, this.p2, this.p3,
                      with.normal, with.p1, out thisint1, out _i1, out thisint2, out _i2, out onplaneflag);

            if (result == 1)
            {
                result = ClippingOperations.Intersection3DTrianglePlane(equality, with.p1, with.p2, with.p3,
                    normal,this.p1, out withint1, out _wi1, out withint2, out _wi2, out withonplaneflag);

                if (result == 1)
                {                    
                    if (ClippingOperations.IntSectionLines(equality, thisint1, thisint2, withint1, withint2))
                        return result;

                    return 0;
                }
            }

            return result;
        }
        
        /// <summary>
        /// Splits only this triangle, never with, along the segment where the two meet. Only this
        /// triangle is refreshed here, so with's box, points and normal must already be current.
        /// </summary>
        internal bool Split(triangle with, double equality,bool newEdgesVisibility)
        {
            if (!this.UpdateValues(equality))
                return false;

            // Boxes that do not overlap within equality cannot hold an intersection, so the plane
            // tests are skipped.
            if (!ClippingOperations.BoxIntersect(equality, with.BBox, this.BBox))
                return false;

            MiviTro.Geometry.gPoint t1, t2, t3, t4;
            int offs, offr, rem, onfm, withoffr, withonfm;
            if (intersectwith(equality, with,
                  out t1, out offs, out t2, out offr, out onfm,
                  out t3, out rem, out t4, out withoffr, out withonfm)
                == 1)//intersect
            {
                // Passes this triangle's cut points, edge numbers and corner flags; the results
                // for with go unused.
                this.split(t1, t2, offs, offr, onfm,newEdgesVisibility);
                return true;
            }
            return false;
        }
    }
}
