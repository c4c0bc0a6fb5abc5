/*
 * Represents mesh faces as triangles that carry per-edge visibility, a color, a deleted flag, a
 * cached normal and a plane frame, and runs solid operations on lists of them. CreateFromPolyface
 * reads a polyface into a list and CreatePolyface writes one back. The cutting routines move a
 * list into a frame whose z axis is the cut direction, split or drop triangles at z = 0,
 * optionally cap the cut, then move the list back. SlicePolyfaces and GetIntersectionPolylines
 * split each mesh by the other's triangles and classify the pieces by ray parity. Lists drop
 * triangles only through Deleted, which consumers skip.
 */
using System;
using System.Collections.Generic;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Render;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Constants;

namespace MiviTro.Professional.vdFigures
{
	/// <summary>
	/// Triangle whose corners live in the inherited fields mp1, mp2 and mp3. V and Ecs are derived
	/// from the corners only by UpdateProperties, which the parameterized constructors call. Code
	/// that later assigns the corner fields directly, as the Slice overloads do, leaves V and Ecs
	/// as they were computed for the earlier corners.
	/// </summary>
	internal class vd3pTriangle : gTriangle
	{
	    public const string classname = "vd3pTriangle";
		/// <summary>
		/// Plane frame built by UpdateProperties from P1 and the normal V. SliceIntersectionSegment
		/// transforms other triangles by it and then tests their edges against a single plane. It
		/// stays null for the default constructor and whenever no normal could be computed, and
		/// SliceIntersectionSegment and SliceKeepAll return early in that case.
		/// </summary>
		public Matrix Ecs;
		/// <summary>
		/// Face normal from CalculateNormal3P over the three corners. It is the plane normal in the
		/// distance, segment-plane and in-triangle tests throughout.
		/// </summary>
		public Vector V;

		/// <summary>
		/// Edge flags: Visibility12 is edge P1 to P2, Visibility23 is P2 to P3 and Visibility31 is
		/// P3 to P1. They map to the signs of the vertex indices in a polyface face record.
		/// </summary>
		public bool Visibility12 = true;
		public bool Visibility23 = true;
		public bool Visibility31 = true;

		/// <summary>
		/// Marks a triangle as removed without taking it out of its list. CreatePolyface, the final
		/// pass of CutWithClosedCurve, SliceIntersectionSegment, SliceKeepAll and SlicePolyfaces
		/// all skip flagged items.
		/// </summary>
		public bool Deleted=false;
		/// <summary>
		/// Written as the fifth entry of a polyface face record. Cover faces made by the cutting
		/// code use -1.
		/// </summary>
		public short Color = -1;

        /// <summary>
        /// Leaves V and Ecs null. Clone uses this constructor and then fills the corners and cached
        /// data itself.
        /// </summary>
        public vd3pTriangle()
        {

        }
		/// <summary>
		/// Fills the corner fields through CopyFrom and sets the flags. UpdateProperties has to
		/// come last because it reads the corners.
		/// </summary>
		public vd3pTriangle(gPoint P1, gPoint P2, gPoint P3,bool vis12,bool vis23,bool vis31, short color, bool deleted)
		{
			mp1.CopyFrom(P1);
			mp2.CopyFrom(P2);
			mp3.CopyFrom(P3);
			Visibility12 = vis12;
			Visibility23 = vis23;
			Visibility31 = vis31;
			Color = color;
			Deleted = deleted;
			this.UpdateProperties();
		}
		/// <summary>
		/// Recomputes V and, when CalculateNormal3P reports success, a new Ecs. On failure Ecs
		/// keeps its previous value, which is null for a freshly constructed triangle.
		/// </summary>
		private void UpdateProperties()
		{
			V = null;
			if (Vector.CalculateNormal3P(mp1, mp2, mp3, out V))
			{
				Ecs = new Matrix();
				// The frame is built from a translation by origin minus P1 followed by
				// ApplyWCS2ECS with the normal.
				Ecs.TranslateMatrix(new gPoint() - mp1);
				Ecs.ApplyWCS2ECS(V);
			}
		}
		/// <summary>
		/// Same as the other constructor, except that Deleted is forced to false.
		/// </summary>
		public vd3pTriangle(gPoint P1, gPoint P2, gPoint P3, bool vis12, bool vis23, bool vis31, short color)
		{
			mp1.CopyFrom(P1);
			mp2.CopyFrom(P2);
			mp3.CopyFrom(P3);
			Visibility12 = vis12;
			Visibility23 = vis23;
			Visibility31 = vis31;
			Color = color;
			Deleted = false;
			this.UpdateProperties();
		}
		#region gRender3pTriangle Members
		/// <summary>
		/// The corners are cloned. V and Ecs are cloned only when present and are not recomputed,
		/// so the copy keeps the source's cached plane data exactly as it is.
		/// </summary>
		override public object Clone()
		{
			vd3pTriangle tri=new vd3pTriangle();
			tri.mp1=mp1.Clone() as gPoint;
			tri.mp2=mp2.Clone() as gPoint;
			tri.mp3=mp3.Clone() as gPoint;
			tri.Visibility12=Visibility12;
			tri.Visibility23=Visibility23;
			tri.Visibility31=Visibility31;
			tri.Deleted=Deleted;
			tri.Color=Color;

			if((gPoint)V!=null)
				tri.V=V.Clone() as Vector;
			if(Ecs!=null)
				tri.Ecs=Ecs.Clone() as Matrix;
			return tri;
		}

		/// <summary>
		/// Uses KeepFacevisibility false, so the diagonal that splits a four-sided face is marked
		/// visible.
		/// </summary>
		static public gTriangles CreateFromPolyface(vdPolyface pface)
		{
			return CreateFromPolyface(pface, false);
		}

		/// <summary>
		/// Reads FaceList as records of five integers: four signed one-based indices into
		/// VertexList, then a color. A negative index hides the edge that starts at that vertex. A
		/// record with two equal neighbouring corners becomes one triangle, and any other record
		/// becomes two triangles. Example: record 1, -2, 3, 3, 5 with vertices 0, 1 and 2 distinct
		/// matches the third check and gives one triangle over vertices 0, 1, 2 with edge 12
		/// visible, edge 23 hidden, edge 31 visible and color 5.
		/// </summary>
		static public gTriangles CreateFromPolyface(vdPolyface pface, bool KeepFacevisibility)
		{
			gTriangles tris=new gTriangles();
			// Each step reads entries i to i+4, so FaceList must hold whole five-entry records.
			for(int i=0; i<pface.FaceList.Count;i+=5)
			{
				// Math.Abs drops the visibility sign, and subtracting one turns the one-based
				// index into a VertexList position.
				gPoint pt1=pface.VertexList[Math.Abs(pface.FaceList[i])-1];
				gPoint pt2=pface.VertexList[Math.Abs(pface.FaceList[i+1])-1];
				gPoint pt3=pface.VertexList[Math.Abs(pface.FaceList[i+2])-1];
				gPoint pt4=pface.VertexList[Math.Abs(pface.FaceList[i+3])-1];

				// Coincident corners mean a triangle stored as a quad. The checks run in this
				// order and only the first match is used. The pt4-equals-pt1 case yields the same
				// triangle and flags as the pt3-equals-pt4 case.
				if(Globals.AreEqualPoint(pt1, pt2))
				{
					tris.AddItem(new vd3pTriangle(pt1, pt3, pt4, pface.FaceList[i+1]>0, pface.FaceList[i+2]>0, pface.FaceList[i+3]>0, (short) pface.FaceList[i+4], false));
					continue;
				}
				if(Globals.AreEqualPoint(pt2, pt3))
				{
					tris.AddItem(new vd3pTriangle(pt1, pt2, pt4, pface.FaceList[i]>0, pface.FaceList[i+2]>0, pface.FaceList[i+3]>0, (short)pface.FaceList[i+4], false));
					continue;
				}
				if(Globals.AreEqualPoint(pt3, pt4))
				{
					tris.AddItem(new vd3pTriangle(pt1, pt2, pt3, pface.FaceList[i]>0, pface.FaceList[i+1]>0, pface.FaceList[i+2]>0, (short)pface.FaceList[i+4], false));
					continue;
				}
				if(Globals.AreEqualPoint(pt4, pt1))
				{
					tris.AddItem(new vd3pTriangle(pt1, pt2, pt3, pface.FaceList[i]>0, pface.FaceList[i+1]>0, pface.FaceList[i+2]>0, (short)pface.FaceList[i+4], false));
					continue;
				}

				// Quad split along P1 to P3. The shared diagonal is edge 31 of the first triangle
				// and edge 12 of the second, and both get !KeepFacevisibility. Example: record 1,
				// 2, 3, 4, 7 with four distinct points yields triangles over vertices 0, 1, 2 and
				// 0, 2, 3, both with color 7.
				tris.AddItem(new vd3pTriangle(pt1, pt2, pt3, pface.FaceList[i]>0, pface.FaceList[i+1]>0, !KeepFacevisibility, (short)pface.FaceList[i+4], false));
				tris.AddItem(new vd3pTriangle(pt1, pt3, pt4, !KeepFacevisibility, pface.FaceList[i+2]>0, pface.FaceList[i+3]>0, (short)pface.FaceList[i+4], false));
			}
			return tris;
		}
		
