/*
 * Writes DXF group-code/value records for helices, leaders, rays and construction lines, lines,
 * circles, arcs, ellipses, splines and spline-fit polylines through AddRecord, so the order of
 * calls is the order of records in the output. Each method casts the incoming figure and writes
 * the entity name under code 0. It then calls addcommonproperties with the subclass marker, writes
 * the geometry, and, in most methods, finishes with Addxproperties, AddURLTool and a conditional
 * AddVDEXTRAPARAM. Handles for new sub-records come from MainDoc.CreateNewHandle. Leaders add the
 * handle of their text to the shared LeaderMtextHandles list.
 */
using System;

using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdFigures.DimensionShape;
using MiviTro.Professional.vdLinetypes;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdOptions;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdTexts;
using MiviTro.Professional.vdTables;
using MiviTro.Professional.vdAppearance;
using MiviTro.Generics;
using MiviTro.Professional.ModificationTools;
using MiviTro.Professional.Tools;

using de.microarts.vdDotNet;            // dotVDF lib

namespace talveRia
{
    using MP = MiviTro.Professional; // major lib
    using MG = MiviTro.Geometry;     // major lib


    public partial class vdDXFSAVE
    {
        /// <summary>
        /// Returns without writing anything when the figure is not a vdHelix; otherwise it writes
        /// the helix twice over. The curve goes out as a cubic spline fitted through sampled
        /// points, under the AcDbSpline subclass. After that comes an AcDbHelix section with the
        /// axis, radius, turns, height, handedness and constraint.
        /// </summary>
        private void AddHelix(vdFigure entity, string owner, bool add67)
        {
            vdHelix e = entity as vdHelix;

            if (e == null)
                return;

            this.AddRecord(0, "HELIX");
            this.addcommonproperties(e, owner, "AcDbSpline", add67, "");

            vdPolyline plineForIntepolate = new vdPolyline();
            // The sample count is 60 divided by the number of turns, truncated by the int cast: 3
            // turns give 20, 7 turns give 8.57, which becomes 8, and 0.5 turns give 120.
            gPoints pointsToInterpolate = e.GetSamplePoints((int)(60.0 / e.Turns), 0.0);

            plineForIntepolate.VertexList = new Vertexes(pointsToInterpolate);
            // A temporary polyline holds the samples with the fitting flag set, and getSplineData
            // then reads control points, knots and weights back from it.
            plineForIntepolate.SPlineFlag = VdConstSplineFlag.SFlagFITTING;
            

            gPoints controlPoints = new MiviTro.Geometry.gPoints();
            DoubleArray knots = new MiviTro.Geometry.DoubleArray();
            DoubleArray weights = new MiviTro.Geometry.DoubleArray();
            MiviTro.Geometry.Vector sVector = new MiviTro.Geometry.Vector();
            MiviTro.Geometry.Vector eVector = new MiviTro.Geometry.Vector();

            plineForIntepolate.getSplineData(out controlPoints, out knots, out weights, out sVector, out eVector);

            // The control points are put through the helix's ECS matrix before they are written,
            // unlike the knots, which are written as returned.
            e.ECSMatrix.Transform(controlPoints);
            this.AddRecord(70, 0);//flag
            this.AddRecord(71, 3);//degree of spline curve
            this.AddRecord(72, knots.Count);//number of knot values
            this.AddRecord(73, controlPoints.Count);//number of control points
            this.AddRecord(74, 0);//number of fit points
            this.AddRecord(42, 1e-10);//fit tolerance
            this.AddRecord(43, 1e-10);

            int i = 0;
            // Caps the knots written at control points plus degree 3 plus one, the count a cubic
            // B-spline needs: 10 control points allow 14 knot records, and any further knots in
            // the array are skipped.
            int iStop = controlPoints.Count + 3 + 1;

            foreach (double knot in knots)
            {
                if (i < iStop)
                {
                    this.AddRecord(40, knot);//knot value
                    i++;
                }
            }

            foreach (gPoint p in controlPoints)
            {
                this.AddRecord(10, p.x);//X value of control point
                this.AddRecord(20, p.y);//Y
                this.AddRecord(30, p.z);//Z
            }

            // A second subclass marker starts the helix-specific records; codes 90 and 91 are
            // written as fixed strings.
            this.AddRecord(100, "AcDbHelix");
            this.AddRecord(90, "31");
            this.AddRecord(91, "8");
            // Axis base point from BaseCenter, start point from getStartPoint, and axis vector
            // from the extrusion vector, in that order under codes 10, 11 and 12.
            this.AddRecord(10, e.BaseCenter.x);
            this.AddRecord(20, e.BaseCenter.y);
            this.AddRecord(30, e.BaseCenter.z);
            gPoint triad_point = e.getStartPoint();
            this.AddRecord(11, triad_point.x);
            this.AddRecord(21, triad_point.y);
            this.AddRecord(31, triad_point.z);
            this.AddRecord(12, e.ExtrusionVector.x);
            this.AddRecord(22, e.ExtrusionVector.y);
            this.AddRecord(32, e.ExtrusionVector.z);
            this.AddRecord(40, e.TopRadius);
            this.AddRecord(41, e.Turns);
            this.AddRecord(42, e.TurnHeight);
            // Code 290 is 1 only for counterclockwise twist and 0 for every other value.
            if (e.Twist == VdConstHelixTwist.hCounterClockwise)
                this.AddRecord(290, 1);
            else
                this.AddRecord(290, 0);

            // Maps the constraint to code 280: hcHeight gives 0, hcTurnHeight gives 1 and hcTurn
            // gives 2; any other value writes no 280 record.
            switch (e.Constrain)
            {
                case VdConstHelixConstrain.hcTurn:
                    this.AddRecord(280, 2);
                    break;
                case VdConstHelixConstrain.hcHeight:
                    this.AddRecord(280, 0);
                    break;
                case VdConstHelixConstrain.hcTurnHeight:
                    this.AddRecord(280, 1);
                    break;
            }
        }
        /// <summary>
        /// Returns without output when the figure is not a vdLeader. Otherwise it writes the LEADER
        /// with its style, type flags, text size, adjusted vertex list, direction vectors and text
        /// handle. Override values and extra properties follow. Last comes the attached MText,
        /// written with this leader's handle, and that text's handle is added to
        /// LeaderMtextHandles.
        /// </summary>
        private void AddLeader(vdFigure entity, string owner, bool add67)
        {

            vdLeader e = entity as vdLeader;

            if (e == null)
                return;

            this.AddRecord(0, "LEADER");
            this.addcommonproperties(e, owner, "AcDbLeader", add67, "");


            this.AddRecord(3, e.Style.Name);
            // Code 71 is "1" for the two spline leader types and "0" for the straight ones.
            if (e.LeaderType == vdLeader.DimLeaderType.dlSpline4Return || e.LeaderType == vdLeader.DimLeaderType.dlSpline2Return)
                this.AddRecord(71, "1");
            else
                this.AddRecord(71, "0");

            // Code 72 is "1" for the two 4Return types and "0" otherwise. Both branches then write
            // the same 73, 74 and 75 records: 73 appears only when there is text, and 75 is "1"
            // with text and "0" without.
            if (e.LeaderType == vdLeader.DimLeaderType.dlSpline4Return || e.LeaderType == vdLeader.DimLeaderType.dlStraight4Return)
            {
                this.AddRecord(72, "1");
                if (e.LeaderMText != null)
                    this.AddRecord(73, "0");
                this.AddRecord(74, "0");
                if (e.LeaderMText != null)
                    this.AddRecord(75, "1");
                else
                    this.AddRecord(75, "0");
            }
            else
            {
                this.AddRecord(72, "0");
                if (e.LeaderMText != null)
                    this.AddRecord(73, "0");
                this.AddRecord(74, "0");

                if (e.LeaderMText != null)
                    this.AddRecord(75, "1");
                else
                    this.AddRecord(75, "0");
            }
            // With text, the height and box width of the MText are written; without it, both codes
            // get the literal string "0.0".
            if (e.LeaderMText != null)
            {
                this.AddRecord(40, e.LeaderMText.Height);
                this.AddRecord(41, e.LeaderMText.BoxWidth);
            }
            else
            {
                this.AddRecord(40, "0.0");
                this.AddRecord(41, "0.0");
            }
            // The vertices written are built from the leader's VertexList and then moved to meet
            // the text, so the output can differ from the stored geometry.
            Vertexes lstPoints = new Vertexes(e.VertexList);
            if (e.LeaderMText != null)
            {
                double angle = e.LeaderMText.Rotation;
                // Pulls the last vertex back by TextOffset against the text rotation, since Polar
                // gets a negative distance: rotation 0, offset 0.5 and a last vertex at (10,5)
                // give (9.5,5).
                lstPoints[lstPoints.Count - 1] = new Vertex(lstPoints.Last().Polar(angle, -e.TextOffset));
                // For tvdJust1 the last vertex is also lowered by TextOffset in y.
                if (e.TextIsAbove == VdConstDimTextVerJust.tvdJust1)
                    lstPoints.Last().y -= e.TextOffset;

                // The 2Return types get an extra vertex one scaled arrow length past the last one.
                // It goes along the text angle for left-justified text, otherwise along angle + π.
                // ArrowSize 0.18 with ScaleOverall 2 gives a 0.36 step.
                if (e.LeaderType == vdLeader.DimLeaderType.dlSpline2Return || e.LeaderType == vdLeader.DimLeaderType.dlStraight2Return)
                {
                    if (e.LeaderMText.HorJustify == VdConstHorJust.VdTextHorLeft)
                        lstPoints.Add(new Vertex(lstPoints.Last().Polar(angle, e.ArrowSize * e.ScaleOverall)));
                    else
                        lstPoints.Add(new Vertex(lstPoints.Last().Polar(angle + Math.PI, e.ArrowSize * e.ScaleOverall)));
                }
                else
                {
                    // The other leader types add no vertex; the last vertex moves in +x by the
                    // same scaled arrow length.
                    lstPoints.Last().x += e.ArrowSize * e.ScaleOverall;
                }
            }
            // The count is taken after the adjustments so it matches the number of 10/20/30
            // triples written next.
            this.AddRecord(76, lstPoints.Count.ToString());
            foreach (Vertex p in lstPoints)
            {
                this.AddRecord(10, p.x);
                this.AddRecord(20, p.y);
                this.AddRecord(30, p.z);
            }

            MG.Vector extVector = e.ExtrusionVector;
            // The extrusion is written only when it differs from (0,0,1), the value a reader
            // assumes when codes 210–230 are absent; other methods here use the same test.
            if (!extVector.x.Equals(0.0) || !extVector.y.Equals(0.0) || !extVector.z.Equals(1.0))
            {
                this.AddRecord(210, extVector.x);
                this.AddRecord(220, extVector.y);
                this.AddRecord(230, extVector.z);
            }
            MG.Vector dirVector = e.HorizontalDirection;
            // The horizontal direction is flipped when text exists and is not left-justified, and
            // it is written only when the result is not (1,0,0).
            if (e.LeaderMText != null && e.LeaderMText.HorJustify != MiviTro.Professional.Constants.VdConstHorJust.VdTextHorLeft)
                dirVector *= -1.0;
            if (!dirVector.AreEqual(new MiviTro.Geometry.Vector(1.0, 0.0, 0.0)))
            {
                this.AddRecord(211, dirVector.x);
                this.AddRecord(221, dirVector.y);
                this.AddRecord(231, dirVector.z);
            }
            // Code 340 links the leader to the handle of its annotation text.
            if (e.LeaderMText != null)
                this.AddRecord(340, e.LeaderMText.Handle.ToStringValue());

            this.AddOvewriteLeaderValues(e);

            this.Addxproperties(entity);
            this.AddURLTool(entity);
            // Extra parameters are written only when the figure has a non-empty label or a
            // non-zero pen width.
            if (entity.Label != "" || entity.PenWidth != 0.0)
                this.AddVDEXTRAPARAM(entity, owner, add67);

            // The MText record follows the leader's own records and receives the leader handle as
            // its last argument; its handle is stored in LeaderMtextHandles.
            if (e.LeaderMText != null)
            {
                this.AddMText(e.LeaderMText, owner, add67, e.Handle.ToStringValue());
                this.LeaderMtextHandles.AddItem(e.LeaderMText.Handle.ToStringValue());
            }
        }
        /// <summary>
        /// Writes a RAY when InfinityType is Ray and an XLINE for any other type. Both share the
        /// same body: base point under 10/20/30 and direction vector under 11/21/31.
        /// </summary>
        private void AddInfinity(vdFigure entity, string owner, bool add67)
        {
            vdInfinityLine infiniteLine = entity as vdInfinityLine;

            if (infiniteLine.InfinityType == vdInfinityLine.InfinityTypes.Ray)
            {
                this.AddRecord(0, "RAY");
                this.addcommonproperties(infiniteLine, owner, "AcDbRay", add67, "");
            }
            else
            {
                this.AddRecord(0, "XLINE");
                this.addcommonproperties(infiniteLine, owner, "AcDbXline", add67, "");
            }

            gPoint StartP = infiniteLine.BasePoint;
            this.AddRecord(10, StartP.x);
            this.AddRecord(20, StartP.y);
            this.AddRecord(30, StartP.z);

            MG.Vector dir = infiniteLine.Direction;
            this.AddRecord(11, dir.x);
            this.AddRecord(21, dir.y);
            this.AddRecord(31, dir.z);

            this.Addxproperties(entity);
            this.AddURLTool(entity);
            if (entity.Label != "" || entity.PenWidth != 0.0)
                this.AddVDEXTRAPARAM(entity, owner, add67);
        }
        /// <summary>
        /// Writes a LINE with its start and end points as stored, with no ECS transform. Thickness
        /// appears only when non-zero and extrusion only when not (0,0,1).
        /// </summary>
        private void AddLine(vdFigure entity, string owner, bool add67)
        {
            vdLine line = entity as vdLine;

            this.AddRecord(0, "LINE");
            this.addcommonproperties(line, owner, "AcDbLine", add67, "");

            if (!line.Thickness.Equals(0.0))
                this.AddRecord(39, line.Thickness);

            MG.gPoint p = line.StartPoint;
            this.AddRecord(10, p.x);
            this.AddRecord(20, p.y);
            this.AddRecord(30, p.z);

            p = line.EndPoint;
            this.AddRecord(11, p.x);
            this.AddRecord(21, p.y);
            this.AddRecord(31, p.z);

            MG.Vector extVector = line.ExtrusionVector;
            if (!extVector.x.Equals(0.0) || !extVector.y.Equals(0.0) || !extVector.z.Equals(1.0))
            {
                this.AddRecord(210, extVector.x);
                this.AddRecord(220, extVector.y);
                this.AddRecord(230, extVector.z);
            }

            this.Addxproperties(entity);
            this.AddURLTool(entity);
            if (entity.Label != "" || entity.PenWidth != 0.0)
                this.AddVDEXTRAPARAM(entity, owner, add67);
        }
        /// <summary>
        /// Writes a CIRCLE whose center is first mapped by a WCS-to-ECS matrix built from the
        /// extrusion vector. DXF stores circle centers in the entity's object coordinate system,
        /// while the radius goes out unchanged.
        /// </summary>
        private void AddCircle(vdFigure entity, string owner, bool add67)
        {
            vdCircle circle = entity as vdCircle;

            this.AddRecord(0, "CIRCLE");
            this.addcommonproperties(entity, owner, "AcDbCircle", add67, "");

            if (!circle.Thickness.Equals(0.0))
                this.AddRecord(39, circle.Thickness);

            MG.gPoint p = circle.Center;
            MG.Vector extVector = circle.ExtrusionVector;

            //for AutoCAD
            MG.Matrix matExt = new Matrix();
            matExt.ApplyWCS2ECS(extVector);
            p = matExt.Transform(p);//p must be transformed to extvector

            this.AddRecord(10, p.x);
            this.AddRecord(20, p.y);
            this.AddRecord(30, p.z);
            this.AddRecord(40, circle.Radius);
            if (!extVector.x.Equals(0.0) || !extVector.y.Equals(0.0) || !extVector.z.Equals(1.0))
            {
                this.AddRecord(210, extVector.x);
                this.AddRecord(220, extVector.y);
                this.AddRecord(230, extVector.z);
            }
            this.Addxproperties(entity);
            this.AddURLTool(entity);
            // Here extra parameters depend on HatchProperties being non-null. With it present they
            // are written for a fill mode other than none, a non-empty label, or a non-zero pen
            // width; with it null they are never written.
            if (circle.HatchProperties != null)
            {
                if (circle.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || entity.PenWidth != 0.0)
                    this.AddVDEXTRAPARAM(entity, owner, add67);
            }
        }
        /// <summary>
        /// Writes an ARC the same way as a circle: center mapped to ECS, radius, and extrusion when
        /// not (0,0,1). The AcDbArc subclass follows with the start and end angles.
        /// </summary>
        private void AddArc(vdFigure entity, string owner, bool add67)
        {
            vdArc arc = entity as vdArc;

            this.AddRecord(0, "ARC");
            this.addcommonproperties(arc, owner, "AcDbCircle", add67, "");

            if (!arc.Thickness.Equals(0.0))
                this.AddRecord(39, arc.Thickness);

            MG.gPoint p = arc.Center;
            MG.Vector extVector = arc.ExtrusionVector;

            MG.Matrix matExt = new Matrix();
            matExt.ApplyWCS2ECS(extVector);
            p = matExt.Transform(p);//p must be transformed to extvector

            this.AddRecord(10, p.x);
            this.AddRecord(20, p.y);
            this.AddRecord(30, p.z);
            this.AddRecord(40, arc.Radius);
            if (!extVector.x.Equals(0.0) || !extVector.y.Equals(0.0) || !extVector.z.Equals(1.0))
            {
                this.AddRecord(210, extVector.x);
                this.AddRecord(220, extVector.y);
                this.AddRecord(230, extVector.z);
            }
            this.AddRecord(100, "AcDbArc");

            // Radians become degrees by multiplying by 180/π: a start angle of π/2 is written as
            // 90 and π as 180.
            double stAngle = arc.StartAngle * 180 / Math.PI;//DXF uses degree
            double endAngle = arc.EndAngle * 180 / Math.PI;

            this.AddRecord(50, stAngle);
            this.AddRecord(51, endAngle);

            this.Addxproperties(entity);
            this.AddURLTool(entity);
            if (arc.HatchProperties != null)
            {
                if (arc.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || entity.PenWidth != 0.0)
                    this.AddVDEXTRAPARAM(entity, owner, add67);
            }
        }
        /// <summary>
        /// Writes an ELLIPSE with center, major-axis endpoint, extrusion, minor/major ratio and
        /// start and end parameters. Before anything is written it derives the parameters from the
        /// start and end angles and returns without output if either is NaN.
        /// </summary>
        private void AddEllipse(vdFigure entity, string owner, bool add67)
        {
            vdEllipse ellipse = entity as vdEllipse;
            ellipse.fixMajorMinorLength();

            MG.gPoint ct = ellipse.Center;
            MG.Vector extVector = ellipse.ExtrusionVector;
            double majAngle = ellipse.MajorAngle;
            double majLength = ellipse.MajorLength;
            double minLength = ellipse.MinorLength;
            double stAngle = ellipse.StartAngle;
            double endAngle = ellipse.EndAngle;

            MG.gPoint ptStart = new gPoint();
            MG.gPoint ptEnd = new gPoint();

            // getEllipseStarts is called with an origin center and zero rotation, so ptStart and
            // ptEnd come back relative to an unrotated ellipse.
            this.getEllipseStarts(new gPoint(), 0.0, majLength, minLength, stAngle, endAngle, ref ptStart, ref ptEnd);

            // The point coordinates are scaled crosswise, x by the minor length and y by the major
            // length, before GetEllipseAngle turns them into a parameter.
            double y = ptStart.y * majLength;
            double x = ptStart.x * minLength;

            double startParamater = this.GetEllipseAngle(x, y);

            y = ptEnd.y * majLength;
            x = ptEnd.x * minLength;
            double endParamater = this.GetEllipseAngle(x, y);

            //AutoCAD sets a full Ellipse when start and end are equal
            if (Globals.AreEqual(startParamater, endParamater, 1e-8))
                endParamater = 2 * Math.PI + startParamater;

            // A NaN parameter drops the whole entity, since nothing has been written yet at this
            // point.
            if (Double.IsNaN(startParamater) || Double.IsNaN(endParamater))
                return;

            this.AddRecord(0, "ELLIPSE");
            this.addcommonproperties(ellipse, owner, "AcDbEllipse", add67, "");

            if (!ellipse.Thickness.Equals(0.0))
                this.AddRecord(39, ellipse.Thickness);

            this.AddRecord(10, ct.x);
            this.AddRecord(20, ct.y);
            this.AddRecord(30, ct.z);

            // The major-axis endpoint is relative to the center: for MajorAngle 0 and MajorLength
            // 5 it starts as (5,0,0) and is then mapped from ECS to WCS by the extrusion matrix.
            gPoint ptMajorAxis = new gPoint(0.0, 0.0, 0.0);

            ptMajorAxis = ptMajorAxis.Polar(majAngle, majLength);

            MG.Matrix matExt = new Matrix();
            matExt.ApplyECS2WCS(extVector);

            ptMajorAxis = matExt.Transform(ptMajorAxis);
            this.AddRecord(11, ptMajorAxis.x);
            this.AddRecord(21, ptMajorAxis.y);
            this.AddRecord(31, ptMajorAxis.z);

            // This method writes the extrusion unconditionally, even when it is (0,0,1).
            this.AddRecord(210, extVector.x);
            this.AddRecord(220, extVector.y);
            this.AddRecord(230, extVector.z);

            // Code 40 is the minor-to-major ratio: lengths 2 and 5 give 0.4.
            double r = minLength / majLength;
            this.AddRecord(40, r);
            this.AddRecord(41, startParamater);
            this.AddRecord(42, endParamater);

            this.Addxproperties(entity);
            this.AddURLTool(entity);
            if (ellipse.HatchProperties != null)
            {
                if (ellipse.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || entity.PenWidth != 0.0)
                    this.AddVDEXTRAPARAM(entity, owner, add67);
            }
        }
        /// <summary>
        /// Writes a vdPolyline as a SPLINE. It gives the flags, degree, knot, control-point and
        /// fit-point counts, tolerances, optional end tangents, knots, weights and control points,
        /// then the fit points unless the spline is quadratic.
        /// </summary>
        private void AddSPline(vdFigure entity, string owner, bool add67)
        {
            vdPolyline plTagged = entity as vdPolyline;

            MG.Vector extVector = plTagged.ExtrusionVector;
            Vertexes ptPoints = plTagged.VertexList;
            this.AddRecord(0, "SPLINE");
            this.addcommonproperties(plTagged, owner, "AcDbSpline", add67, "");

            if (!plTagged.Thickness.Equals(0.0))
                this.AddRecord(39, plTagged.Thickness);
            if (!extVector.x.Equals(0.0) || !extVector.y.Equals(0.0) || !extVector.z.Equals(1.0))
            {
                this.AddRecord(210, extVector.x);
                this.AddRecord(220, extVector.y);
                this.AddRecord(230, extVector.z);
            }

            // The flag value is the polyline's Flag as an integer plus 2 and 8.
            int nFlag = (int)plTagged.Flag + 2 + 8;
            this.AddRecord(70, nFlag.ToString());

            // The degree is 3 unless SPlineFlag is quadratic, which gives 2.
            int degCurve = 3;
            if (plTagged.SPlineFlag == VdConstSplineFlag.SFlagQUADRATIC)
                degCurve = 2;
            this.AddRecord(71, degCurve.ToString());

            gPoints cpoints; DoubleArray knots; DoubleArray weights;
            MG.Vector sStartTangent; MG.Vector eEndTangent;

            plTagged.getSplineData(out cpoints, out knots, out weights, out sStartTangent, out eEndTangent);

            int nKnots;
            // A closed polyline writes as many knots as control points. An open one uses control
            // points plus degree plus one, so 6 cubic control points give 10. The knot loop below
            // stops at this number.
            if (plTagged.Flag == VdConstPlineFlag.PlFlagCLOSE)
                nKnots = cpoints.Count;
            else
                nKnots = cpoints.Count + degCurve + 1;
            this.AddRecord(72, nKnots.ToString());//number of knot values

            this.AddRecord(73, cpoints.Count.ToString());//number of control points

            // nFlag is reused as the fit-point count: the vertex count, plus one for a closed
            // polyline whose list is not closed, and 0 for a quadratic spline, because no fit
            // points are written in that case.
            nFlag = plTagged.VertexList.Count;
            if (plTagged.Flag == VdConstPlineFlag.PlFlagCLOSE && !plTagged.VertexList.IsClosed())
                nFlag++;
            if (degCurve == 2)
                nFlag = 0;
            this.AddRecord(74, nFlag.ToString());

            this.AddRecord(42, 1e-10);
            this.AddRecord(43, 1e-10);
            this.AddRecord(44, 1e-10);

            // Tangents are cast to gPoint for the null test and written only when present: the
            // start tangent under 12/22/32, the end tangent under 13/23/33.
            if ((gPoint)sStartTangent != null)
            {
                this.AddRecord(12, sStartTangent.x);
                this.AddRecord(22, sStartTangent.y);
                this.AddRecord(32, sStartTangent.z);
            }
            if ((gPoint)eEndTangent != null)
            {
                this.AddRecord(13, eEndTangent.x);
                this.AddRecord(23, eEndTangent.y);
                this.AddRecord(33, eEndTangent.z);
            }
            int i = 0;
            foreach (double knot in knots)
            {
                if (i < nKnots)
                {
                    this.AddRecord(40, knot);//knot value
                    i++;
                }
            }
            // Unlike the knots, every weight returned is written.
            foreach (double weight in weights)
            {
                this.AddRecord(41, weight);//(weight value)
            }
            foreach (gPoint p in cpoints)
            {
                this.AddRecord(10, p.x);//X value of control point
                this.AddRecord(20, p.y);//Y
                this.AddRecord(30, p.z);//Z
            }
            // Fit points are written only for non-quadratic splines, matching the 0 written to
            // code 74 for degree 2.
            if (degCurve != 2)
            {
                foreach (gPoint PPP in plTagged.VertexList)
                {
                    this.AddRecord(11, PPP.x);//X value of fit point
                    this.AddRecord(21, PPP.y);//Y
                    this.AddRecord(31, PPP.z);//Z
                }
                // The first vertex is repeated only when the polyline is closed and its start
                // point differs from its last vertex under the default point tolerance.
                if (plTagged.Flag == VdConstPlineFlag.PlFlagCLOSE && !plTagged.getStartPoint().AreEqual(plTagged.VertexList.Last().AsgPoint()
                    , Globals.DefaultPointEquality))
                {
                    this.AddRecord(11, plTagged.VertexList[0].x);//X value of fit point//AutoCAD wants closed splines to repeat the first fit point
                    this.AddRecord(21, plTagged.VertexList[0].y);//Y
                    this.AddRecord(31, plTagged.VertexList[0].z);//Z
                }
            }

            this.Addxproperties(entity);
            this.AddURLTool(entity);
            if (plTagged.HatchProperties != null)
            {
                if (plTagged.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || entity.PenWidth != 0.0)
                    this.AddVDEXTRAPARAM(entity, owner, add67);
            }

        }
        /// <summary>
        /// Writes a spline polyline in the old POLYLINE form. The header is followed by one VERTEX
        /// per control vertex, then one VERTEX per sample point, then SEQEND. Every point goes
        /// through the inverse of the polyline's ECS matrix.
        /// </summary>
        private void AddSPlinePolyline(vdFigure entity, string owner, bool add67)
        {
            vdPolyline sPoly = entity as vdPolyline;
            MG.Vector extVector = sPoly.ExtrusionVector;

            MG.Matrix matEcs2Wcs = new Matrix();
            matEcs2Wcs = sPoly.ECSMatrix.GetInvertion();


            Vertexes vertices = sPoly.VertexList;
            // GetSamplePoints is called with 16; the first sample, after the inverse ECS
            // transform, supplies the elevation written under code 30.
            gPoints points = sPoly.GetSamplePoints(16, 0.0);

            Vertex pt = new Vertex(points[0]);
            pt = matEcs2Wcs.Transform(pt);
            double dElevation = pt.z;

            this.AddRecord(0, "POLYLINE");
            this.addcommonproperties(sPoly, owner, "AcDb2dPolyline", add67, "");

            this.AddRecord(66, "1");
            // Codes 10 and 20 of the header are fixed strings; only 30 carries a value.
            this.AddRecord(10, "1");
            this.AddRecord(20, "1");
            this.AddRecord(30, dElevation);

            if (!sPoly.Thickness.Equals(0.0))
                this.AddRecord(39, sPoly.Thickness);

            // Code 70 is "5" for a closed polyline and "4" otherwise.
            if (sPoly.Flag == VdConstPlineFlag.PlFlagCLOSE)
                this.AddRecord(70, "5");
            else
                this.AddRecord(70, "4");


            // PenWidth is written as both the default start width and end width.
            this.AddRecord(40, sPoly.PenWidth);
            this.AddRecord(41, sPoly.PenWidth);

            // Code 75 is "6" for the control-points spline flag and "5" for any other.
            if (sPoly.SPlineFlag == VdConstSplineFlag.SFlagCONTROLPOINTS)
                this.AddRecord(75, "6");
            else
                this.AddRecord(75, "5");


            if (!extVector.x.Equals(0.0) || !extVector.y.Equals(0.0) || !extVector.z.Equals(1.0))
            {
                this.AddRecord(210, extVector.x);
                this.AddRecord(220, extVector.y);
                this.AddRecord(230, extVector.z);
            }

            this.Addxproperties(entity);
            this.AddURLTool(entity);

            string handle = "";

            // When the polyline has an empty handle, a new one is taken from MainDoc. That handle
            // becomes the owner (code 330) of every VERTEX and of SEQEND.
            if (sPoly.Handle.ToStringValue() == "")
                handle = new MP.vdObjects.vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue();
            else
                handle = sPoly.Handle.ToStringValue();

            // The layer name is validated and converted once, then reused for each VERTEX and for
            // SEQEND.
            string strLayerName = StringToDXF(ValidateTableName(sPoly.Layer.Name));

            // Each control vertex gets a fresh handle, the polyline as owner, and flag 16. Its
            // color is OldColorIndex unless the pen color is ByLayer or ByBlock, which write "0".
            for (int i = 0; i < vertices.Count; i++)
            {
                this.AddRecord(0, "VERTEX");
                this.AddRecord(5, new MP.vdObjects.vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue());
                this.AddRecord(330, handle);
                this.AddRecord(100, "AcDbEntity");
                this.AddRecord(8, strLayerName);
                if (!sPoly.PenColor.ByLayer && !sPoly.PenColor.ByBlock)
                    this.AddRecord(62, sPoly.PenColor.OldColorIndex.ToString());
                else
                    this.AddRecord(62, "0");
                this.AddRecord(100, "AcDbVertex");
                this.AddRecord(100, "AcDb2dVertex");

                pt = new Vertex(vertices[i]);
                pt = matEcs2Wcs.Transform(pt);
                this.AddRecord(10, pt.x);
                this.AddRecord(20, pt.y);
                this.AddRecord(30, pt.z);
                this.AddRecord(70, "16");
            }

            // Sample vertices write no color record; otherwise they repeat the layout of the
            // control vertices.
            for (int i = 0; i < points.Count; i++)
            {
                this.AddRecord(0, "VERTEX");
                this.AddRecord(5, new MP.vdObjects.vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue());
                this.AddRecord(330, handle);
                this.AddRecord(100, "AcDbEntity");
                this.AddRecord(8, strLayerName);
                this.AddRecord(100, "AcDbVertex");
                this.AddRecord(100, "AcDb2dVertex");

                pt = new Vertex(points[i]);
                pt = matEcs2Wcs.Transform(pt);
                this.AddRecord(10, pt.x);
                this.AddRecord(20, pt.y);
                this.AddRecord(30, pt.z);
                // Flag 8 marks these as spline-fit vertices. The sample points go through the same
                // matrix transform as the control vertices.
                this.AddRecord(70, "8");
            }

            // SEQEND ends the vertex sequence with its own new handle and the polyline as owner.
            this.AddRecord(0, "SEQEND");
            this.AddRecord(5, new MP.vdObjects.vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue());
            this.AddRecord(330, handle);
            this.AddRecord(100, "AcDbEntity");
            this.AddRecord(8, strLayerName);

            // The extra parameters come after SEQEND and only when HatchProperties is non-null
            // with a fill mode, label or pen width.
            if (sPoly.HatchProperties != null)
            {
                if (sPoly.HatchProperties.FillMode != VdConstFill.VdFillModeNone || entity.Label != "" || entity.PenWidth != 0.0)
                    this.AddVDEXTRAPARAM(entity, owner, add67);
            }
        }
    }
}
