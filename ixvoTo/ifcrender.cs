/*
 * Exports a drawing to an IFC model by acting as a render target: the overridden draw calls do not
 * produce pixels but record geometry and turn it into GeometryGym IFC objects. Each primitive call
 * finds a bucket (ifcstyleprops) for the current pen style and layer in the dictionary on top of
 * stylesdict_stack, and adds its points together with the current matrix. StartRepresentation
 * pushes a new level. EndRepresentation pops that level, converts every bucket into styled,
 * layered representation items and wraps them in one product shape. Each block is converted once
 * into an IfcRepresentationMap and then placed as IfcMappedItem instances. Textures are cached per
 * image so each one is written once.
 */
using System;
using System.Collections.Generic;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using System.Drawing;
using System.Drawing.Imaging;
using GeometryGym.Ifc;

namespace ixvoTo
{
    /// <summary>
    /// Render subclass that collects geometry instead of rasterising it. StartDraw and EndDraw must
    /// bracket drawing, because StartDraw swaps in the export curve resolution and EndDraw restores
    /// the saved value.
    /// </summary>
    class ifcrender : vdRender
    {

		/// <summary>
		/// Source document, used in the constructor to copy the active render's settings; it is
		/// cleared in Dispose.
		/// </summary>
		internal ixvoToDocument m_vdifcdoc; 
		/// <summary>
		/// Target IFC database; every created entity that takes a database is attached to it.
		/// </summary>
		DatabaseIfc m_ifcdb;

		#region statics
		/// <summary>
		/// Draws a collection of figures through the given render and returns the render's draw
		/// status. It is used to replay a block's entities into a fresh representation level when a
		/// block is first met.
		/// </summary>
		public static MiviTro.Render.vdRender.DrawStatus DrawEntities(vdEntities entities, vdRender render)
		{
			// A progress meter is used only when the render allows one; otherwise pmeter stays
			// null and every meter call below is skipped.
			bool useMeter = render.CanUseProgressMeter;
			ProgressMeter pmeter = null;
			if (useMeter)
			{
				pmeter = render.GlobalProperties.MeterProgress;
			}

			int count = entities.Count;
			System.Collections.IEnumerable ens = entities;
			bool shouldbackwards = false;

			//sort by zorder
			if (render.IsBlendingOn && (!render.IsCreatingList))
			{
				// When blending is on and no display list is being built, figures are reordered by
				// z-order, and each figure is then drawn in two passes.
				ens = vdEntities.getSortedZorder(render,entities.ArrayItems);
				shouldbackwards = true;
			}

			// The meter runs over the unsorted count, so it advances once per enumerated figure.
			if (pmeter!=null) pmeter.start("Drawing Entities", count);

			foreach(vdFigure fig in ens)
			{
				if (pmeter!=null) pmeter.Progress();
				// Drawing stops early as soon as the render reports pending messages, so a partial
				// set of figures may be exported.
				if (!render.IsMessageQueEmpty()) break;
					
				if ((fig!=null))
				{
					// For this renderer IsBoundaryClip always returns true, so only the visibility
					// test filters figures here.
					if ((fig.IsVisible()) && (render.IsBoundaryClip(fig.BoundingBox)))
					{
						if (shouldbackwards) //apply sorting zorder...
						{
							// First pass in blend mode, then a second normal pass; the blend flag
							// is reset before the second draw so later figures start in normal
							// mode.
							render.SetBlendDrawMode(true);
							fig.Draw(render);
							render.SetBlendDrawMode(false);
							fig.Draw(render);
						}
						else
						{
							fig.Draw(render);
						}
						
							
					}

				}
				
			}
			
			if (pmeter!=null) pmeter.stop();

			// Returns whatever status the render accumulated, not a value computed in this loop.
			return render.StatusDraw;
		}
		#endregion 


        #region "Private class"

        //class for polylines
        class extrudedpline
        {
            /// <summary>
            /// Local (untransformed) outline, the matrix to place it and the extrusion depth along
            /// the local Z axis; exported as an extruded area solid.
            /// </summary>
            public Matrix m;
            public gPoints pts;
            public double thickness;
        }

        /// <summary>
        /// Filled polygon whose points are kept in local coordinates and transformed by m only at
        /// export time.
        /// </summary>
        class solidpolygon
        {
            public Matrix m;
            public gPoints pts;
        }

        /// <summary>
        /// Polyface captured as given by the draw call. facelist holds 5 integers per face, of
        /// which the first four are 1-based vertex indices that may be negative; texcoords, when
        /// present, holds 8 doubles (four u,v pairs) per face.
        /// </summary>
        class polyface
        {
            public Matrix m;
            public gPoints vertexlist;
            public Int32Array facelist;
            public  DoubleArray texcoords;
        }

        /// <summary>
        /// Open polyline kept in local coordinates with the matrix that was current when it was
        /// drawn.
        /// </summary>
        class pline
        {
            public Matrix m;
            public gPoints pts;
        }


        /// <summary>
        /// Bucket of geometry drawn with one pen style and layer combination inside one
        /// representation level. When representation is set at construction (block instances), that
        /// list is returned as is and the geometry lists are not converted.
        /// </summary>
        class ifcstyleprops
        {
            public vdArray<extrudedpline> extrudedplines = new vdArray<extrudedpline>();
            public vdArray<solidpolygon> solidpolygons = new vdArray<solidpolygon>();
            public vdArray<polyface> polyfaces = new vdArray<polyface>();
            /// <summary>
            /// Holds triangles already in world coordinates (DrawFace4 transforms before storing),
            /// unlike the other lists, which store a matrix beside local points.
            /// </summary>
            public vdArray<gPoints> faces = new vdArray<gPoints>();  //save the faces as 3 points per face
            public List<IfcRepresentationItem> representation;
            public vdArray<pline> plines = new vdArray<pline>();

            public ifcstyleprops(DatabaseIfc db, IgrLayer layer, vdGdiPenStyle pstyle, List<IfcRepresentationItem> _representation)
            {
                m_ifcdb = db;
                vdlayer = layer;
                penstyle = pstyle;
                representation = _representation;
            }

            /// <summary>
            /// Falls back to "default" when the bucket has no layer, matching the naming used for
            /// block instances.
            /// </summary>
            private string LayerName
            {
                get
                {
                    if (vdlayer != null) return vdlayer.Name;
                    return "default";
                }
            }