		/// <summary>
		/// Appends triangles to pface and keeps its existing vertices and faces. Each non-deleted
		/// triangle adds three new vertices, shared with no other face, and one record whose fourth
		/// index repeats the first. CreateFromPolyface reads that record back as a triangle through
		/// its last-equals-first check. Example: with 10 existing vertices, a triangle adds
		/// vertices 11, 12 and 13 and the record 11, 12, 13, 11, color, with an index negated where
		/// its edge is hidden.
		/// </summary>
		static public void CreatePolyface(vdPolyface pface, gTriangles triangles)
		{
			// Null or empty input leaves pface unchanged.
			if(triangles==null || triangles.Count==0)
				return ;
			gPoints pts=new gPoints();
			pts.AddRange(pface.VertexList);
			Int32Array facelist=new Int32Array();
			facelist.AddRange(pface.FaceList);
			foreach(vd3pTriangle tri in triangles)
			{
				if(tri.Deleted)
					continue;
				pts.Add(tri.P1);
				// number is the one-based index of the vertex just added, because Count is read
				// after Add. It is reused for the fourth entry.
				int number=pts.Count;

				// The sign of each index carries the visibility of the edge that starts at that
				// vertex.
				facelist.AddItem(number*(tri.Visibility12?1:-1));
				pts.Add(tri.P2);
				facelist.AddItem(pts.Count*(tri.Visibility23?1:-1));
				pts.Add(tri.P3);
				facelist.AddItem(pts.Count*(tri.Visibility31?1:-1));
				// The repeated first index is signed again by Visibility12.
				facelist.AddItem(number*(tri.Visibility12?1:-1));
				facelist.AddItem(tri.Color);
			}
			// Both lists are assigned back only after every record has been built.
			pface.VertexList=pts;
			pface.FaceList=facelist;
		}

		
		/// <summary>
		/// Classifies point against the closed mesh. It returns 2 when the point lies on any
		/// triangle. Otherwise it casts a segment from point and returns 1 for an odd number of
		/// distinct crossings and 0 for an even number. bbox only sizes the segment and vlist only
		/// supplies its direction. Example: a point inside a closed cube whose segment leaves
		/// through one face gives one crossing and returns 1.
		/// </summary>
		static public int IspointInside(gTriangles triangles, gPoint point, Box bbox, gPoints vlist)
		{

			// big is five times the largest box dimension. Example: a 2 by 3 by 4 box gives big =
			// 20, so the segment end is point plus twenty times the vector from the chosen vertex
			// to point.
			double big=Math.Max(bbox.Width, bbox.Height);
			big=Math.Max(big, bbox.Thickness);
			big=big*5;
			gPoint pt2=new gPoint();


			// Takes the first vertex that differs from point in all three coordinates, and the
			// segment runs from point away from it. If no vertex qualifies, pt2 stays a
			// default-constructed point and the segment runs from there to point.
			foreach(gPoint pt in vlist)
			{
				if(!Globals.AreEqualLength(pt.z, point.z) &&
					!Globals.AreEqualLength(pt.x, point.x) && 
					!Globals.AreEqualLength(pt.y, point.y))
				{
					pt2=point+(gPoint)(new Vector(pt, point)*big);
	
					break;
					
				}
			}

			// Crossing points are collected first so that duplicates can be merged before
			// counting.
			gPoints pts=new gPoints();

			foreach(vd3pTriangle tri in triangles)
			{
				// A point within tolerance of this triangle's plane and inside the triangle is on
				// the surface. This returns at once, whatever crossings were already found.
				if(Globals.AreEqualLength(Globals.DistancePointToPlane(point, tri.V, tri.P1),0) &&
					Globals.PointInTriangle3D(point, tri.P1, tri.P2, tri.P3, Globals.DefaultPointEquality,tri.V, tri.Ecs))
				{
					return 2;
				}


				gPoint interpt=new gPoint();
				// The segment from pt2 to point is tested against this triangle's plane, and a hit
				// counts as a crossing only when it is inside the triangle.
				if(Globals.Intersection3DSegmentPlane(pt2,point,tri.V, tri.P1, out interpt)!=(int)vdIntersectionType.INT_NONE)
				{
					// An intersection reported without a point is counted at point itself.
					if(interpt==null)
						interpt=point;
					if(Globals.PointInTriangle3D(interpt, tri.P1, tri.P2, tri.P3, Globals.DefaultPointEquality, tri.V, tri.Ecs))
					{
						pts.Add(interpt);
					}
				}
			}
			// Merging equal points keeps a crossing through an edge or vertex shared by several
			// triangles from being counted more than once, which would flip the parity.
			pts.RemoveEqualPoints();
			if(pts.Count%2==0)
				return 0;
			else
				return 1;

		}
		
		/// <summary>
		/// Visibility that SliceKeepAll gives to edges lying along the cut. Because the field is
		/// static, it is shared by every caller.
		/// </summary>
		static public bool mCuttedEdgesVisibility=true;

		/// <summary>
		/// Cuts the list with the plane through origin whose normal is direction and keeps the part
		/// on the other side from direction. Triangles at or above the plane in the cut frame are
		/// flagged Deleted, triangles at or below it stay, and crossing triangles are trimmed or
		/// split so that only their lower part remains. With CreateCoverFaces the cut outline is
		/// joined and triangulated into caps of color -1. Returns how many triangles were crossed,
		/// not how many were added.
		/// </summary>
		static private int Slice(ref gTriangles triangles, gPoint origin, Vector direction, bool CreateCoverFaces, bool CreatedFacesEdgesVisibility)
		{
			int createdTrianglesCount=0;
			Matrix tr=new Matrix();
			tr.TranslateMatrix(new gPoint()-origin);
			tr.ApplyWCS2ECS(direction);

			// Transforms the caller's triangles in place, and the inverse at the end moves them
			// back, so the list is both input and output.
			triangles.TransformBy(tr);
			linesegments segments=new linesegments();


			// count is read before the loop, so triangles appended during it are not visited.
			int count=triangles.Count;
			for(int i=0; i<count; i++)
			{
				vd3pTriangle tr2=triangles[i] as vd3pTriangle;
				
				// All corners are at or above the plane within tolerance, so no part of this
				// triangle is kept.
				if((Globals.AreEqual(tr2.P1.z,0) || tr2.P1.z>0) && 
					(Globals.AreEqual(tr2.P2.z,0) || tr2.P2.z>0) && 
					(Globals.AreEqual(tr2.P3.z,0) || tr2.P3.z>0))
				{
					tr2.Deleted=true;
					continue;

				}

				// All corners are at or below the plane, so the triangle is kept whole. An edge
				// lying in the plane belongs to the cut outline and is recorded for the caps.
				// AddUnique stores an edge shared by two neighbouring triangles only once.
				if((Globals.AreEqual(tr2.P1.z,0)  || tr2.P1.z<0) && 
					(Globals.AreEqual(tr2.P2.z,0)  || tr2.P2.z<0) && 
					(Globals.AreEqual(tr2.P3.z,0)  || tr2.P3.z<0))
				{
					if(!CreateCoverFaces)
						continue;

					if(Globals.AreEqual(tr2.P1.z,0) && Globals.AreEqual(tr2.P2.z,0))
					{
						segments.AddUnique(new linesegment(tr2.P1, tr2.P2), Globals.Epsilon);
						continue;
					}
					if(Globals.AreEqual(tr2.P2.z,0) && Globals.AreEqual(tr2.P3.z,0))
					{
						segments.AddUnique(new linesegment(tr2.P2, tr2.P3), Globals.Epsilon);
						continue;
					}
					if(Globals.AreEqual(tr2.P3.z,0) && Globals.AreEqual(tr2.P1.z,0))
					{
						segments.AddUnique(new linesegment(tr2.P3, tr2.P1), Globals.Epsilon);
						continue;
					}
					continue;

				}
				//try slicing

				gPoint pt1, pt2, pt3;
				int state1, state2, state3;
				// Each edge is tested against the cutting plane. A state of 1 is treated below as
				// a crossing.
				state1=Globals.Intersection3DSegmentPlane(tr2.P1, tr2.P2, new Vector(), new gPoint(), out pt1);
				state2=Globals.Intersection3DSegmentPlane(tr2.P2, tr2.P3, new Vector(), new gPoint(), out pt2);
				state3=Globals.Intersection3DSegmentPlane(tr2.P3, tr2.P1, new Vector(), new gPoint(), out pt3);

				// A hit at an edge's own endpoint is not a crossing, because the plane passes
				// through a corner. The state is reset to 0, and that corner is handled by the
				// single-crossing branches.
				if(pt1!=null && (Globals.AreEqualPoint(tr2.P1,pt1) || Globals.AreEqualPoint(tr2.P2, pt1)))
					state1=0;
				if(pt2!=null && (Globals.AreEqualPoint(tr2.P2,pt2) || Globals.AreEqualPoint(tr2.P3, pt2)))
					state2=0;
				if(pt3!=null && (Globals.AreEqualPoint(tr2.P3,pt3) || Globals.AreEqualPoint(tr2.P1, pt3)))
					state3=0;

				// Two crossed edges isolate one corner: edges 12 and 23 isolate P2, edges 12 and
				// 31 isolate P1, and edges 23 and 31 isolate P3. A single crossing means the plane
				// also passes through the opposite corner, so the triangle splits in two.
				if(state1==1)
				{
					createdTrianglesCount++;
					if(state2==1)
					{
						if(CreateCoverFaces)
							segments.AddUnique(new linesegment(pt1, pt2), Globals.Epsilon);

						// If P1 is above, then P1 and P3 are above and only P2 is below, so the
						// triangle shrinks to pt1, P2, pt2, and its edge 31 lies on the cut.
						// Otherwise P2 alone is above, and the kept quad P1, pt1, pt2, P3 is
						// stored as two triangles.
						if(tr2.P1.z>0)
						{
							tr2.mp1=new gPoint(pt1);
							tr2.mp3=new gPoint(pt2);
							tr2.Visibility31=CreatedFacesEdgesVisibility;
						}
						else
						{
							// The new triangle reads the corners and flags of tr2 before they are
							// reassigned below, so this statement has to stay first.
							triangles.AddItem(new vd3pTriangle(tr2.P1, pt1, pt2, tr2.Visibility12, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, tr2.Color, false));

							tr2.mp2=new gPoint(pt2);
							tr2.Visibility12=CreatedFacesEdgesVisibility;
						}
						
						continue;
					}
					else if(state3==1)
					{
						// When P1 is above, the kept quad pt1, P2, P3, pt3 becomes the added
						// triangle plus tr2 reshaped to pt3, P2, P3. When P1 is below, the
						// triangle shrinks to P1, pt1, pt3.
						if(CreateCoverFaces)
							segments.AddUnique(new linesegment(pt1, pt3), Globals.Epsilon);
						if(tr2.P1.z>0)
						{
							triangles.AddItem(new vd3pTriangle(pt1, tr2.P2, pt3, tr2.Visibility12, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, tr2.Color, false));
							tr2.mp1=new gPoint(pt3);
							tr2.Visibility12=CreatedFacesEdgesVisibility;
							
						}
						else
						{
							tr2.mp2=new gPoint(pt1);
							tr2.mp3=new gPoint(pt3);
							tr2.Visibility23=CreatedFacesEdgesVisibility;
						}
						continue;
					}
					else
					{
						// Only edge 12 is crossed, so the cut runs from pt1 to P3. The kept half
						// keeps P3 and replaces with pt1 whichever of P1 or P2 lies above.
						if(CreateCoverFaces)
							segments.AddUnique(new linesegment(pt1, tr2.P3), Globals.Epsilon);
						if(tr2.P1.z>0)
						{
							tr2.mp1=new gPoint(pt1);
							tr2.Visibility31=CreatedFacesEdgesVisibility;
						}
						else
						{
							tr2.mp2=new gPoint(pt1);
							tr2.Visibility23=CreatedFacesEdgesVisibility;
						}	
						continue;
					}

				}

				// When P1 is above, P3 alone is below and the triangle becomes pt3, pt2, P3.
				// Otherwise P3 alone is above, and the kept quad P1, P2, pt2, pt3 becomes two
				// triangles.
				if(state2==1)
				{
					createdTrianglesCount++;
					if(state3==1)
					{
						if(CreateCoverFaces)
							segments.AddUnique(new linesegment(pt2, pt3), Globals.Epsilon);
						if(tr2.P1.z>0)
						{
							tr2.mp1=new gPoint(pt3);
							tr2.mp2=new gPoint(pt2);
							tr2.Visibility12=CreatedFacesEdgesVisibility;
						}
						else
						{
							tr2.mp3=new gPoint(pt3);
							tr2.Visibility23=CreatedFacesEdgesVisibility;
							// The added triangle reads tr2.Visibility23 after it has just been set
							// to CreatedFacesEdgesVisibility.
							triangles.AddItem(new vd3pTriangle(tr2.P2, pt2, pt3, tr2.Visibility23, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, tr2.Color, false));
						}
						continue;
					}
					else
					{
						// Only edge 23 is crossed and the cut runs from P1 to pt2. Which corner
						// pt2 replaces depends on whether P2 is above the plane.
						if(CreateCoverFaces)
							segments.AddUnique(new linesegment(tr2.P1, pt2), Globals.Epsilon);
						if(tr2.P2.z>0)
						{
							tr2.mp2=new gPoint(pt2);
							tr2.Visibility12=CreatedFacesEdgesVisibility;
						}
						else
						{
							tr2.mp3=new gPoint(pt2);
							tr2.Visibility31=CreatedFacesEdgesVisibility;
						}
						continue;
					}
				}
				// Only edge 31 is crossed and the cut runs from P2 to pt3. Which corner pt3
				// replaces depends on whether P1 is above the plane.
				if(state3==1)
				{
					createdTrianglesCount++;
					if(CreateCoverFaces)
						segments.AddUnique(new linesegment(tr2.P2, pt3), Globals.Epsilon);
					if(tr2.P1.z>0)
					{
						tr2.mp1=new gPoint(pt3);
						tr2.Visibility12=CreatedFacesEdgesVisibility;
					}
					else
					{
						tr2.mp3=new gPoint(pt3);
						tr2.Visibility23=CreatedFacesEdgesVisibility;
					}
					continue;
				}

				
				
			}
			#region Create Closed Faces
			if(CreateCoverFaces)
			{
				// Joins the recorded cut edges into polylines with a looser tolerance of ten
				// Epsilon.
				vdArray<gPoints> curvelist=segments.getJoinCurves(Globals.Epsilon*10);
				foreach(gPoints curve in curvelist)
				{
					curve.RemoveEqualPoints();
					bool closed=curve.IsClosed();
					// Three points, or four where the last closes the loop, make one triangle.
					// Four points, or a closed five, make two triangles split along points 1 and
					// 3. Longer curves go to Triangulate.
					if(curve.Count==3 || (closed && curve.Count==4))
					{
						triangles.AddItem(new vd3pTriangle(curve[0], curve[1], curve[2], CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, -1, false));
					}
					else if(curve.Count==4 || (closed && curve.Count==5))
					{
						triangles.AddItem(new vd3pTriangle(curve[0], curve[1], curve[3], CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, -1, false));
						triangles.AddItem(new vd3pTriangle(curve[1], curve[2], curve[3], CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, -1, false));
					}
					else
					{
						// A positive signed area gives a normal of minus z for Triangulate, and
						// any other area gives plus z.
						double area=curve.Area();
						Vector v=new Vector(0, 0, area>0 ? -1 : 1);
						gTriangles tris=curve.Triangulate(v);
						if(tris.Count==0)
							continue;
						foreach(gTriangle tri in tris)
						{
							triangles.AddItem(new vd3pTriangle(tri.P1, tri.P2, tri.P3,CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, -1, false));
						}
					}

				}
			}
			#endregion
			// Moves the trimmed triangles and the caps back out of the cut frame.
			Matrix invtr=tr.GetInvertion();
			triangles.TransformBy(invtr);
			return createdTrianglesCount;
		}

