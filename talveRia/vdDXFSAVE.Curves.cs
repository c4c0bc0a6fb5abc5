/*
 * Writes curve entities (line, circle, arc, ellipse, spline, polyline, multiline) as sequential
 * DXF group-code/value pairs through AddRecord. Most Add methods follow the same order: the entity
 * type under group 0, then addcommonproperties with the subclass marker, then geometry, then
 * extrusion, then Addxproperties and AddURLTool. Most of them then call AddVDEXTRAPARAM when a
 * fill, label or pen width is set. AddPolyline picks which polyline writer runs: AddSPline,
 * AddSPlinePolyline, Add3DPolyline or its own LWPOLYLINE branch. The POLYLINE writers emit VERTEX
 * records and a closing SEQEND, each with a fresh handle from MainDoc.CreateNewHandle and a 330
 * back-reference to the polyline handle.
 */
using System;
using System.Drawing.Drawing2D;
using System.Linq;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
using MiviTro.Actions;

namespace talveRia
{
    public partial class vdDXFSAVE
    {
        #region Entities
        /// <summary>
        /// Writes a LINE with start point 10/20/30 and end point 11/21/31 exactly as stored, with
        /// no coordinate transform, unlike the circle and arc writers.
        /// </summary>
        void AddLine(vdFigure entity, string owner, bool add67)
        {
            vdLine vline = entity as vdLine;
            AddRecord(0, "LINE");

            addcommonproperties(vline, owner, "AcDbLine", add67, "");

            // Group 39 is only written for nonzero thickness, so a flat line carries no thickness
            // record.
            if (vline.Thickness != 0)
                AddRecord(39, vline.Thickness);

            MiviTro.Geometry.gPoint pt = vline.StartPoint;
            AddRecord(10, pt.x);
            AddRecord(20, pt.y);
            AddRecord(30, pt.z);

            pt = vline.EndPoint;
            AddRecord(11, pt.x);
            AddRecord(21, pt.y);
            AddRecord(31, pt.z);

            MiviTro.Geometry.Vector ext = vline.ExtrusionVector;
            // Extrusion 210/220/230 is written only when it differs from the default +Z (0,0,1).
            // For example (0,0,1) writes nothing, while (0,0,-1) writes all three values.
            if (ext.x != 0 || ext.y != 0 || ext.z != 1)
            {
                AddRecord(210, ext.x);
                AddRecord(220, ext.y);
                AddRecord(230, ext.z);
            }

            this.Addxproperties(entity);

            AddURLTool(entity);

            // Lines do not look at HatchProperties, so the extra parameter block depends only on a
            // nonempty label or a nonzero pen width.
            if (entity.Label != "" || entity.PenWidth != 0)
                AddVDEXTRAPARAM(entity, owner, add67);
        }

        /// <summary>
        /// Writes a CIRCLE whose center is moved into the entity coordinate system of its extrusion
        /// before output. Radius goes to group 40.
        /// </summary>
        void AddCircle(vdFigure entity, string owner, bool add67)
        {
            vdCircle circle = entity as vdCircle;

            AddRecord(0, "CIRCLE");

            addcommonproperties(entity, owner, "AcDbCircle", add67, "");

            if (circle.Thickness != 0)
                AddRecord(39, circle.Thickness);

            MiviTro.Geometry.gPoint ptf = circle.Center;
            MiviTro.Geometry.Vector ext = circle.ExtrusionVector;

            // A DXF circle center is stored in the object coordinate system defined by group 210,
            // so the world-space center is run through the WCS-to-ECS matrix built from the same
            // extrusion.
            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
            mat.ApplyWCS2ECS(ext);
            ptf = mat.Transform(ptf);

            AddRecord(10, ptf.x);
            AddRecord(20, ptf.y);
            AddRecord(30, ptf.z);

            AddRecord(40, circle.Radius);
            if (ext.x != 0 || ext.y != 0 || ext.z != 1)
            {
                AddRecord(210, ext.x);
                AddRecord(220, ext.y);
                AddRecord(230, ext.z);
            }

            this.Addxproperties(entity);

            AddURLTool(entity);

            // The extra parameter block is guarded by HatchProperties being non-null. When it is
            // null, nothing extra is written even if a label or pen width is set.
            if (circle.HatchProperties != null)
                if (circle.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || entity.PenWidth != 0)
                    AddVDEXTRAPARAM(entity, owner, add67);
        }