            /// <summary>
            /// Converts the pen's 0..255 alpha to an IFC transparency in 0..1: alpha 255 gives 0
            /// (opaque), alpha 0 gives 1, alpha 128 gives about 0.498. With no pen style the result
            /// is 0.
            /// </summary>
            public double Transparency
            {
                get
                {
                    if (penstyle != null)
                        return (1 - penstyle.AlphaBlending / 255.0);
                    return 0;
                }
            }
            private DatabaseIfc m_ifcdb;

            /// <summary>
            /// Surface colour for the bucket: the pen colour, or the palette foreground when no pen
            /// style was captured.
            /// </summary>
            public Color color(vdRender render)
            {
                if (penstyle != null)
                    return (penstyle.color);
                return (render.Palette.Forground);
            }

            private IgrLayer vdlayer;
            private vdGdiPenStyle penstyle;

            /// <summary>
            /// Returns the bucket for the renderer's current pen style and layer on the current
            /// representation level, creating and registering it on first use. The key is pen hash
            /// * 17 + layer hash, or the pen hash alone without a layer, so equal hash values share
            /// one bucket. It needs a level already pushed by StartRepresentation, because it peeks
            /// stylesdict_stack.
            /// </summary>
            public static ifcstyleprops getcurrentkey(ifcrender render)
            {

                IgrLayer layer_s = render.getCurrentLayer();
                
                int val = render.PenStyle.GetHashCode();
                if (layer_s != null)
                    val = val * 17 + layer_s.GetHashCode();

                Dictionary<int,ifcstyleprops> currdict = render.stylesdict_stack.Peek();

                if (currdict.ContainsKey(val))
                {
                    return currdict[val];
                }

                
                ifcstyleprops pprops = new ifcstyleprops(render.m_ifcdb, layer_s, render.PenStyle, null);
                currdict.Add(val, pprops);
                return pprops;
            }


           

            /// <summary>
            /// Turns each recorded thick polyline into an IfcExtrudedAreaSolid. The closed profile
            /// is built from the local points, and the matrix becomes the solid's placement, so the
            /// extrusion runs along the placed local Z for pl.thickness. Any exception ends the
            /// loop silently, keeping the solids already added to ritems.
            /// </summary>
            private void get_extrudedplines(List<IfcRepresentationItem> ritems, ifcrender ifcrend)
            {
                if (extrudedplines.Count == 0) return;

                try
                {
                for (int i = 0; i < extrudedplines.Count; i++)
                {
                    extrudedpline pl = extrudedplines[i];
                    var pts = new List<Tuple<double, double, double>>();

                    for (int j = 0; j < pl.pts.Count; j++)
                    {
                        gPoint pt = pl.pts[j];
                        pts.Add(Tuple.Create(pt.x, pt.y, pt.z));

                    }

                    // Points go in untransformed; the transform is applied only through the
                    // placement built below.
                    IfcPolyline polyline = new IfcPolyline(m_ifcdb, pts);
                        

                    IfcArbitraryClosedProfileDef profile = new IfcArbitraryClosedProfileDef();
                        m_ifcdb.appendObject( profile);
                    {
                            profile.OuterCurve = polyline;
                    }

                    IfcAxis2Placement3D placement = UtilsForSave.getMatrixAxisPlacement3D(pl.m, m_ifcdb);

                    IfcExtrudedAreaSolid solid = new IfcExtrudedAreaSolid();
                        m_ifcdb.appendObject(solid);
                    {
                            solid.Depth = pl.thickness;
                            solid.ExtrudedDirection = new IfcDirection(m_ifcdb, 0, 0, 1);
                            solid.Position = placement;
                            solid.SweptArea = profile;
                    }

                    ritems.Add(solid);

                }
                }
                catch
                {
                }

            }

            /// <summary>
            /// Each solid polygon becomes a faceted brep with a single face whose loop is the
            /// polygon's points transformed to world coordinates. An exception stops the conversion
            /// and keeps the items already added.
            /// </summary>
            private void get_solidpolygon(List<IfcRepresentationItem> ritems, ifcrender ifcrend)
            {
                if (solidpolygons.Count == 0) return;

                try
                {
                    for (int i = 0; i < solidpolygons.Count; i++)
                    {
                        solidpolygon pl = solidpolygons[i];

                        List<IfcCartesianPoint> pts = new List<IfcCartesianPoint>();

                        for (int j = 0; j < pl.pts.Count; j++)
                        {
                            gPoint pt = pl.m.Transform(pl.pts[j]);
                            IfcCartesianPoint ifc_p = new IfcCartesianPoint(m_ifcdb, pt.x, pt.y, pt.z) ;
                            pts.Add(ifc_p);
                        }

                        IfcFace face = new IfcFace(new IfcFaceOuterBound(new IfcPolyloop(pts), true));
                        List<IfcFace> faces = new List<IfcFace>() { face };
                        IfcFacetedBrep sphere = new IfcFacetedBrep(new IfcClosedShell(faces));
                        ritems.Add(sphere);


                    }
                }
                catch
                {
                }

            }


            /// <summary>
            /// Each recorded polyline becomes one IfcPolyline over its world-transformed points;
            /// the result is curve geometry, not a surface.
            /// </summary>
            private void get_plines(List<IfcRepresentationItem> ritems, ifcrender ifcrend)
            {
                if (plines.Count == 0) return;

                try
                {
                    for (int i = 0; i < plines.Count; i++)
                    {
                        pline pl = plines[i];

                        List<IfcCartesianPoint> pts = new List<IfcCartesianPoint>();

                        for (int j = 0; j < pl.pts.Count; j++)
                        {
                            gPoint pt = pl.m.Transform(pl.pts[j]);
                            IfcCartesianPoint ifc_p = new IfcCartesianPoint(m_ifcdb, pt.x, pt.y, pt.z) ;
                            pts.Add(ifc_p);
                        }

                        IfcPolyline polyline = new IfcPolyline(pts);
                        ritems.Add(polyline);


                    }
                }
                catch
                {
                }

            }