		/// <summary>
		/// Cuts with the plane through _pt1 whose normal is direction, acting only on triangles
		/// that reach the x span between _pt1 and _pt2 in the cut frame. Unlike the other overload
		/// it deletes nothing: crossing triangles inside the span are split into pieces on both
		/// sides, and new inner edges get !KeepFaceVisibility, so a later side test can pick
		/// pieces. Caps go into CoverFacesTriangles, trimmed to the span. Returns the number of
		/// crossed triangles.
		/// </summary>
		static private int Slice(ref gTriangles triangles, gPoint _pt1, gPoint _pt2, Vector direction, bool CreateCoverFaces, bool CreatedFacesEdgesVisibility, ref gTriangles CoverFacesTriangles, bool KeepFaceVisibility)
		{
			int createdTrianglesCount=0;
			bool CreateCoverFaceTriangleList=CreateCoverFaces;
			Matrix tr=new Matrix();
			tr.TranslateMatrix(new gPoint()-_pt1);
			tr.ApplyWCS2ECS(direction);

			triangles.TransformBy(tr);

			// The segment endpoints in the cut frame. The swap makes pt1 the one with the smaller
			// x, which the span test and the cap trimming rely on.
			gPoint pt1=tr.Transform(_pt1);
			gPoint pt2=tr.Transform(_pt2);
			if(pt1.x>pt2.x)
			{
				gPoint tmp=new gPoint(pt1);
				pt1=new gPoint(pt2);
				pt2=new gPoint(tmp);
			}


			linesegments segments=new linesegments();


			// Fixed tolerance used for every side, segment and join test in this overload, in
			// place of the global Epsilon.
			double tol=1e-6;
			int count=triangles.Count;
			for(int i=0; i<count; i++)
			{
				vd3pTriangle tr2=triangles[i] as vd3pTriangle;
				// Reset for each triangle, because a triangle lying flat in y = 0 of the frame
				// turns off outline collection only for itself.
				CreateCoverFaceTriangleList=CreateCoverFaces;
				if(Globals.AreEqual(tr2.P1.y,0, tol) && Globals.AreEqual(tr2.P2.y,0, tol) && Globals.AreEqual(tr2.P3.y,0, tol))
				{
					CreateCoverFaceTriangleList=false;
				}

				// Triangles at or above the plane are left as they are, not flagged Deleted as in
				// the other overload.
				if((Globals.AreEqual(tr2.P1.z,0, tol) || tr2.P1.z>0) && 
					(Globals.AreEqual(tr2.P2.z,0, tol) || tr2.P2.z>0) && 
					(Globals.AreEqual(tr2.P3.z,0, tol) || tr2.P3.z>0))
				{
					continue;

				}

				if((Globals.AreEqual(tr2.P1.z,0, tol) || tr2.P1.z<0) && 
					(Globals.AreEqual(tr2.P2.z,0, tol) || tr2.P2.z<0) && 
					(Globals.AreEqual(tr2.P3.z,0, tol) || tr2.P3.z<0))
				{
					if(!CreateCoverFaceTriangleList)
						continue;

					if(Globals.AreEqual(tr2.P1.z,0, tol) && Globals.AreEqual(tr2.P2.z,0, tol))
					{
						segments.AddUnique(new linesegment(tr2.P1, tr2.P2), tol);
						continue;
					}
					if(Globals.AreEqual(tr2.P2.z,0, tol) && Globals.AreEqual(tr2.P3.z,0, tol))
					{
						segments.AddUnique(new linesegment(tr2.P2, tr2.P3), tol);
						continue;
					}
					if(Globals.AreEqual(tr2.P3.z,0, tol) && Globals.AreEqual(tr2.P1.z,0, tol))
					{
						segments.AddUnique(new linesegment(tr2.P3, tr2.P1), tol);
						continue;
					}
					continue;

				}

				// A triangle wholly left of pt1 or wholly right of pt2 in x is outside the span.
				// Its crossing still adds to the cap outline, but the triangle is not split.
				bool outsideOfCutArea=false;
				if(tr2.P1.x<pt1.x && tr2.P2.x<pt1.x && tr2.P3.x<pt1.x)
				{
					outsideOfCutArea=true;
				}
				else if(tr2.P1.x>pt2.x && tr2.P2.x>pt2.x && tr2.P3.x>pt2.x)
				{
					outsideOfCutArea=true;
				}
				//try slicing

				gPoint pt1te, pt2te, pt3te;
				int state1, state2, state3;
				state1=Globals.Intersection3DSegmentPlane(tr2.P1, tr2.P2, new Vector(), new gPoint(), out pt1te);
				state2=Globals.Intersection3DSegmentPlane(tr2.P2, tr2.P3, new Vector(), new gPoint(), out pt2te);
				state3=Globals.Intersection3DSegmentPlane(tr2.P3, tr2.P1, new Vector(), new gPoint(), out pt3te);

				if(pt1te!=null && (Globals.AreEqualPoint(tr2.P1,pt1te) || Globals.AreEqualPoint(tr2.P2, pt1te)))
					state1=0;
				if(pt2te!=null && (Globals.AreEqualPoint(tr2.P2,pt2te) || Globals.AreEqualPoint(tr2.P3, pt2te)))
					state2=0;
				if(pt3te!=null && (Globals.AreEqualPoint(tr2.P3,pt3te) || Globals.AreEqualPoint(tr2.P1, pt3te)))
					state3=0;

				if(state1==1)
				{
					createdTrianglesCount++;
					if(state2==1)
					{
						if(CreateCoverFaceTriangleList)
							segments.AddUnique(new linesegment(pt1te, pt2te), tol);
						// Inside the span every piece is kept. For edges 12 and 23, the triangles
						// P1, pt1, pt2 and P1, pt2, P3 are added, and tr2 becomes pt1, P2, pt2.
						if(!outsideOfCutArea)
						{
							triangles.AddItem(new vd3pTriangle(tr2.P1, pt1te, pt2te, tr2.Visibility12, !KeepFaceVisibility, !KeepFaceVisibility, tr2.Color, false));
							triangles.AddItem(new vd3pTriangle(tr2.P1, pt2te, tr2.P3, !KeepFaceVisibility, tr2.Visibility23, tr2.Visibility31, tr2.Color, false));
							tr2.mp1=new gPoint(pt1te);
							tr2.mp3=new gPoint(pt2te);
							tr2.Visibility31=!KeepFaceVisibility;
						}

						continue;
					}
					else if(state3==1)
					{
						if(CreateCoverFaceTriangleList)
							segments.AddUnique(new linesegment(pt1te, pt3te), tol);
						
						if(!outsideOfCutArea)
						{
							// Three pieces: P1, pt1, pt3 on the P1 side; pt1, P2, pt3 and tr2
							// reshaped to pt3, P2, P3 on the other side.
							triangles.AddItem(new vd3pTriangle(tr2.P1, pt1te, pt3te, tr2.Visibility12, !KeepFaceVisibility, tr2.Visibility31, tr2.Color, false));
							triangles.AddItem(new vd3pTriangle(pt1te, tr2.P2, pt3te, tr2.Visibility12, !KeepFaceVisibility, !KeepFaceVisibility, tr2.Color, false));
							tr2.mp1=new gPoint(pt3te);
							tr2.Visibility12=!KeepFaceVisibility;
							
						}
						continue;
					}
					else
					{
						if(CreateCoverFaceTriangleList)
							segments.AddUnique(new linesegment(pt1te, tr2.P3), tol);
						
						if(!outsideOfCutArea)
						{
							// The plane passes through P3, so the pieces are P1, pt1, P3 and tr2
							// reshaped to pt1, P2, P3.
							triangles.AddItem(new vd3pTriangle(tr2.P1, pt1te, tr2.P3, tr2.Visibility12, !KeepFaceVisibility, tr2.Visibility31, tr2.Color, false));
							tr2.mp1=new gPoint(pt1te);
							tr2.Visibility31=!KeepFaceVisibility;
						}
							
						continue;
					}

				}

				if(state2==1)
				{
					createdTrianglesCount++;
					if(state3==1)
					{
						if(CreateCoverFaceTriangleList)
							segments.AddUnique(new linesegment(pt2te, pt3te), tol);
						
						if(!outsideOfCutArea)
						{
							// Three pieces: P1, P2, pt3 and P2, pt2, pt3 on one side, and tr2
							// reshaped to pt3, pt2, P3 on the P3 side.
							triangles.AddItem(new vd3pTriangle(tr2.P1, tr2.P2, pt3te, tr2.Visibility12, !KeepFaceVisibility, tr2.Visibility31, tr2.Color, false));
							triangles.AddItem(new vd3pTriangle(tr2.P2, pt2te, pt3te, tr2.Visibility23, !KeepFaceVisibility, !KeepFaceVisibility, tr2.Color, false));
							tr2.mp1=new gPoint(pt3te);
							tr2.mp2=new gPoint(pt2te);
							tr2.Visibility12=!KeepFaceVisibility;
						}
						continue;
					}
					else
					{
						if(CreateCoverFaceTriangleList)
							segments.AddUnique(new linesegment(tr2.P1, pt2te), tol);
						
						if(!outsideOfCutArea)
						{
							// The plane passes through P1. The pieces are P1, P2, pt2 and tr2
							// reshaped to P1, pt2, P3.
							triangles.AddItem(new vd3pTriangle(tr2.P1, tr2.P2, pt2te, tr2.Visibility12, tr2.Visibility23, !KeepFaceVisibility, tr2.Color, false));
							tr2.mp2=new gPoint(pt2te);
							tr2.Visibility12=!KeepFaceVisibility;
						}
						
						continue;
					}
				}
				if(state3==1)
				{
					createdTrianglesCount++;
					if(CreateCoverFaceTriangleList)
						segments.AddUnique(new linesegment(tr2.P2, pt3te), tol);
					
					if(!outsideOfCutArea)
					{
						triangles.AddItem(new vd3pTriangle(tr2.P1, tr2.P2, pt3te, tr2.Visibility12, !KeepFaceVisibility, tr2.Visibility31, tr2.Color, false));
						tr2.mp1=new gPoint(pt3te);
						tr2.Visibility12=!KeepFaceVisibility;
					}
						
					continue;
				}
			}
			#region Create Closed Faces
			// A single joined curve is capped directly. Several curves are combined by an XOR
			// clipping operation, so any area covered by an even number of loops is left out
			// before triangulation.
			if(CreateCoverFaces)
			{
				vdArray<gPoints> curvelist=segments.getJoinCurves(tol);
				// Handles the case where the outline joins into exactly one curve.
				if(curvelist.Count==1)
				{
					foreach(gPoints curvea in curvelist)
					{
						gTriangles caps=new gTriangles();
						gPoints curve=curvea.Clone() as gPoints;
						curve.RemoveEqualPoints();
						bool closed=curve.IsClosed();
						if(curve.Count==3 || (closed && curve.Count==4))
						{
							caps.AddItem(new vd3pTriangle(curve[0], curve[1], curve[2], CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, -1, false));
						}
						else if(curve.Count==4 || (closed && curve.Count==5))
						{
							caps.AddItem(new vd3pTriangle(curve[0], curve[1], curve[3], CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, -1, false));
							caps.AddItem(new vd3pTriangle(curve[1], curve[2], curve[3], CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, -1, false));
						}
						else
						{
							double area=curve.Area();
							Vector v=new Vector(0, 0, area>0 ? -1 : 1);
							// Collinear points and a repeated closing point are removed before
							// triangulating. A curve left empty gives no caps.
							curve.RemoveInLinePoints();
							if(Globals.AreEqualPoint(curve[0], curve.Last()))
								curve.RemoveLast();
							if(curve.Count==0)
								continue;
							gTriangles tris=curve.Triangulate(v);
							if(tris.Count==0)
								continue;
							foreach(gTriangle tri in tris)
							{
								caps.AddItem(new vd3pTriangle(tri.P1, tri.P2, tri.P3,CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, -1, false));
							}
						}
						// The caps cover the whole outline, so two more plane cuts trim them: one
						// through pt1 facing minus x and one through pt2 facing plus x. Only the
						// part within the segment's x span is kept, and triangles cut away stay in
						// caps flagged Deleted.
						Slice(ref caps, pt1, new Vector(-1,0,0), false, CreatedFacesEdgesVisibility);
						Slice(ref caps, pt2, new Vector(1,0,0), false, CreatedFacesEdgesVisibility);
						CoverFacesTriangles.AddRange(caps);
					}
				}
				else
				{
					vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation> operations=new vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation>();
					foreach(gPoints curve in curvelist)
					{
						operations.AddItem(MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr);
					}
					// When this returns null, curvelist2 stays null and no caps are added.
					object xorPolygon=PolygonClipper.getCountoursPolygonObject(curvelist, operations);
					vdArray<gPoints> curvelist2=null;
					if(xorPolygon!=null)
					{
						curvelist2=PolygonClipper.getCountours(xorPolygon, curvelist);
					}

					gTriangles caps=new gTriangles();
					if(curvelist2!=null)
					{
						foreach(gPoints curve in curvelist2)
						{
							double area=curve.Area();
							Vector v=new Vector(0, 0, area>0 ? -1 : 1);
							gTriangles tris=curve.Triangulate(v);
							if(tris.Count==0)
								continue;
							foreach(gTriangle tri in tris)
							{
								caps.AddItem(new vd3pTriangle(tri.P1, tri.P2, tri.P3, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, CreatedFacesEdgesVisibility, -1, false));
							}
						}
						Slice(ref caps, pt1, new Vector(-1,0,0), false, CreatedFacesEdgesVisibility);
						Slice(ref caps, pt2, new Vector(1,0,0), false, CreatedFacesEdgesVisibility);
						CoverFacesTriangles.AddRange(caps);
					}

				}
			}
			#endregion
			// CoverFacesTriangles is transformed as a whole, so it should hold only triangles made
			// in this call. CutWithClosedCurve passes a fresh list each time.
			Matrix invtr=tr.GetInvertion();
			triangles.TransformBy(invtr);
			CoverFacesTriangles.TransformBy(invtr);

			return createdTrianglesCount;
		}