        /// <summary>
        /// Writes an ARC as circle data (ECS center, radius, extrusion) followed by the AcDbArc
        /// subclass and its start and end angles.
        /// </summary>
        void AddArc(vdFigure entity, string owner, bool add67)
        {
            vdArc arc = entity as vdArc;

            AddRecord(0, "ARC");

            addcommonproperties(arc, owner, "AcDbCircle", add67, "");

            if (arc.Thickness != 0)
                AddRecord(39, arc.Thickness);

            MiviTro.Geometry.gPoint ptf = arc.Center;
            MiviTro.Geometry.Vector ext = arc.ExtrusionVector;

            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
            mat.ApplyWCS2ECS(ext);
            ptf = mat.Transform(ptf);

            AddRecord(10, ptf.x);
            AddRecord(20, ptf.y);
            AddRecord(30, ptf.z);

            AddRecord(40, arc.Radius);
            if (ext.x != 0 || ext.y != 0 || ext.z != 1)
            {
                AddRecord(210, ext.x);
                AddRecord(220, ext.y);
                AddRecord(230, ext.z);
            }

            // The AcDbArc marker has to follow the circle-level records and precede groups 50/51,
            // because an arc record extends the circle record.
            AddRecord(100, "AcDbArc");

            // The stored angles are in radians and DXF expects degrees. For example, π/2 becomes
            // 90 and 3π/2 becomes 270.
            double startAngle = (arc.StartAngle * 180 / Math.PI);
            double endAngle = (arc.EndAngle * 180 / Math.PI);

            AddRecord(50, startAngle);
            AddRecord(51, endAngle);

            this.Addxproperties(entity);

            AddURLTool(entity);


            if (arc.HatchProperties != null)
                if (arc.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || entity.PenWidth != 0)
                    AddVDEXTRAPARAM(entity, owner, add67);
        }

        /// <summary>
        /// Writes an ELLIPSE as center, major-axis endpoint, minor/major ratio and start/end
        /// parameters. It skips the whole entity when a parameter cannot be computed.
        /// </summary>
        void AddEllipse(vdFigure entity, string owner, bool add67)
        {
            vdEllipse ellipse = entity as vdEllipse;
            // Called before any length is read, so the major and minor lengths used below are the
            // ones it leaves on the ellipse.
            ellipse.fixMajorMinorLength();

            MiviTro.Geometry.gPoint ac = ellipse.Center;
            MiviTro.Geometry.Vector ext = ellipse.ExtrusionVector;

            double segmentAngle = ellipse.MajorAngle;
            double majorLength = ellipse.MajorLength;
            double minorLength = ellipse.MinorLength;
            double startAngle = ellipse.StartAngle;
            double endAngle = ellipse.EndAngle;
            MiviTro.Geometry.gPoint ss = new MiviTro.Geometry.gPoint();
            MiviTro.Geometry.gPoint sp = new MiviTro.Geometry.gPoint();

            // Start and end points are computed for an ellipse at the origin with zero rotation,
            // so ss and sp depend only on the lengths and angles, not on placement.
            getEllipseStarts(new MiviTro.Geometry.gPoint(), 0, majorLength, minorLength, startAngle, endAngle, ref ss, ref sp);

            // Each parameter comes from GetEllipseAngle, with the point's y scaled by the major
            // length and its x scaled by the minor length.
            double h = ss.y * majorLength;
            double w = ss.x * minorLength;
            double angle1 = GetEllipseAngle(w, h);

            h = sp.y * majorLength;
            w = sp.x * minorLength;
            double angle2 = GetEllipseAngle(w, h);
            // Equal start and end parameters (within 1e-8) are treated as a full ellipse. For
            // example, 0 and 0 become 0 and 2π, so the end lies a whole turn after the start.
            if (Globals.AreEqual(angle1, angle2, 0.00000001))
                angle2 = (2 * Math.PI) + angle1;

            // This check runs before AddRecord(0, "ELLIPSE"), so a NaN parameter drops the entity
            // entirely instead of leaving a half-written record.
            if (double.IsNaN(angle1) || double.IsNaN(angle2))
                return;
            AddRecord(0, "ELLIPSE");

            addcommonproperties(ellipse, owner, "AcDbEllipse", add67, "");

            if (ellipse.Thickness != 0)
                AddRecord(39, ellipse.Thickness);

            // The center is written as stored, with no ECS transform, unlike the circle and arc
            // centers.
            AddRecord(10, ac.x);
            AddRecord(20, ac.y);
            AddRecord(30, ac.z);

            MiviTro.Geometry.gPoint ptend = new MiviTro.Geometry.gPoint(0, 0, 0);

            // Builds the major-axis endpoint relative to the center: from the origin along
            // MajorAngle for majorLength. It is then taken from ECS to WCS with the extrusion,
            // since DXF stores this vector in world coordinates.
            ptend = ptend.Polar(segmentAngle, majorLength);

            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
            mat.ApplyECS2WCS(ext);

            ptend = mat.Transform(ptend);
            AddRecord(11, ptend.x);
            AddRecord(21, ptend.y);
            AddRecord(31, ptend.z);

            // The ellipse writes its extrusion unconditionally, even for the default (0,0,1).
            AddRecord(210, ext.x);
            AddRecord(220, ext.y);
            AddRecord(230, ext.z);

            // For example, major length 10 and minor length 4 give a ratio of 0.4.
            double ratio = minorLength / majorLength;
            AddRecord(40, ratio);  //  Minor/Major

            AddRecord(41, angle1);
            AddRecord(42, angle2);

            this.Addxproperties(entity);

            AddURLTool(entity);

            if (ellipse.HatchProperties != null)
                if (ellipse.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || entity.PenWidth != 0)
                    AddVDEXTRAPARAM(entity, owner, add67);
        }