            /// <summary>
            /// Converts the stored triangles in chunks of at most maxdupface (100) faces per IFC
            /// item, either as faceted breps or as triangulated face sets depending on the export
            /// setting. The single pass of the inner for loop takes every face and drives
            /// numfaces_to_process to zero, so each do loop runs once. Example: 250 triangles give
            /// items of 100, 100 and 50 faces.
            /// </summary>
            private void get_faces(List<IfcRepresentationItem> ritems, ifcrender ifcrend)
            {
                if (faces.Count == 0) return;

                try
                {
                    int maxdupface = 100;
                    int numfaces_to_process = faces.Count;


                    if (ifcrend.mexportprops.IFCPolyFaceType == IFCPolyFaceTypeEnum.IfcFacetedBrep)
                    {
                        do
                        {
                            List<IfcFace> resfaces = new List<IfcFace>();
                            // The start index is faces.Count minus the faces still pending, which
                            // is 0 on entry.
                            for (int i = faces.Count - numfaces_to_process; i < faces.Count; i++)
                            {
                                gPoints pl = faces[i];

                                List<IfcCartesianPoint> pts = new List<IfcCartesianPoint>();


                                for (int j = 0; j < pl.Count; j++)
                                {
                                    pts.Add(new IfcCartesianPoint(m_ifcdb, pl[j].x, pl[j].y, pl[j].z));
                                }


                                resfaces.Add(new IfcFace(new IfcFaceOuterBound(new IfcPolyloop(pts), true)));
                                numfaces_to_process--;
                                if (resfaces.Count >= maxdupface)
                                {
                                    // A full chunk is flushed as its own brep, and a new list
                                    // starts for the next faces.
                                    ritems.Add(new IfcFacetedBrep(new IfcClosedShell(resfaces)));
                                    resfaces = new List<IfcFace>();
                                }

                            }

                            // Flushes the last partial chunk; with an exact multiple of 100 faces
                            // the list is empty and nothing more is added.
                            if (resfaces.Count > 0)
                            {
                                ritems.Add(new IfcFacetedBrep(new IfcClosedShell(resfaces)));
                            }
                        }
                        while (numfaces_to_process > 0);
                    }
                    else
                    {

                        do
                        {
                            List<Tuple<double, double, double>> pts = new List<Tuple<double, double, double>>();

                            List<Tuple<int, int, int>> faceres = new List<Tuple<int, int, int>>();

                            // ind counts the faces already flushed, so point indices restart at 1
                            // in each new triangulated set.
                            int ind = 0;

                            for (int i = faces.Count - numfaces_to_process; i < faces.Count; i++)
                            {
                                gPoints pl = faces[i];

                                for (int j = 0; j < 3; j++)
                                {


                                    pts.Add(Tuple.Create(pl[j].x, pl[j].y, pl[j].z));


                                }

                                // IFC point indices are 1-based and each triangle adds its own
                                // three points. Example: face i=101 after one flush (ind=100)
                                // gives (4,5,6), i.e. the second triangle of the new set.
                                faceres.Add(Tuple.Create(((i - ind) * 3) + 1, ((i - ind) * 3) + 2, ((i - ind) * 3) + 3));
                                numfaces_to_process--;
                                if (faceres.Count >= maxdupface)
                                {
                                    ind += faceres.Count;
                                    ritems.Add(new IfcTriangulatedFaceSet(new IfcCartesianPointList3D(m_ifcdb, pts), true, faceres));
                                    pts = new List<Tuple<double, double, double>>();
                                    faceres = new List<Tuple<int, int, int>>();

                                }


                            }

                            // Flushes the remaining triangles; pts and faceres always grow
                            // together, so checking pts is enough.
                            if (pts.Count > 0)
                            {
                                ritems.Add(new IfcTriangulatedFaceSet(new IfcCartesianPointList3D(m_ifcdb, pts), true, faceres));
                            }

                        }
                        while (numfaces_to_process > 0);
                    }
                }
                catch
                {
                }
            }