		/// <summary>
		/// Uses KeepFacesVisibility false, which leaves new inner edges visible.
		/// </summary>
		static public void CutWithClosedCurve(vdDocument doc, gTriangles triangles, vdCurve curve, gPoint sideToKeep, bool CreateCoverFaces, bool CreatedFacesEdgesVisibility, ref gTriangles ResultTriangles)
		{
			CutWithClosedCurve(doc, triangles, curve, sideToKeep, CreateCoverFaces, CreatedFacesEdgesVisibility, ref ResultTriangles, false);
		}

		/// <summary>
		/// Splits the mesh with a closed curve and adds to ResultTriangles the triangles on the
		/// side of the curve that holds sideToKeep, plus caps when CreateCoverFaces is set. In the
		/// curve's ECS, each curve segment drives a bounded Slice whose plane contains the segment,
		/// splitting triangles without dropping any. A final pass then keeps each non-deleted
		/// triangle whose centre tests on the kept side. Returns without change when doc, curve or
		/// triangles is null; ResultTriangles must not be null.
		/// </summary>
		static public void CutWithClosedCurve(vdDocument doc, gTriangles triangles, vdCurve curve, gPoint sideToKeep, bool CreateCoverFaces, bool CreatedFacesEdgesVisibility, ref gTriangles ResultTriangles, bool KeepFacesVisibility)
		{
			if(doc==null || curve==null || triangles==null)
				return;
	
			// vlist is used below together with triangles moved into the curve's ECS, so the two
			// are compared in that frame.
			gPoints vlist=curve.GetSamplePoints(0,0);
			
			vdPolyline pline=curve as vdPolyline;
			// A closed polyline whose samples do not repeat the first point gets it appended, so
			// the segment back to the start is also cut.
			if(pline!=null && pline.Flag==VdConstPlineFlag.PlFlagCLOSE && !vlist.IsClosed())
			{
				vlist.Add(vlist[0]);
			}

			// Helper polyline used only for the side tests.
			vdPolyline xyplane=new vdPolyline();
			xyplane.VertexList.AddRange(vlist);

			// sideToKeep is moved into the curve's ECS before the test. Only this local copy
			// changes. dir is the side value that each triangle is later compared against.
			sideToKeep=curve.ECSMatrix.GetInvertion().Transform(sideToKeep);
			double dir=xyplane.TestOffsetSide(sideToKeep);


			Matrix ecsTol=curve.ECSMatrix;
			triangles.TransformBy(ecsTol.GetInvertion());
			
			doc.MeterProgress.start("vdPolyface Cut", vlist.Count);
			for(int i=0; i<vlist.Count-1;i++)
			{
				doc.MeterProgress.Progress();
				gTriangles tmplCoverTriangles=new gTriangles();
				double angle=Globals.FixAngle(vlist[i].GetAngle(vlist[i+1]));

				// Places a point at unit distance from vlist[i] at the segment angle turned a
				// quarter turn toward the side given by dir, so v1 is perpendicular to the segment
				// in the curve plane. Example: a segment along plus x with dir = 1 gives angle 0
				// and a point at minus HALF_PI, so v1 points along minus y.
				gPoint pt1=gPoint.Polar(vlist[i], angle-dir*Globals.HALF_PI, 1);
				Vector v1=new Vector(vlist[i], pt1);

				// Each call splits the current triangles further and returns its caps in its own
				// list, which is then appended to the result.
				Slice(ref triangles, vlist[i], vlist[i+1], v1, CreateCoverFaces, CreatedFacesEdgesVisibility, ref tmplCoverTriangles, KeepFacesVisibility);

				ResultTriangles.AddRange(tmplCoverTriangles);
			}
			doc.MeterProgress.stop();

			// Each triangle's centre is projected along the curve's extrusion vector onto the
			// plane through the first vertex before the side test.
			Vector V1=curve.ExtrusionVector;
			
			doc.MeterProgress.start("Cut Finalize", triangles.Count);
			foreach(vd3pTriangle tri in triangles)
			{
				doc.MeterProgress.Progress();
				if(tri.Deleted)
					continue;
				gPoint pt=tri.CenterPoint();
				gPoint pt2;
				// An INT_POINT hit replaces the centre's z with the z of the hit. Other non-empty
				// results leave the centre unchanged, and an INT_NONE result skips the triangle.
				int inters=Globals.Intersection3DSegmentPlane(pt,pt + (gPoint)V1,V1, vlist[0], false, out pt2);
				if(inters!=(int)vdIntersectionType.INT_NONE)
				{
					if(inters==(int)vdIntersectionType.INT_POINT)
						pt.z=pt2.z;
					// Keeps only triangles whose centre is on the same side as sideToKeep and not
					// on the curve itself.
					if(xyplane.TestOffsetSide(pt)!=dir)
						continue;
					if(vlist.PointOnThis2d(pt))
						continue;
					// Clones go into the result, so later changes to triangles do not reach it.
					ResultTriangles.AddItem((vd3pTriangle)tri.Clone());

				}
			}
			// triangles returns to world coordinates. ResultTriangles is transformed as a whole,
			// including anything it held before the call and the caps appended above, which Slice
			// had moved back only into the curve's ECS.
			triangles.TransformBy(ecsTol);
			ResultTriangles.TransformBy(ecsTol);
			doc.MeterProgress.stop();
		}
		