        /// <summary>
        /// Writes a SPLINE from a polyline, using the control points, knots, weights and tangents
        /// returned by getSplineData, and the original vertices as fit points.
        /// </summary>
        void AddSPline(vdFigure entity, string owner, bool add67)
        {
            vdPolyline poly = entity as vdPolyline;
            MiviTro.Geometry.Vector ext = poly.ExtrusionVector;
            MiviTro.Geometry.Vertexes vertexes = poly.VertexList;

            AddRecord(0, "SPLINE");

            addcommonproperties(poly, owner, "AcDbSpline", add67, "");

            if (poly.Thickness != 0)
                AddRecord(39, poly.Thickness);

            if (ext.x != 0 || ext.y != 0 || ext.z != 1)
            {
                AddRecord(210, ext.x);
                AddRecord(220, ext.y);
                AddRecord(230, ext.z);
            }

            //Flags
            //Bit code: 
            //1	Closed;
            //2	Periodic;
            //4	Rational;
            //8	Planar;
            //16 Linear (planar bit is also set) 

            int iflg = poly.Flag.GetHashCode() + 2 + 8;
            // The flag is the integer value of poly.Flag (an enum's GetHashCode) plus periodic (2)
            // and planar (8). Control-point splines drop the periodic bit, so a Flag value of 0
            // gives 10, or 8 for control points.
            if (poly.SPlineFlag == VdConstSplineFlag.SFlagCONTROLPOINTS)
                iflg -= 2;

            AddRecord(70, iflg.ToString());

            //Degree of the curve
            int degreeOfCurve = 3;
            // Degree is 3 unless the spline is quadratic, and this degree feeds the knot count
            // below.
            if (poly.SPlineFlag == VdConstSplineFlag.SFlagQUADRATIC)
                degreeOfCurve = 2;
            AddRecord(71, degreeOfCurve.ToString());

            MiviTro.Geometry.gPoints sampledPoints;
            MiviTro.Geometry.DoubleArray weights;
            MiviTro.Geometry.DoubleArray knots;
            MiviTro.Geometry.Vector ss, sp;

            poly.getSplineData(out sampledPoints, out knots, out weights, out ss, out sp);

            //Number of knots

            int numofknots = 0;
            // A closed spline reports one knot per control point. An open one reports count +
            // degree + 1; for example, 6 control points of a cubic give 10 knots.
            if (poly.Flag == VdConstPlineFlag.PlFlagCLOSE)
                numofknots = sampledPoints.Count;
            else//Non-Closed
                numofknots = sampledPoints.Count + degreeOfCurve + 1;

            AddRecord(72, numofknots.ToString());//Knots

            //Number of control points.

            AddRecord(73, sampledPoints.Count.ToString());

            //Number of fit points.

            int ctrlPoints = poly.VertexList.Count;
            // When the polyline is flagged closed but its vertex list does not repeat the first
            // vertex, one extra fit point is counted for the first vertex that is re-emitted at
            // the end.
            if (poly.Flag == VdConstPlineFlag.PlFlagCLOSE && !poly.VertexList.IsClosed())
                ctrlPoints++;

            // Control-point and quadratic splines report zero fit points, because the fit point
            // loop below is skipped for them.
            if (poly.SPlineFlag == VdConstSplineFlag.SFlagCONTROLPOINTS || degreeOfCurve == 2)
                ctrlPoints = 0;
            AddRecord(74, ctrlPoints.ToString());

            //Next 3 are tolerances.

            AddRecord(42, 1e-10);
            AddRecord(43, 1e-10);
            AddRecord(44, 1e-10);

            //Start and end tangents.
            if (ss != null)
            {
                // Start and end tangents are written only when getSplineData returned them; a null
                // vector omits its three records.
                AddRecord(12, ss.x);
                AddRecord(22, ss.y);
                AddRecord(32, ss.z);
            }
            if (sp != null)
            {
                AddRecord(13, sp.x);
                AddRecord(23, sp.y);
                AddRecord(33, sp.z);
            }

            // The knot loop caps output at numofknots, so any knots beyond the declared count are
            // not written.
            int k = 0;
            foreach (double wi in knots)
            {
                if (k < numofknots)
                {
                    AddRecord(40, wi);
                    k++;
                }
            }
            // Every weight is written as its own group 41, with no cap.
            foreach (double wi in weights)
            {
                AddRecord(41, wi);
            }

            // Now output the sampled control points.
            foreach (MiviTro.Geometry.gPoint pt in sampledPoints)
            {
                AddRecord(10, pt.x);
                AddRecord(20, pt.y);
                AddRecord(30, pt.z);
            }
            //Fit points. Not written for quadratic or control point splines.
            if (degreeOfCurve != 2 && poly.SPlineFlag != VdConstSplineFlag.SFlagCONTROLPOINTS)
            {
                // Fit points are the polyline's own vertices, written in list order under groups
                // 11/21/31.
                foreach (MiviTro.Geometry.gPoint pt in poly.VertexList)
                {
                    AddRecord(11, pt.x);
                    AddRecord(21, pt.y);
                    AddRecord(31, pt.z);
                }
                //Sometimes the endpoints of the input will be exactly the same
                //-but not always. Check first

                if (poly.Flag == VdConstPlineFlag.PlFlagCLOSE && !poly.getStartPoint().AreEqual(poly.VertexList.Last().AsgPoint(), Globals.DefaultPointEquality))
                {
                    // Closes the fit-point list by repeating the first vertex when the start point
                    // and last vertex differ beyond DefaultPointEquality.
                    AddRecord(11, poly.VertexList[0].x);
                    AddRecord(21, poly.VertexList[0].y);
                    AddRecord(31, poly.VertexList[0].z);
                }
            }

            this.Addxproperties(entity);

            AddURLTool(entity);

            if (poly.HatchProperties != null)
                if (poly.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || entity.PenWidth != 0) AddVDEXTRAPARAM(entity, owner, add67);
        }