            /// <summary>
            /// Converts each recorded polyface, transforming its vertices by the stored matrix.
            /// Faces are read in steps of 5 integers, and the fifth value is not used. A face whose
            /// fourth index equals the third or the first is a triangle, otherwise a quad. An
            /// exception stops the conversion, keeping earlier items.
            /// </summary>
            private void get_polyfaces(List<IfcRepresentationItem> ritems, ifcrender ifcrend)
            {
                if (polyfaces.Count == 0) return;

                try
                {
                     for (int k = 0; k < polyfaces.Count; k++)
                    {
                        polyface pl = polyfaces[k];

                        if (ifcrend.mexportprops.IFCPolyFaceType == IFCPolyFaceTypeEnum.IfcFacetedBrep)
                        {
                            List<IfcFace> resfaces = new List<IfcFace>();
                            List<IfcCartesianPoint> vert = new List<IfcCartesianPoint>();
                            // Builds one shared IfcCartesianPoint per vertex, so faces that share
                            // a vertex reference the same IFC point.
                            for (int j = 0; j < pl.vertexlist.Count; j++)
                            {
                                gPoint pt = pl.m.Transform(pl.vertexlist[j]);
                                vert.Add(new IfcCartesianPoint(m_ifcdb, pt.x, pt.y, pt.z));
                            }
                            for (int i = 0; i < pl.facelist.Count; i += 5)
                            {
                                List<IfcFaceBound> bc = new List<IfcFaceBound>();
                                List<IfcCartesianPoint> pts = new List<IfcCartesianPoint>();

                                //join 2 faces
                                int p1 = Math.Abs(pl.facelist[i]) - 1;
                                int p2 = Math.Abs(pl.facelist[i + 1]) - 1;
                                int p3 = Math.Abs(pl.facelist[i + 2]) - 1;
                                int p4 = Math.Abs(pl.facelist[i + 3]) - 1;

                                pts.Add(vert[p1]);
                                pts.Add(vert[p2]);
                                pts.Add(vert[p3]);

                                // A degenerate fourth corner marks a triangle, so only three
                                // points go into the loop; otherwise the face is a quad loop.
                                if ((p4 != p3) && (p4 != p1)) //3 dimensions
                                {
                                    pts.Add(vert[p4]);
                                }


                                IfcPolyloop polyop = new IfcPolyloop(pts);
                                bc.Add(new IfcFaceOuterBound(polyop, true));
                                IfcFace iface = new IfcFace(bc);
                                resfaces.Add(iface);

                            }


                            // All faces of one polyface form a single closed shell and a single
                            // brep item.
                            IfcFacetedBrep sphere = new IfcFacetedBrep(new IfcClosedShell(resfaces));
                            ritems.Add(sphere);
                        }
                        else
                        {
                            List<Tuple<double, double, double>> pts = new List<Tuple<double, double, double>>();

                            for (int j = 0; j < pl.vertexlist.Count; j++)
                            {
                                gPoint pt = pl.m.Transform(pl.vertexlist[j]);


                                pts.Add(Tuple.Create(pt.x, pt.y, pt.z));
                            }

                            IfcCartesianPointList3D cp3d = new IfcCartesianPointList3D(m_ifcdb, pts);


                            // Triangulated-set branch: indices stay 1-based because
                            // IfcTriangulatedFaceSet uses 1-based indices; quads are split into
                            // (p1,p2,p3) and (p3,p4,p1).
                            List<Tuple<int, int, int>> faceres = new List<Tuple<int, int, int>>();
                            List<Tuple<double, double>> pts2d = new List<Tuple<double, double>>();
                            List<Tuple<int, int, int>> texfaces = new List<Tuple<int, int, int>>();

                            //join 2 faces
                            for (int i = 0; i < pl.facelist.Count; i += 5)
                            {
                                // Each face owns 8 texture doubles, so face k starts at k*8; for
                                // i=10 (third face) tex_i is 16.
                                int tex_i = (i / 5) * 4 * 2; //for each line create
                                int p1 = Math.Abs(pl.facelist[i]);//0
                                int p2 = Math.Abs(pl.facelist[i + 1]);
                                int p3 = Math.Abs(pl.facelist[i + 2]);
                                int p4 = Math.Abs(pl.facelist[i + 3]);

                                //First triangle
                                faceres.Add(Tuple.Create(p1, p2, p3));
                                if (pl.texcoords != null)
                                {
                                    pts2d.Add(new Tuple<double, double>(pl.texcoords[tex_i + 0], pl.texcoords[tex_i + 1]));
                                    pts2d.Add(new Tuple<double, double>(pl.texcoords[tex_i + 2], pl.texcoords[tex_i + 3]));
                                    pts2d.Add(new Tuple<double, double>(pl.texcoords[tex_i + 4], pl.texcoords[tex_i + 5]));
                                    // The three UVs just added are the last entries of pts2d, so
                                    // their 1-based indices are Count-2..Count; on the first face
                                    // that is (1,2,3).
                                    texfaces.Add(new Tuple<int, int, int>(pts2d.Count - 2, pts2d.Count - 1, pts2d.Count));
                                }
                                if ((p4 != p3) && (p4 != p1)) //4 dimensions
                                {
                                    faceres.Add(Tuple.Create(p3, p4, p1));
                                    if (pl.texcoords != null)
                                    {
                                        //join second triangle
                                        pts2d.Add(new Tuple<double, double>(pl.texcoords[tex_i + 4], pl.texcoords[tex_i + 5]));
                                        pts2d.Add(new Tuple<double, double>(pl.texcoords[tex_i + 6], pl.texcoords[tex_i + 7]));
                                        pts2d.Add(new Tuple<double, double>(pl.texcoords[tex_i + 0], pl.texcoords[tex_i + 1]));
                                        texfaces.Add(new Tuple<int, int, int>(pts2d.Count - 2, pts2d.Count - 1, pts2d.Count));
                                    }
                                }
                            }

                            IfcTriangulatedFaceSet sphere = new IfcTriangulatedFaceSet(cp3d, true, faceres);
                            if (pl.texcoords != null)
                            {
                                // The texture map links the per-triangle UV indices and the UV
                                // list to this face set and is also registered on the face set's
                                // texture list.
                                IfcIndexedTriangleTextureMap itmt = new IfcIndexedTriangleTextureMap();
                                m_ifcdb.appendObject(itmt);
                                itmt.mTexCoordList = texfaces.ToArray();
                                itmt.TexCoords = new IfcTextureVertexList(m_ifcdb, pts2d);
                                itmt.MappedTo = sphere;
                                sphere.mHasTextures.Add(itmt);
                            }
                            ritems.Add(sphere);

                        }

                    }

                }
                catch
                {
                }
            }