		#region clipping
		/// <summary>
		/// Returns the segments where other triangles of the list cross the plane of
		/// origintriangle, clipped to origintriangle, in world coordinates. Crossings are computed
		/// on clones, so the list is not changed. Returns null when origintriangle has no Ecs. A
		/// crossing with both ends inside is kept whole, a crossing with one end inside is cut
		/// where it meets an edge of origintriangle, and a crossing with neither end inside adds
		/// nothing.
		/// </summary>
		static public linesegments SliceIntersectionSegment(gTriangles triangles, vd3pTriangle origintriangle)
		{
			Matrix ecs=origintriangle.Ecs;
			if(ecs==null)
			{
				return null;
			}

			Matrix inverse=ecs.GetInvertion();
			bool bFound=false;
			gPoint interpt2;
			// tri2 is origintriangle moved into its own frame and is used for the 2D edge tests.
			vd3pTriangle tri2=origintriangle.Clone() as vd3pTriangle;
			tri2.TransformBy(ecs);
	
			double d1, d2, d3;
			linesegments pointSegments=new linesegments();
			
			for(int i=0; i<triangles.Count; i++)
			{
				vd3pTriangle tri3=triangles[i] as vd3pTriangle;
				if(tri3.Deleted)
					continue;
				// Signed distances of the other triangle's corners from origintriangle's plane. A
				// triangle wholly on one side, within tolerance, cannot cross that plane.
				d1=Globals.DistancePointToPlane(tri3.P1, origintriangle.V, origintriangle.P1);
				d2=Globals.DistancePointToPlane(tri3.P2, origintriangle.V, origintriangle.P1);
				d3=Globals.DistancePointToPlane(tri3.P3, origintriangle.V, origintriangle.P1);
				if((Globals.AreEqual(d1, 0) || d1>0) && 
					(Globals.AreEqual(d2, 0) || d2>0) && 
					(Globals.AreEqual(d3, 0) || d3>0))
				{
					continue;
				}

				if((Globals.AreEqual(d1, 0) || d1<0) && 
					(Globals.AreEqual(d2, 0) || d2<0) && 
					(Globals.AreEqual(d3, 0) || d3<0))
				{
					continue;
				}
				// The reverse test, with strict signs and no tolerance: if origintriangle lies
				// wholly on one side of the other triangle's plane, the two cannot meet. This test
				// is skipped when the other triangle has no Ecs.
				if(tri3.Ecs!=null)
				{
					d1=Globals.DistancePointToPlane(origintriangle.P1, tri3.V, tri3.P1);
					d2=Globals.DistancePointToPlane(origintriangle.P2, tri3.V, tri3.P1);
					d3=Globals.DistancePointToPlane(origintriangle.P3, tri3.V, tri3.P1);
					if(d1>0 && d2>0 && d3>0)
						continue;
					if(d1<0 && d2<0 && d3<0)
						continue;
				}

				// Cloning before the transform leaves the list's triangle in world coordinates.
				vd3pTriangle tri4=triangles[i].Clone() as vd3pTriangle;
				tri4.TransformBy(ecs);
				bFound=false;
				//try slicing

				gPoint pt1te, pt2te, pt3te;
				int state1, state2, state3;
				state1=Globals.Intersection3DSegmentPlane(tri4.P1, tri4.P2, new Vector(), new gPoint(), out pt1te);
				state2=Globals.Intersection3DSegmentPlane(tri4.P2, tri4.P3, new Vector(), new gPoint(), out pt2te);
				state3=Globals.Intersection3DSegmentPlane(tri4.P3, tri4.P1, new Vector(), new gPoint(), out pt3te);

				if(pt1te!=null && (Globals.AreEqualPoint(tri4.P1,pt1te) || Globals.AreEqualPoint(tri4.P2, pt1te)))
					state1=0;
				if(pt2te!=null && (Globals.AreEqualPoint(tri4.P2,pt2te) || Globals.AreEqualPoint(tri4.P3, pt2te)))
					state2=0;
				if(pt3te!=null && (Globals.AreEqualPoint(tri4.P3,pt3te) || Globals.AreEqualPoint(tri4.P1, pt3te)))
					state3=0;

				// Segments closer than ten Epsilon are stored only once.
				double tol=Globals.Epsilon*10;
				if(state1==1)
				{
					if(state2==1)
					{
						// The inside tests run in world coordinates, so the crossing points are
						// mapped back through inverse. The stored segments stay in the frame until
						// the end.
						gPoint interpt=inverse.Transform(pt1te);
						gPoint interpt1=inverse.Transform(pt2te);
						bool in1=Globals.PointInTriangle3D(interpt, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs);

						bool in2=Globals.PointInTriangle3D(interpt1, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs);
						
						if(in1 && in2)
						{
							pointSegments.AddUnique(new linesegment(pt1te, pt2te), tol);
						}
						else
						{
							// With only one end inside, the edges of tri2 are tried in the order
							// 12, 23, 31, and the point filled in by the first edge that
							// IntersOnBoth2D reports closes the segment from the inside end.
							if(in1)
							{
								interpt2=new gPoint();
								if(Globals.IntersOnBoth2D(pt1te, pt2te, tri2.P1, tri2.P2, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt1te, pt2te, tri2.P2, tri2.P3, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt1te, pt2te, tri2.P3, tri2.P1, interpt2))
								{
									bFound=true;
								}
								if(bFound)
								{
									pointSegments.AddUnique(new linesegment(pt1te, interpt2), tol);
								}
							}
							if(in2)
							{
								interpt2=new gPoint();
								if(Globals.IntersOnBoth2D(pt1te, pt2te, tri2.P1, tri2.P2, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt1te, pt2te, tri2.P2, tri2.P3, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt1te, pt2te, tri2.P3, tri2.P1, interpt2))
								{
									bFound=true;
								}
								if(bFound)
								{
									pointSegments.AddUnique(new linesegment(pt2te, interpt2), tol);
								}
							}
						}

					}
					else if(state3==1)
					{
						gPoint interpt=inverse.Transform(pt1te);
						gPoint interpt1=inverse.Transform(pt3te);
						bool in1=Globals.PointInTriangle3D(interpt, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs);

						bool in2=Globals.PointInTriangle3D(interpt1, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs);
						
						if(in1 && in2)
						{
							pointSegments.AddUnique(new linesegment(pt1te, pt3te), tol);
						}
						else
						{
							if(in1)
							{
								interpt2=new gPoint();
								if(Globals.IntersOnBoth2D(pt1te, pt3te, tri2.P1, tri2.P2, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt1te, pt3te, tri2.P2, tri2.P3, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt1te, pt3te, tri2.P3, tri2.P1, interpt2))
								{
									bFound=true;
								}
								if(bFound)
								{
									pointSegments.AddUnique(new linesegment(pt1te, interpt2), tol);
								}
							}
							if(in2)
							{
								interpt2=new gPoint();
								if(Globals.IntersOnBoth2D(pt1te, pt3te, tri2.P1, tri2.P2, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt1te, pt3te, tri2.P2, tri2.P3, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt1te, pt3te, tri2.P3, tri2.P1, interpt2))
								{
									bFound=true;
								}
								if(bFound)
								{
									pointSegments.AddUnique(new linesegment(pt3te, interpt2), tol);
								}
							}
						}
					}
					else
					{
						gPoint interpt=inverse.Transform(pt1te);
						bool in1=Globals.PointInTriangle3D(interpt, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs);

						// This branch means P3 lies on the plane. The in-triangle test uses the
						// untransformed tri3.P3, while the stored segment uses tri4.P3 in the
						// plane system.
						bool in2=Globals.PointInTriangle3D(tri3.P3, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs);

						if(in1 && in2)
						{
							pointSegments.AddUnique(new linesegment(pt1te, tri4.P3), tol);
						}
						else
						{
							if(in1)
							{
								interpt2=new gPoint();
								if(Globals.IntersOnBoth2D(pt1te, tri4.P3, tri2.P1, tri2.P2, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt1te, tri4.P3, tri2.P2, tri2.P3, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt1te, tri4.P3, tri2.P3, tri2.P1, interpt2))
								{
									bFound=true;
								}
								if(bFound)
								{
									pointSegments.AddUnique(new linesegment(pt1te, interpt2), tol);
								}
							}
							if(in2)
							{
								interpt2=new gPoint();
								if(Globals.IntersOnBoth2D(pt1te, tri4.P3, tri2.P1, tri2.P2, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt1te, tri4.P3, tri2.P2, tri2.P3, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt1te, tri4.P3, tri2.P3, tri2.P1, interpt2))
								{
									bFound=true;
								}
								if(bFound)
								{
									pointSegments.AddUnique(new linesegment(tri4.P3, interpt2), tol);
								}
							}
						}
					}
					continue;
				}

				if(state2==1)
				{
					if(state3==1)
					{
						gPoint interpt=inverse.Transform(pt2te);
						gPoint interpt1=inverse.Transform(pt3te);
						bool in1=Globals.PointInTriangle3D(interpt, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs);

						bool in2=Globals.PointInTriangle3D(interpt1, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs);
						
						if(in1 && in2)
						{
							pointSegments.AddUnique(new linesegment(pt2te, pt3te), tol);
						}
						else
						{
							if(in1)
							{
								interpt2=new gPoint();
								if(Globals.IntersOnBoth2D(pt2te, pt3te, tri2.P1, tri2.P2, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt2te, pt3te, tri2.P2, tri2.P3, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt2te, pt3te, tri2.P3, tri2.P1, interpt2))
								{
									bFound=true;
								}
								if(bFound)
								{
									pointSegments.AddUnique(new linesegment(pt2te, interpt2), tol);
								}
							}
							if(in2)
							{
								interpt2=new gPoint();
								if(Globals.IntersOnBoth2D(pt2te, pt3te, tri2.P1, tri2.P2, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt2te, pt3te, tri2.P2, tri2.P3, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt2te, pt3te, tri2.P3, tri2.P1, interpt2))
								{
									bFound=true;
								}
								if(bFound)
								{
									pointSegments.AddUnique(new linesegment(pt3te, interpt2), tol);
								}
							}
						}
					}
					else
					{
						gPoint interpt2te=inverse.Transform(pt2te);
						bool in1=Globals.PointInTriangle3D(interpt2te, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs);

						bool in2=Globals.PointInTriangle3D(tri3.P1, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs);
						
						if(in1 && in2)
						{
							pointSegments.AddUnique(new linesegment(pt2te, tri4.P1), tol);
						}
						else
						{
							if(in1)
							{
								interpt2=new gPoint();
								if(Globals.IntersOnBoth2D(pt2te, tri4.P1, tri2.P1, tri2.P2, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt2te, tri4.P1, tri2.P2, tri2.P3, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt2te, tri4.P1, tri2.P3, tri2.P1, interpt2))
								{
									bFound=true;
								}
								if(bFound)
								{
									pointSegments.AddUnique(new linesegment(pt2te, interpt2), tol);
								}
							}
							if(in2)
							{
								interpt2=new gPoint();
								if(Globals.IntersOnBoth2D(pt2te, tri4.P1, tri2.P1, tri2.P2, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt2te, tri4.P1, tri2.P2, tri2.P3, interpt2))
								{
									bFound=true;
								}
								else if(Globals.IntersOnBoth2D(pt2te, tri4.P1, tri2.P3, tri2.P1, interpt2))
								{
									bFound=true;
								}
								if(bFound)
								{
									pointSegments.AddUnique(new linesegment(tri4.P1, interpt2), tol);
								}
							}
						}
					}
					continue;
				}
				if(state3==1)
				{
					gPoint interpt3te=inverse.Transform(pt3te);
					bool in1=Globals.PointInTriangle3D(interpt3te, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs);

					bool in2=Globals.PointInTriangle3D(tri3.P2, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs);
					
					if(in1 && in2)
					{
						pointSegments.AddUnique(new linesegment(pt3te, tri4.P2), tol);
					}
					else
					{
						if(in1)
						{
							interpt2=new gPoint();
							if(Globals.IntersOnBoth2D(pt3te, tri4.P2, tri2.P1, tri2.P2, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt3te, tri4.P2, tri2.P2, tri2.P3, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt3te, tri4.P2, tri2.P3, tri2.P1, interpt2))
							{
								bFound=true;
							}
							if(bFound)
							{
								pointSegments.AddUnique(new linesegment(pt3te, interpt2), tol);
							}
						}
						if(in2)
						{
							interpt2=new gPoint();
							if(Globals.IntersOnBoth2D(pt3te, tri4.P2, tri2.P1, tri2.P2, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt3te, tri4.P2, tri2.P2, tri2.P3, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt3te, tri4.P2, tri2.P3, tri2.P1, interpt2))
							{
								bFound=true;
							}
							if(bFound)
							{
								pointSegments.AddUnique(new linesegment(tri4.P2, interpt2), tol);
							}
						}
					}
					continue;
				}			
			}
			// The segments were built in the frame of origintriangle, and mapping them through
			// inverse returns them to world coordinates.
			pointSegments.TransformBy(inverse);
			return pointSegments;
		}

