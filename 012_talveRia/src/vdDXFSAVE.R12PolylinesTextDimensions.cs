/*
 * Writes polyface meshes, solids and polylines as R12 DXF group-code records through AddRecord,
 * and writes multiline text and dimensions as the pieces they explode into. Each polyline-style
 * writer emits a POLYLINE header (common properties, extended data, optional extra parameters),
 * then one VERTEX record per point with a fresh handle from MainDoc, and ends with SEQEND.
 * AddPolyline12 is the entry that routes work: quadratic and cubic splines go to
 * AddSPlinePolyline12, and solid-filled outlines with three or four points go to AddSolid12. Each
 * VERTEX and SEQEND handle is drawn from MainDoc, so it must be set before any of these run.
 */
using System;
using System.Collections.Generic;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Generics;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.Constants;
using MiviTro.Render;

namespace talveRia
{
	public partial class vdDXFSAVE
	{
     /// <summary>
     /// Source of the new handles given to each VERTEX and SEQEND record.
     /// </summary>
     vdDocument MainDoc;
     /// <summary>
     /// Tolerance AddPolyline12 uses to decide whether the pen width is zero before it writes the
     /// 40/41 widths.
     /// </summary>
     double equality = 0.00000000001;
    #region POLYFACE ENTITY
     void AddPolyface12(vdFigure entity, string owner, bool add67)
     {
         vdPolyface polyface = entity as vdPolyface;
         gPoints vertexes = polyface.VertexList;
         Int32Array faces = polyface.FaceList;
         // An empty vertex list writes nothing, not even the POLYLINE header.
         if (vertexes.Count == 0)
         {
             return;
         }

         double z = vertexes[0].z;
         AddRecord(0, "POLYLINE");

         addcommonproperties12(polyface, owner, add67);

         AddRecord(66, "1");
         AddRecord(10, 0.0);
         AddRecord(20, 0.0);
         AddRecord(30, z);
         // 64 marks a polyface mesh; 71 carries the vertex count and 72 the face count.
         AddRecord(70, "64");
         AddRecord(71, vertexes.Count.ToString());
         // FaceList holds five integers per face, so the face count is a fifth of its length: 10
         // entries give 2 faces.
         int f = (faces.Count / 5);
         AddRecord(72, f.ToString());

         FixAddXproperties(entity);
         AddURLTool(entity);

         // The extra-parameter block is written only when there is a label or a non-zero pen
         // width.
         if (entity.Label != "" || !entity.PenWidth.Equals(0.0))
         {
             AddVDEXTRAPARAM(entity, owner, add67);
         }

         gPoint v = null;
         // First pass writes each mesh point as a vertex with flag 192 (128 polyface vertex plus
         // 64 mesh vertex).
         for (int i = 0; i < vertexes.Count; i++)
         {
             AddRecord(0, "VERTEX");

             AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
             AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(polyface.Layer.Name))));

             v = new gPoint(vertexes[i]);

             AddRecord(10, v.x);
             AddRecord(20, v.y);
             AddRecord(30, v.z);