        /// <summary>
        /// Writes a spline-fit POLYLINE: first the control vertices, flagged 16 as spline frame
        /// control points, then 16-per-segment sample points, flagged 8 as spline-fit vertices. All
        /// of them are taken through the inverse of the polyline's ECS matrix.
        /// </summary>
        void AddSPlinePolyline(vdFigure entity, string owner, bool add67)
        {
            vdPolyline polyline = entity as vdPolyline;
            MiviTro.Geometry.Vector ext = polyline.ExtrusionVector;
            MiviTro.Geometry.Matrix ecsM = new MiviTro.Geometry.Matrix();
            ecsM = polyline.ECSMatrix.GetInvertion();

            MiviTro.Geometry.Vertexes vertexes = polyline.VertexList;
            // Sampled before any record is written; the first sample's transformed z becomes the
            // polyline elevation in group 30.
            MiviTro.Geometry.gPoints point = polyline.GetSamplePoints(16, 0);
            MiviTro.Geometry.Vertex pt = new MiviTro.Geometry.Vertex(point[0]);
            pt = ecsM.Transform(pt);
            double firstz = pt.z;

            AddRecord(0, "POLYLINE");

            bool threeD = !polyline.Is2D();

            if (threeD)
                addcommonproperties(polyline, owner, "AcDb3dPolyline", add67, "");
            else
                addcommonproperties(polyline, owner, "AcDb2dPolyline", add67, "");


            // Group 66 set to 1 announces that VERTEX entities follow this header and end at
            // SEQEND.
            AddRecord(66, "1");
            AddRecord(10, "1");
            AddRecord(20, "1");
            AddRecord(30, firstz);

            if (polyline.Thickness != 0)
                AddRecord(39, polyline.Thickness);

            //Flags
            //Bit 8 is added if the polyline is 3D.

            int iflg = 0;
            // Bit 4 marks spline-fit vertices as added and bit 1 marks closed; 3D adds 8. For
            // example, a closed 3D polyline writes 13 and an open 2D one writes 4.
            if (polyline.Flag == VdConstPlineFlag.PlFlagCLOSE)
                iflg = 4 + 1;
            else
                iflg = 4;

            if (threeD)
            {
                iflg = iflg + 8;
            }

            AddRecord(70, iflg.ToString());

            // Pen width is used as both the default start width (40) and end width (41).
            AddRecord(40, polyline.PenWidth);
            AddRecord(41, polyline.PenWidth);

            // Group 75 is the smooth surface type. When reached from AddPolyline, control-point
            // splines get 6 (cubic) and quadratic splines get 5.
            if (polyline.SPlineFlag == VdConstSplineFlag.SFlagCONTROLPOINTS)
                AddRecord(75, "6");//B4 repersent that polyline is created by  control points and cable 
            else
                AddRecord(75, "5");//B8  repersent that polyline is created by fitting points and cable 

            if (ext.x != 0 || ext.y != 0 || ext.z != 1)
            {
                AddRecord(210, ext.x);
                AddRecord(220, ext.y);
                AddRecord(230, ext.z);
            }

            this.Addxproperties(entity);

            AddURLTool(entity);

            string handle = "";

            // An empty handle is replaced by a newly created one that is used only as the owner
            // reference (330) of the vertices and SEQEND. It is not written back to the polyline.
            if (polyline.Handle.ToStringValue() == "")
                handle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            else
                handle = polyline.Handle.ToStringValue();

            // The layer name is converted once and reused for every VERTEX and the SEQEND.
            string layer = StringToDXF(ValidateTableName(polyline.Layer.Name));
            for (int i = 0; i < vertexes.Count; i++)
            {
                AddRecord(0, "VERTEX");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, handle);
                AddRecord(100, "AcDbEntity");
                AddRecord(8, layer);
                // An explicit color writes its old color index; ByLayer and ByBlock both write 0.
                if (!polyline.PenColor.ByLayer && !polyline.PenColor.ByBlock)
                    AddRecord(62, polyline.PenColor.OldColorIndex.ToString());
                else
                    AddRecord(62, "0");
                AddRecord(100, "AcDbVertex");
                if (threeD)
                {
                    AddRecord(100, "AcDb3dPolylineVertex");
                }
                else
                {
                    AddRecord(100, "AcDb2dVertex");
                }
                pt = new MiviTro.Geometry.Vertex(vertexes[i]);
                pt = ecsM.Transform(pt);
                AddRecord(10, pt.x);
                AddRecord(20, pt.y);
                AddRecord(30, pt.z);

                // Control vertices get 0x10 (spline frame control point), plus 0x20 for 3D
                // polyline vertices, giving 48 in 3D and 16 in 2D.
                int fl = 0x10;
                if (threeD)
                    fl += 0x20;

                AddRecord(70, fl.ToString());
            }