		/// <summary>
		/// Splits each listed triangle that crosses the plane of origintriangle where the crossing
		/// touches origintriangle. The original is flagged Deleted and two or three pieces in world
		/// coordinates are appended. Pieces take origintriangle's color, edges along the cut get
		/// mCuttedEdgesVisibility, and inner split edges are hidden. The loop bound is read on
		/// every pass, so appended pieces are visited in the same call and go through the same side
		/// tests. Does nothing when origintriangle has no Ecs.
		/// </summary>
		[Obsolete("This function is for internal use and may change without any notice.", false)]
		static private void SliceKeepAll(ref gTriangles triangles, vd3pTriangle origintriangle)
		{
			Matrix ecs=origintriangle.Ecs;
			if(ecs==null)
			{
				return;
			}
			Matrix inverse=ecs.GetInvertion();
			bool bFound=false;
			gPoint interpt2;


			vd3pTriangle tri2=origintriangle.Clone() as vd3pTriangle;
			tri2.TransformBy(ecs);
			
			
			
			double d1, d2, d3;
			bool originVisibility=mCuttedEdgesVisibility;
			// Side tests here use a hundred Epsilon, looser than the default tolerance used in
			// SliceIntersectionSegment.
			double tol=Globals.Epsilon*100;
			for(int i=0; i<triangles.Count; i++)
			{
				vd3pTriangle tri3=triangles[i] as vd3pTriangle;
				if(tri3.Deleted)
					continue;
				d1=Globals.DistancePointToPlane(tri3.P1, origintriangle.V, origintriangle.P1);
				d2=Globals.DistancePointToPlane(tri3.P2, origintriangle.V, origintriangle.P1);
				d3=Globals.DistancePointToPlane(tri3.P3, origintriangle.V, origintriangle.P1);
				if((Globals.AreEqual(d1, 0, tol) || d1>0) && 
					(Globals.AreEqual(d2, 0, tol) || d2>0) && 
					(Globals.AreEqual(d3, 0, tol) || d3>0))
				{
					continue;
				}

				if((Globals.AreEqual(d1, 0, tol) || d1<0) && 
					(Globals.AreEqual(d2, 0, tol) || d2<0) && 
					(Globals.AreEqual(d3, 0, tol) || d3<0))
				{
					continue;
				}

				vd3pTriangle tri4=triangles[i].Clone() as vd3pTriangle;
				// The color is set on the clone, and every piece reads it from there, so all
				// pieces take origintriangle's color.
				tri4.Color=origintriangle.Color;
				tri4.TransformBy(ecs);
				bFound=false;
				//try slicing

				gPoint pt1te, pt2te, pt3te;
				int state1, state2, state3;
				state1=Globals.Intersection3DSegmentPlane(tri4.P1, tri4.P2, new Vector(), new gPoint(), out pt1te);
				state2=Globals.Intersection3DSegmentPlane(tri4.P2, tri4.P3, new Vector(), new gPoint(), out pt2te);
				state3=Globals.Intersection3DSegmentPlane(tri4.P3, tri4.P1, new Vector(), new gPoint(), out pt3te);

				if(pt1te!=null && (Globals.AreEqualPoint(tri4.P1,pt1te) || Globals.AreEqualPoint(tri4.P2, pt1te)))
					state1=0;
				if(pt2te!=null && (Globals.AreEqualPoint(tri4.P2,pt2te) || Globals.AreEqualPoint(tri4.P3, pt2te)))
					state2=0;
				if(pt3te!=null && (Globals.AreEqualPoint(tri4.P3,pt3te) || Globals.AreEqualPoint(tri4.P1, pt3te)))
					state3=0;

				if(state1==1)
				{
					if(state2==1)
					{
						gPoint interpt=inverse.Transform(pt1te);
						gPoint interpt1=inverse.Transform(pt2te);
						// The crossing touches origintriangle if either crossing point lies inside
						// it. Failing that, the crossing segment is tested against each edge of
						// tri2.
						if(Globals.PointInTriangle3D(interpt, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs))
						{
							bFound=true;
						}
						else if(Globals.PointInTriangle3D(interpt1, origintriangle.P1, origintriangle.P2, origintriangle.P3,Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs))
						{
							bFound=true;
						}

						

						if(!bFound)
						{
							// interpt2 is passed as null, so only the result flag of
							// IntersOnBoth2D is used.
							interpt2=null;
							if(Globals.IntersOnBoth2D(pt1te, pt2te, tri2.P1, tri2.P2, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt1te, pt2te, tri2.P2, tri2.P3, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt1te, pt2te, tri2.P3, tri2.P1, interpt2))
							{
								bFound=true;
							}
						}
						if(bFound)
						{
							// Pieces P1, interpt, interpt1 and P1, interpt1, P3 cover the P1 side,
							// and interpt, P2, interpt1 covers the P2 side. The cut edge interpt
							// to interpt1 gets originVisibility, and the diagonal P1 to interpt1
							// is hidden.
							tri3.Deleted=true;
							triangles.AddItem(new vd3pTriangle(tri3.P1, interpt, interpt1, tri4.Visibility12, originVisibility, false, tri4.Color));
							triangles.AddItem(new vd3pTriangle(tri3.P1, interpt1, tri3.P3, false, tri4.Visibility23, tri4.Visibility31, tri4.Color));
							triangles.AddItem(new vd3pTriangle(interpt, tri3.P2, interpt1, tri4.Visibility12, tri4.Visibility23, originVisibility, tri4.Color));
						}

					}
					else if(state3==1)
					{
						gPoint interpt=inverse.Transform(pt1te);
						gPoint interpt1=inverse.Transform(pt3te);
						if(Globals.PointInTriangle3D(interpt, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs))
						{
							bFound=true;
						}
						else if(Globals.PointInTriangle3D(interpt1, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs))
						{
							bFound=true;
						}

						if(!bFound)
						{
							interpt2=null;
							if(Globals.IntersOnBoth2D(pt1te, pt3te, tri2.P1, tri2.P2, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt1te, pt3te, tri2.P2, tri2.P3, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt1te, pt3te, tri2.P3, tri2.P1, interpt2))
							{
								bFound=true;
							}

						}
						if(bFound)
						{
							// Piece P1, interpt, interpt1 covers the P1 side, and interpt, P2,
							// interpt1 plus interpt1, P2, P3 cover the rest. The diagonal interpt1
							// to P2 is hidden.
							tri3.Deleted=true;
							triangles.AddItem(new vd3pTriangle(tri3.P1, interpt, interpt1, tri4.Visibility12, originVisibility, tri4.Visibility31, tri4.Color));
							triangles.AddItem(new vd3pTriangle(interpt, tri3.P2, interpt1, tri4.Visibility12, false, originVisibility, tri4.Color));
							triangles.AddItem(new vd3pTriangle(interpt1, tri3.P2, tri3.P3, false, tri4.Visibility23, tri4.Visibility31, tri4.Color));
						}
					}
					else
					{
						gPoint interpt=inverse.Transform(pt1te);
						if(Globals.PointInTriangle3D(interpt, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs))
						{
							bFound=true;
						}
						else if(Globals.PointInTriangle3D(tri3.P3, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs))
						{
							bFound=true;
						}
						if(!bFound)
						{
							interpt2=null;
							if(Globals.IntersOnBoth2D(pt1te, tri4.P3, tri2.P1, tri2.P2, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt1te, tri4.P3, tri2.P2, tri2.P3, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt1te, tri4.P3, tri2.P3, tri2.P1, interpt2))
							{
								bFound=true;
							}
						}
						if(bFound)
						{
							// The plane passes through P3, so the pieces are P1, interpt, P3 and
							// interpt, P2, P3, sharing the cut edge interpt to P3.
							tri3.Deleted=true;
							triangles.AddItem(new vd3pTriangle(tri3.P1, interpt, tri3.P3, tri4.Visibility12, originVisibility, tri4.Visibility31, tri4.Color));
							triangles.AddItem(new vd3pTriangle(interpt, tri3.P2, tri3.P3, tri4.Visibility12, tri4.Visibility23, originVisibility, tri4.Color));
						}
					}
					continue;
				}

				if(state2==1)
				{
					if(state3==1)
					{
						gPoint interpt=inverse.Transform(pt2te);
						gPoint interpt1=inverse.Transform(pt3te);
						if(Globals.PointInTriangle3D(interpt, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs))
						{
							bFound=true;
						}
						else if(Globals.PointInTriangle3D(interpt1, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs))
						{
							bFound=true;
						}

						if(!bFound)
						{
							interpt2=null;
							if(Globals.IntersOnBoth2D(pt2te, pt3te, tri2.P1, tri2.P2, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt2te, pt3te, tri2.P2, tri2.P3, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt2te, pt3te, tri2.P3, tri2.P1, interpt2))
							{
								bFound=true;
							}
						}
						if(bFound)
						{
							tri3.Deleted=true;
							// Pieces P1, P2, interpt1 and P2, interpt, interpt1 share the hidden
							// diagonal P2 to interpt1. Piece interpt1, interpt, P3 covers the P3
							// side across the cut edge.
							triangles.AddItem(new vd3pTriangle(tri3.P1, tri3.P2, interpt1, tri4.Visibility12, false, tri4.Visibility31, tri4.Color));
							triangles.AddItem(new vd3pTriangle(tri3.P2, interpt, interpt1, tri4.Visibility23, originVisibility, false, tri4.Color));
							triangles.AddItem(new vd3pTriangle(interpt1, interpt, tri3.P3, originVisibility, tri4.Visibility23, tri4.Visibility31, tri4.Color));
						}

					}
					else
					{
						gPoint interpt=inverse.Transform(pt2te);
						if(Globals.PointInTriangle3D(interpt, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs))
						{
							bFound=true;
						}
						else if(Globals.PointInTriangle3D(tri3.P1, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs))
						{
							bFound=true;
						}

						if(!bFound)
						{
							interpt2=null;
							if(Globals.IntersOnBoth2D(pt2te, tri4.P1, tri2.P1, tri2.P2, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt2te, tri4.P1, tri2.P2, tri2.P3, interpt2))
							{
								bFound=true;
							}
							else if(Globals.IntersOnBoth2D(pt2te, tri4.P1, tri2.P3, tri2.P1, interpt2))
							{
								bFound=true;
							}
						}
						if(bFound)
						{
							tri3.Deleted=true;
							// The plane passes through P1, so the pieces are P1, P2, interpt and
							// P1, interpt, P3, sharing the cut edge P1 to interpt.
							triangles.AddItem(new vd3pTriangle(tri3.P1, tri3.P2, interpt, tri4.Visibility12, tri4.Visibility23, originVisibility, tri4.Color));
							triangles.AddItem(new vd3pTriangle(tri3.P1, interpt, tri3.P3, originVisibility, tri4.Visibility23, tri4.Visibility31, tri4.Color));
						}
					}
					continue;
				}
				if(state3==1)
				{
					gPoint interpt3te=inverse.Transform(pt3te);
					if(Globals.PointInTriangle3D(interpt3te, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs))
					{
						bFound=true;
					}
					else if(Globals.PointInTriangle3D(tri3.P2, origintriangle.P1, origintriangle.P2, origintriangle.P3, Globals.DefaultPointEquality, origintriangle.V, origintriangle.Ecs))
					{
						bFound=true;
					}
					if(!bFound)
					{
						interpt2=null;
						if(Globals.IntersOnBoth2D(pt3te, tri4.P2, tri2.P1, tri2.P2, interpt2))
						{
							bFound=true;
						}
						else if(Globals.IntersOnBoth2D(pt3te, tri4.P2, tri2.P2, tri2.P3, interpt2))
						{
							bFound=true;
						}
						else if(Globals.IntersOnBoth2D(pt3te, tri4.P2, tri2.P3, tri2.P1, interpt2))
						{
							bFound=true;
						}
					}
					if(bFound)
					{
						tri3.Deleted=true;
						// The plane passes through P2, so the pieces are P1, P2, interpt3te and
						// interpt3te, P2, P3, sharing the cut edge P2 to interpt3te.
						triangles.AddItem(new vd3pTriangle(tri3.P1, tri3.P2, interpt3te, tri4.Visibility12, originVisibility, tri4.Visibility31, tri4.Color));
						triangles.AddItem(new vd3pTriangle(interpt3te, tri3.P2, tri3.P3, originVisibility, tri4.Visibility23, tri4.Visibility31, tri4.Color));
						
					}
					continue;
				}

			}
		}



