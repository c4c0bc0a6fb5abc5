/*
 * Holds a triangle mesh as one shared vertex list plus triangles that point into it by signed
 * 1-based indices, and builds solid-modelling operations on it. Meshes come in from a four-corner
 * polyface through frompolyface and go back out through AddToPolyFace. In between, Split cuts this
 * mesh along another mesh's triangles, Combine sorts the pieces by ray casting (isTriangleInside)
 * to do boolean operations, Slice cuts by a plane and can cap the cut with faces built from the
 * joined section curves, and Volume adds up the areas of stacked plane sections. Slice and Combine
 * finish with clear, which rebuilds and deduplicates the vertex list. While Split runs, new
 * triangles and vertices wait in pending lists and are appended after each pass.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

using MiviTro.Geometry;
using MiviTro.Professional.vdFigures;
using MiviTro.Generics;
using MiviTro.Professional.Utilities;

namespace MiviTro.SolidModel
{
    public class Pface3pt
    {
        /// <summary>
        /// Triangles of the mesh. Each holds i1..i3 as 1-based indices into vertexlist, and the
        /// sign of an index is kept through every copy and remap. A negative index flags the edge
        /// that starts at that corner, as the quad diagonal in frompolyface and the interior cap
        /// edges in RemoveInternalFaceLines show.
        /// </summary>
        internal vdArray<triangle> triangles;
        /// <summary>
        /// Shared vertices; a triangle index i refers to entry Math.Abs(i) - 1.
        /// </summary>
        internal gPoints vertexlist;
        /// <summary>
        /// Set when the source polyface carried texture coordinates; each triangle then keeps its
        /// own t1x..t3y, and AddToPolyFace writes them back.
        /// </summary>
        internal bool hasTexCoords;
        /// <summary>
        /// Set only for a non-empty, indexed color list; colors are then kept per triangle corner,
        /// and clear returns without compacting the mesh.
        /// </summary>
        internal bool hasColors;

        /// <summary>
        /// Leaves triangles and vertexlist null; the code in this class assigns both through object
        /// initializers before use.
        /// </summary>
        public Pface3pt()
        {
 
        }
        public Pface3pt(bool initilize) : this()
        {
            
            // Passing false leaves the same null collections as the parameterless constructor.
            if (initilize)
            { 
                triangles = new vdArray<triangle>();
                vertexlist = new gPoints();
            }
        }
        /// <summary>
        /// With true, opens empty pending lists that AddTriangle and AddVertex fill instead of the
        /// main ones. With false, appends the pending vertices and then the pending triangles to
        /// the main lists, calls Update on each moved triangle, and drops the pending lists. Split
        /// calls it with true before each pass and with false after, so the main triangle list does
        /// not grow while that pass indexes into it.
        /// </summary>
        internal void SetNewAddCollections(bool createnew)
        {
             if (createnew)
            {
                this._triangles = new vdArray<triangle>();
                this._vertexlist = new gPoints();
            }
            else
            {
                if (this._vertexlist != null)
                {
                    foreach(gPoint pt in this._vertexlist)
                    {
                        this.vertexlist.Add(pt);
                    }
                    this._vertexlist = null;
                }
                if (this._triangles != null)
                { 
                    foreach(triangle tr in this._triangles)
                    {
                        this.triangles.AddItem(tr);
                        tr.Update();
                    }
                    this._triangles = null;
                }
            }
        }
        /// <summary>
        /// Pending lists; they are non-null only between SetNewAddCollections(true) and
        /// SetNewAddCollections(false).
        /// </summary>
        internal vdArray<triangle> _triangles;
        internal gPoints _vertexlist;
        
        /// <summary>
        /// Returns the 1-based position the triangle will have once the pending items are appended:
        /// with 10 stored and this the 3rd pending, the result is 10 + 3 = 13.
        /// </summary>
        internal int AddTriangle(triangle tr)
        {
            if (this._triangles != null)
            {
                this._triangles.AddItem(tr);
                return this.triangles.Count+this._triangles.Count;
            }
            else
            {
                this.triangles.AddItem(tr);
                return this.triangles.Count;
            }
        }

        /// <summary>
        /// Returns the 1-based index the vertex will have after the flush, which is the value a
        /// triangle must store to refer to it. With 20 stored and this the first pending vertex,
        /// the result is 21.
        /// </summary>
        internal int AddVertex(gPoint vertex)
        {
            if (_vertexlist != null)
            {
                this._vertexlist.Add(vertex);
                return this.vertexlist.Count + this._vertexlist.Count;
            }
            else
            {
                this.vertexlist.Add(vertex);
                return this.vertexlist.Count;
            }
        }
        /// <summary>
        /// Returns the live list, not a copy. Slice, clear and clearDeleted replace the list
        /// object, so a reference taken earlier can go stale.
        /// </summary>
        public vdArray<triangle> Triangles
        {
            get
            {
                return this.triangles;
            }
        }

        
        /// <summary>
        /// Cuts the mesh by a plane and returns the closed section contours in world coordinates,
        /// or null when the polygon clipper yields nothing. Segments from each triangle are
        /// deduplicated and joined into curves. With two or more curves they are moved into the
        /// plane's own frame, combined with XOr so that nested contours become holes, and moved
        /// back.
        /// </summary>
        public vdArray<gPoints>  GetSlicedPolygons(MiviTro.Geometry.gPoint planepoint, 
            MiviTro.Geometry.Vector _planenormal,
            MiviTro.Professional.Utilities.ProgressMeter progress, double equality)
        {
            ClippingOperations.Intersection3DTrianglePlaneDelegate Intersection3DTriangleRoutine = new ClippingOperations.Intersection3DTrianglePlaneDelegate(ClippingOperations.Intersection3DTrianglePlane);
            
            // A plane with normal (0,0,1) through a point whose x and y are both zero gets the
            // horizontal-plane routine; Volume places its sample points this way.
            if (_planenormal.Is001() && ClippingOperations.IsEqual(planepoint.x, 0.0, equality) && ClippingOperations.IsEqual(planepoint.y, 0.0, equality))
                Intersection3DTriangleRoutine = new ClippingOperations.Intersection3DTrianglePlaneDelegate(ClippingOperations.Intersection3DTriangleHorizontalPlane);

            // A meter is used only when its IsEmpty is true; any other meter is ignored here.
            if (progress != null && !progress.IsEmpty)
                progress = null;

            // Normalizes a new vector, so the caller's normal is left unchanged.
            MiviTro.Geometry.Vector planenormal = new Vector(_planenormal); 
            planenormal.Normalize();

            gPoint pt1 = null;
            gPoint pt2 = null;
            int b1 = 0;
            int b2 = 0;
            int bi = 0;

            linesegments sCoverCurves = new linesegments();

            if (progress != null)
                progress.start("Slice polyfaces", triangles.Count);

           
            for (int ii = 0; ii < triangles.Count; ii++)
            {
                if (progress != null)
                    progress.Progress();

                triangle tr = this.triangles[ii];


                // Triangles that UpdateValues rejects add no segment.
                if (!tr.UpdateValues(equality))
                    continue;



                // Only a result of 1 with both end points set adds a segment; AddUnique drops a
                // segment already present within equality.
                int solutions = Intersection3DTriangleRoutine(equality, tr.p1, tr.p2, tr.p3, planenormal, planepoint, out pt1, out b1, out pt2, out b2, out bi);
                if (solutions == 1)
                {

                    if (pt1 != null && pt2 != null)
                    {
                        sCoverCurves.AddUnique(new linesegment(pt1, pt2), equality);
                    }
                }
            }


            vdArray<gPoints> cp2 = sCoverCurves.getJoinCurves(equality);

            if (progress != null)
                progress.stop();

            // Zero or one curve needs no clipping and is returned as joined, still in world
            // coordinates.
            if (cp2.Count < 2) return cp2;

            // The frame first moves planepoint to the origin, then turns planenormal onto the
            // local z axis, so all contours lie near z = 0 for the two-dimensional clipper; mi
            // undoes this.
            Matrix m = new Matrix();
            m.TranslateMatrix(new gPoint() -  planepoint);
            m.ApplyWCS2ECS(planenormal);

            Matrix mi = m.GetInvertion();


            foreach (gPoints pts in cp2)
            {
                m.Transform(pts);
            }

            vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation> ops = new vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation>();

            foreach(gPoints pts in cp2)
            {
                // One XOr per contour, in the same order as cp2.
                ops.AddItem(MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr);
            }

            object pp = PolygonClipper.getCountoursPolygonObject(cp2, ops);

            // A null clip result goes straight to the caller; Volume treats it as an empty
            // section.
            if (pp == null)
                return null;

            vdArray<gPoints> cp = PolygonClipper.getCountours(pp, cp2);

            foreach (gPoints pts in cp)
            {
                mi.Transform(pts);
            }

            return cp;
        }
        /// <summary>
        /// Cuts every triangle by the plane and returns three meshes. Index 0 is the mesh passed to
        /// triangle.slice as bottomface. Index 1 is rejectedFace when exportRejected is true, else
        /// null. Index 2 is a separate cap mesh when CreateCoverFaces is addtonew, else null; with
        /// addtothis the cap goes into index 0. The cap is built from the cut segments: joined,
        /// moved into the plane's frame, stripped of in-line points, triangulated by the XOr
        /// polyface clipper, flattened and moved back.
        /// </summary>
        public Pface3pt[] Slice(MiviTro.Geometry.gPoint planepoint, 
            MiviTro.Geometry.Vector _planenormal, 
            SildeCoverFacesFlag CreateCoverFaces,
            bool exportRejected,
            MiviTro.Professional.Utilities.ProgressMeter progress,
            double equality,
            bool newEdgesVisibility)
        {
            if (progress != null && !progress.IsEmpty)
                progress = null;

            MiviTro.Geometry.Vector planenormal = new Vector(_planenormal); 
            planenormal.Normalize();

            gPoint pt1 = null;
            gPoint pt2 = null;

            Pface3pt topface = null;
            // Only addtonew creates a separate cap mesh; it copies the texture and color flags
            // just as the other outputs do.
            if (CreateCoverFaces == SildeCoverFacesFlag.addtonew)
            {
                topface = new Pface3pt() { triangles = new vdArray<triangle>(), vertexlist = new gPoints(), hasTexCoords = this.hasTexCoords, hasColors = this.hasColors};
            }


            Pface3pt bottomface = new Pface3pt() { triangles = new vdArray<triangle>(), vertexlist = new gPoints(), hasTexCoords = this.hasTexCoords, hasColors = this.hasColors };

            Pface3pt rejectedFace = null;
            if (exportRejected)
                rejectedFace = new Pface3pt() { triangles = new vdArray<triangle>(), vertexlist = new gPoints(), hasTexCoords = this.hasTexCoords, hasColors = this.hasColors };

            linesegments sCoverCurves = new linesegments();

            if (progress != null)
                progress.start("Slice polyfaces", triangles.Count);


            for (int ii = 0; ii < triangles.Count; ii++)
            {
                if (progress != null)
                    progress.Progress();

                // slice gets bottomface and rejectedFace (which may be null) to fill; its pt1 and
                // pt2 are collected only when a cap is requested.
                if (triangles[ii].slice(equality, 
                    newEdgesVisibility,
                    planepoint, planenormal, out pt1, out pt2,
                    bottomface, rejectedFace) && CreateCoverFaces != SildeCoverFacesFlag.none)
                {
                    if (pt1 != null && pt2 != null)
                    {
                        sCoverCurves.AddUnique(new linesegment(pt1, pt2), equality);
                    }
                }
            }
            if (CreateCoverFaces != SildeCoverFacesFlag.none)
            {
                Matrix m = new Matrix();
                m.TranslateMatrix(new gPoint() - planepoint);
                m.ApplyWCS2ECS(planenormal);

                Matrix mi = m.GetInvertion();


                vdArray<gPoints> cp2 = sCoverCurves.getJoinCurves(equality);


                foreach (gPoints pts in cp2)
                {
                    m.Transform(pts);
                }

                vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation> ops = new vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation>();           


                // In-line points are removed after the frame change and before the clipper runs,
                // so the clipper works on fewer vertices.
                foreach (gPoints pts in cp2)
                {
                    pts.RemoveInLinePoints();
                }

                foreach(gPoints pts in cp2)
                {
                    ops.AddItem(MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr);
                }

                MiviTro.Geometry.GpcWrapper.ClippingPolyFace cp = PolygonClipper.getCountoursPolyface(cp2, ops);

                if (cp != null)
                {
                    // When new edges are to be hidden, each cap edge whose midpoint is not on a
                    // section contour gets a negative index.
                    if (!newEdgesVisibility)
                        RemoveInternalFaceLines(cp, cp2);

                    // Every cap vertex gets the local z of the first contour's first point before
                    // mapping back, so the whole cap lies in one plane.
                    double z = cp2[0][0].z;
                    for (int ii = 0; ii < cp.vertices.Count; ii++)
                    {
                        cp.vertices[ii].z = z;
                        cp.vertices[ii] = mi.Transform(cp.vertices[ii]);
                    }

                    Pface3pt addtopface = bottomface;
                    if (CreateCoverFaces == SildeCoverFacesFlag.addtonew)
                        addtopface = topface;

                    // Cap indices are 1-based within cp.vertices. Adding the target's old vertex
                    // count while keeping the sign maps them into the target list. Example: offset
                    // 8 and f1 = -3 give -3 + 8 * -1 = -11, which is vertex 11 with its sign kept.
                    int offset = addtopface.vertexlist.Count;
                    for (int ii = 0; ii < cp.vertices.Count; ii++)
                    {
                        addtopface.vertexlist.Add(cp.vertices[ii].x, cp.vertices[ii].y, cp.vertices[ii].z);
                    }
                    for (int ii = 0; ii < cp.facelist.Count; ii += 5)
                    {
                        int f1 = cp.facelist[ii];
                        f1 = f1 + offset * (f1 < 0 ? -1 : 1);
                        int f2 = cp.facelist[ii + 1];
                        f2 = f2 + offset * (f2 < 0 ? -1 : 1);
                        int f3 = cp.facelist[ii + 2];
                        f3 = f3 + offset * (f3 < 0 ? -1 : 1);
                        int f4 = cp.facelist[ii + 3];
                        f4 = f4 + offset * (f4 < 0 ? -1 : 1);

                        // Each clipper face has four corners and a fifth entry that is not read. A
                        // repeated last corner makes the triangle (f1, f2, f3); otherwise the
                        // triangle is taken from the last three corners.
                        if (f3 == f4)
                            addtopface.triangles.AddItem(new triangle() { i1 = f1, i2 = f2, i3 = f3, owner = addtopface});
                        else
                            addtopface.triangles.AddItem(new triangle() { i1 = f2, i2 = f3, i3 = f4, owner = addtopface});
                    }

                }
            }
            
            if (progress != null)
                progress.stop();

            // Compacts the kept and rejected meshes; the cap mesh is returned as built.
            bottomface.clear(equality);

            if (rejectedFace != null)
                rejectedFace.clear(equality);

            // The order is fixed: kept, rejected, cap.
            Pface3pt[] faces = new Pface3pt[3];
            faces[0] = bottomface;
            faces[1] = rejectedFace;
            faces[2] = topface;

            return faces;
        }

        /// <summary>
        /// Marks each of the four edges of every clipper face. The sign of a corner's entry belongs
        /// to the edge from that corner to the next (f1-f2, f2-f3, f3-f4, f4-f1). Each entry is
        /// made negative first and turned positive again only when the edge's midpoint lies on the
        /// perimeter of some section contour, so only edges along the outline stay positive.
        /// Entries are 1-based, hence the - 1 when reading vertices.
        /// </summary>
        private void RemoveInternalFaceLines(MiviTro.Geometry.GpcWrapper.ClippingPolyFace cp, vdArray<gPoints> ptsArray)
        {
            for (int ii = 0; ii < cp.facelist.Count; ii += 5)
            {
                int f1 = cp.facelist[ii]-1;
                int f2 = cp.facelist[ii+1]-1;
                int f3 = cp.facelist[ii+2]-1;
                int f4 = cp.facelist[ii+3]-1;

                MiviTro.Geometry.gPoint pt = MiviTro.Geometry.gPoint.MidPoint(cp.vertices[f1], cp.vertices[f2]);

                cp.facelist[ii] = -Math.Abs(cp.facelist[ii]);

                foreach(gPoints pa in ptsArray)
                {
                    if (pa.PointOnPerigram(pt))
                    { 
                        cp.facelist[ii] = Math.Abs(cp.facelist[ii]);
                        break;
                    }
                }

                pt = MiviTro.Geometry.gPoint.MidPoint(cp.vertices[f2], cp.vertices[f3]);

                cp.facelist[ii+1] = -Math.Abs(cp.facelist[ii+1]);

                foreach (gPoints pa in ptsArray)
                {
                    if (pa.PointOnPerigram(pt))
                    {
                        cp.facelist[ii + 1] = Math.Abs(cp.facelist[ii + 1]);
                        break;
                    }
                }

                pt = MiviTro.Geometry.gPoint.MidPoint(cp.vertices[f3], cp.vertices[f4]);

                cp.facelist[ii+2] = -Math.Abs(cp.facelist[ii+2]);

                foreach (gPoints pa in ptsArray)
                {
                    if (pa.PointOnPerigram(pt))
                    {
                        cp.facelist[ii + 2] = Math.Abs(cp.facelist[ii + 2]);
                        break;
                    }
                }

                pt = MiviTro.Geometry.gPoint.MidPoint(cp.vertices[f4], cp.vertices[f1]);

                cp.facelist[ii+3] = -Math.Abs(cp.facelist[ii+3]);

                foreach (gPoints pa in ptsArray)
                {
                    if (pa.PointOnPerigram(pt))
                    {
                        cp.facelist[ii + 3] = Math.Abs(cp.facelist[ii + 3]);
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Slices in place. This mesh's vertices and triangles are replaced by the kept part, any
        /// cap is added to it (addtothis), and the rejected part is returned, which is null unless
        /// exportRejected is true.
        /// </summary>
        public Pface3pt Slice(MiviTro.Geometry.gPoint planepoint, 
                            MiviTro.Geometry.Vector _planenormal, 
                            bool CreateCoverFaces,
                            MiviTro.Professional.Utilities.ProgressMeter progress,
                            double equality, bool exportRejected,
                            bool newEdgesVisibility)
        {
            SildeCoverFacesFlag creaetCoverFaces = CreateCoverFaces ? SildeCoverFacesFlag.addtothis : SildeCoverFacesFlag.none;
            Pface3pt[] fs = Slice(planepoint, _planenormal, creaetCoverFaces, exportRejected, progress, equality, newEdgesVisibility);
            this.vertexlist = fs[0].vertexlist;
            triangles = fs[0].triangles;

            return fs[1];
        }
        
        /// <summary>
        /// Boolean operation in place. Both meshes are first split along the other's unsplit
        /// triangles. Each piece is then tested with isTriangleInside against the other unsplit
        /// mesh and marked deleted unless the operation keeps it; b's pieces are merged into this
        /// mesh and clear compacts the result. b is changed too: it is split and its unwanted
        /// triangles are marked deleted. Clip splits and filters only this mesh and leaves b
        /// untouched.
        /// </summary>
        public void Combine(Pface3pt b, BooleanOperation operation,
            MiviTro.Professional.Utilities.ProgressMeter progress,
            double equality,
            bool newEdgesVisibility)
        {
            if (progress != null && !progress.IsEmpty)
                progress = null;

            Pface3pt a = this;
            // The clones are taken before any split, so both splitting and testing use the unsplit
            // shapes.
            Pface3pt oldthis = a.clone();
            Pface3pt oldwith = b.clone();

            // The progress total matches one Progress call per triangle of the cutting mesh in
            // each Split.
            int itemstoslice = oldwith.triangles.Count;

            if (operation != BooleanOperation.Clip)
                itemstoslice += oldthis.triangles.Count;

            if (progress != null)
                progress.start("Slice polyfaces", itemstoslice);

            a.Split(oldwith, progress, equality, newEdgesVisibility);

            if (operation != BooleanOperation.Clip)
                b.Split(oldthis, progress, equality, newEdgesVisibility);


            if (progress != null)
                progress.stop();
            
            int ret = 0;
            bool keep = false;
  
            vdArray<triangle> ovList = new vdArray<triangle>();

            if (progress != null)
                progress.start("Combine polyfaces", b.triangles.Count + a.triangles.Count);

            // The codes from isTriangleInside are 0 outside, 1 inside and 2 for a hit at zero
            // distance. For Union, a piece of this mesh outside b (0) is kept, and a piece lying
            // on b's surface (2) is kept for now and queued for phase 2.
            for (int ii = 0; ii < triangles.Count; ii++)
            {
                if (progress != null)
                    progress.Progress();

                triangle tr = triangles[ii];

                if (tr.UpdateValues(equality))
                {
                    ret = oldwith.isTriangleInside(tr,0, operation, equality);

                    keep = false;
                    switch(operation)
                    {
                        case BooleanOperation.Intersection:
                            keep = ret == 1 || ret == 2;
                            break;
                        case BooleanOperation.Substraction:
                            keep = ret == 0;
                            break;
                        case BooleanOperation.Union:
                            keep = ret == 0 || ret == 2;
                            if (keep && ret == 2)
                                ovList.AddItem(tr);
                            break;
                        case BooleanOperation.ReverseSubsctraction:
                            keep = ret == 1;
                            break;
                        case BooleanOperation.Clip:
                            keep = ret == 1 || ret == 2;
                            break;
                    }
                    if (!keep)
                        tr.deleted = true;
                }
            }

            // For pieces of b, code 2 is never kept, so a face shared by both meshes survives at
            // most once, from this mesh's side.
            if (operation != BooleanOperation.Clip)
            {
                for (int ii = 0; ii < b.triangles.Count; ii++)
                {
                    if (progress != null)
                        progress.Progress();

                    triangle tr = b.triangles[ii];

                    if (tr.UpdateValues(equality))
                    {
                        ret = oldthis.isTriangleInside(tr, 1, operation, equality);

                        keep = false;
                        switch (operation)
                        {
                            case BooleanOperation.Intersection:
                                keep = ret == 1;
                                break;
                            case BooleanOperation.Substraction:
                                keep = ret == 1;
                                break;
                            case BooleanOperation.Union:
                                keep = ret == 0;
                                break;
                            case BooleanOperation.ReverseSubsctraction:
                                keep = ret == 0;
                                break;

                        }
                        if (!keep)
                            tr.deleted = true;
                    }
                }
            }
            if (progress != null)
                progress.stop();

            // merge appends b's vertices once and copies only triangles whose UpdateValues
            // succeeds.
            if (operation != BooleanOperation.Clip)
                a.merge(b, equality);

            int ovcount = ovList.Count;
            
            // Phase 2 revisits the Union faces that lay on b. Each is marked deleted, tested
            // against the merged result, and stays deleted only when the test reports it inside
            // (1).
            if (ovcount > 0)
            {
                if (progress != null)
                    progress.start("Combine polyfaces phase 2", ovcount);
                for (int ii = 0; ii < ovcount; ii++)
                {
                    if (progress != null)
                        progress.Progress();

                    triangle tr = ovList[ii];
                    if (tr.UpdateValues(equality))
                    {
                        tr.deleted = true;
                        ret = a.isTriangleInside(tr, 0, BooleanOperation.Union, equality);
                        if (ret != 1)
                            tr.deleted = false;
                    }
                }
                if (progress != null )
                    progress.stop();
            }
            // clear rebuilds the vertex list from the triangles that pass UpdateValues; with
            // hasColors set it returns without doing so.
            a.clear(equality);
        }

 
        /// <summary>
        /// Converts a polyface whose FaceList holds groups of five entries (four signed 1-based
        /// corner indices and a color index) into triangles. A group with a repeated corner becomes
        /// one triangle; any other becomes two triangles split along the diagonal from corner 1 to
        /// corner 3. Texture coordinates are read as eight values per face, and colors per vertex
        /// from the indexed color list; both are copied onto the triangle corners.
        /// </summary>
        public static Pface3pt frompolyface(MiviTro.Render.IPolyface pf)
        {
            Pface3pt ret = new Pface3pt();
            ret.triangles = new vdArray<triangle>();

            ret.vertexlist = pf.VertexList.Clone(false,false);

            ret.hasTexCoords = pf.TexCoords != null;
            // Colors are used only when the list is non-empty and indexed; color slots are looked
            // up at Math.Abs(index) - 1.
            ret.hasColors = pf.Colors.Count > 0 && pf.Colors.IsIndexed;

            for (int ii = 0; ii < pf.FaceList.Count; ii += 5)
            {
                int tiii = ii / 5;
                int i1 = pf.FaceList[ii];
                int i2 = pf.FaceList[ii + 1];
                int i3 = pf.FaceList[ii + 2];
                int i4 = pf.FaceList[ii + 3];
                // Texture coordinates start at the face number times 8: face 3 (ii = 15) reads
                // entries 24 to 31.
                int ti = tiii * 4*2;

                double t1x = 0;
                double t1y = 0;
                double t2x = 0;
                double t2y = 0;
                double t3x = 0;
                double t3y = 0;
                double t4x = 0;
                double t4y = 0;
                

                double c1r = 0, c1g = 0, c1b = 0;
                double c2r = 0, c2g = 0, c2b = 0;
                double c3r = 0, c3g = 0, c3b = 0;
                double c4r = 0, c4g = 0, c4b = 0;

                if (ret.hasColors)
                {
                    Color cl = pf.Colors.GetAt(Math.Abs(i1) -1, Color.Empty);
                    c1r = cl.R;
                    c1g = cl.G;
                    c1b = cl.B;

                    cl = pf.Colors.GetAt(Math.Abs(i2) - 1, Color.Empty);
                    c2r = cl.R;
                    c2g = cl.G;
                    c2b = cl.B;

                    cl = pf.Colors.GetAt(Math.Abs(i3) - 1, Color.Empty);
                    c3r = cl.R;
                    c3g = cl.G;
                    c3b = cl.B;

                    cl = pf.Colors.GetAt(Math.Abs(i4) - 1, Color.Empty);
                    c4r = cl.R;
                    c4g = cl.G;
                    c4b = cl.B;
                }

                if (pf.TexCoords != null)
                {
                    t1x = pf.TexCoords[ti++];
                    t1y = pf.TexCoords[ti++];
                    t2x = pf.TexCoords[ti++];
                    t2y = pf.TexCoords[ti++];
                    t3x = pf.TexCoords[ti++];
                    t3y = pf.TexCoords[ti++];
                    t4x = pf.TexCoords[ti++];
                    t4y = pf.TexCoords[ti++];
                }

                int col = pf.FaceList[ii + 4];

                // A repeat of corners 1 and 2, 3 and 4, or 4 and 1 gives one triangle from the
                // three distinct corners, carrying their texture and color values.
                if (Math.Abs(i1) == Math.Abs(i2))
                            ret.triangles.AddItem(new triangle() { owner = ret, i1 = i2, i2 = i3, i3 = i4
                            , t1x = t2x, t1y = t2y, t2x = t3x, t2y = t3y, t3x = t4x, t3y = t4y, colorindex = col,
                            c1r = c2r, c1g = c2g, c1b = c2b, c2r = c3r, c2g = c3g, c2b =c3b, c3r = c4r, c3g = c4g, c3b = c4b});
                else if (Math.Abs(i3) == Math.Abs(i4))
                        ret.triangles.AddItem(new triangle() { owner = ret, i1 = i1, i2 = i2, i3 = i4, 
                            t1x = t1x, t1y = t1y, t2x = t2x, t2y = t2y, t3x = t4x, t3y = t4y ,colorindex = col, 
                            c1r = c1r, c1g = c1g, c1b = c1b, c2r = c2r, c2g = c2g, c2b = c2b, c3r = c4r, c3g = c4g, c3b = c4b});
                else if (Math.Abs(i4) == Math.Abs(i1))
                        ret.triangles.AddItem(new triangle() { owner = ret, i1 = i1, i2 = i2, i3 = i3
                            , t1x = t1x, t1y = t1y, t2x = t2x, t2y = t2y, t3x = t3x, t3y = t3y, colorindex = col,
                            c1r = c1r, c1g = c1g, c1b = c1b, c2r = c2r, c2g = c2g, c2b = c2b, c3r = c3r, c3g = c3g, c3b = c3b });
                else
                {
                    // The quad (1,2,3,4) becomes (1,2,-3) and (3,4,-1). The negative third index
                    // flags the edge that starts at that corner, which in both triangles is the
                    // diagonal between corners 1 and 3.
                    ret.triangles.AddItem(new triangle() { owner = ret, i1 = i1, i2 = i2, i3 = Math.Abs(i3) * -1
                            , t1x = t1x, t1y = t1y, t2x = t2x, t2y = t2y, t3x = t3x, t3y = t3y, colorindex = col,
                            c1r = c1r, c1g = c1g, c1b = c1b, c2r = c2r, c2g = c2g, c2b = c2b, c3r = c3r, c3g = c3g, c3b = c3b});
                    ret.triangles.AddItem(new triangle() { owner = ret, i1 = i3, i2 = i4, i3 = Math.Abs(i1) * -1
                            , t1x = t3x, t1y = t3y, t2x = t4x, t2y = t4y, t3x = t1x, t3y = t1y, colorindex = col,
                            c1r = c3r, c1g = c3g, c1b = c3b, c2r = c4r, c2g = c4g, c2b = c4b, c3r = c1r, c3g = c1g, c3b = c1b});

                }
            }
             
            return ret;
        }

        /// <summary>
        /// Each triangle is cloned and its owner set to the copy; the vertex list is taken through
        /// gPoints.Clone.
        /// </summary>
        public Pface3pt clone()
        {
            Pface3pt pf = new Pface3pt();
            pf.triangles = new vdArray<triangle>();
            for(int ii=0;ii<this.triangles.Count;ii++)
            {
                triangle tr = this.triangles[ii].clone();
                tr.owner = pf;
                pf.triangles.AddItem(tr);
            }
            pf.vertexlist = this.vertexlist.Clone() as gPoints;
            pf.hasTexCoords = this.hasTexCoords;
            pf.hasColors = this.hasColors;
            return pf;
        }

        /// <summary>
        /// Appends this mesh to a polyface. All vertices are added after the existing ones, and
        /// each triangle that passes UpdateValues becomes a face (i1, i2, i3, i3, colorindex), its
        /// indices shifted by the old vertex count with signs kept: with 50 existing vertices, -2
        /// becomes -52. Corner colors go into the indexed color list at the shifted slot, and the
        /// eight texture values per face repeat the third corner, as the face list does.
        /// </summary>
        public void AddToPolyFace(MiviTro.Render.IPolyface pf, double equality)
        {
            int offset = pf.VertexList.Count;
            foreach(MiviTro.Geometry.gPoint gp in this.vertexlist)
            { 
                pf.VertexList.Add(gp);
            }

            MiviTro.Geometry.DoubleArray texcoords = new DoubleArray();
            // Existing texture coordinates are carried over first, so the new values follow them
            // in face order.
            if (this.hasTexCoords && pf.TexCoords != null)
            {
                texcoords.AddRange(pf.TexCoords);
            }

            if (this.hasColors)
            {
                pf.Colors.IsIndexed = true;
            }

            foreach(triangle tr in this.triangles)
            {
                if (tr.UpdateValues(equality))
                {
                    int tr1 = tr.i1 + (tr.i1 < 0 ? -offset : offset);
                    int tr2 = tr.i2 + (tr.i2 < 0 ? -offset : offset);
                    int tr3 = tr.i3 + (tr.i3 < 0 ? -offset : offset);

                    pf.FaceList.AddItem(tr1);
                    pf.FaceList.AddItem(tr2);
                    pf.FaceList.AddItem(tr3);
                    pf.FaceList.AddItem(tr3);
                    pf.FaceList.AddItem(tr.colorindex);

                    if (this.hasColors)
                    {
                        pf.Colors.SetAt(Math.Abs(tr1) - 1, Color.FromArgb((int)tr.c1r, (int)tr.c1g, (int)tr.c1b));
                        pf.Colors.SetAt(Math.Abs(tr2) - 1, Color.FromArgb((int)tr.c2r, (int)tr.c2g, (int)tr.c2b));
                        pf.Colors.SetAt(Math.Abs(tr3) - 1, Color.FromArgb((int)tr.c3r, (int)tr.c3g, (int)tr.c3b));
                    }
                    if (this.hasTexCoords)
                    { 
                        texcoords.Add(tr.t1x);
                        texcoords.Add(tr.t1y);
                        texcoords.Add(tr.t2x);
                        texcoords.Add(tr.t2y);
                        texcoords.Add(tr.t3x);
                        texcoords.Add(tr.t3y);
                        texcoords.Add(tr.t3x);
                        texcoords.Add(tr.t3y);
                    }
                }
            }
            // The polyface's texture array is replaced by the combined list only when this mesh
            // has texture coordinates.
            if (this.hasTexCoords)
            {
                pf.TexCoords = texcoords;
            }
        }

        /// <summary>
        /// Drops triangles flagged deleted; the vertex list is left as it is, so vertices no
        /// triangle uses remain.
        /// </summary>
        public void clearDeleted()
        {
            vdArray<triangle> newItems = new vdArray<triangle>();
            for (int ii = 0; ii < this.triangles.Count; ii++)
            {
                triangle tr = this.triangles[ii];
                if (!tr.deleted)
                    newItems.AddItem(tr);
            }
            this.triangles = newItems;
        }

        /// <summary>
        /// Rebuilds the mesh from the triangles that pass UpdateValues. Each corner point is looked
        /// up in the new vertex list within equality and added only when not found, and each clone
        /// gets the 1-based position with its old sign. Example: a first triangle yields vertices
        /// 1, 2 and 3; a second triangle sharing the first one's second corner gets index 2 for it
        /// (FindItem returns 1, plus 1). Vertices used by no kept triangle disappear.
        /// </summary>
        public void clear(double equality)
        {
            if (this.hasColors)
                return;

            int ii;
            vdArray<triangle> newItems = new vdArray<triangle>();
            gPoints newVertices = new gPoints();

            for (int i = 0; i < this.triangles.Count; i++)
            {
                triangle tr = this.triangles[i];

                if (tr.UpdateValues(equality))
                {
                    triangle newtr = tr.clone();
                    newtr.owner = this;
                    newItems.AddItem(newtr);


                    ii = newVertices.FindItem(tr.p1, equality);
                    if (ii == -1)
                    {
                        newVertices.Add(tr.p1);
                        newtr.i1 = newVertices.Count * (tr.i1 < 0 ? -1 : 1);
                    }
                    else
                        newtr.i1 = (ii + 1) * (tr.i1 < 0 ? -1 : 1);

                    ii = newVertices.FindItem(tr.p2, equality);
                    if (ii == -1)
                    {
                        newVertices.Add(tr.p2);
                        newtr.i2 = newVertices.Count * (tr.i2 < 0 ? -1 : 1);
                    }
                    else
                        newtr.i2 = (ii + 1) * (tr.i2 < 0 ? -1 : 1);

                    ii = newVertices.FindItem(tr.p3, equality);
                    if (ii == -1)
                    {
                        newVertices.Add(tr.p3);
                        newtr.i3 = newVertices.Count * (tr.i3 < 0 ? -1 : 1);
                    }
                    else
                        newtr.i3 = (ii + 1) * (tr.i3 < 0 ? -1 : 1);
                }
            }

            this.triangles = newItems;
            this.vertexlist = newVertices;
        }


        /// <summary>
        /// Appends with's vertex list once, at the first of its triangles that passes UpdateValues,
        /// and adds clones of those triangles with indices moved by this mesh's old vertex count,
        /// sign kept: with 30 old vertices, -4 becomes -34. If none pass, nothing is added.
        /// </summary>
        public void merge(Pface3pt with, double equality)
        {
            int nitems = this.vertexlist.Count;
            bool vertexadded = true;
            for (int ii = 0; ii < with.triangles.Count; ii++)
            {
                triangle wtr = with.triangles[ii];
                if (wtr.UpdateValues(equality))
                {
                    if (vertexadded)
                    {
                        this.vertexlist.AddRange(with.vertexlist);
                        vertexadded = false;
                    }
                    triangle newtr = wtr.clone();
                    newtr.i1 += newtr.i1 < 0 ? -nitems : nitems;
                    newtr.i2 += newtr.i2 < 0 ? -nitems : nitems;
                    newtr.i3 += newtr.i3 < 0 ? -nitems : nitems;
                    newtr.owner = this;
                    this.triangles.AddItem(newtr);
                }
            }
        }

        /// <summary>
        /// Intersects every pair of triangles whose bounding boxes overlap within equality and
        /// joins the deduplicated segments into curves; the work grows with the product of the two
        /// triangle counts.
        /// </summary>
        public vdArray<gPoints> intersectwith(Pface3pt with, MiviTro.Professional.Utilities.ProgressMeter progress, double equality)
        {
            if (progress != null && !progress.IsEmpty)
                progress = null;

            linesegments ret = new linesegments();

            if (progress != null)
                progress.start("Intersection polyfaces", with.triangles.Count);

            for (int ii = 0; ii < with.triangles.Count; ii++)
            {
                if (progress != null)
                    progress.Progress();

                triangle wtr = with.triangles[ii];

                if (!wtr.UpdateValues(equality))
                    continue;

                int ttcount = this.triangles.Count;
                for (int jj = 0; jj < ttcount; jj++)
                {
                    triangle tr = this.triangles[jj];

                    if (!tr.UpdateValues(equality))
                        continue;

                    if (!ClippingOperations.BoxIntersect(equality, wtr.BBox, tr.BBox))
                        continue;

                    gPoint pt1 = null;
                    gPoint pt2 = null;
                    if (tr.intersectwith(wtr, equality, out pt1, out pt2))
                    {
                        ret.AddUnique(new linesegment(pt1, pt2), equality);
                    }

                }
            }
            if (progress != null)
                progress.stop();
            
            return ret.getJoinCurves(equality);
        }

        /// <summary>
        /// Estimates the enclosed volume by stacking slabs. The mesh is turned so the chosen axis
        /// becomes local z, sections are taken with GetSlicedPolygons at steps of precision from
        /// the box minimum, and each section's area times its slab thickness is added. With
        /// CalculateCenter, section centroids raised by half a slab and weighted by slab volume
        /// give the center, mapped back to world coordinates. Returns false, with Volume 0, when
        /// the box has no extent along the axis.
        /// </summary>
        public bool Volume( double precision,double equality,
            int sectionvector, 
            MiviTro.Professional.Utilities.ProgressMeter progress,
            out double Volume,
            bool CalculateCenter, out MiviTro.Geometry.gPoint CenterOfVolume)
        {
            Volume = 0.0;
            CenterOfVolume = new MiviTro.Geometry.gPoint();

            MiviTro.Geometry.Box b = this.vertexlist.GetBox();
            double l = b.Thickness;
            MiviTro.Geometry.gPoint p0 = b.Min;
            MiviTro.Geometry.Vector direction = new Vector(0, 0, 1);

            // sectionvector 1 samples along y (Height), 2 along x (Width) and 3 along z
            // (Thickness); any other value picks one from the box sizes. Example: Width 10, Height
            // 5 and Thickness 8 give Height < Width with Thickness >= Height, so 2 (x).
            if (sectionvector > 3 || sectionvector < 1)
            {
                if (b.Height < b.Width)
                {
                    if (b.Thickness < b.Height)
                        sectionvector = 3;
                    else
                        sectionvector = 2;
                }
                else
                {
                    if (b.Width < b.Thickness)
                        sectionvector = 1;
                    else
                        sectionvector = 3;
                }
            }
            if (sectionvector == 1)
            {
                l = b.Height;
                direction = new Vector(0, 1, 0);
            }
            else if (sectionvector == 2)
            {
                l = b.Width;
                direction = new Vector(1, 0, 0);
            }
            else if (sectionvector == 3)
            {
                l = b.Thickness;
                direction = new Vector(0, 0, 1);
            }
            if (ClippingOperations.IsEqual(l, 0.0, equality))
                return false;

            // A zero precision means 100 slabs over the length.
            if (ClippingOperations.IsEqual(precision, 0.0, equality))
                precision = l / 100;

            double z = 0.0;

            double npseudoprecision = precision;
            double vol = 0;
            double scx = 0, scy = 0, scz = 0;
            if (progress != null && !progress.IsEmpty)
                progress = null;

            if (progress != null)
                progress.start("polyface Volume", (int)(0.5 + l / precision));

            Matrix m = new Matrix();
            m.ApplyWCS2ECS(direction);
            Matrix im = m.GetInvertion();

            // The transformed copy serves as the vertex list during sampling, and the original is
            // put back after the loop.
            gPoints oldv = this.vertexlist;
            this.vertexlist = this.vertexlist.GetTransformCopy(m);
            p0 = m.Transform(p0);
            // Zeroing x and y puts every sample point on the local z axis, which with normal
            // (0,0,1) makes GetSlicedPolygons use its horizontal-plane routine.
            p0.x = 0;
            p0.y = 0;


            direction = new Vector(0, 0, 1);
            int iii = 0;

            do
            {
                iii++;


                if (progress != null)
                    progress.Progress();

                // The last slab is cut short to end at l. Example: l = 10 and precision 3 sample
                // at z = 0, 3 and 6 with thickness 3, then at 9 with thickness 1, and stop at z =
                // 10.
                if (z + npseudoprecision > l)
                    npseudoprecision = l - z;
                gPoint point = p0 + (gPoint)(direction * z);

                vdArray<gPoints> parray = this.GetSlicedPolygons(point, direction, null, equality);
                foreach (gPoints p in parray ?? new vdArray<gPoints>())
                {
                    // The area's sign is dropped for the volume, but the signed area is what goes
                    // to Centroid.
                    double areacalc = p.Area();
                    vol = Math.Abs(areacalc) * npseudoprecision;
                    Volume = Volume + vol;

                    if (CalculateCenter)
                    {
                        gPoint c = ClippingOperations.Centroid(p, areacalc, equality);
                        if (c != null)
                        {
                            c.z += npseudoprecision * 0.5;

                            scx += c.x*vol;
                            scy+=c.y*vol;
                            scz+=c.z*vol;
                        }
                    }

                }
                if (z + npseudoprecision > l)
                    npseudoprecision = l - z;
                // A remaining slab of zero thickness ends the loop.
                if (MiviTro.Geometry.Globals.AreEqual(npseudoprecision, 0.0, equality))
                    break;
                z += npseudoprecision;
            } while (!MiviTro.Geometry.Globals.AreEqual(z, l, equality) && z < l);

            if (progress != null)
                progress.stop();

            if (CalculateCenter)
            {
                CenterOfVolume = new gPoint(scx / Volume, scy / Volume, scz / Volume);
                CenterOfVolume = im.Transform(CenterOfVolume);
            }
            
            this.vertexlist = oldv;
           
            return true;
        }



        /// <summary>
        /// Adds one triangle from another mesh by appending its three corner points as new
        /// vertices, without looking for existing ones. The clone gets the next three 1-based
        /// indices with the old signs: with 7 vertices, (-a, b, c) becomes (-8, 9, 10).
        /// </summary>
        internal void merge(triangle wtr, double equality)
        {
            int nitems = this.vertexlist.Count;
            
            this.vertexlist.Add(new gPoint(wtr.p1));
            this.vertexlist.Add(new gPoint(wtr.p2));
            this.vertexlist.Add(new gPoint(wtr.p3));
            
            triangle newtr = wtr.clone();
            
            newtr.owner = this;

            nitems++;
            newtr.i1 = nitems * (wtr.i1 < 0 ? -1 :1);
            nitems++;
            newtr.i2 = nitems * (wtr.i2 < 0 ? -1 : 1);
            nitems++;
            newtr.i3 = nitems * (wtr.i3 < 0 ? -1 : 1);

            this.triangles.AddItem(newtr);
        }
        public enum clipPointFlag
        {
            OnSide = 0,
            InSide = 1,
            OutSide = 2
        }
        /// <summary>
        /// Places a point against the closed mesh by casting a ray both ways along normal. Hits
        /// ahead (positives) and behind (negatives) are counted apart, distances equal within
        /// equality count once, and only the parity matters. Any hit at zero distance means OnSide
        /// with offset 0; no hits, or an even count on both sides, means OutSide; anything else is
        /// InSide. nearestOffset is the nearest hit distance, negative when that hit lies behind,
        /// or double.MaxValue when there is no hit.
        /// </summary>
        public clipPointFlag clipPoint(gPoint pt, Vector normal, double equality, out double nearestOffset)
        {
            ClippingOperations.Rayintersections ris = ClippingOperations.GetRayIntersections(triangles, pt, normal, equality, false);
            int os = 0;
            int ns = 0;

            double prev = 0;

            // Sorting puts equal distances next to each other; hits at 2.0, 2.0 and 5.0 count as 2
            // distinct crossings, parity 0.
            ris.positives.Sort();
            for (int ii = 0; ii < ris.positives.Count; ii++)
            {
                double x = (double)ris.positives[ii];
                if (ii == 0)
                {
                    prev = x;
                    os++;
                    continue;
                }
                if (!ClippingOperations.IsEqual(prev, x, equality))
                {
                    prev = x;
                    os++;
                }
            }
            os = os % 2;

            ris.negatives.Sort();
            // Negatives are walked from the largest, the one nearest the point, so the same merge
            // rule applies in reverse.
            for (int ii = ris.negatives.Count - 1; ii >= 0; ii--)
            {
                double x = (double)ris.negatives[ii];
                if (ii == ris.negatives.Count - 1)
                {
                    prev = x;
                    ns++;
                    continue;
                }
                if (!ClippingOperations.IsEqual(prev, x, equality))
                {
                    prev = x;
                    ns++;
                }
            }
            ns = ns % 2;
            
            int zeroes = ris.zeroes;
            double d1 = double.MaxValue;
            double d2 = double.MaxValue;
            if (ris.positives.Count > 0)
                d1 = Math.Abs((double)ris.positives[0]);
            if (ris.negatives.Count > 0)
                d2 = Math.Abs((double)ris.negatives[ris.negatives.Count - 1]);
            if (zeroes > 0)
            {
                nearestOffset = 0;
                return clipPointFlag.OnSide;
            }

            if (ris.positives.Count == 0 && ris.negatives.Count == 0)
            {
                nearestOffset = double.MaxValue;
                return clipPointFlag.OutSide;
            }
            if (os == 0 && ns == 0)
            {
                if (d1 < d2)
                    nearestOffset = d1;
                else
                    nearestOffset = -d2;

                return clipPointFlag.OutSide;
            }
            if (d1 < d2)
                nearestOffset = d1;
            else
                nearestOffset = -d2;

            return clipPointFlag.InSide;
        }
        
        /// <summary>
        /// The ray follows the triangle's own normal.
        /// </summary>
        internal int isTriangleInside(triangle tr, int step, BooleanOperation operation, double equality)
        {
            return isTriangleInside(tr, tr.normal, step, operation, equality);
        }

        /// <summary>
        /// Places a triangle against this mesh with a ray from its midpoint along tr.normal,
        /// counting distinct hits per side as clipPoint does. Returns 0 when one side is odd and
        /// the other even; otherwise 2 when a hit lies at zero distance, 1 when both sides are odd,
        /// and 0 when both are even. Combine maps these codes to keep or delete.
        /// </summary>
        public int isTriangleInside(triangle tr, MiviTro.Geometry.Vector Normal, int step, BooleanOperation operation, double equality)
        {
	        ClippingOperations.Rayintersections ris = ClippingOperations.GetRayIntersections(triangles, tr.Mid, tr.normal, equality, true);
            //if negative surface clicked it doesnt work so we choose a samller triangle and check that for continue 
            if (ris.status == 2)
            {
                // Up to three retries from points halfway between the midpoint and each corner,
                // the third with false as the last argument; the first result whose status is not
                // 2 is used, and failing that the last one.
                for (int i = 0; i < 3; i++)
                {
                    gPoint p = null;
                    bool pos = true;
                    if (i == 0)
                        p = gPoint.MidPoint(tr.Mid, tr.p1);
                    if (i == 1)
                        p = gPoint.MidPoint(tr.Mid, tr.p2);
                    if (i == 2)
                    {
                        p = gPoint.MidPoint(tr.Mid, tr.p3);
                        pos = false;
                    }

                    ris = ClippingOperations.GetRayIntersections(triangles, p, tr.normal, equality, pos);
                    if (ris.status != 2)
                        break;

                }
            }
            int os = 0;
            int ns = 0;
            double prev = 0;
            ris.positives.Sort();
            for (int ii = 0; ii < ris.positives.Count; ii++)
            {
                double x = (double)ris.positives[ii];
                if (ii == 0)
                {
                    prev = x;
                    os++;
                    continue;
                }
                if (!ClippingOperations.IsEqual(prev, x, equality))
                {
                    prev = x;
                    os++;
                }
            }
            os = os % 2;

            ris.negatives.Sort();
            for (int ii = ris.negatives.Count - 1; ii >= 0; ii--)
            {
                double x = (double)ris.negatives[ii];
                if (ii == ris.negatives.Count - 1)
                {
                    prev = x;
                    ns++;
                    continue;
                }
                if (!ClippingOperations.IsEqual(prev, x, equality))
                {
                    prev = x;
                    ns++;
                }
            }
            ns = ns % 2;

            bool zeroes = ris.zeroes > 0;
  
            if (os == 1 && ns == 0)
                return 0;
            if (os == 0 && ns == 1)
                return 0;
            if (zeroes)
                return 2;
            if (os == 1 && ns == 1)
                return 1;
            return 0;
        }


        /// <summary>
        /// Cuts this mesh's triangles along each valid triangle of with, one with-triangle per
        /// pass. Each pass opens the pending lists, splits the triangles that existed when it began
        /// through Evaluate_For (which takes ClippingOperations.UseParallelFor), and then appends
        /// the new pieces, so later passes also cut pieces made earlier. Progress advances for
        /// every triangle of with, skipped ones included.
        /// </summary>
        public void Split(Pface3pt with, MiviTro.Professional.Utilities.ProgressMeter progress, double equality, bool newEdgesVisibility)
        {
            SplitTrianglesId id = new SplitTrianglesId(this, with, equality, newEdgesVisibility);
            for (int ii = 0; ii < with.triangles.Count; ii++)
            {
                if (progress != null)
                    progress.Progress();

                triangle wtr = with.triangles[ii];

                if (!wtr.UpdateValues(equality))
                    continue;


                id.SetWithTriangle(wtr);

                this.SetNewAddCollections(true);
                id.Evaluate_For(ClippingOperations.UseParallelFor);
                this.SetNewAddCollections(false);
            }
        }
        /// <summary>
        /// Work item for one Split pass: item ii splits triangle ii of this mesh by the current
        /// with-triangle.
        /// </summary>
        internal class SplitTrianglesId : MiviTro.Advanced.Render.ObjectForId
        {
            private double equality;
            private bool newEdgesVisibility;
            private triangle wtr;
            private Pface3pt thispface;
           private int nitems;
            public  void SetWithTriangle(triangle _wtr)
            {
                // The item count is fixed here, before the pass, so pieces added to the pending
                // lists during the pass are not visited by it.
                this.nitems = this.thispface.triangles.Count;
                this.wtr = _wtr;
            }
            public SplitTrianglesId(Pface3pt _thispface, Pface3pt withpface, double _equality, bool _newEdgesVisibility)
                : base()
            {
                
                this.thispface = _thispface;
                nitems = this.thispface.triangles.Count;             
                this.equality = _equality;
                this.newEdgesVisibility = _newEdgesVisibility;
            }
            public override int NItems
            {
                get { return nitems; }
            }

            public override MiviTro.Advanced.Render.ObjectForIdResult Evaluate(int ii)
            {
                this.thispface.triangles[ii].Split(this.wtr, equality, newEdgesVisibility);
                return MiviTro.Advanced.Render.ObjectForIdResult.Successed;
            }
        }
        /// <summary>
        /// Where Slice puts the cap built from the cut: nowhere, into the kept mesh, or into a
        /// separate mesh returned at index 2.
        /// </summary>
        public enum SildeCoverFacesFlag
        { 
            none = 0,
            addtothis = 1,
            addtonew = 2
        }
    }
}
