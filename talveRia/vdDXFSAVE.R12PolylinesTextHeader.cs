/*
 * Writes a drawing's header, polylines, solids, splines, multiline text and dimensions as DXF
 * group-code/value pairs through AddRecord. SaveDXF12 drives the export in file order: header,
 * tables, blocks, model-space entities, then the end of the file. AddPolyline12 routes each
 * polyline: control-point and quadratic splines go to AddSPlinePolyline12, and solid-filled shapes
 * with three or four vertices go to AddSolid12. Every other polyline becomes a POLYLINE followed
 * by VERTEX records and a SEQEND. Multiline text and dimensions are exploded and written as their
 * parts. The fields at the end hold state shared by the writers, such as the target version that
 * picks the $ACADVER string.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using System.Security.Cryptography;
using gPoints = MiviTro.Geometry.gPoints;
namespace talveRia
{
    public partial class vdDXFSAVE
    {
        #region dxf 12 save

        /// <summary>
        /// Writes a three- or four-vertex polyline as one SOLID entity, with its corners in entity
        /// coordinates. AddPolyline12 calls it for solid-filled shapes.
        /// </summary>
        private void AddSolid12(vdFigure entity,string owner, bool add67)
        {
            vdPolyline solid = entity as vdPolyline;

            Vector extrusionVector = solid.ExtrusionVector;
            Vertexes vertexList = new Vertexes(solid.VertexList);
            // Any other vertex count writes nothing at all, not even the entity header.
            if ((vertexList.Count != 3) && (vertexList.Count != 4)) return;
            // Corners are mapped from world coordinates into the coordinate system defined by the
            // extrusion vector, because SOLID corners are stored relative to that system.
            Matrix worldToECSMatrix = new Matrix();
            worldToECSMatrix.ApplyWCS2ECS(extrusionVector);
            worldToECSMatrix.Transform(vertexList);
            AddRecord(0, "SOLID");
            addhatchcommonproperties12(solid,owner,add67);
            // Group 39 is written only when the thickness is nonzero.
            if (!solid.Thickness.Equals(0))
                AddRecord(39, solid.Thickness);
            AddRecord(10, vertexList[0].x); AddRecord(20, vertexList[0].y); AddRecord(30, vertexList[0].z);
            AddRecord(11, vertexList[1].x); AddRecord(21, vertexList[1].y); AddRecord(31, vertexList[1].z);
            // The third and fourth corners are written in swapped order. For a quad A,B,C,D the
            // codes 10..13 get A, B, D, C. For a triangle A,B,C they get A, B, C, C, so the last
            // corner repeats.
            if (vertexList.Count == 3)
            {
                AddRecord(12, vertexList[2].x); AddRecord(22, vertexList[2].y); AddRecord(32, vertexList[2].z);
            }
            else
            {
                AddRecord(12, vertexList[3].x); AddRecord(22, vertexList[3].y); AddRecord(32, vertexList[3].z);
            }
            AddRecord(13, vertexList[2].x); AddRecord(23, vertexList[2].y); AddRecord(33, vertexList[2].z);
            // The extrusion is written only when it differs from (0,0,1). A plain XY-plane shape
            // therefore omits codes 210/220/230.
            if (!extrusionVector.x.Equals(0) || !extrusionVector.y.Equals(0) || !extrusionVector.z.Equals(1))
            {
                AddRecord(210, extrusionVector.x); AddRecord(220, extrusionVector.y); AddRecord(230, extrusionVector.z);
            }
            FixAddXproperties(entity);
            AddURLTool(entity);
            if (solid.HatchProperties!=null )
            {
                // The extra-parameter block is written only when hatch properties exist and at
                // least one of these holds: the fill mode is not the default, the label is
                // non-empty, or the pen width is nonzero.
                if (solid.HatchProperties.FillMode != default(VdConstFill) || entity.Label != "" || !entity.PenWidth.Equals(0))
                 AddVDEXTRAPARAM(entity,owner,add67);
            }
        }

        /// <summary>
        /// Writes a control-point or quadratic spline polyline as one POLYLINE. Its own vertices
        /// come first as frame vertices, followed by the curve points sampled from it, and a SEQEND
        /// ends the sequence.
        /// </summary>
        private void AddSPlinePolyline12(vdFigure entity,string owner, bool add67)
        {
            vdPolyline spline = entity as vdPolyline;

            Vector extrusionVector = spline.ExtrusionVector;
            Matrix worldToECSMatrix = new Matrix();
            worldToECSMatrix.ApplyWCS2ECS(extrusionVector);
            Vertexes ormvertexList = spline.VertexList;
            // The sampled points feed both the elevation below and the second vertex loop.
            gPoints controlLimits = spline.GetSamplePoints(32, 0);
            Vertex tmp = new Vertex(controlLimits[0]);
           
            tmp = worldToECSMatrix.Transform(tmp);
            // The elevation comes from the first sampled point after it is transformed into entity
            // coordinates.
            double z = tmp.z;
            AddRecord(0, "POLYLINE");
            addcommonproperties12(spline,owner,add67);
            AddRecord(66, "1");
            AddRecord(10, "1"); AddRecord(20, "1"); AddRecord(30, z);
            if (spline.Thickness != 0)
                AddRecord(39, spline.Thickness);
            // The closed flag picks one code-70 value, and any other flag picks the other. Code 75
            // then records which spline kind the polyline has.
            if (spline.Flag == VdConstPlineFlag.PlFlagCLOSE)
                AddRecord(70, "5");
            else
                AddRecord(70, "4");
            AddRecord(40, spline.PenWidth);
            AddRecord(41, spline.PenWidth);
            if (spline.SPlineFlag == VdConstSplineFlag.SFlagCONTROLPOINTS)
                AddRecord(75, "6");
            else
                AddRecord(75, "5");
            if (!extrusionVector.x.Equals(0) || !extrusionVector.y.Equals(0) || !extrusionVector.z.Equals(1))
            {
                AddRecord(210, extrusionVector.x); AddRecord(220, extrusionVector.y); AddRecord(230, extrusionVector.z);
            }
            FixAddXproperties(entity);
            AddURLTool(entity);
            if (spline.HatchProperties != null)
            {
                if (spline.HatchProperties.FillMode != default(VdConstFill) || entity.Label != "" || !entity.PenWidth.Equals(0))
                    AddVDEXTRAPARAM(entity, owner, add67);
            }
            // The layer name is read once and reused for every VERTEX and for the SEQEND.
            string spline_handle = spline.Handle.ToStringValue();
            string fixedLayerName1 = spline.Layer.Name;
            // Original vertices are written first, each in entity coordinates and each with the
            // same vertex flag.
            for (int i = 0; i < ormvertexList.Count; i++)
            {
     
                    AddRecord(0, "VERTEX");
                    // Every VERTEX gets a fresh handle from MainDoc.CreateNewHandle, so the handle
                    // counter advances once per written vertex.
                    AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                    AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(fixedLayerName1))));
                    tmp = new Vertex(ormvertexList[i]);
                    tmp = worldToECSMatrix.Transform(tmp);
                    AddRecord(10, tmp.x); AddRecord(20, tmp.y); AddRecord(30, tmp.z);
                    AddRecord(70, "16");
    
            }
            // Sampled curve points follow the frame vertices and carry a different vertex flag, so
            // both sets can be told apart in the file.
            for (int i = 0; i < controlLimits.Count; i++)
            {
                AddRecord(0, "VERTEX");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(fixedLayerName1))));
                tmp = new Vertex(controlLimits[i]);
                tmp = worldToECSMatrix.Transform(tmp);
                AddRecord(10, tmp.x); AddRecord(20, tmp.y); AddRecord(30, tmp.z);
                AddRecord(70, "8");
            }
            // SEQEND closes the vertex sequence that code 66 opened in the POLYLINE header.
            AddRecord(0, "SEQEND");
            AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            AddRecord(8, StringToDXF(ValidateTableName12(fixedLayerName1)));


        }

        /// <summary>
        /// Entry point for polylines. It picks the output form from the spline flag and the fill,
        /// then writes a POLYLINE whose vertices are in entity coordinates when 2D and in world
        /// coordinates when 3D.
        /// </summary>
        private void AddPolyline12(vdFigure entity, string owner, bool add67)
        {
            vdPolyline poly = entity as vdPolyline;
            Vertexes verts = new Vertexes();
            // Fitted splines are written through their sampled points as a plain polyline.
            // Control-point and quadratic splines hand the whole job to AddSPlinePolyline12. Every
            // other polyline uses its own vertex list.
            if (poly.SPlineFlag == VdConstSplineFlag.SFlagFITTING)
            {
                verts.AddRange(poly.GetSamplePoints(32, 0));
            }
            else if (poly.SPlineFlag == VdConstSplineFlag.SFlagCONTROLPOINTS || poly.SPlineFlag == VdConstSplineFlag.SFlagQUADRATIC)
            {
                AddSPlinePolyline12(poly, owner, add67);
                return;
            }
            else
                verts = poly.VertexList;

            // With no vertices nothing is written, which also keeps verts[0] below from failing.
            if (verts.Count == 0) return;
            // A solid fill becomes a SOLID only when there are three or four vertices. Larger
            // filled shapes fall through and are written as an outline polyline.
            if (poly.HatchProperties != null && poly.HatchProperties.FillMode == VdConstFill.VdFillModeSolid)
            {
                if (verts.Count == 3 || verts.Count == 4)
                {
                    AddSolid12(poly, owner, add67);
                    return;
                }
            }
            Vector extrusionVector = poly.ExtrusionVector;
            Matrix transMatrix = new Matrix();
            transMatrix.ApplyWCS2ECS(extrusionVector);
            Vertex tmp = new Vertex(verts[0]);
            tmp = transMatrix.Transform(tmp);
            // The elevation is the first vertex's z in entity coordinates. It is used only in the
            // 2D branch below.
            double z = tmp.z;
            AddRecord(0, "POLYLINE");
            addcommonproperties12(poly,owner, add67);
             AddRecord(66, "1");
            // 2D polylines put the elevation in code 30, while 3D ones write a zero point.
            if (poly.Is2D())
            {
                AddRecord(10, "1"); AddRecord(20, "1"); AddRecord(30, z);
            }
            else
            {
                AddRecord(10, "0.0"); AddRecord(20, "0.0"); AddRecord(30, "0.0");
            }
            // Widths are written only when the pen width differs from zero by more than the
            // equality tolerance (0.000001).
            if (!Globals.AreEqual(poly.PenWidth, 0, equality))
            {
                AddRecord(40, poly.PenWidth);
                AddRecord(41, poly.PenWidth);
            }

            // The extrusion goes out only for 2D polylines, since 3D vertices stay in world
            // coordinates.
            if (!extrusionVector.x.Equals(0) || !extrusionVector.y.Equals(0) || !extrusionVector.z.Equals(1))
            {
                if (poly.Is2D())
                {
                    AddRecord(210, extrusionVector.x); AddRecord(220, extrusionVector.y); AddRecord(230, extrusionVector.z);
                }
            }

            // flag3d ends up as 0 for an open 2D polyline, 1 for a closed 2D one, 8 for an open 3D
            // one and 9 for a closed 3D one. This is why the tests against 7 below separate 2D
            // from 3D.
            int flag3d = 0;
            if (!poly.Is2D())
                flag3d += 8;
            if (poly.Flag == VdConstPlineFlag.PlFlagCLOSE)
                flag3d++;

            AddRecord(70, flag3d);
            FixAddXproperties(entity);
            AddURLTool(entity);
            if (poly.HatchProperties != null)
            {
                if (poly.HatchProperties.FillMode != default(VdConstFill) || entity.Label != "" || !entity.PenWidth.Equals(0))
                    AddVDEXTRAPARAM(entity, owner, add67);
            }

            foreach (Vertex vert in verts)
            {
                AddRecord(0, "VERTEX");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(poly.Layer.Name))));
                // A per-vertex color is written only when the pen color is not by-layer.
                if (!poly.PenColor.ByLayer)
                    AddRecord(62, fixColor(poly.PenColor));

                tmp = new Vertex(vert);

                // Only 2D vertices (flag3d 0 or 1) are moved into entity coordinates.
                if (flag3d < 7)
                    tmp = transMatrix.Transform(tmp);
                AddRecord(10, tmp.x); AddRecord(20, tmp.y); AddRecord(30, tmp.z);

                // Bulges are written only for non-spline polylines and only when nonzero, since
                // sampled spline points carry their shape in the points themselves.
                if (poly.SPlineFlag == default(VdConstSplineFlag) && vert.Bulge != 0)
                    AddRecord(42, vert.Bulge);
                // For 3D polylines (flag3d 8 or 9), each vertex gets its own code-70 flag.
                if (flag3d > 7)
                    AddRecord(70, 32);
            }
             
            AddRecord(0, "SEQEND");
            AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            AddRecord(8, StringToDXF(ValidateTableName12(poly.Layer.Name)));

        }

        /// <summary>
        /// No MTEXT entity is written. The text is exploded and its parts are written through
        /// addblkentities12 with the same owner and flag.
        /// </summary>
        private void AddMtext12(vdFigure entity, string owner, bool add67)
        {
            vdMText mtext = entity as vdMText;
            addblkentities12(mtext.Explode(), owner, add67);
        }

        /// <summary>
        /// The dimension is exploded the same way, so the file holds its parts and no DIMENSION
        /// entity.
        /// </summary>
        private void AddDimension12(vdFigure entity,string owner, bool add67)
        {
            vdDimension dimension = (entity as vdDimension);
            addblkentities12(dimension.Explode(), owner, add67);
        }

        /// <summary>
        /// Writes the HEADER section as $-named variables, each one a code 9 name followed by its
        /// value records. The values come from MainDoc, its active styles and the target version.
        /// The $HANDSEED value is left as a placeholder.
        /// </summary>
        private void AddHeader12()
        {
            Box retbox = null;

            AddRecord(0, "SECTION");
            AddRecord(2, "HEADER");

            AddRecord(9, "$ACADVER");
            // Only the listed version numbers write a version string. Any other value leaves
            // $ACADVER without a value record.
            if (version == 14)
                AddRecord(1, "AC1014");
            else if (version == 2000)
                AddRecord(1, "AC1015");
            else if (version == 2004)
                AddRecord(1, "AC1018");
            else if (version == 2010)
                AddRecord(1, "AC1024");
            else if (version == 2013)
                AddRecord(1, "AC1027");
            else if (version == 2018)
                AddRecord(1, "AC1032");
            else if (version == 12)
                AddRecord(1, "AC1009");

            AddRecord(9, "$ACADMAINTVER");
            AddRecord(70, "6");

            // A code page that is zero or the drawing default is written as an empty string. Any
            // other code page is written by its enum name.
            if (MainDoc.FileProperties.DefaultDrawingCodePage != 0 && MainDoc.FileProperties.DefaultDrawingCodePage != grTextStyle.VdConstCodePage.DrawingDefault)
            {
                AddRecord(9, "$DWGCODEPAGE"); AddRecord(3, Enum.GetName(typeof(grTextStyle.VdConstCodePage), MainDoc.FileProperties.DefaultDrawingCodePage));
            }
            else
            {
                AddRecord(9, "$DWGCODEPAGE"); AddRecord(3, "");
            }

            // Title and custom properties are written only for versions after 2000. Subject and
            // author are written whenever they are non-empty.
            if (version > 2000)
            {
                if (MainDoc.FileProperties.Title != "")
                {
                    AddRecord(9, "$TITLE"); AddRecord(1, MainDoc.FileProperties.Title);
                }
            }

            if (MainDoc.FileProperties.Subject != "")
            {
                AddRecord(9, "$SUBJECT"); AddRecord(1, MainDoc.FileProperties.Subject);
            }

            if (MainDoc.FileProperties.Author != "")
            {
                AddRecord(9, "$AUTHOR"); AddRecord(1, MainDoc.FileProperties.Author);
            }

            if (version > 2000)
            {
                foreach (string str in MainDoc.FileProperties.CustomProperties)
                {
                    if (str != "")
                    {
                        // Each property is split on '='. "Key=Val" gives the tag Key and the value
                        // Val. "a=b=c" or "abc" gives an empty tag and the whole string as the
                        // value.
                        string[] fields = str.Split('=');
                        if (fields.GetLength(0) == 2)
                        {
                            AddRecord(9, "$CUSTOMPROPERTYTAG"); AddRecord(1, fields[0]);
                            AddRecord(9, "$CUSTOMPROPERTY"); AddRecord(1, fields[1]);
                        }
                        else
                        {
                            AddRecord(9, "$CUSTOMPROPERTYTAG"); AddRecord(1, "");
                            AddRecord(9, "$CUSTOMPROPERTY"); AddRecord(1, str);
                        }
                    }
                }
            }

            AddRecord(9, "$INSBASE");
            AddRecord(10, MainDoc.BasePoint.x); AddRecord(20, MainDoc.BasePoint.y); AddRecord(30, MainDoc.BasePoint.z);
            // Extents come from the bounding box of the model entities. The minimum z is taken
            // from the box's lower-right corner and the maximum z from its upper-left corner.
            retbox = new Box(MainDoc.Model.Entities.GetBoundingBox(true, false, true));
            AddRecord(9, "$EXTMIN");
            AddRecord(10, retbox.Left); 
            AddRecord(20, retbox.Bottom); 
            AddRecord(30, retbox.LowerRight.z);

            AddRecord(9, "$EXTMAX");
            AddRecord(10, retbox.Right); 
            AddRecord(20, retbox.Top); 
            AddRecord(30, retbox.UpperLeft.z);

            // Limits are two-dimensional, so only x and y are written.
            retbox = new Box(MainDoc.Limits);
            AddRecord(9, "$LIMMIN");
            AddRecord(10, retbox.Left); AddRecord(20, retbox.Bottom);
            AddRecord(9, "$LIMMAX");
            AddRecord(10, retbox.Right); AddRecord(20, retbox.Top);
            // GetHashCode on a bool gives 1 for true and 0 for false, which turns these switches
            // into 0/1 flag values.
            AddRecord(9, "$ORTHOMODE"); AddRecord(70, MainDoc.OrthoMode.GetHashCode().ToString());
            AddRecord(9, "$REGENMODE"); AddRecord(70, "1");
            AddRecord(9, "$FILLMODE"); AddRecord(70, MainDoc.GlobalRenderProperties.ShowHatches.GetHashCode().ToString());
            AddRecord(9, "$QTEXTMODE"); AddRecord(70, MainDoc.GlobalRenderProperties.ShowQuickText.GetHashCode().ToString());
            AddRecord(9, "$MIRRTEXT"); AddRecord(70, "1");
            AddRecord(9, "$LTSCALE"); AddRecord(40, MainDoc.LineTypeScale);
            AddRecord(9, "$ATTMODE"); AddRecord(70, MainDoc.GlobalRenderProperties.AttributesMode.GetHashCode().ToString());
            AddRecord(9, "$TEXTSIZE"); AddRecord(40, .2);
            AddRecord(9, "$TRACEWID"); AddRecord(40, .05);
            AddRecord(9, "$TEXTSTYLE"); AddRecord(7, Fix31CharLimit(StringToDXF(MainDoc.ActiveTextStyle.Name)));
            AddRecord(9, "$CLAYER"); AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(MainDoc.ActiveLayer.Name))));
            AddRecord(9, "$CELTYPE"); AddRecord(6, StringToDXF(GetLineTypeName(MainDoc.ActiveLineType)));
            AddRecord(9, "$CECOLOR"); AddRecord(62, fixColor(MainDoc.ActivePenColor));
            AddRecord(9, "$CELTSCALE"); AddRecord(40, MainDoc.LineTypeScale);
            AddRecord(9, "$DISPSILH"); AddRecord(70, "0");

            AddRecord(9, "$DIMSCALE"); AddRecord(40, MainDoc.ActiveDimStyle.ScaleFactor);
            AddRecord(9, "$DIMASZ"); AddRecord(40, MainDoc.ActiveDimStyle.ArrowSize);
            AddRecord(9, "$DIMEXO"); AddRecord(40, MainDoc.ActiveDimStyle.ExtLineDist1);
            AddRecord(9, "$DIMRND"); AddRecord(40, 0);
            AddRecord(9, "$DIMDLE"); AddRecord(40, 0);
            AddRecord(9, "$DIMEXE"); AddRecord(40, MainDoc.ActiveDimStyle.ExtLineDist2);
            AddRecord(9, "$DIMTP"); AddRecord(40, MainDoc.ActiveDimStyle.DimTp);
            AddRecord(9, "$DIMTM"); AddRecord(40, MainDoc.ActiveDimStyle.DimTm);
            AddRecord(9, "$DIMTXT"); AddRecord(40, MainDoc.ActiveDimStyle.TextHeight);
            AddRecord(9, "$DIMTSZ"); AddRecord(40, "0.0");
            AddRecord(9, "$DIMTOL"); AddRecord(70, MainDoc.ActiveDimStyle.DimTol.GetHashCode().ToString());
            AddRecord(9, "$DIMLIM"); AddRecord(70, "0");
            AddRecord(9, "$DIMTIH"); AddRecord(70, MainDoc.ActiveDimStyle.TextHorRotation.GetHashCode().ToString());
            AddRecord(9, "$DIMTOH"); AddRecord(70, MainDoc.ActiveDimStyle.TextVerJust.GetHashCode().ToString());
            AddRecord(9, "$DIMSE1"); AddRecord(70, MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
            AddRecord(9, "$DIMSE2"); AddRecord(70, MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
            AddRecord(9, "$DIMTAD"); AddRecord(70, "0");
            AddRecord(9, "$DIMZIN"); AddRecord(70, MainDoc.ActiveDimStyle.DimZin.GetHashCode().ToString());


            // Without an arrow block, $DIMBLK gets an empty name.
            if (MainDoc.ActiveDimStyle.ArrowBlock != null)
            {
                AddRecord(9, "$DIMBLK"); AddRecord(1,  StringToDXF(MainDoc.ActiveDimStyle.ArrowBlock.Name));
            }
            else
            {
                AddRecord(9, "$DIMBLK"); AddRecord(1, "");
            }

            AddRecord(9, "$DIMASO"); AddRecord(70, "1");
            AddRecord(9, "$DIMSHO"); AddRecord(70, "1");
            AddRecord(9, "$DIMPOST"); AddRecord(1, MainDoc.ActiveDimStyle.PostString);
            AddRecord(9, "$DIMAPOST"); AddRecord(1, MainDoc.ActiveDimStyle.PostString);
            AddRecord(9, "$DIMALT"); AddRecord(70, "0");
            AddRecord(9, "$DIMBLK1"); AddRecord(1, "");
            AddRecord(9, "$DIMBLK2"); AddRecord(1, "");
            AddRecord(9, "$DIMSTYLE"); AddRecord(2, MainDoc.ActiveDimStyle.Name);
            AddRecord(9, "$DIMCLRD"); AddRecord(70, fixColor(MainDoc.ActiveDimStyle.DimLineColor));
            AddRecord(9, "$DIMCLRE"); AddRecord(70, fixColor(MainDoc.ActiveDimStyle.ExtLineColor));
            AddRecord(9, "$DIMCLRT"); AddRecord(70, fixColor(MainDoc.ActiveDimStyle.TextColor));
            AddRecord(9, "$DIMTFAC"); AddRecord(40, MainDoc.ActiveDimStyle.ScaleFactor);
            AddRecord(9, "$DIMSD1"); AddRecord(70, MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
            AddRecord(9, "$DIMSD2"); AddRecord(70, MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
            AddRecord(9, "$DIMTOLJ"); AddRecord(70, "1");
            AddRecord(9, "$DIMTXSTY"); AddRecord(7, StringToDXF(MainDoc.ActiveDimStyle.TextStyle.Name));
            AddRecord(9, "$DIMAUNIT"); AddRecord(70, MainDoc.ActiveDimStyle.DimAunit.GetHashCode().ToString());
            AddRecord(9, "$DIMADEC"); AddRecord(70, MainDoc.ActiveDimStyle.DimAdec.ToString());
            AddRecord(9, "$DIMAZIN"); AddRecord(70, MainDoc.ActiveDimStyle.DimaZin.GetHashCode().ToString());
            AddRecord(9, "$DIMLUNIT"); AddRecord(70, MainDoc.ActiveDimStyle.DimLunit.GetHashCode().ToString());

            AddRecord(9, "$LUNITS"); AddRecord(70, MainDoc.lunits.UType.GetHashCode().ToString());
            AddRecord(9, "$LUPREC"); AddRecord(70, MainDoc.lunits.Precision.ToString());
            AddRecord(9, "$FILLETRAD"); AddRecord(40, MainDoc.FilletRadius);
            AddRecord(9, "$AUNITS"); AddRecord(70, MainDoc.aunits.UType.GetHashCode().ToString());
            AddRecord(9, "$AUPREC"); AddRecord(70, MainDoc.aunits.Precision.ToString());
            AddRecord(9, "$MENU"); AddRecord(1, "");
            AddRecord(9, "$ELEVATION"); AddRecord(40, 0.0);
            AddRecord(9, "$PELEVATION"); AddRecord(40, 0.0);
            AddRecord(9, "$THICKNESS"); AddRecord(40, 0.0);
            // AngBase is in radians and $ANGBASE in degrees. For example, π/2 becomes 90.
            double ProjectionAngle = MainDoc.AngBase * 180 / 3.1415926535898;
            AddRecord(9, "$ANGBASE");
            AddRecord(50, ProjectionAngle);
            AddRecord(9, "$ANGDIR");
            AddRecord(70, MainDoc.Angdir.GetHashCode().ToString());
            AddRecord(9, "$PDMODE"); AddRecord(70, MainDoc.PointStyleMode.ToString());
            AddRecord(9, "$PDSIZE"); AddRecord(40, MainDoc.PointStyleSize);
            AddRecord(9, "$PLINEWID"); AddRecord(40, MainDoc.ActivePenWidth);


            AddRecord(9, "$SPLFRAME");
            AddRecord(70, "0");
            AddRecord(9, "$SPLINETYPE");
            AddRecord(70, "6");
            AddRecord(9, "$SPLINESEGS");
            AddRecord(70, "8");

            // The group code is written by hand, then the writer is flushed so that
            // BaseStream.Position includes all buffered text. That position goes into
            // maxhandlepos, and a line of spaces is written there to reserve room for the value.
            AddRecord(9, "$HANDSEED");
            file.WriteLine("  5");
            file.Flush();
            maxhandlepos = file.BaseStream.Position;
            file.WriteLine("                 ");

            AddRecord(9, "$SURFTAB1");
            AddRecord(70, "6");
            AddRecord(9, "$SURFTAB2");
            AddRecord(70, "6");
            AddRecord(9, "$SURFTYPE");
            AddRecord(70, "6");
            AddRecord(9, "$SURFU");
            AddRecord(70, "6");
            AddRecord(9, "$SURFV");
            AddRecord(70, "6");
            AddRecord(9, "$UCSBASE");
            AddRecord(2, "");
            AddRecord(9, "$UCSNAME");
            AddRecord(2, "");

            // The user coordinate system comes from the inverse of the active layout's
            // world-to-user matrix. Its offset is the origin and its axes are the directions.
            Matrix MATRIX = MainDoc.ActiveLayOut.World2UserMatrix.GetInvertion();

            MiviTro.Geometry.Vector XDir = MATRIX.Xdir;

            MiviTro.Geometry.Vector YDir = MATRIX.Ydir;

            MiviTro.Geometry.Vector ZDir = MATRIX.Zdir;

            XDir.Normalize();
            YDir.Normalize();
            ZDir.Normalize();
            // Y is rebuilt as Z × X so it is perpendicular to both axes. For X=(1,0,0) and
            // Z=(0,0,1) this gives (0,1,0).
            YDir = Vector.CrossProduct(ZDir, XDir);

            YDir.Normalize();

            AddRecord(9, "$UCSORG");
            AddRecord(10, MATRIX.Offset.x); AddRecord(20, MATRIX.Offset.y); AddRecord(30, MATRIX.Offset.z);
            AddRecord(9, "$UCSXDIR");
            AddRecord(10, XDir.x); AddRecord(20, XDir.y); AddRecord(30, XDir.z);
            AddRecord(9, "$UCSYDIR");
            AddRecord(10, YDir.x); AddRecord(20, YDir.y); AddRecord(30, YDir.z);
            AddRecord(9, "$UCSORGTOP");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$UCSORGBOTTOM");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$UCSORGLEFT");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$UCSORGRIGHT");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$UCSORGFRONT");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$UCSORGBACK");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$PUCSBASE");
            AddRecord(2, "");
            AddRecord(9, "$PUCSNAME");
            AddRecord(2, "");
            AddRecord(9, "$PUCSXDIR");
            AddRecord(10, 1); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$PUCSYDIR");
            AddRecord(10, 0); AddRecord(20, 1); AddRecord(30, 0);
            AddRecord(9, "$PUCSORGTOP");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$PUCSORGBOTTOM");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$PUCSORGLEFT");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$PUCSORGRIGHT");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$PUCSORGFRONT");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$PUCSORGBACK");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);

            AddRecord(9, "$USERI1"); AddRecord(70, "0");
            AddRecord(9, "$USERI2"); AddRecord(70, "0");
            AddRecord(9, "$USERI3"); AddRecord(70, "0");
            AddRecord(9, "$USERI4"); AddRecord(70, "0");
            AddRecord(9, "$USERI5"); AddRecord(70, "0");
            AddRecord(9, "$USERR1"); AddRecord(40, 0.0);
            AddRecord(9, "$USERR2"); AddRecord(40, 0.0);
            AddRecord(9, "$USERR3"); AddRecord(40, 0.0);
            AddRecord(9, "$USERR4"); AddRecord(40, 0.0);
            AddRecord(9, "$USERR5"); AddRecord(40, 0.0);
            AddRecord(9, "$TILEMODE");
            // TILEMODE is 1 only when the active layout is named "model" in any letter case. The
            // comparison uses the invariant culture.
            if (MainDoc.ActiveLayOut.Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture) == "MODEL")
                AddRecord(70, "1");
            else
                AddRecord(70, "0");
            AddRecord(9, "$PINSBASE");
            AddRecord(10, 0); AddRecord(20, 0); AddRecord(30, 0);
            AddRecord(9, "$LWDISPLAY"); AddRecord(290, MainDoc.LineWeightDisplay.GetHashCode().ToString());
            // The insertion-units enum is written as its integer value.
            AddRecord(9, "$INSUNITS"); AddRecord(70, ((int)MainDoc.InsUnits).ToString());
            AddRecord(9, "$MEASUREMENT"); AddRecord(70, "1");
            AddRecord(0, "ENDSEC");
        }
        
        /// <summary>
        /// Runs the writers in the order the sections must appear in the file. AddHeader12 comes
        /// first because it reserves the $HANDSEED slot. Every section ends with ENDSEC. The method
        /// always returns true.
        /// </summary>
        private bool SaveDXF12()
        {
            AddHeader12();
            StartTables();
            Addvport12();
            AddLinetypes12();
            AddLayers12();
            AddTextStyles12();
            AddView_UCS12();
            AddAPPID12();
            AddDimStyles12();
            EndTables();
            AddBlocks12();
            // Only model-space entities are written here, under generalhandle.
            addentities12(MainDoc.Model.Entities, generalhandle, true, true);

            // The comment record holds the version of the assembly that contains this class.
            System.Reflection.AssemblyName assembly = new System.Reflection.AssemblyName(GetType().Assembly.FullName);

            AddRecord(999, "Created By MiviTro :" + assembly.Version.ToString());
            EndFile();
            return true;
        }

        #endregion

        /// <summary>
        /// A numeric format string with eight decimal places.
        /// </summary>
        private string doubleformat = "0.00000000";
        private RecordList BlockHandles = new RecordList();
        private RecordList viewporthandles = new RecordList();
        private ImageRecordList imagedefarray = new ImageRecordList();
        /// <summary>
        /// Tolerance for treating doubles as equal, used for example when deciding whether the pen
        /// width counts as zero.
        /// </summary>
        private double equality = 0.000001;
        /// <summary>
        /// The target version, which AddHeader12 maps to its $ACADVER string. It is 2004 unless
        /// changed before saving.
        /// </summary>
        private int version = 2004;
        private string m_plothandle = "";
        private string generalhandle = "";

        private vdArray<string> LeaderMtextHandles = new vdArray<string>();
        private Dictionary<vdDimension, vdBlock> dimsDict = new Dictionary<vdDimension, vdBlock>();
        private vdArray<vdDimension> dims = new vdArray<vdDimension>();
        private StringArray shxfonts = new StringArray();
        private StringArray ttffonts = new StringArray();
        private Dictionary<string, string> xRefLayers = new Dictionary<string, string>();
        private string allLayershandle = "";
        private string mDictionaryhandle = "";
        private Dictionary<string, string> mVisualStyles = new Dictionary<string, string>();
        private Dictionary<vdImage, string> mUnderlayPDF = new Dictionary<vdImage, string>();
        private Dictionary<vdFigure, string> mInsertsClipBoundaries = new Dictionary<vdFigure, string>();

        private static int base10=10;
        /// <summary>
        /// Parallel tables: the letter at index i of cHexa has the value iHexaNumeric[i], so 'A' is
        /// 10 and 'F' is 15. iHexaIndices lists those indices 0 to 5.
        /// </summary>
        private static char [] cHexa=new char[]{'A','B','C','D','E','F'};
        private static int [] iHexaNumeric=new int[]{10,11,12,13,14,15};
        private static int [] iHexaIndices=new int[]{0,1,2,3,4,5};
    }
}