		/// <summary>
		/// Returns whether triangle may touch the mesh pface. When no corner of triangle is in the
		/// mesh's box and no triangle edge meets the box, eight box segments, given by the corner
		/// index pairs below, are tested against the triangle. Otherwise each edge of triangle is
		/// tested against the plane of each mesh face. A hit counts when it lies inside the
		/// triangle or face, or equals an end of the tested segment.
		/// </summary>
		static private bool TriangleIntersectpolyface(gTriangles pface, vd3pTriangle triangle, Box bboxpface, gPoints bboxpts)
		{
			if(!bboxpface.PointInBox3D(triangle.P1) && 
				!bboxpface.PointInBox3D(triangle.P2) && 
				!bboxpface.PointInBox3D(triangle.P3) &&
				!bboxpface.CheckLineBox(triangle.P1, triangle.P2) && 
				!bboxpface.CheckLineBox(triangle.P2, triangle.P3) && 
				!bboxpface.CheckLineBox(triangle.P3, triangle.P1))
			{
				// The box checks need exactly eight corners, and any other count returns false.
				if(bboxpts.Count==8)
				{
					gPoint pt=null;
					Globals.Intersection3DSegmentPlane(bboxpts[0], bboxpts[4], triangle.V, triangle.P1, out pt);
					if(pt!=null)
					{
						if(bboxpts[0].AreEqual(pt))
							return true;
						if(bboxpts[4].AreEqual(pt))
							return true;
						if(Globals.PointInTriangle3D(pt, triangle.P1, triangle.P2, triangle.P3,Globals.DefaultPointEquality, triangle.V, triangle.Ecs))
							return true;
					}
					Globals.Intersection3DSegmentPlane(bboxpts[1], bboxpts[5], triangle.V, triangle.P1, out pt);
					if(pt!=null)
					{
						if(bboxpts[1].AreEqual(pt))
							return true;
						if(bboxpts[5].AreEqual(pt))
							return true;
						if(Globals.PointInTriangle3D(pt, triangle.P1, triangle.P2, triangle.P3, Globals.DefaultPointEquality, triangle.V, triangle.Ecs))
							return true;
					}
					Globals.Intersection3DSegmentPlane(bboxpts[2], bboxpts[6], triangle.V, triangle.P1, out pt);
					if(pt!=null)
					{
						if(bboxpts[2].AreEqual(pt))
							return true;
						if(bboxpts[6].AreEqual(pt))
							return true;
						if(Globals.PointInTriangle3D(pt, triangle.P1, triangle.P2, triangle.P3, Globals.DefaultPointEquality, triangle.V, triangle.Ecs))
							return true;
					}
					Globals.Intersection3DSegmentPlane(bboxpts[3], bboxpts[7], triangle.V, triangle.P1, out pt);
					if(pt!=null)
					{
						if(bboxpts[3].AreEqual(pt))
							return true;
						if(bboxpts[7].AreEqual(pt))
							return true;
						if(Globals.PointInTriangle3D(pt, triangle.P1, triangle.P2, triangle.P3, Globals.DefaultPointEquality, triangle.V, triangle.Ecs))
							return true;
					}
					Globals.Intersection3DSegmentPlane(bboxpts[0], bboxpts[1], triangle.V, triangle.P1, out pt);
					if(pt!=null)
					{
						if(bboxpts[0].AreEqual(pt))
							return true;
						if(bboxpts[1].AreEqual(pt))
							return true;
						if(Globals.PointInTriangle3D(pt, triangle.P1, triangle.P2, triangle.P3,Globals.DefaultPointEquality, triangle.V, triangle.Ecs))
							return true;
					}
					Globals.Intersection3DSegmentPlane(bboxpts[1], bboxpts[2], triangle.V, triangle.P1, out pt);
					if(pt!=null)
					{
						if(bboxpts[1].AreEqual(pt))
							return true;
						if(bboxpts[2].AreEqual(pt))
							return true;
						if(Globals.PointInTriangle3D(pt, triangle.P1, triangle.P2, triangle.P3, Globals.DefaultPointEquality, triangle.V, triangle.Ecs))
							return true;
					}
					Globals.Intersection3DSegmentPlane(bboxpts[2], bboxpts[3], triangle.V, triangle.P1, out pt);
					if(pt!=null)
					{
						if(bboxpts[2].AreEqual(pt))
							return true;
						if(bboxpts[3].AreEqual(pt))
							return true;
						if(Globals.PointInTriangle3D(pt, triangle.P1, triangle.P2, triangle.P3, Globals.DefaultPointEquality, triangle.V, triangle.Ecs))
							return true;
					}
					Globals.Intersection3DSegmentPlane(bboxpts[3], bboxpts[4], triangle.V, triangle.P1, out pt);
					if(pt!=null)
					{
						if(bboxpts[3].AreEqual(pt))
							return true;
						if(bboxpts[4].AreEqual(pt))
							return true;
						if(Globals.PointInTriangle3D(pt, triangle.P1, triangle.P2, triangle.P3, Globals.DefaultPointEquality, triangle.V, triangle.Ecs))
							return true;
					}
				}
				return false;
			}

			// The first qualifying hit of any triangle edge against any mesh face returns true.
			gPoint interpt=null;
			foreach(vd3pTriangle tri in pface)
			{
				Globals.Intersection3DSegmentPlane(triangle.P1, triangle.P2, tri.V, tri.P1, out interpt);
				if(interpt!=null)
				{
					if(triangle.P1.AreEqual(interpt))
						return true;
					if(triangle.P2.AreEqual(interpt))
						return true;
					if(Globals.PointInTriangle3D(interpt, tri.P1, tri.P2, tri.P3, Globals.DefaultPointEquality, tri.V, tri.Ecs))
						return true;
				}
				Globals.Intersection3DSegmentPlane(triangle.P2, triangle.P3, tri.V, tri.P1, out interpt);
				if(interpt!=null)
				{
					if(triangle.P2.AreEqual(interpt))
						return true;
					if(triangle.P3.AreEqual(interpt))
						return true;
					if(Globals.PointInTriangle3D(interpt, tri.P1, tri.P2, tri.P3, Globals.DefaultPointEquality, tri.V, tri.Ecs))
						return true;
				}
				Globals.Intersection3DSegmentPlane(triangle.P3, triangle.P1, tri.V, tri.P1, out interpt);
				if(interpt!=null)
				{
					if(triangle.P1.AreEqual(interpt))
						return true;
					if(triangle.P3.AreEqual(interpt))
						return true;
					if(Globals.PointInTriangle3D(interpt, tri.P1, tri.P2, tri.P3, Globals.DefaultPointEquality, tri.V, tri.Ecs))
						return true;
				}

			}
			return false;
		}
		#endregion
		#endregion
		