            /// <summary>
            /// Builds the IFC items for this bucket: the five geometry lists are converted in a
            /// fixed order, a texture is resolved or created when the pen has a material image and
            /// the IFC version is IFC2 or later, and then every item gets a surface style and all
            /// items are put on one presentation layer. Returns null when no geometry was produced
            /// or when styling throws.
            /// </summary>
            public List<IfcRepresentationItem> getrepresentation(vdRender render)
            {
                // Block instances arrive with a prebuilt list holding their mapped item; it is
                // returned without new styling or layer, since PopDrawFigureList already assigned
                // a layer.
                if (representation != null)  return representation;

                ifcrender ifcrend = render as ifcrender;

                List<IfcRepresentationItem> ritems = new List<IfcRepresentationItem>();

                get_extrudedplines(ritems, ifcrend);
                get_solidpolygon(ritems, ifcrend);
                get_polyfaces(ritems, ifcrend);
                get_faces(ritems, ifcrend);
                get_plines(ritems, ifcrend);

                if (ritems.Count == 0) return null;

                IfcSurfaceTexture ISurface_Texture = null;
                ImageBind imgb = penstyle.MaterialBind;
                if (imgb!=null && ifcrend.mexportprops.IFCVersion >= IFCVersionEnum.IFC2)
                {
                    // Textures are cached per ImageBind in the renderer, so an image shared by
                    // several buckets is exported once and the same IfcSurfaceTexture is reused.
                    if (!ifcrend.textures.ContainsKey(imgb))
                    {

                        if (ifcrend.mexportprops.EmbedImages)
                        {
                            // Embedded mode writes the image bytes as JPEG into the blob texture;
                            // an invalid image leaves an empty blob texture that is still styled
                            // and cached.
                            ISurface_Texture = new IfcBlobTexture();
                            if (imgb.IsValid())
                            {
                                System.IO.MemoryStream ms = new System.IO.MemoryStream();
                                imgb.Export(ms, ImageFormat.Jpeg, PixelFormat.Format32bppPArgb);
                                ((IfcBlobTexture)ISurface_Texture).mRasterCode = ms.ToArray();
                                ms.Dispose();
                                ((IfcBlobTexture)ISurface_Texture).mRasterFormat = "JPG";
                            }
                        }
                        else
                        {
                            ISurface_Texture = new IfcImageTexture();

                            if (imgb.IsValid())
                            {
                                // An existing source file is referenced directly; otherwise the
                                // image is written as a JPEG beside the output file, named after
                                // the output file plus an encoded new GUID, so repeated exports do
                                // not overwrite each other.
                                if (imgb.ImageFileName != "" && System.IO.File.Exists(imgb.ImageFileName))
                                {
                                    ((IfcImageTexture)ISurface_Texture).UrlReference = imgb.ImageFileName;

                                }
                                else
                                {

                                    //save it locally
                                    String path = ifcrend.FolderPath + "/" + ifcrend.FileName + "_" + MiviTro.Serialize.Activator.EncodeGuid(Guid.NewGuid()) + ".jpg";
                                    System.Drawing.Imaging.ImageFormat format = System.Drawing.Imaging.ImageFormat.Jpeg;

                                    imgb.Export(path, format, PixelFormat.Format32bppPArgb);

                                    ((IfcImageTexture)ISurface_Texture).UrlReference = path;

                                }



                            }
                        }

                        ISurface_Texture.RepeatS = true;
                        ISurface_Texture.RepeatT = true;



                        Matrix texmatrix = new Matrix();
                        if (penstyle.MaterialMatrix != null)
                        {
                            texmatrix = new Matrix(penstyle.MaterialMatrix);
                            
                        }

                        // A zero Z scale is replaced with 1 before inversion. DrawImagePolygon
                        // builds matrices with scale.z, which can be 0, and that would leave the
                        // matrix singular.
                        if (texmatrix.A22 == 0) texmatrix.A22 = 1.0;

                        // The inverse maps model coordinates to texture space; for an image drawn
                        // 4 units wide the material matrix scales X by -4, and the inverse scales
                        // by -0.25 so one image width covers one texture repeat.
                        texmatrix.Invert();

                        ISurface_Texture.TextureTransform = new IfcCartesianTransformationOperator2D( 
                                                                UtilsForSave.getVector(texmatrix.Xdir, m_ifcdb), 
                                                                UtilsForSave.getVector(texmatrix.Ydir,m_ifcdb), 
                                                                UtilsForSave.getPoint(texmatrix.Offset,m_ifcdb), texmatrix.Xdir.Length);
                        // Stored in the database and in the cache only after the transform is set,
                        // so later hits get a complete texture.
                        m_ifcdb.appendObject(ISurface_Texture);
                        ifcrend.textures.Add(imgb, ISurface_Texture);



                    }
                    else
                    {
                        ISurface_Texture = ifcrend.textures[imgb];
                    }
                }

                try
                {
                    List<IfcLayeredItem> lists_items = new List<IfcLayeredItem>();
                    // Each item gets its own IfcStyledItem: for IFC2 and later a style assignment
                    // holding the colour style and, when present, the texture style; for earlier
                    // versions only the colour style.
                    for (int i = 0; i < ritems.Count; i++)
                    {

                        List<IfcPresentationStyle> rstyles = new List<IfcPresentationStyle>();
                        IfcSurfaceStyle SurfaceStyle = new IfcSurfaceStyle(
                            new IfcSurfaceStyleRendering(new IfcColourRgb(m_ifcdb, color(render)))
                            { Transparency = Transparency }, null, null, null, null);

                        {
                            rstyles.Add(SurfaceStyle);
                            if (ISurface_Texture != null)
                            {

                                IfcSurfaceStyle ss = new IfcSurfaceStyle(
                                   new IfcSurfaceStyleWithTextures(ISurface_Texture));
                                rstyles.Add(ss);
                            }
                        }

                        IfcStyledItem styleditem = null;

                        if (ifcrend.mexportprops.IFCVersion >= IFCVersionEnum.IFC2)
                        {
                            styleditem = new IfcStyledItem(new IfcPresentationStyleAssignment(rstyles));
                        }
                        else
                        {
                            styleditem = new IfcStyledItem(SurfaceStyle);
                        }

                        styleditem.Item = ritems[i];
                        lists_items.Add(ritems[i]);
                    }

                    //create layer
                    IfcColourRgb  col = new IfcColourRgb(m_ifcdb, render.Palette.Forground);
                    // An IFC_ prefix on the layer name is dropped, matched case-insensitively, so
                    // "IFC_Walls" and "ifc_Walls" both give "Walls".
                    string lname = LayerName;
                    if (lname.StartsWith("IFC_", true, System.Globalization.CultureInfo.InvariantCulture))
                    {
                        lname = lname.Substring(4);
                    }


                    // The layer's own style uses the palette foreground colour, not the pen colour
                    // used on the items.
                    IfcPresentationLayerWithStyle iplws = new IfcPresentationLayerWithStyle(lname, lists_items,
                        new IfcSurfaceStyle(new IfcSurfaceStyleRendering(col), null, null, null, null));

                    return ritems;
                }
                catch
                {
                    return null;
                }
            }
		}
        #endregion


        /// <summary>
        /// One dictionary per open representation level; the top dictionary receives the geometry
        /// of whatever is being drawn now (the outer element or a block being defined).
        /// </summary>
        Stack<Dictionary<int, ifcstyleprops>> stylesdict_stack = new Stack<Dictionary<int, ifcstyleprops>>();  //key = penstyle and layer
        /// <summary>
        /// A block maps to a null value when its definition produced no geometry, which still marks
        /// it as processed so its entities are not replayed again.
        /// </summary>
        Dictionary<vdBlock, GeometryGym.Ifc.IfcRepresentationMap> blocks = new Dictionary<vdBlock, GeometryGym.Ifc.IfcRepresentationMap>();  //key = blocks when applies its been treated as a INSTANCE..
        /// <summary>
        /// Cache of exported textures per source image, filled by ifcstyleprops.getrepresentation.
        /// </summary>
        Dictionary<ImageBind, GeometryGym.Ifc.IfcSurfaceTexture> textures = new Dictionary<ImageBind, GeometryGym.Ifc.IfcSurfaceTexture>();