             AddRecord(70, "192");
         }

         // Second pass writes one face record per group of five at position zero, with flag 128
         // and the first four values of the group as vertex indices 71 to 74.
         for (int i = 0; i < faces.Count; i = i + 5)
         {

             AddRecord(0, "VERTEX");

             AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
             AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(polyface.Layer.Name))));

             // The fifth value of a group chooses the color: -1 writes color 0 (ByBlock), any
             // other value writes the polyface pen color.
             if (faces[i + 4] != -1)
             {
                 string color = fixColor(polyface.PenColor);
                 AddRecord(62, color);
             }
             else
             {
                 AddRecord(62, "0");
             }

             AddRecord(10, 0.0);
             AddRecord(20, 0.0);
             AddRecord(30, 0.0);

             AddRecord(70, "128");

             AddRecord(71, faces[i + 0].ToString());
             AddRecord(72, faces[i + 1].ToString());
             AddRecord(73, faces[i + 2].ToString());
             AddRecord(74, faces[i + 3].ToString());
         }

         AddRecord(0, "SEQEND");
         AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
         AddRecord(8, StringToDXF(ValidateTableName12(polyface.Layer.Name)));
     }
     #endregion

     #region SOLID ENTITY
     /// <summary>
     /// Writes a three- or four-point outline as a SOLID; any other point count writes nothing.
     /// </summary>
     void AddSolid12(vdFigure entity, string owner, bool add67)
     {
         gPoint tmp;
         vdPolyline curVE = entity as vdPolyline;
         Vector vec = curVE.ExtrusionVector;
         Vertexes vts = curVE.VertexList;

         if (vts.Count != 3 && vts.Count != 4) return;

         AddRecord(0, "SOLID");


         addhatchcommonproperties12(curVE, owner, add67);

         if (!curVE.Thickness.Equals(0.0))
         {
             AddRecord(39, curVE.Thickness);
         }

         tmp = vts[0];
         AddRecord(10, tmp.x);
         AddRecord(20, tmp.y);
         AddRecord(30, tmp.z);

         tmp = vts[1];
         AddRecord(11, tmp.x);
         AddRecord(21, tmp.y);
         AddRecord(31, tmp.z);

         // SOLID lists its corners crosswise, so a quad 0,1,2,3 is written as 0,1,3,2; a triangle
         // writes point 2 as both the third and fourth corner.
         if (vts.Count == 3)
         {
             tmp = vts[2];
             AddRecord(12, tmp.x);
             AddRecord(22, tmp.y);
             AddRecord(32, tmp.z);
         }
         else
         {
             tmp = vts[3];
             AddRecord(12, tmp.x);
             AddRecord(22, tmp.y);
             AddRecord(32, tmp.z);
         }

         tmp = vts[2];
         AddRecord(13, tmp.x);
         AddRecord(23, tmp.y);
         AddRecord(33, tmp.z);

         // The extrusion direction is written only when it differs from the default 0,0,1.
         if (!vec.x.Equals(0.0) || !vec.y.Equals(0.0) || !vec.z.Equals(1.0))
         {
             AddRecord(210, vec.x);
             AddRecord(220, vec.y);
             AddRecord(230, vec.z);
         }

         FixAddXproperties(entity);
         AddURLTool(entity);

         // Extra parameters follow when there is any fill, a label or a non-zero pen width.
         if (curVE.HatchProperties != null)
         {
             if (curVE.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || !entity.PenWidth.Equals(0.0))
             {
                 AddVDEXTRAPARAM(entity, owner, add67);
             }
         }

     }
     #endregion
     #region POLYLINE ENTITY
     /// <summary>
     /// Writes a quadratic or cubic spline polyline in entity coordinates: its control points
     /// flagged 16, then 32 curve samples flagged 8.
     /// </summary>
     void AddSPlinePolyline12(vdFigure entity, string owner, bool add67)
     {
         vdPolyline curVE = entity as vdPolyline;
         Vector vec = curVE.ExtrusionVector;
         Matrix m = new Matrix();
         // The matrix maps world coordinates into the entity coordinate system of the extrusion
         // vector; every point written below passes through it.
         m.ApplyWCS2ECS(vec);

         Vertexes vts = curVE.VertexList;

         gPoints samples = curVE.GetSamplePoints(32, 0.0);

         // The header elevation is the z of the first sample after the transform.
         Vertex first = new Vertex(samples[0]);
         first = m.Transform(first);
         double extrZ = first.z;
         AddRecord(0, "POLYLINE");

         addcommonproperties12(curVE, owner, add67);

         AddRecord(66, "1");
         AddRecord(10, "1");
         AddRecord(20, "1");
         AddRecord(30, extrZ);
         if (curVE.Thickness != 0)
         {
             AddRecord(39, curVE.Thickness);
         }
         
         // 4 marks a spline-fit polyline; 5 adds the closed bit.
         if (curVE.Flag == VdConstPlineFlag.PlFlagCLOSE)
         {
             AddRecord(70, "5");
         }
         else
         {
             AddRecord(70, "4");
         }

         // Start and end widths are both the pen width and are written even when it is zero.
         AddRecord(40, curVE.PenWidth);
         AddRecord(41, curVE.PenWidth);


         // 5 selects a quadratic spline and 6 a cubic one; any other spline flag is written as
         // cubic.
         if (curVE.SPlineFlag == VdConstSplineFlag.SFlagQUADRATIC)
         {
             AddRecord(75, "5");
         }
         else
         {
             AddRecord(75, "6");
         }

         if (!vec.x.Equals(0.0) || !vec.y.Equals(0.0) || !vec.z.Equals(1.0))
         {
             AddRecord(210, vec.x);
             AddRecord(220, vec.y);
             AddRecord(230, vec.z);
         }
         
         FixAddXproperties(entity);
         AddURLTool(entity);

         if (curVE.HatchProperties != null)
         {
             if (curVE.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || !entity.PenWidth.Equals(0.0))
             {
                 AddVDEXTRAPARAM(entity, owner, add67);
             }
         }
         string handle = curVE.Handle.ToStringValue();
         string layer = curVE.Layer.Name;

         // Control points of the spline frame carry vertex flag 16.
         for (int i = 0; i < vts.Count; i++)
         {
             AddRecord(0, "VERTEX");

             AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
             AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(layer))));
             first = new Vertex(vts[i]);
             first = m.Transform(first);
             AddRecord(10, first.x);
             AddRecord(20, first.y);
             AddRecord(30, first.z);
             AddRecord(70, "16");
         }

         // Sample points on the curve carry vertex flag 8.
         for (int i = 0; i < samples.Count; i++)
         {
             AddRecord(0, "VERTEX");

             AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
             AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(layer))));
             first = new Vertex(samples[i]);
             first = m.Transform(first);
             AddRecord(10, first.x);
             AddRecord(20, first.y);
             AddRecord(30, first.z);
             AddRecord(70, "8");
         }

         AddRecord(0, "SEQEND");
         AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
         AddRecord(8, StringToDXF(ValidateTableName12(layer)));
     }
     /// <summary>
     /// Writes a polyline, sending splines and small solid-filled outlines to the writers above.
     /// </summary>
     void AddPolyline12(vdFigure entity, string owner, bool add67)
     {
         Vertexes single = new Vertexes();
         vdPolyline curVE = entity as vdPolyline;
         // Fitting splines are flattened to 32 sample points and written as a plain polyline.
         if (curVE.SPlineFlag == VdConstSplineFlag.SFlagFITTING)
         {

             single.AddRange(curVE.GetSamplePoints(32, 0.0));
         }
         else if (curVE.SPlineFlag == VdConstSplineFlag.SFlagQUADRATIC ||
             curVE.SPlineFlag == VdConstSplineFlag.SFlagCUBIC)
         {
             AddSPlinePolyline12(entity, owner, add67);
             return;
         }
         else
         {
             single = curVE.VertexList;
         }

         if (single.Count == 0)
         {
             return;
         }

         // A solid-filled outline of three or four points becomes a SOLID; other point counts go
         // on as a polyline.
         if (curVE.HatchProperties != null && curVE.HatchProperties.FillMode == VdConstFill.VdFillModeSolid)
         {
             if (single.Count == 3 || single.Count == 4)
             {
                 AddSolid12(entity, owner, add67);
                 return;
             }
         }

         Vector vec = curVE.ExtrusionVector;
         Matrix m = new Matrix();
         m.ApplyWCS2ECS(vec);

         // The elevation comes from the first point after the transform to entity coordinates.
         Vertex first = new Vertex(single[0]);
         first = m.Transform(first);
         double extrZ = first.z;


         AddRecord(0, "POLYLINE");

         addcommonproperties12(curVE, owner, add67);

         AddRecord(66, "1");
         // A 2D polyline carries its elevation in 30; a 3D polyline writes a zero origin.
         if (curVE.Is2D())
         {
             AddRecord(10, "1");
             AddRecord(20, "1");
             AddRecord(30, extrZ);
         }
         else
         {
             AddRecord(10, "0.0");
             AddRecord(20, "0.0");
             AddRecord(30, "0.0");
         }

         if (!Globals.AreEqual(curVE.PenWidth, 0.0, equality))
         {
             AddRecord(40, curVE.PenWidth);
             AddRecord(41, curVE.PenWidth);
         }

         if (!vec.x.Equals(0.0) || !vec.y.Equals(0.0) || !vec.z.Equals(1.0))
         {
             // Only 2D polylines carry an extrusion direction.
             if (curVE.Is2D())
             {
                 AddRecord(210, vec.x);
                 AddRecord(220, vec.y);
                 AddRecord(230, vec.z);
             }
         }
         // Header flag: +8 for a 3D polyline, +1 for closed, so it is 0, 1, 8 or 9.
         int flag = 0;

         if (!curVE.Is2D())
         {
             flag = flag + 8;
         }

         if (curVE.Flag == VdConstPlineFlag.PlFlagCLOSE)
         {
             flag = flag + 1;
         }

         AddRecord(70, (double)flag);
         FixAddXproperties(entity);
         AddURLTool(entity);

         if (curVE.HatchProperties != null)
         {
             if (curVE.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || !entity.PenWidth.Equals(0.0))
             {
                 AddVDEXTRAPARAM(entity, owner, add67);
             }
         }
         foreach (Vertex curVert in single)
         {
             AddRecord(0, "VERTEX");
             AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
             AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(curVE.Layer.Name))));

             // Each vertex gets an explicit color unless the pen color follows the layer.
             if (!curVE.PenColor.ByLayer)
             {
                 AddRecord(62, fixColor(curVE.PenColor));
             }

             first = new Vertex(curVert);
             // A flag below 7 means 2D, whose points are written in entity coordinates; 3D points
             // stay in world coordinates.
             if (flag < 7)
             {
                 first = m.Transform(first);
             }
             AddRecord(10, first.x);
             AddRecord(20, first.y);
             AddRecord(30, first.z);
             // Bulges are written only for standard polylines; flattened fitting samples do not
             // carry them.
             if ((curVE.SPlineFlag == VdConstSplineFlag.SFlagSTANDARD) && (!curVert.Bulge.Equals(0.0)))
             {
                 AddRecord(42, curVert.Bulge);
             }
             // A flag above 7 means 3D, and each vertex is marked 32 as a 3D polyline vertex.
             if (flag > 7)
             {
                 AddRecord(70, 32.0);
             }
         }


         AddRecord(0, "SEQEND");
         AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
         AddRecord(8, StringToDXF(ValidateTableName12(curVE.Layer.Name)));

     }
     #endregion

     #region TEXT ENTITIES

     /// <summary>
     /// Multiline text is exploded and its pieces are written as ordinary entities with the same
     /// owner and add67 value.
     /// </summary>
     void AddMtext12(vdFigure entity, string owner, bool add67)
     {
         vdMText curMT = entity as vdMText;
         var itemList = curMT.Explode();
         addblkentities12(itemList, owner, add67);
     }
     #endregion



     #region DIMENSION ENTITY
     /// <summary>
     /// A dimension is written as the entities it explodes into, passing the same owner and add67
     /// value.
     /// </summary>
     void AddDimension12(vdFigure entity, string owner, bool add67)
     {
         vdDimension curDim = entity as vdDimension;
         var itemList = curDim.Explode();
         addblkentities12(itemList, owner, add67);
     }
     #endregion

    }

}