		/// <summary>
		/// Combines two polyfaces. Each mesh's triangles are split against the faces of the other
		/// that may touch them, and each piece is kept according to where an inside point of it
		/// lies relative to the other mesh. Both meshes are read with KeepFacevisibility true, so
		/// quad diagonals stay hidden. Returns cloned triangles, or null when faceA has no
		/// document. Pieces flagged Deleted by the splitting are skipped.
		/// </summary>
		[Obsolete("This function is for internal use and may change without any notice.", false)]
		static public gTriangles SlicePolyfaces(vdPolyface faceA, vdPolyface faceB, BooleanOperation operation)
		{
			gTriangles faceA_triangles=CreateFromPolyface(faceA, true);
			gTriangles faceB_triangles=CreateFromPolyface(faceB, true);
			gTriangles newtriangregions1=new gTriangles();
			newtriangregions1.AddRange(faceA_triangles);
			gTriangles newtriangregions2=new gTriangles();
			newtriangregions2.AddRange(faceB_triangles);


			Box faceABBox=faceA.BoundingBox;
			Box faceBBBox=faceB.BoundingBox;
			vdDocument doc=faceA.Document;
			if(doc==null)
				return null;
			doc.MeterProgress.start("vdPolyface Boolean Prepare", faceA_triangles.Count+faceB_triangles.Count);
			gPoints bA=faceABBox.GetPoints();
			gPoints bB=faceBBBox.GetPoints();
			// Cutters are read from faceB_triangles and faceA_triangles, and the inside tests
			// below run against them. The split pieces accumulate in the newtriangregions lists.
			foreach(vd3pTriangle tri1 in faceB_triangles)
			{
				doc.MeterProgress.Progress();
				if(!TriangleIntersectpolyface(faceA_triangles, tri1, faceABBox, bA))
					continue;

				SliceKeepAll(ref newtriangregions1, tri1);

			}
			foreach(vd3pTriangle tri1 in faceA_triangles)
			{
				doc.MeterProgress.Progress();
				if(!TriangleIntersectpolyface(faceB_triangles, tri1, faceBBBox, bB))
					continue;

				SliceKeepAll(ref newtriangregions2, tri1);
			}

			if(doc!=null)
				doc.MeterProgress.stop();

			gTriangles resulttriangles=new gTriangles();
			doc.MeterProgress.start("vdPolyface Boolean Finalize", newtriangregions1.Count+newtriangregions2.Count);

			gPoint pt=null;
			// Every case decides per piece: a quick box test first, then IspointInside against the
			// other mesh.
			int inside=0;
			switch(operation)
			{
				// Intersection keeps A pieces inside or on B and B pieces strictly inside A, so a
				// surface shared by both comes from A only.
				case BooleanOperation.Intersection:
					foreach(vd3pTriangle tri in newtriangregions1)
					{
						doc.MeterProgress.Progress();
						if(tri.Deleted)
							continue;
						pt=tri.InsidePoint();
						if(faceBBBox.PointInBox3D(pt))
						{
							inside=IspointInside(faceB_triangles, pt, faceBBBox, faceB.VertexList);
							if(inside==(int)BooleanOperationSituation.inside || inside==(int)BooleanOperationSituation.online)
							{
								resulttriangles.AddItem(tri.Clone() as gTriangle);
							}
						}
						continue;


					}
					foreach(vd3pTriangle tri in newtriangregions2)
					{
						doc.MeterProgress.Progress();
						if(tri.Deleted)
							continue;
						pt=tri.InsidePoint();
						if(faceABBox.PointInBox3D(pt))
						{
							if(IspointInside(faceA_triangles, pt, faceABBox, faceA.VertexList)==(int)BooleanOperationSituation.inside)
							{
								resulttriangles.AddItem(tri.Clone() as gTriangle);
							}
						}
						continue;
					}
					break;
				// Subtraction keeps A pieces outside B, including those outside B's box, and B
				// pieces strictly inside A.
				case BooleanOperation.Substraction:
					foreach(vd3pTriangle tri in newtriangregions1)
					{
						doc.MeterProgress.Progress();
						if(tri.Deleted)
							continue;
						pt=tri.InsidePoint();

						if(!faceBBBox.PointInBox3D(pt))
						{
							resulttriangles.AddItem(tri.Clone() as gTriangle);
							continue;
						}
						inside=IspointInside(faceB_triangles, pt, faceBBBox, faceB.VertexList);
						//in intersection area inside and intermediate area online
						if(inside==(int)BooleanOperationSituation.outside)
						{
							resulttriangles.AddItem(tri.Clone() as gTriangle);
						}
						continue;
	
					}
					foreach(vd3pTriangle tri in newtriangregions2)
					{
						doc.MeterProgress.Progress();
						if(tri.Deleted)
							continue;
						pt=tri.InsidePoint();
						if(faceABBox.PointInBox3D(pt))
						{
							inside=IspointInside(faceA_triangles, pt, faceABBox, faceA.VertexList);
							if(inside==(int)BooleanOperationSituation.inside)
							{
								resulttriangles.AddItem(tri.Clone() as gTriangle);
							}
						}
					}
					
					break;
				// Union keeps A pieces on or outside B and B pieces strictly outside A, so a
				// surface shared by both appears once, from A.
				case BooleanOperation.Union:
					foreach(vd3pTriangle tri in newtriangregions1)
					{
						doc.MeterProgress.Progress();
						if(tri.Deleted)
							continue;
						pt=tri.InsidePoint();
						if(!faceBBBox.PointInBox3D(pt))
						{
							resulttriangles.AddItem(tri.Clone() as gTriangle);
							continue;
						
						}
						inside=IspointInside(faceB_triangles, pt, faceBBBox, faceB.VertexList);
						//in intersection area inside and intermediate area online
						if(inside==(int)BooleanOperationSituation.online || inside==(int)BooleanOperationSituation.outside)
						{
							resulttriangles.AddItem(tri.Clone() as gTriangle);
							continue;
						}
					}
					foreach(vd3pTriangle tri in newtriangregions2)
					{
						doc.MeterProgress.Progress();
						if(tri.Deleted)
							continue;
						pt=tri.InsidePoint();
						if(!faceABBox.PointInBox3D(pt))
						{
							resulttriangles.AddItem(tri.Clone() as gTriangle);
							continue;
						}
						if(IspointInside(faceA_triangles, pt, faceABBox, faceA.VertexList)==(int)BooleanOperationSituation.outside)
						{
							resulttriangles.AddItem(tri.Clone() as gTriangle);
							continue;

						}
					}
					break;
				// Reverse subtraction keeps A pieces strictly inside B and B pieces outside A,
				// including those outside A's box.
				case BooleanOperation.ReverseSubsctraction:
					foreach(vd3pTriangle tri in newtriangregions1)
					{
						doc.MeterProgress.Progress();
						if(tri.Deleted)
							continue;
						pt=tri.InsidePoint();

						
						if(faceBBBox.PointInBox3D(pt))
						{
							inside=IspointInside(faceB_triangles, pt, faceBBBox, faceB.VertexList);
							if(inside==(int)BooleanOperationSituation.inside)
							{
								resulttriangles.AddItem(tri.Clone() as gTriangle);
							}
						}

						continue;
					}
					foreach(vd3pTriangle tri in newtriangregions2)
					{
						doc.MeterProgress.Progress();
						if(tri.Deleted)
							continue;
						pt=tri.InsidePoint();
						if(!faceABBox.PointInBox3D(pt))
						{
							resulttriangles.AddItem(tri.Clone() as gTriangle);
							continue;
						}
						if(IspointInside(faceA_triangles, pt, faceABBox, faceA.VertexList)==(int)BooleanOperationSituation.outside)
						{
							resulttriangles.AddItem(tri.Clone() as gTriangle);
						}
					}
					break;
			}
			doc.MeterProgress.stop();
			return resulttriangles;
		}
	
		
		
		/// <summary>
		/// Returns the polylines where the two meshes meet. Segments from SliceIntersectionSegment,
		/// run from each mesh against the other, are gathered with a tolerance of 1e-6, joined into
		/// curves, closed, and cleared of repeated and collinear points. Returns null when faceA
		/// has no document.
		/// </summary>
		static public vdArray<gPoints> GetIntersectionPolylines(vdPolyface faceA, vdPolyface faceB)
		{
			double tol=1e-6;
			gTriangles faceA_triangles=CreateFromPolyface(faceA, true);
			gTriangles faceB_triangles=CreateFromPolyface(faceB, true);
			gTriangles newtriangregions1=new gTriangles();
			newtriangregions1.AddRange(faceA_triangles);
			gTriangles newtriangregions2=new gTriangles();
			newtriangregions2.AddRange(faceB_triangles);


			Box faceABBox=faceA.BoundingBox;
			Box faceBBBox=faceB.BoundingBox;
			gPoints bA=faceABBox.GetPoints();
			gPoints bB=faceBBBox.GetPoints();
			vdDocument doc=faceA.Document;
			if(doc==null)
				return null;
			linesegments pointSegments=new linesegments();
			foreach(vd3pTriangle tri1 in faceB_triangles)
			{
				if(!TriangleIntersectpolyface(faceA_triangles, tri1, faceABBox, bA))
					continue;

				linesegments ls=SliceIntersectionSegment(newtriangregions1, tri1);
				// A crossing can be found from either mesh. AddRange is called with true and the
				// same tol that later joins the curves.
				if(ls!=null && ls.Count>0)
					pointSegments.AddRange(ls, true, tol);
			}
			foreach(vd3pTriangle tri1 in faceA_triangles)
			{
				if(!TriangleIntersectpolyface(faceB_triangles, tri1, faceBBBox, bB))
					continue;
				linesegments ls=SliceIntersectionSegment(newtriangregions2, tri1);
				if(ls!=null && ls.Count>0)
					pointSegments.AddRange(ls, true, tol);
			}
			vdArray<gPoints> curvelist=pointSegments.getJoinCurves(tol);
			foreach(gPoints curve in curvelist)
			{
				curve.makeClosed();
				curve.RemoveEqualPoints();
				curve.RemoveInLinePoints();
			}
			return curvelist;
			
		}
	}
}