        /// <summary>
        /// Curve resolution applied while drawing; replaced by the constructor argument.
        /// </summary>
        int mcurveresolution = 20;
        /// <summary>
        /// Full path of the output IFC file, from which FolderPath and FileName are derived for
        /// exported images.
        /// </summary>
        string IFCFileName = "";

        ixvoToExportProperties mexportprops = new ixvoToExportProperties();

        /// <summary>
        /// The folderPath argument is stored as the output file path; a value such as dir/model.ifc
        /// gives FolderPath dir and FileName model. When exportprops is null, default export
        /// properties are used.
        /// </summary>
        public ifcrender(ixvoToDocument vdifcdoc, DatabaseIfc db, int curveresolution, string folderPath, ixvoToExportProperties exportprops)
        {

			m_vdifcdoc = vdifcdoc;
			this.m_ifcdb = db;

            if (exportprops != null)
            {
                mexportprops = exportprops;
            }

			// Settings are copied from the document's active render first; the curve resolution is
			// set after that.
			MatchProperties(vdifcdoc.Document.ActiveRender);
			this.mcurveresolution = curveresolution;
			this.IFCFileName = folderPath;
        }

		private string FileName
		{
			get
			{
				return System.IO.Path.GetFileNameWithoutExtension(IFCFileName); 
			}
		}

		private string FolderPath
		{
			get
			{
				return System.IO.Path.GetDirectoryName(IFCFileName); 
			}
		}

        /// <summary>
        /// Releases base resources first and then drops the document, database, style levels and
        /// block map; the renderer must not be used afterwards, since stylesdict_stack becomes
        /// null.
        /// </summary>
        public override void Dispose()
        {
			base.Dispose();
            Destroy(false);
			m_vdifcdoc = null;
			m_ifcdb = null;
			stylesdict_stack.Clear();
			stylesdict_stack = null;
            blocks.Clear();
            blocks = null;
        }

        public override void Destroy(bool bFinalized)
        {
            base.Destroy(bFinalized);
        }

        public override DisplayMode Display
        {
            get
            {
                return DisplayMode.PRINT_MAX;
            }
        }

        /// <summary>
        /// Curve resolution in effect before StartDraw, restored by EndDraw.
        /// </summary>
        int saveCurveRes = 0;

        /// <summary>
        /// Swaps in the export curve resolution and resets the current matrix to identity before
        /// the base starts drawing, so recorded matrices are relative to the model origin.
        /// </summary>
        public override void StartDraw(bool updateproperties)
        {
            saveCurveRes = this.GlobalProperties.CurveResolution;
            this.GlobalProperties.CurveResolution = mcurveresolution ;

            SetCurrentMatrix(new Matrix());
            base.StartDraw(updateproperties);
        }

        public override void EndDraw()
        {
            // The saved curve resolution is restored only after the base has finished its
            // end-of-draw work.
            base.EndDraw();
            GlobalProperties.CurveResolution = saveCurveRes;
        }


		/// <summary>
		/// Layer of the figure on top of the draw stack, or null when that figure has no layer
		/// support; used both for bucket keys and for instance layers.
		/// </summary>
		private IgrLayer getCurrentLayer()
		{
			ISupport_grLayer l = DrawFigureList.Peek() as ISupport_grLayer;
			if (l != null)
			{
				return l.Layer;
			}
			return null;
		}


		/// <summary>
		/// For a block insert the insert is pushed on the figure stack; the first time a block is
		/// seen, the matrix is saved and a new representation level is opened before the block's
		/// entities are replayed into it. Returning Failed stops normal drawing of the insert, so
		/// its geometry is emitted only as a mapped instance in PopDrawFigureList.
		/// </summary>
		public override vdRender.DrawStatus PushDrawFigureList(object obj)
        {

            if (obj is vdInsert)
            {
                vdInsert insert = obj as vdInsert;
                base.PushDrawFigureList(obj);

                // if not in blocks dictionary compute it
                if (!blocks.ContainsKey(insert.Block))
                {
                    PushToViewMatrix();  //push current matrix..
                    StartRepresentation();
                    DrawEntities(insert.Block.Entities, this);
                }

                return vdRender.DrawStatus.Failed; // do not handle graphics here
            }

            return base.PushDrawFigureList(obj);
        }