            // Sample-point vertices carry no color record, unlike the control vertices above.
            for (int i = 0; i < point.Count; i++)
            {
                AddRecord(0, "VERTEX");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, handle);
                AddRecord(100, "AcDbEntity");
                AddRecord(8, layer);

                AddRecord(100, "AcDbVertex");
                if (threeD)
                {
                    AddRecord(100, "AcDb3dPolylineVertex");
                }
                else
                {
                    AddRecord(100, "AcDb2dVertex");
                }

                // Sample points take the same ECS transform as the control vertices above.
                pt = new MiviTro.Geometry.Vertex(point[i]);
                pt = ecsM.Transform(pt);

                AddRecord(10, pt.x);
                AddRecord(20, pt.y);
                AddRecord(30, pt.z);

                // Flag 8 marks a vertex created by spline fitting; 3D adds 0x20, giving 40.
                int fl = 8;
                if (threeD)
                    fl += 0x20;

                AddRecord(70, fl.ToString());
            }

            // The polyline enitity must be ended by a "SEQEND" entity.
            AddRecord(0, "SEQEND");
            // SEQEND gets its own new handle and the same owner reference as the vertices.
            AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            AddRecord(330, handle);
            AddRecord(100, "AcDbEntity");
            AddRecord(8, layer);

            if (polyline.HatchProperties != null)
                if (polyline.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || entity.PenWidth != 0) AddVDEXTRAPARAM(entity, owner, add67);
        }

        /// <summary>
        /// Writes a 3D POLYLINE whose header point is (0,0,0). The vertex coordinates, written as
        /// stored without any ECS transform, carry the actual geometry.
        /// </summary>
        void Add3DPolyline(vdFigure entity, string owner, bool add67)
        {
            vdPolyline polyline = entity as vdPolyline;
            AddRecord(0, "POLYLINE");

            addcommonproperties(polyline, owner, "AcDb3dPolyline", add67, "");

            AddRecord(10, 0.0);
            AddRecord(20, 0.0);
            AddRecord(30, 0.0);

            // 8 marks a 3D polyline and 9 adds the closed bit.
            if (polyline.Flag == VdConstPlineFlag.PlFlagCLOSE)
                AddRecord(70, "9");
            else
                AddRecord(70, "8");

            // Xdata and URL are written on the header, before the first VERTEX, because everything
            // after it belongs to the vertex sequence.
            this.Addxproperties(entity);

            AddURLTool(entity);

            MiviTro.Geometry.Vertexes vertexes = polyline.VertexList;
            string handle = "";

            if (polyline.Handle.ToStringValue() == "")
                handle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            else
                handle = polyline.Handle.ToStringValue();

            foreach (MiviTro.Geometry.Vertex pt in vertexes)
            {
                AddRecord(0, "VERTEX");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, handle);
                AddRecord(100, "AcDbEntity");
                // Each vertex repeats the polyline's layer, line type and color, so vertices
                // display the same as the header.
                AddRecord(8, StringToDXF(ValidateTableName(polyline.Layer.Name)));
                AddRecord(6, GetLineTypeName(entity.LineType));
                AddRecord(62, fixColor(polyline.PenColor));
                AddRecord(100, "AcDbVertex");
                AddRecord(100, "AcDb3dPolylineVertex");
                AddRecord(10, pt.x);
                AddRecord(20, pt.y);
                AddRecord(30, pt.z);
                // 32 flags every vertex as a 3D polyline vertex.
                AddRecord(70, "32");
            }

            AddRecord(0, "SEQEND");
            AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            AddRecord(330, handle);
            AddRecord(100, "AcDbEntity");
            AddRecord(8, StringToDXF(ValidateTableName(polyline.Layer.Name)));

            // Unlike the vertices, SEQEND writes a line type only when it is not ByLayer.
            if (!entity.LineType.IsByLayer())
                AddRecord(6, GetLineTypeName(entity.LineType));

            if (polyline.HatchProperties != null)
                if (polyline.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || entity.PenWidth != 0) AddVDEXTRAPARAM(entity, owner, add67);
        }

        /// <summary>
        /// Writes an MLINE entity. It returns with nothing written if the entity is not a
        /// multiline, has fewer than two vertices, or has no style.
        /// </summary>
        void AddMultiline(vdFigure entity, string owner, bool add67)
        {
            vdMultiline polyline = entity as vdMultiline;

            if (polyline == null)
                return;

            if (polyline.VertexList.Count < 2)
                return;
            
            vdMultilineStyle style = polyline.MultilineStyle;
            if (style == null)
                return;

            AddRecord(0, "MLINE");

            addcommonproperties(polyline, owner, "AcDbMline", add67, "");

            AddRecord(2, style.Name);//Style Name
            AddRecord(340, style.Handle.ToStringValue());//Style handle

            AddRecord(40, polyline.ScaleFactor);//ScaleFactor)
            // Justification and flags are written as the integer values of their enums, with the
            // flags shifted up by one.
            AddRecord(70, polyline.Justification.GetHashCode().ToString());
            AddRecord(71, (polyline.Flags.GetHashCode() + 1).ToString());
            // Vertices come from GetSamplePoints, so the count in group 72 is the number of
            // sampled points rather than VertexList.Count.
            var pts = polyline.GetSamplePoints(0, 0);

            AddRecord(72, pts.Count.ToString()); // Number of vertices
            AddRecord(73, style.Elements.Count.ToString());//Number of the elements

            // The start point is the first sampled point; the two-vertex check above makes sure at
            // least one sample exists when the list is built from those vertices.
            AddRecord(10, pts[0].x);//StartPoint
            AddRecord(20, pts[0].y);//StartPoint
            AddRecord(30, pts[0].z);//StartPoint

            Vector ext = polyline.ExtrusionVector;
            // The multiline writes its extrusion unconditionally.
            AddRecord(210, ext.x);
            AddRecord(220, ext.y);
            AddRecord(230, ext.z);

            int segCount = 0;
            foreach (var pt in pts)
            {
                AddRecord(11, pt.x);//Vertex
                AddRecord(21, pt.y);//Vertex
                AddRecord(31, pt.z);//Vertex

                Vector vMitter;
                // Each vertex writes the unit vector toward the next vertex. The last vertex
                // reverses the vector to the previous one, so it keeps the final segment's
                // direction; for points (0,0) and (10,0), the last vertex gets -(-10,0)
                // normalized, which is (1,0).
                if (pts.Count > segCount + 1)
                {
                    var nextPoint = pts[segCount + 1];
                    vMitter = new Vector(pt, nextPoint);
                }
                else
                {
                    var nextPoint = pts[segCount - 1];
                    vMitter = new Vector(pt, nextPoint) * -1;
                }
                vMitter.Normalize();
                AddRecord(12, vMitter.x);
                AddRecord(22, vMitter.y);
                AddRecord(32, vMitter.z);

                Vector vSegDir = new Vector();

                var segpt = new MiviTro.Geometry.gPoints();


                // Each vertex gets the points of the segment with the same index, which must hold
                // at least as many points as the style has elements, because segpt[t] is read once
                // per element.
                segpt = polyline.GetSegmentPoints(segCount);

                // The segment direction points from pt to whichever of the segment's first two
                // points is not pt itself.
                if (Globals.AreEqualPoint(pt, segpt[0]))
                    vSegDir = new Vector(pt, segpt[1]);
                else
                    vSegDir = new Vector(pt, segpt[0]);
                vSegDir.Normalize();

                AddRecord(13, vSegDir.x);
                AddRecord(23, vSegDir.y);
                AddRecord(33, vSegDir.z);

                int t = 0;
                foreach (vdMultilineStyleElement elem in style.Elements)
                {
                    // Element t pairs with segment point t. When no joints come back, two
                    // parameters are written: the signed distance to that point and 0.0.
                    var jointRs = polyline.GetJoints(elem.Offset, pt, segpt[t]);
                    double dist;
                    if (jointRs != null)
                    {
                        // The parameter count is the joint count plus one, for the leading
                        // distance written before the joint values.
                        AddRecord(74, jointRs.Count + 1.0);
                        // The distance is negated only when the vector from pt to segpt[t] cancels
                        // vSegDir exactly.
                        if (Globals.AreEqualLength((new Vector(pt, segpt[t]) + vSegDir).Length, 0))
                            dist = pt.Distance2D(segpt[t]) * -1;
                        else
                            dist = pt.Distance2D(segpt[t]);

                        AddRecord(41, dist);
                        foreach (var jref in jointRs)
                        {
                            AddRecord(41, jref);
                        }
                    }
                    else
                    {
                        AddRecord(74, 2.0);

                        if (Globals.AreEqualLength((new Vector(pt, segpt[t]) + vSegDir).Length, 0))
                            dist = pt.Distance2D(segpt[t]) * -1;
                        else
                            dist = pt.Distance2D(segpt[t]);

                        AddRecord(41, dist);
                        AddRecord(41, 0.0);
                    }
                    // Every element reports zero area-fill parameters.
                    AddRecord(75, 0.0);
                    t++;
                }

                segCount++;
            }

            // Multilines write xdata and URL but never the extra parameter block.
            this.Addxproperties(entity);

            AddURLTool(entity);

        }

        /// <summary>
        /// Dispatches by spline data. Weights or knots, or the fitting flag, go to AddSPline;
        /// control-point and quadratic splines go to AddSPlinePolyline. Otherwise it writes an
        /// LWPOLYLINE, or a 3D polyline when vertex heights differ.
        /// </summary>
        void AddPolyline(vdFigure entity, string owner, bool add67)
        {
            vdPolyline poly = entity as vdPolyline;
            if (poly.Weights.Count != 0 || poly.Knots.Count != 0)
                AddSPline(entity, owner, add67);
            else if (poly.SPlineFlag == VdConstSplineFlag.SFlagFITTING)
            {
                AddSPline(entity, owner, add67);
            }
            else if (poly.SPlineFlag == VdConstSplineFlag.SFlagCONTROLPOINTS || poly.SPlineFlag == VdConstSplineFlag.SFlagQUADRATIC)
            {
                AddSPlinePolyline(entity, owner, add67);
            }
            else
            {
                MiviTro.Geometry.Matrix m_ecs2wcs = new MiviTro.Geometry.Matrix();
                MiviTro.Geometry.Vertexes _vertexes = poly.VertexList;
                MiviTro.Geometry.Vector ext = poly.ExtrusionVector;
                // Despite the variable name, this matrix applies the WCS-to-ECS transform of the
                // extrusion to every vertex below.
                m_ecs2wcs.ApplyWCS2ECS(ext);
                MiviTro.Geometry.Vertex pt = null;
                // An empty vertex list falls back to a default Vertex, so the elevation comes from
                // it and the LWPOLYLINE is written with 0 vertices.
                if (_vertexes.Count > 0)
                {
                    pt = new MiviTro.Geometry.Vertex(_vertexes[0]);
                    pt = m_ecs2wcs.Transform(pt);
                }
                else
                    pt = new Vertex();

                double firstz = pt.z;
                double z2 = 0;
                int i = 0;
                foreach (object o in _vertexes)
                {
                    pt = new MiviTro.Geometry.Vertex((Vertex)o);
                    pt = m_ecs2wcs.Transform(pt);
                    z2 = pt.z;
                    if (i > 0)
                    {
                        // Any vertex whose transformed z differs from the first one within
                        // `equality`, or the ExportOnlyPOLYLINE option, hands off to
                        // Add3DPolyline. This happens before LWPOLYLINE is written, so nothing is
                        // emitted twice.
                        if (!Globals.AreEqual(firstz, z2, equality) || vdxFiles.OpenSave.ExportOnlyPOLYLINE)
                        {
                            Add3DPolyline(entity, owner, add67);
                            return;
                        }
                    }
                    i++;
                }


                AddRecord(0, "LWPOLYLINE");

                addcommonproperties(poly, owner, "AcDbPolyline", add67, "");

                if (poly.Thickness != 0)
                    AddRecord(39, poly.Thickness);

                // number of vertices:
                int num_of_vert = _vertexes.Count;

                // The vertex count is written before any vertex data, matching the vertices
                // written below.
                AddRecord(90, num_of_vert.ToString());

                // open(0) or close(1)ed
                if (poly.Flag == VdConstPlineFlag.PlFlagCLOSE)
                    AddRecord(70, "1");

                // A constant width (43) is written only when no per-vertex widths exist; otherwise
                // each vertex carries its own 40/41.
                bool hasW = poly.HasWidths();

                if (!hasW)
                    AddRecord(43, poly.PenWidth);

                if (_vertexes.Count > 0)
                {
                    pt = new MiviTro.Geometry.Vertex(_vertexes[0]);
                    pt = m_ecs2wcs.Transform(pt);
                }
                else
                    pt = new Vertex();

                // This value is the first vertex's z, written as the elevation in group 38, since
                // LWPOLYLINE vertices below carry only x and y.
                double x = pt.z;
                double bulge = 0;

                AddRecord(38, x);
                int ww = 0;
                foreach (MiviTro.Geometry.Vertex v in _vertexes)
                {
                    pt = new MiviTro.Geometry.Vertex(v);
                    pt = m_ecs2wcs.Transform(pt);

                    // Bulge is read from the original vertex, not the transformed copy.
                    bulge = v.Bulge;
                    AddRecord(10, pt.x);
                    AddRecord(20, pt.y);

                    double w;
                    if (hasW)
                    {
                        // Widths holds two entries per vertex, start then end, read in order;
                        // vertex 1 uses Widths[2] and Widths[3]. Negative widths are written as 0.
                        w = poly.Widths[ww];
                        if (w < 0) w = 0;
                        AddRecord(40, w);
                        ww++;
                        w = poly.Widths[ww];
                        if (w < 0) w = 0;
                        AddRecord(41, w);
                        ww++;
                    }

                    // Bulges that equal 0 within `equality` are omitted, which leaves that segment
                    // straight.
                    if (!Globals.AreEqual(bulge, 0, equality))
                        AddRecord(42, bulge);
                }

                if (ext.x != 0 || ext.y != 0 || ext.z != 1)
                {
                    AddRecord(210, ext.x);
                    AddRecord(220, ext.y);
                    AddRecord(230, ext.z);
                }

                this.Addxproperties(entity);

                AddURLTool(entity);

                if (poly.HatchProperties != null)
                    if (poly.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || entity.PenWidth != 0) AddVDEXTRAPARAM(entity, owner, add67);
            }
        }
        #endregion
    }
}