        /// <summary>
        /// Finishes a block insert before the base pops it. For a new block, its level is closed
        /// into a representation map at the origin, stored in blocks, and the matrix saved in
        /// PushDrawFigureList is popped. Then, if the block has geometry, a mapped item is placed
        /// with the insert transform and registered in the enclosing level. This must follow
        /// EndRepresentation so that Peek returns the outer level.
        /// </summary>
        public override vdRender.DrawStatus PopDrawFigureList()
        {
            vdFigure fig = DrawFigureList.Peek() as vdFigure;

            if (fig != null)
            {
                if (fig is vdInsert)
                {
                    vdInsert insert = fig as vdInsert;
                    
                    GeometryGym.Ifc.IfcRepresentationMap RepresentationMap = null;
                    if (!blocks.ContainsKey(insert.Block))
                    { 
                        // Closes the level opened in PushDrawFigureList, so the block's geometry
                        // is gathered into one shape.
                        IfcProductDefinitionShape pds = EndRepresentation();

                        if (pds != null)
                        {
                            IfcShapeRepresentation sr = new IfcShapeRepresentation(pds.Extract<IfcRepresentationItem>());

                            RepresentationMap = new IfcRepresentationMap(new IfcAxis2Placement3D(new IfcCartesianPoint(m_ifcdb, 0,0,0)), sr);

                        }
                        // end representation should return a IfcProductDefinitionShape and appends the list to create the representation


                        // representation should be added to blocks dictionary with breppresentation map as key
                        blocks.Add(insert.Block, RepresentationMap);  //map is null if the block has no geometry
                        this.PopMatrix();
                    }
                    RepresentationMap = blocks[insert.Block];

                    if (RepresentationMap != null)
                    {


                        // The insert's ECS is combined with the current matrix to give the
                        // instance's world transform.
                        Matrix  m_global = insert.ECSMatrix * this.CurrentMatrix;  //CurrentMatrix is OCS..
                        gPoint offt = m_global.Offset;

                        GeometryGym.Ifc.IfcCartesianTransformationOperator3DnonUniform mapping_origin = new GeometryGym.Ifc.IfcCartesianTransformationOperator3DnonUniform();
                        mapping_origin.LocalOrigin = new IfcCartesianPoint(m_ifcdb, offt.x,offt.y,offt.z);


                        // Axes are normalised and their lengths kept as separate scales, so
                        // non-uniform inserts survive: an insert scaled 2 in X and 1 elsewhere
                        // gives Axis1 of unit length and Scale 2, with Scale2 and Scale3 equal to
                        // 1.
                        Vector nvec = m_global.Xdir; nvec.Normalize();
                        Vector nvec2 = m_global.Ydir; nvec2.Normalize();
                        Vector nvec3 = m_global.Zdir; nvec3.Normalize();

                        mapping_origin.Axis1 = new IfcDirection(m_ifcdb, nvec.x,nvec.y,nvec.z);
                        mapping_origin.Axis2 = new IfcDirection(m_ifcdb,  nvec2.x,nvec2.y,nvec2.z);
                        mapping_origin.Axis3 = new IfcDirection(m_ifcdb,  nvec3.x,nvec3.y,nvec3.z);
                        mapping_origin.Scale = m_global.Xdir.Length;
                        mapping_origin.Scale2 = m_global.Ydir.Length;
                        mapping_origin.Scale3 = m_global.Zdir.Length;
                        m_ifcdb.appendObject(mapping_origin);



                        GeometryGym.Ifc.IfcMappedItem itemtomap = new GeometryGym.Ifc.IfcMappedItem(RepresentationMap, mapping_origin);

						var lay = getCurrentLayer();
                        GeometryGym.Ifc.IfcColourRgb color = new GeometryGym.Ifc.IfcColourRgb(this.m_ifcdb, this.Palette.Forground);

                        string lname = "default";
                        if (lay != null)
                        {
                            lname = lay.Name;
                        }
                        // Same IFC_ prefix removal as for ordinary geometry, with "default" when
                        // the insert has no layer.
                        if (lname.StartsWith("IFC_", true, System.Globalization.CultureInfo.InvariantCulture))
                        {
							lname = lname.Substring(4);
                        }

                        GeometryGym.Ifc.IfcPresentationLayerWithStyle iplws = new IfcPresentationLayerWithStyle(
                            lname, itemtomap, 
                            new GeometryGym.Ifc.IfcSurfaceStyle(new GeometryGym.Ifc.IfcSurfaceStyleRendering(color), null, null, null, null));

						itemtomap.AssignLayer(iplws);
						
						// list of dictionaries, for each dictionary there are dicts of color/ piece of geometry so i need to
						// separate the geometry for each of them by color/style/pstyle
						Dictionary<int, ifcstyleprops> savestyles = stylesdict_stack.Peek();

						// The key mixes the insert's hash with pen and layer, so each insert gets
						// its own bucket; the bucket is created with its representation preset, so
						// getrepresentation returns the mapped item unchanged. An existing key is
						// left as is.
						int val = PenStyle.GetHashCode();
						if (lay!=null)
							val = val * 17 + lay.GetHashCode();
						val = val * 17 + insert.GetHashCode();

						List<IfcRepresentationItem> lists_ir = new List<GeometryGym.Ifc.IfcRepresentationItem>();
						lists_ir.Add(itemtomap);

						if (!savestyles.ContainsKey(val))
							savestyles.Add(val, new ifcstyleprops(m_ifcdb, lay, PenStyle, lists_ir));

                    }
                }
            }




            return base.PopDrawFigureList();
        }


        /// <summary>
        /// Opens a new level; geometry drawn from now on goes into it until EndRepresentation.
        /// </summary>
        internal void StartRepresentation()
        {
            stylesdict_stack.Push(new Dictionary<int, ifcstyleprops>());

        }

        /// <summary>
        /// Pops the top level and collects the items of every bucket in it. Returns one product
        /// shape holding a single shape representation, or null when nothing was produced. An
        /// exception while collecting is swallowed and the items gathered so far are kept.
        /// </summary>
        internal GeometryGym.Ifc.IfcProductDefinitionShape EndRepresentation()
        {

            Dictionary<int, ifcstyleprops> styledict = stylesdict_stack.Pop();
            List<GeometryGym.Ifc.IfcShapeModel> shapemodels = new List<GeometryGym.Ifc.IfcShapeModel>();
            List<GeometryGym.Ifc.IfcRepresentationItem> ritems = new List<GeometryGym.Ifc.IfcRepresentationItem>();

            try
            {
                foreach (var item in styledict)
                {
                    ifcstyleprops props = item.Value;
                    List<GeometryGym.Ifc.IfcRepresentationItem> rrs = props.getrepresentation(this);
                    if (rrs != null) ritems.AddRange(rrs);
                }
            }
            catch
            {
            }


            GeometryGym.Ifc.IfcProductDefinitionShape result = null;

            if (ritems.Count > 0)
            {
                shapemodels.Add(new GeometryGym.Ifc.IfcShapeRepresentation(ritems));
                result = new GeometryGym.Ifc.IfcProductDefinitionShape(shapemodels);
            }
            return result;
        }

        /// <summary>
        /// Records the polyface with a clone of the current matrix, because the live matrix changes
        /// as drawing continues. Vertex and face lists are stored as given and transformed only at
        /// export; texture coordinates are taken only when the sender is an IPolyface.
        /// </summary>
        public override vdRender.DrawStatus DrawPolyface(object  sender, Int32Array FaceList, gPoints VertexList)
        {

            DoubleArray texcoords = null;
            if (sender is IPolyface)
            {
                texcoords = ((IPolyface)sender).TexCoords;
            }
            ifcstyleprops key = ifcstyleprops.getcurrentkey(this);
            key.polyfaces.AddItem(new polyface() { m = this.CurrentMatrix.Clone() as Matrix, vertexlist = VertexList, facelist = FaceList, texcoords = texcoords});

            return StatusDraw;
        }

        /// <summary>
        /// Transforms the corners at once and stores one or two triangles: (t1,t2,t3), plus
        /// (t3,t4,t1) when the fourth point differs from both the third and the first. The edge
        /// visibility flags are not used.
        /// </summary>
        public override void DrawFace4(object sender, gPoint p1, gPoint p2, gPoint p3, gPoint p4, bool visible1, bool visible2, bool visible3, bool visible4)
        {
            ifcstyleprops key = ifcstyleprops.getcurrentkey(this);
            bool istri = p4.AreEqual(p3) || p4.AreEqual(p1);

            gPoint t1 = CurrentMatrix.Transform(p1);
            gPoint t2 = CurrentMatrix.Transform(p2);
            gPoint t3 = CurrentMatrix.Transform(p3);
            gPoint t4 = CurrentMatrix.Transform(p4);
            key.faces.AddItem(new gPoints(new gPoint[] { t1, t2, t3 }));
            if (!istri) key.faces.AddItem(new gPoints(new gPoint[] { t3, t4, t1 }));

        }

        public override bool SupportLights
        {
            get
            {
                return false;
            }
        }

        public override void DrawLight(object sender, IRenderingLight light)
        {
            base.DrawLight(sender, light);
        }

        public override void ApplySectionClips(ISectionClips sections)
        {
            base.ApplySectionClips(sections);
        }

        /// <summary>
        /// Every bound passes, so DrawEntities never skips a visible figure by extent.
        /// </summary>
        public override bool IsBoundaryClip(Box bound)
        {
            return true;
        }

        public override bool IsWire2d
        {
            get
            {
                return false;
            }
        }

        /// <summary>
        /// A non-zero thickness turns each segment into a vertical quad face: for points A, B, C
        /// and thickness 3, faces A,B,B+3z,A+3z and B,C,C+3z,B+3z are added as triangles through
        /// DrawFace4. The polyline itself is not recorded in that case; with zero thickness it is
        /// stored as a plain polyline.
        /// </summary>
        public override void DrawPLine(object sender, gPoints points, double thickness, PolylineFlag plineFlag)
        {
            if (!(Globals.AreEqual(thickness, 0, Globals.DefaultLinearEquality))) // if thickness exists, draw the side faces
            {
                gPoint pt1, pt2, pt3, pt4;
                pt1 = new gPoint();
                pt2 = new gPoint();
                pt3 = new gPoint();
                pt4 = new gPoint();

                // pt2 is the raised copy of the start point; after each segment the end points
                // become the next start pair.
                pt1.CopyFrom(points[0]);
                pt2.CopyFrom(points[0]);
                pt2.z += thickness;

                for (int i = 1; i < points.Count; i++)
                {
                    pt3.CopyFrom(points[i]);
                    pt4.CopyFrom(points[i]);
                    pt4.z += thickness;

                    DrawFace4(sender, pt1, pt3, pt4, pt2, true, true, true, true);
                    
                    pt1.CopyFrom(pt3);
                    pt2.CopyFrom(pt4);
                }

            }
            else
            {
                DrawPLine(sender, points);
            }
        }

        public override void DrawSolidPolygon(object sender, gPoints inpoints, vdRender.PolygonType ptype)
        {
            // Triangle strips are first turned into a plain point list; every other type is stored
            // as received.
            gPoints points = inpoints;
            if (ptype == PolygonType.TriangleStrip)
            {
                points = gPoints.gPointsFromTriangleStrip(inpoints);
            }
            ifcstyleprops key = ifcstyleprops.getcurrentkey(this);
            key.solidpolygons.AddItem(new solidpolygon() { m = this.CurrentMatrix.Clone() as Matrix, pts = points});

        }

        public override void DrawPLine(object sender, gPoints points)
        {

            ifcstyleprops key = ifcstyleprops.getcurrentkey(this);
            key.plines.AddItem(new pline() { m = this.CurrentMatrix.Clone() as Matrix, pts = points });


        }

        /// <summary>
        /// Forwards to DrawImagePolygon with a rectangle of the drawn size and a scale per pixel.
        /// An image of 200x100 pixels drawn 4x2 gives scale (0.02, 0.02, 1).
        /// </summary>
        public override void DrawImage(object sender, ImageBind cImage, double cWidth, double cHeight)
        {
            if (!cImage.IsValid()) return;


            DrawImagePolygon(sender,
                             cImage, 0, new Vector(cWidth / cImage.Width, cHeight / cImage.Height, 1),
                             new gPoints(new gPoint[] { new gPoint(0, 0), new gPoint(cWidth, 0), new gPoint(cWidth, cHeight), new gPoint(0, cHeight) }));
        }


        /// <summary>
        /// Draws the image as a textured solid polygon: a copy of the pen style gets the image as
        /// material and a matrix of image size times scale, rotated by angle, so the earlier
        /// example gives scales (-4, 2, 1). The surface colour beneath is set to white. The copied
        /// style is pushed only around the DrawSolidPolygon call and popped straight after.
        /// </summary>
        public override void DrawImagePolygon(object sender, ImageBind cImage, double angle, Vector scale, gPoints inpoints)
        {
            if (cImage == null || !cImage.IsValid())
                return;

            vdGdiPenStyle pstyle = new vdGdiPenStyle();
            pstyle.CopyFrom(PenStyle);

            pstyle.MaterialBind = cImage;
            Matrix scalemat = new Matrix();
            scalemat.ScaleMatrix(-cImage.Width * scale.x, cImage.Height * scale.y, scale.z);
            scalemat.RotateZMatrix(angle);
            pstyle.MaterialMatrix = scalemat;
            pstyle.color = Color.White;
            PushPenstyle(pstyle);

            this.DrawSolidPolygon(sender, inpoints, vdRender.PolygonType.Simple);
            PopPenstyle();

        }

        public override void DrawString(object sender, grTextStyle style, grTextStyleExtra extra, string str, Box textBox)
        {
            base.DrawString(sender, style, extra, str, textBox);
        }

        /// <summary>
        /// A line is recorded as a two-point polyline with zero thickness, so it ends up as an
        /// IfcPolyline.
        /// </summary>
        public override void DrawLine(object sender, gPoint sp, gPoint ep)
        {
            DrawPLine(sender, new gPoints(new gPoint[] { sp, ep }), 0, PolylineFlag.None);
        }


	}
}
