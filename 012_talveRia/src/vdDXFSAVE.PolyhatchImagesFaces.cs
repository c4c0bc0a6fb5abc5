/*
 * Writes drawing figures as DXF entity records: polyhatches as HATCH, images as IMAGE or embedded
 * OLE2FRAME, rectangles as LWPOLYLINE, points as POINT, 3D faces as 3DFACE and polyfaces as MESH.
 * Each writer emits a sequence of AddRecord calls (group code, value) in the exact order the
 * format expects: the entity type, then common properties, then geometry, then xproperties and URL
 * data, and for most of them an extra-parameter record. AddPolyhatch depends on HasPolyline,
 * getPolyHatchElevation, GetFigureType and addGradientData, and AddImage tries AddOleImage first
 * for embedded images. The shared `version` field switches optional records on or off, MainDoc
 * supplies new handles, hatch patterns and image definitions, and imagedefarray collects one
 * record per written image.
 */
namespace talveRia
{
    using System;
    using System.Drawing;
    using System.Linq;
    using MiviTro.Geometry;
    using MiviTro.Generics;
    using MiviTro.Professional.Constants;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdLayouts;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdPrimaries;

    public partial class vdDXFSAVE
    {
        /// <summary>
        /// Decides whether a hatch loop can be written as a single polyline boundary path. It
        /// returns true only when the loop holds exactly one curve and that curve is a polyline or
        /// a rect. Any other figure type returns false at once. An empty loop, or several
        /// polylines, falls out of the loop as false. Examples: [polyline] gives true, [rect, rect]
        /// gives false, [line] gives false.
        /// </summary>
        private bool HasPolyline(MiviTro.Professional.vdCollections.vdCurves curve)
        {
            // The count is read once before the loop, so the polyline and rect cases can test for
            // a single-item loop.
            int count = curve.Count;
            foreach (MiviTro.Professional.vdFigures.vdCurve curveItem in curve)
            {
                switch (this.GetFigureType(curveItem))
                {
                    case vdDXFSAVE.figuretype.polyline:
                        if (count == 1)
                        {
                            return true;
                        }
                        continue;
                    case vdDXFSAVE.figuretype.rect:
                        if (count == 1)
                        {
                            return true;
                        }
                        continue;
                    default:
                        return false;
                }
            }
            return false;
        }

        /// <summary>
        /// Takes the hatch elevation as the z of the start point of the first curve in the first
        /// loop. When there is no loop, no curve or no start point, it falls back to 0.
        /// </summary>
        private double getPolyHatchElevation(MiviTro.Professional.vdFigures.vdPolyhatch myhatch)
        {
            if (myhatch.PolyCurves.Count == 0)
            {
                return 0.0;
            }
            if (myhatch.PolyCurves[0].Count == 0)
            {
                return 0.0;
            }
            if (myhatch.PolyCurves[0][0].getStartPoint() == null)
            {
                return 0.0;
            }
            return myhatch.PolyCurves[0][0].getStartPoint().z;
        }

        /// <summary>
        /// Writes one HATCH entity. It first picks the loops, either the hatch's own or
        /// boolean-derived filled regions. It then writes the header, pattern and associativity
        /// flags, and each loop as a boundary path whose edges are lines, arcs, ellipses, splines
        /// or polylines. Pattern, background colour, gradient and extra data follow at the end. The
        /// entity must be a vdPolyhatch, because the `as` cast is dereferenced immediately.
        /// </summary>
        private void AddPolyhatch(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            MiviTro.Professional.vdFigures.vdPolyhatch vdPolyhatch = entity as MiviTro.Professional.vdFigures.vdPolyhatch;
            // A hatch with no loops writes nothing at all.
            if (vdPolyhatch.PolyCurves.Count == 0)
            {
                return;
            }
            // Without hatch properties there is no fill to describe, so the hatch is exploded and
            // its pieces are written as ordinary entities in its place.
            if (vdPolyhatch.HatchProperties == null)
            {
                MiviTro.Professional.vdCollections.vdEntities entities = vdPolyhatch.Explode();
                this.addentities(entities, owner, add67, false);
                return;
            }
            
            // The elevation is read from the original loops, before they are possibly replaced by
            // filled regions below.
            double elevation = getPolyHatchElevation(vdPolyhatch);
            MiviTro.Professional.vdCollections.vdPolyCurves polyCurves = vdPolyhatch.PolyCurves;
            // For complex hatches with several loops, or with any winding mode other than
            // NoWinding, the loops are replaced by the filled regions that result from boolean
            // subtraction. The written boundaries then match the filled area directly.
            if (vdPolyhatch.PolyCurves.IsComplexOperation() && (vdPolyhatch.PolyCurves.Count > 1 || vdPolyhatch.HatchProperties.HatchMode != MiviTro.Render.vdRender.HatchingMethod.NoWinding))
            {
                MiviTro.Professional.vdCollections.vdCurves filledRegions = vdPolyhatch.HatchProperties.GetFilledRegions(MiviTro.Professional.Constants.VdConstIntersection.Boolean_ObjectSubtraction, 0.0);
                // If subtraction leaves no region, the method returns before the HATCH type
                // record, so no partial entity is written.
                if (filledRegions == null || filledRegions.Count <= 0)
                {
                    return;
                }
                // Each region becomes its own one-curve loop. HasPolyline can then treat a
                // polyline region as a polyline boundary path.
                polyCurves = new MiviTro.Professional.vdCollections.vdPolyCurves();
                foreach (MiviTro.Professional.vdFigures.vdCurve region in filledRegions)
                {
                    MiviTro.Professional.vdCollections.vdCurves regionLoop = new MiviTro.Professional.vdCollections.vdCurves();
                    regionLoop.AddItem(region);
                    polyCurves.AddItem(regionLoop);
                }
            }
            this.AddRecord(0, "HATCH");
            string handle = "";
            // A hatch whose handle renders as empty text gets a freshly created document handle,
            // so the entity always carries one.
            if (vdPolyhatch.Handle.ToStringValue() == "")
            {
                handle = new MiviTro.Professional.vdObjects.vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue();
            }
            else
            {
                handle = vdPolyhatch.Handle.ToStringValue();
            }

            this.addhatchcommonproperties(vdPolyhatch, owner, "AcDbHatch", handle, add67);
            // The elevation point goes in group codes 10/20/30 with x and y fixed at zero. Only z
            // carries the elevation.
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, elevation);
            // The extrusion vector is always written for hatches, even when it is the default, and
            // it is passed on to fixpoints for polyline and rect loops.
            MiviTro.Geometry.Vector extrusionVector = vdPolyhatch.ExtrusionVector;
            this.AddRecord(210, extrusionVector.x);
            this.AddRecord(220, extrusionVector.y);
            this.AddRecord(230, extrusionVector.z);
            string patternName = "";
            // Solid, cross-with-soft-fill and texture fills are all exported as the SOLID pattern.
            // A hatch fill keeps its pattern name only when the document's pattern table contains
            // it, otherwise it too becomes SOLID. Every other fill mode is written as _USER.
            if (vdPolyhatch.HatchProperties.FillMode == MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid || vdPolyhatch.HatchProperties.FillMode == MiviTro.Professional.Constants.VdConstFill.VdFillModeCrossWithSoftFill || vdPolyhatch.HatchProperties.FillMode == MiviTro.Professional.Constants.VdConstFill.VdFillModeTexture)
            {
                patternName = "SOLID";
            }
            else
            {
                if (vdPolyhatch.HatchProperties.FillMode == MiviTro.Professional.Constants.VdConstFill.VdFillModeHatchFill)
                {
                    patternName = vdPolyhatch.HatchProperties.HatchPattern.Name;
                    if (this.MainDoc.HatchPatterns.FindName(patternName) == null)
                    {
                        patternName = "SOLID";
                    }
                }
                else
                {
                    patternName = "_USER";
                }
            }
            this.AddRecord(2, patternName);
            // Group 70 is the solid-fill flag, and it follows the chosen name. A hatch fill whose
            // pattern is missing therefore also gets flag 1.
            if (patternName == "SOLID")
            {
                this.AddRecord(70, "1");
            }
            else
            {
                this.AddRecord(70, "0");
            }
            // Handles of associated boundary objects are taken from xproperties named
            // VDASSOCIATIVEHATCH (compared case-insensitively). Each property value is stored as
            // text.
            MiviTro.Generics.vdArray<string> associatedHandles = new MiviTro.Generics.vdArray<string>();
            if (vdPolyhatch.XPropertiesRef != null)
            {
                foreach (MiviTro.Professional.vdObjects.vdXProperty vdXProperty in vdPolyhatch.XProperties)
                {
                    if (string.Compare(vdXProperty.Name, "VDASSOCIATIVEHATCH", true) == 0)
                    {
                        associatedHandles.AddItem(((object)vdXProperty.PropValue).ToString());
                    }
                }
            }
            // Group 71 marks the hatch as associative whenever at least one such handle exists.
            if (associatedHandles.Count > 0)
            {
                this.AddRecord(71, "1");
            }
            else
            {
                this.AddRecord(71, "0");
            }
            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
            // Group 91 is the boundary path count. It comes from polyCurves, so after region
            // replacement it counts regions, not original loops.
            this.AddRecord(91, polyCurves.Count.ToString());
            foreach (MiviTro.Professional.vdCollections.vdCurves boundary in polyCurves)
            {
                // A polyline path (92 = 2) carries its vertices directly. Any other loop is an
                // edge-defined path (92 = 1) followed by its edge count in 93.
                bool isPolylineBoundary = this.HasPolyline(boundary);
                if (isPolylineBoundary)
                {
                    this.AddRecord(92, "2");
                }
                else
                {
                    this.AddRecord(92, "1");
                    this.AddRecord(93, boundary.Count.ToString());
                }
                // lastPoint is the end of the previous edge in this loop. Arcs and ellipses
                // compare their start with it to decide whether they must be written reversed.
                // Null means "no previous end", so no reversal is tested.
                MiviTro.Geometry.gPoint lastPoint = null;
                foreach (MiviTro.Professional.vdFigures.vdCurve curve in boundary)
                {
                    vdDXFSAVE.figuretype figureType = this.GetFigureType(curve);
                    switch (figureType)
                    {
                        case vdDXFSAVE.figuretype.line:
                            {
                                MiviTro.Professional.vdFigures.vdLine vdLine = curve as MiviTro.Professional.vdFigures.vdLine;
                                this.AddRecord(72, "1");
                                // A line edge is type 72 = 1 with its start in 10/20 and its end
                                // in 11/21. lastPoint keeps the untransformed end point for the
                                // next comparison.
                                MiviTro.Geometry.gPoint linePoint = mat.Transform(vdLine.StartPoint);
                                this.AddRecord(10, linePoint.x);
                                this.AddRecord(20, linePoint.y);
                                linePoint = mat.Transform(vdLine.EndPoint);
                                this.AddRecord(11, linePoint.x);
                                this.AddRecord(21, linePoint.y);
                                lastPoint = vdLine.EndPoint;
                                break;
                            }
                        case vdDXFSAVE.figuretype.circle:
                            {
                                MiviTro.Professional.vdFigures.vdCircle vdCircle = curve as MiviTro.Professional.vdFigures.vdCircle;
                                // A full circle is written as an arc edge from 0 to 360 degrees,
                                // counterclockwise. Because it has no open end, lastPoint is
                                // cleared.
                                this.AddRecord(72, "2");
                                MiviTro.Geometry.gPoint circleCenter = mat.Transform(vdCircle.Center);
                                this.AddRecord(10, circleCenter.x);
                                this.AddRecord(20, circleCenter.y);
                                this.AddRecord(40, vdCircle.Radius);
                                this.AddRecord(50, 0.0);
                                this.AddRecord(51, 360.0);
                                this.AddRecord(73, "1");
                                lastPoint = null;
                                break;
                            }
                        case vdDXFSAVE.figuretype.arc:
                            {
                                MiviTro.Professional.vdFigures.vdArc vdArc = curve as MiviTro.Professional.vdFigures.vdArc;
                                // An arc edge is type 72 = 2 with centre, radius, start and end
                                // angles in degrees, and a counterclockwise flag in 73.
                                this.AddRecord(72, "2");
                                MiviTro.Geometry.gPoint arcCenter = mat.Transform(vdArc.Center);
                                this.AddRecord(10, arcCenter.x);
                                this.AddRecord(20, arcCenter.y);
                                this.AddRecord(40, vdArc.Radius);
                                double arcStartAngle = vdArc.StartAngle;
                                double arcEndAngle = vdArc.EndAngle;
                                MiviTro.Geometry.gPoint arcStart = MiviTro.Geometry.gPoint.Polar(vdArc.Center, vdArc.StartAngle, vdArc.Radius);
                                int arcCounterClockwise = 1;
                                // If the arc does not start where the previous edge ended, it is
                                // written as a clockwise arc. The angles are mirrored (2π minus
                                // each) and swapped. Example: an arc from 30° to 90° becomes 270°
                                // to 330° with flag 0, and the expected next start becomes the
                                // original 30° point.
                                if (lastPoint != null && !arcStart.AreEqual(lastPoint, this.equality))
                                {
                                    arcStartAngle = 6.2831853071795862 - arcEndAngle;
                                    arcEndAngle = 6.2831853071795862 - vdArc.StartAngle;
                                    arcCounterClockwise = 0;
                                }
                                arcStartAngle = arcStartAngle * 180.0 / Math.PI;
                                arcEndAngle = arcEndAngle * 180.0 / Math.PI;
                                // The next edge's expected start is the arc's end point: the converted
                                // end angle for an unflipped arc, or that angle mirrored back for a
                                // flipped one.
                                lastPoint = MiviTro.Geometry.gPoint.Polar(vdArc.Center, (arcCounterClockwise == 1 ? arcEndAngle : 360.0 - arcEndAngle) * Math.PI / 180.0, vdArc.Radius);
                                // The end angle is raised by 360 when it would fall before the
                                // start. Example: 300° to 60° is written as 300° to 420°.
                                if (arcEndAngle < arcStartAngle)
                                {
                                    arcEndAngle += 360.0;
                                }
                                this.AddRecord(50, arcStartAngle);
                                this.AddRecord(51, arcEndAngle);
                                this.AddRecord(73, arcCounterClockwise.ToString());
                                break;
                            }
                        case vdDXFSAVE.figuretype.ellipse:
                            {
                                MiviTro.Professional.vdFigures.vdEllipse vdEllipse = curve as MiviTro.Professional.vdFigures.vdEllipse;
                                vdEllipse.fixMajorMinorLength();
                                // Normalising the major and minor lengths first keeps the ratio
                                // written below at or under 1. The edge is type 72 = 3.
                                this.AddRecord(72, "3");
                                MiviTro.Geometry.gPoint startOnAxes = new MiviTro.Geometry.gPoint();
                                MiviTro.Geometry.gPoint endOnAxes = new MiviTro.Geometry.gPoint();
                                startOnAxes.x = System.Math.Cos(vdEllipse.StartAngle) * vdEllipse.MajorLength;
                                startOnAxes.y = System.Math.Sin(vdEllipse.StartAngle) * vdEllipse.MinorLength;
                                endOnAxes.x = System.Math.Cos(vdEllipse.EndAngle) * vdEllipse.MajorLength;
                                endOnAxes.y = System.Math.Sin(vdEllipse.EndAngle) * vdEllipse.MinorLength;
                                double ellipseStartAngle = MiviTro.Geometry.Globals.GetAngle(new MiviTro.Geometry.gPoint(0.0, 0.0, 0.0), startOnAxes);
                                double ellipseEndAngle = MiviTro.Geometry.Globals.GetAngle(new MiviTro.Geometry.gPoint(0.0, 0.0, 0.0), endOnAxes);
                                MiviTro.Geometry.gPoint center = vdEllipse.Center;
                                MiviTro.Geometry.gPoint ellipseStart = new MiviTro.Geometry.gPoint();
                                MiviTro.Geometry.gPoint ellipseEnd = new MiviTro.Geometry.gPoint();
                                // getEllipseStarts returns the ellipse's actual start and end
                                // points. The start is used for the continuity test and the end
                                // becomes the next lastPoint.
                                this.getEllipseStarts(vdEllipse.Center, vdEllipse.MajorAngle, vdEllipse.MajorLength, vdEllipse.MinorLength, vdEllipse.StartAngle, vdEllipse.EndAngle, ref ellipseStart, ref ellipseEnd);
                                center = mat.Transform(vdEllipse.Center);
                                this.AddRecord(10, center.x);
                                this.AddRecord(20, center.y);
                                // Groups 11/21 hold the major-axis end point relative to the
                                // centre. Example: major angle 0 and length 10 give (10, 0).
                                MiviTro.Geometry.gPoint majorAxis = new MiviTro.Geometry.gPoint(0.0, 0.0, 0.0).Polar(vdEllipse.MajorAngle, vdEllipse.MajorLength);
                                this.AddRecord(11, majorAxis.x);
                                this.AddRecord(21, majorAxis.y);
                                // Group 40 is the minor/major ratio. Example: major 10 and minor 4
                                // give 0.4.
                                double axisRatio = vdEllipse.MinorLength / vdEllipse.MajorLength;
                                this.AddRecord(40, axisRatio);
                                // The angles actually written are the ellipse's own parameter
                                // angles in radians. They go through the same mirror-and-swap
                                // reversal as arcs and the same +360 wrap.
                                ellipseStartAngle = vdEllipse.StartAngle;
                                ellipseEndAngle = vdEllipse.EndAngle;
                                int ellipseCounterClockwise = 1;
                                if (lastPoint != null && !ellipseStart.AreEqual(lastPoint, this.equality))
                                {
                                    ellipseStartAngle = 6.2831853071795862 - ellipseEndAngle;
                                    ellipseEndAngle = 6.2831853071795862 - vdEllipse.StartAngle;
                                    ellipseCounterClockwise = 0;
                                }
                                ellipseStartAngle = ellipseStartAngle * 180.0 / Math.PI;
                                ellipseEndAngle = ellipseEndAngle * 180.0 / Math.PI;
                                if (ellipseEndAngle < ellipseStartAngle)
                                {
                                    ellipseEndAngle += 360.0;
                                }
                                this.AddRecord(50, ellipseStartAngle);
                                this.AddRecord(51, ellipseEndAngle);
                                this.AddRecord(73, ellipseCounterClockwise.ToString());
                                lastPoint = ellipseEnd;
                                break;
                            }
                        case vdDXFSAVE.figuretype.polyline:
                            // A polyline that forms the whole loop is written as a polyline path.
                            // 72 is the has-bulge flag and 73 = 1 marks the path closed.
                            if (isPolylineBoundary)
                            {
                                MiviTro.Professional.vdFigures.vdPolyline vdPolyline = curve as MiviTro.Professional.vdFigures.vdPolyline;
                                MiviTro.Geometry.Vertexes vertexes = vdPolyline.VertexList;
                                bool hasBulges = vdPolyline.HasBulges();
                                if (hasBulges)
                                {
                                    this.AddRecord(72, "1");
                                }
                                else
                                {
                                    this.AddRecord(72, "0");
                                }
                                this.AddRecord(73, "1");
                                // A splined polyline is replaced by 64 sample points and its
                                // bulges are dropped, because the sampled points are joined by
                                // straight segments.
                                if (vdPolyline.SPlineFlag != VdConstSplineFlag.NoSpline)
                                {
                                    vertexes = new MiviTro.Geometry.Vertexes();
                                    vertexes.AddRange(vdPolyline.GetSamplePoints(64, 0.0));
                                    hasBulges = false;
                                }
                                // The vertices go through fixpoints with the hatch extrusion
                                // before their count (93) and coordinates are written, so the
                                // count matches the points emitted.
                                vertexes = this.fixpoints(vertexes, extrusionVector);
                                this.AddRecord(93, vertexes.Count.ToString());
                                foreach (MiviTro.Geometry.Vertex vertex in vertexes)
                                {
                                    this.AddRecord(10, vertex.x);
                                    this.AddRecord(20, vertex.y);
                                    // Bulge values (42) follow each vertex only when the polyline
                                    // had bulges and was not resampled.
                                    if (hasBulges)
                                    {
                                        this.AddRecord(42, vertex.Bulge);
                                    }
                                }
                                lastPoint = vertexes.Last<MiviTro.Geometry.Vertex>();
                            }
                            else
                            {
                                MiviTro.Professional.vdFigures.vdPolyline spline = curve as MiviTro.Professional.vdFigures.vdPolyline;
                                int vertexCount = spline.VertexList.Count;
                                // Inside an edge loop, a two-vertex polyline becomes a plain line
                                // edge. The `break` leaves the switch, skipping the spline output.
                                if (vertexCount == 2)
                                {
                                    this.AddRecord(72, "1");
                                    MiviTro.Geometry.gPoint segmentPoint = spline.VertexList[0];
                                    this.AddRecord(10, segmentPoint.x);
                                    this.AddRecord(20, segmentPoint.y);
                                    segmentPoint = spline.VertexList[1];
                                    this.AddRecord(11, segmentPoint.x);
                                    this.AddRecord(21, segmentPoint.y);
                                    lastPoint = segmentPoint;
                                    break;
                                }
                                // Other polylines in an edge loop become spline edges (72 = 4) of
                                // degree 3 (94), non-rational (73 = 0) and non-periodic (74 = 0).
                                this.AddRecord(72, "4");
                                this.AddRecord(94, "3");
                                this.AddRecord(73, "0");
                                this.AddRecord(74, "0");
                                MiviTro.Geometry.DoubleArray knots = spline.CalculateKnots();
                                // The knot count is control points + degree + 1. Example: 5
                                // vertices give 9 knots and 5 control points.
                                int knotCount = vertexCount + 4;
                                this.AddRecord(95, knotCount.ToString());
                                this.AddRecord(96, vertexCount.ToString());
                                // When CalculateKnots returns nothing, knotCount knots of value
                                // 1.0 are written so the declared count is still met.
                                if (knots.Count == 0)
                                {
                                    for (int i = 0; i < knotCount; i++)
                                    {
                                        this.AddRecord(40, 1.0);
                                    }
                                }
                                else
                                {
                                    foreach (double knot in knots)
                                    {
                                        this.AddRecord(40, knot);
                                    }
                                }
                                // Control points are written from the vertex list as they are,
                                // without the extrusion fix applied to polyline paths.
                                foreach (MiviTro.Geometry.gPoint controlPoint in spline.VertexList)
                                {
                                    this.AddRecord(10, controlPoint.x);
                                    this.AddRecord(20, controlPoint.y);
                                }
                                lastPoint = spline.VertexList.Last<MiviTro.Geometry.gPoint>();
                                // The fit-data count (97 = 0) is added only for versions above
                                // 2004.
                                if (this.version > 2004)
                                {
                                    this.AddRecord(97, "0");
                                }
                            }
                            break;
                        case vdDXFSAVE.figuretype.rect:
                            {
                                MiviTro.Professional.vdFigures.vdRect vdRect = curve as MiviTro.Professional.vdFigures.vdRect;
                                MiviTro.Geometry.gPoints samplePoints = vdRect.GetSamplePoints(4, 0.0);
                                MiviTro.Geometry.Vertexes rectVertexes = new MiviTro.Geometry.Vertexes();
                                rectVertexes.AddRange(samplePoints);
                                rectVertexes = this.fixpoints(rectVertexes, extrusionVector);
                                // A rect inside an edge loop becomes a closed degree-1 spline. The
                                // first sample vertex is repeated as the last control point so the
                                // outline closes.
                                if (!isPolylineBoundary)
                                {
                                    // Inside an edge loop the closed rect is one degree-1 spline edge.
                                    int rectControlCount = rectVertexes.Count + 1;
                                    this.AddRecord(72, "4");
                                    this.AddRecord(94, "1");
                                    this.AddRecord(73, "0");
                                    this.AddRecord(74, "0");
                                    this.AddRecord(95, (rectControlCount + 2).ToString());
                                    this.AddRecord(96, rectControlCount.ToString());
                                    // The clamped knot vector repeats its first and last values.
                                    // Example: four vertices give 5 control points and 7 knots: 0,
                                    // 0, 1, 2, 3, 4, 4.
                                    for (int k = 0; k < rectControlCount + 2; k++)
                                    {
                                        this.AddRecord(40, (double)System.Math.Min(System.Math.Max(k - 1, 0), rectControlCount - 1));
                                    }
                                    for (int k = 0; k < rectControlCount; k++)
                                    {
                                        // The modulo wraps the final control point back to vertex
                                        // 0. Each point is taken through the rect's ECS matrix.
                                        MiviTro.Geometry.gPoint rectControl = vdRect.ECSMatrix.Transform(rectVertexes[k % rectVertexes.Count]);
                                        this.AddRecord(10, rectControl.x);
                                        this.AddRecord(20, rectControl.y);
                                    }
                                    if (this.version > 2004)
                                    {
                                        this.AddRecord(97, "0");
                                    }
                                    lastPoint = null;
                                    break;
                                }
                                // A rect that forms the whole loop is written as a closed polyline
                                // path without bulges, with its vertices in the rect's
                                // ECS-transformed coordinates.
                                this.AddRecord(72, "0");
                                this.AddRecord(73, "1");
                                MiviTro.Geometry.Matrix matrix = new MiviTro.Geometry.Matrix();
                                matrix.ApplyECS2WCS(extrusionVector);
                                this.AddRecord(93, rectVertexes.Count.ToString());
                                foreach (MiviTro.Geometry.gPoint rectPoint in rectVertexes)
                                {
                                    MiviTro.Geometry.gPoint transformed = vdRect.ECSMatrix.Transform(rectPoint);
                                    this.AddRecord(10, transformed.x);
                                    this.AddRecord(20, transformed.y);
                                }
                                lastPoint = null;
                                break;
                            }
                    }
                    // With NoWinding the continuity test is switched off after every edge, so arcs
                    // and ellipses there are always written counterclockwise.
                    if (vdPolyhatch.HatchProperties.HatchMode == MiviTro.Render.vdRender.HatchingMethod.NoWinding)
                    {
                        lastPoint = null;
                    }
                }
                // Associated handles are written as 97 plus one 330 per handle and then cleared.
                // Only the first boundary path lists them, and later paths write 97 = 0.
                if (associatedHandles.Count > 0)
                {
                    this.AddRecord(97, associatedHandles.Count.ToString());
                    foreach (string associatedHandle in associatedHandles)
                    {
                        this.AddRecord(330, associatedHandle);
                    }
                    associatedHandles.RemoveAll();
                }
                else
                {
                    this.AddRecord(97, "0");
                }
            }
            // Pattern data follows all boundary paths. It uses the name chosen above, so SOLID and
            // _USER hatches go through the same call.
            this.addpattern(patternName, vdPolyhatch.HatchProperties);
            // Only the 2013 output adds the background fill colour as extended data, and only for
            // an explicit colour, not ByBlock or ByLayer.
            if (this.version == 2013 && !vdPolyhatch.HatchProperties.FillBkColor.ByBlock && !vdPolyhatch.HatchProperties.FillBkColor.ByLayer)
            {
                this.AddRecord(1001, "HATCHBACKGROUNDCOLOR");
                this.AddRecord(1071, vdPolyhatch.HatchProperties.FillBkColor.ToInt32().ToString());
            }
            // Gradient records are written only for a gradient type other than None and for
            // versions above 2000.
            if (vdPolyhatch.HatchProperties.gradientTypeProp != MiviTro.Render.vdGdiPenStyle.GradientType.None && this.version > 2000)
            {
                this.addGradientData(vdPolyhatch.HatchProperties);
            }
            this.Addxproperties(entity);
            this.AddURLTool(entity);
            // The extra-parameter record is added when the hatch has a fill mode, a label or a
            // non-zero pen width.
            if (vdPolyhatch.HatchProperties != null && (vdPolyhatch.HatchProperties.FillMode != MiviTro.Professional.Constants.VdConstFill.VdFillModeNone || vdPolyhatch.Label != "" || !entity.PenWidth.Equals(0.0)))
            {
                this.AddVDEXTRAPARAM(entity, owner, add67);
            }
        }

        /// <summary>
        /// Writes the gradient block of a hatch: gradient flag, angle, colour-count fields, the two
        /// colours as index and RGB pairs, and finally the gradient name in 470. The name is chosen
        /// from the gradient type, and unknown types fall back to LINEAR.
        /// </summary>
        private void addGradientData(MiviTro.Professional.vdObjects.vdHatchProperties vdHatchProperties)
        {
            double value = vdHatchProperties.gradientAngle;
            string value2 = "LINEAR";
            switch (vdHatchProperties.gradientTypeProp)
            {
                case MiviTro.Render.vdGdiPenStyle.GradientType.GradientType_Linear:
                    value2 = "LINEAR";
                    break;
                case MiviTro.Render.vdGdiPenStyle.GradientType.GradientType_Spherical:
                    value2 = "SPHERICAL";
                    break;
                case MiviTro.Render.vdGdiPenStyle.GradientType.GradientType_LinearInverse:
                    value2 = "LINEAR";
                    // An inverse linear gradient has no name of its own, so it is written as
                    // LINEAR turned half a turn. Example: an angle of 0.5 rad becomes 3.6416 rad.
                    value += Math.PI;
                    break;
                case MiviTro.Render.vdGdiPenStyle.GradientType.GradientType_SphericalInverse:
                    value2 = "INVSPHERICAL";
                    break;
                case MiviTro.Render.vdGdiPenStyle.GradientType.GradientType_Hemispherical:
                    value2 = "HEMISPHERICAL";
                    break;
                case MiviTro.Render.vdGdiPenStyle.GradientType.GradientType_HemisphericalInverse:
                    value2 = "INVHEMISPHERICAL";
                    break;
                default:
                    value2 = "LINEAR";
                    break;
            }
            this.AddRecord(450, "1");
            this.AddRecord(451, "0");
            this.AddRecord(460, value);
            this.AddRecord(461, "0.0");
            this.AddRecord(452, "0");
            this.AddRecord(462, "0.0");
            this.AddRecord(453, "2");
            this.AddRecord(463, "0.0");
            // The first colour is the hatch fill colour. It is written as a colour index (63) and
            // as RGB (421), after the 463 value 0.0.
            this.AddRecord(63, this.fixColor(vdHatchProperties.FillColor));
            this.AddRecord(421, this.GetRGB(vdHatchProperties.FillColor));
            this.AddRecord(463, "1.0");
            // When the second colour is ByBlock or ByLayer, the active render background colour is
            // used instead, with the document palette attached so it can be resolved to an index
            // and RGB.
            if (vdHatchProperties.gradientColor2.ByBlock || vdHatchProperties.gradientColor2.ByLayer)
            {
                MiviTro.Professional.vdObjects.vdColor vdColor = new MiviTro.Professional.vdObjects.vdColor(this.MainDoc.ActiveRender.BkColor);
                vdColor.Palette = this.MainDoc.Palette;
                this.AddRecord(63, this.fixColor(vdColor));
                this.AddRecord(421, this.GetRGB(vdColor));
            }
            else
            {
                this.AddRecord(63, this.fixColor(vdHatchProperties.gradientColor2));
                this.AddRecord(421, this.GetRGB(vdHatchProperties.gradientColor2));
            }
            this.AddRecord(470, value2);
        }

        /// <summary>
        /// Writes an embedded image as an OLE2FRAME holding the image bytes converted to OLE data.
        /// It returns false without writing anything when no OLE bytes can be produced, and the
        /// caller then writes a normal IMAGE instead.
        /// </summary>
        private bool AddOleImage(MiviTro.Professional.vdFigures.vdImage myimage, MiviTro.Professional.vdPrimaries.vdImageDef imagedef, string owner, bool add67)
        {
            MiviTro.Geometry.ByteArray oleBytes = vdxFcnv.ConversionUtilities.OleBytesFromImageBytes(myimage);
            if (oleBytes == null)
            {
                return false;
            }
            this.AddRecord(0, "OLE2FRAME");
            this.addcommonproperties(myimage, owner, "AcDbOle2Frame", add67, "");
            this.AddRecord(70, "2");
            this.AddRecord(3, "Bitmap Image");
            // The frame corners come from the insertion point: up by Height at Rotation + 90° and
            // across by Width at Rotation. Example: insertion (0, 0), rotation 0, width 4 and
            // height 3 give upper-left (0, 3) and lower-right (4, 0).
            MiviTro.Geometry.gPoint upperLeft = myimage.InsertionPoint.Polar(1.5707963267948 + myimage.Rotation, myimage.Height);
            MiviTro.Geometry.gPoint lowerRight = myimage.InsertionPoint.Polar(myimage.Rotation, myimage.Width);
            this.AddRecord(10, upperLeft.x);
            this.AddRecord(20, upperLeft.y);
            this.AddRecord(30, upperLeft.z);
            this.AddRecord(11, lowerRight.x);
            this.AddRecord(21, lowerRight.y);
            this.AddRecord(31, lowerRight.z);
            this.AddRecord(71, "2");
            // Group 72 is 0 only when add67 is set and the owner differs from generalhandle. The
            // non-short-circuit `&` evaluates both sides.
            if (this.generalhandle != owner & add67)
            {
                this.AddRecord(72, "0");
            }
            else
            {
                this.AddRecord(72, "1");
            }
            int byteCount = oleBytes.Count;
            this.AddRecord(90, byteCount.ToString());
            // The binary data is written as hex text in 310 records, one per 32-byte chunk,
            // starting at offsets 0, 32, 64 and so on. The total byte count comes first in 90.
            for (int i = 0; i < oleBytes.Count; i += 32)
            {
                this.AddRecord(310, oleBytes.ToHexString(i, 32));
            }
            this.AddRecord(1, "OLE");
            // A temporary VD_IMAGEDEF_NAME xproperty carries the definition name into the
            // xproperty output. It is removed right after Addxproperties, so the image is left as
            // it was.
            MiviTro.Professional.vdObjects.vdXProperty vdXProperty = myimage.XProperties.Add("VD_IMAGEDEF_NAME");
            vdXProperty.PropValue = myimage.ImageDefinition.Name;
            this.Addxproperties(myimage);
            myimage.XProperties.RemoveItem(vdXProperty);
            this.AddURLTool(myimage);
            return true;
        }

        /// <summary>
        /// Writes an image reference as an IMAGE entity, or as OLE2FRAME for embedded definitions
        /// when conversion succeeds. Nothing is written if the image has no definition or the
        /// document's image table has none under that name.
        /// </summary>
        private void AddImage(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            MiviTro.Professional.vdFigures.vdImage vdImage = entity as MiviTro.Professional.vdFigures.vdImage;
            if (vdImage.ImageDefinition == null)
            {
                return;
            }
            MiviTro.Professional.vdPrimaries.vdImageDef vdImageDef = this.MainDoc.Images.FindName(vdImage.ImageDefinition.Name);
            if (vdImageDef == null)
            {
                return;
            }
            if (vdImageDef.IsEmbeded && this.AddOleImage(vdImage, vdImageDef, owner, add67))
            {
                return;
            }
            this.AddRecord(0, "IMAGE");
            this.addcommonproperties(vdImage, owner, "AcDbRasterImage", add67, "");
            this.AddRecord(90, "0");
            MiviTro.Geometry.gPoint insertionPoint = vdImage.InsertionPoint;
            this.AddRecord(10, insertionPoint.x);
            this.AddRecord(20, insertionPoint.y);
            this.AddRecord(30, insertionPoint.z);
            // Pixel sizes of zero are replaced by 1. The divisions below then stay finite, and
            // 13/23 never report a zero size.
            double defHeight = 1.0;
            double defWidth = 1.0;
            if (vdImageDef.Height != 0)
            {
                defHeight = vdImageDef.Height;
            }
            if (vdImageDef.Width != 0)
            {
                defWidth = vdImageDef.Width;
            }
            // U and V are the world vectors of one pixel. Example: an image 10 units wide over a
            // 200-pixel definition gives a U vector of length 0.05 along the ECS x direction.
            MiviTro.Geometry.Vector uDirection = vdImage.ECSMatrix.Xdir * (vdImage.Width / defWidth);
            MiviTro.Geometry.Vector vDirection = vdImage.ECSMatrix.Ydir * (vdImage.Height / defHeight);
            this.AddRecord(11, uDirection.x);
            this.AddRecord(21, uDirection.y);
            this.AddRecord(31, uDirection.z);
            this.AddRecord(12, vDirection.x);
            this.AddRecord(22, vDirection.y);
            this.AddRecord(32, vDirection.z);
            this.AddRecord(13, defWidth);
            this.AddRecord(23, defHeight);
            this.AddRecord(340, vdImageDef.Handle.ToStringValue());
            int displayFlags = 0;
            // The display enum's integer value is remapped to the output flags. Bit 1 sets 3, and
            // bits 4 and 8 pass through. Example: a value of 5 gives 7.
            int display = vdImage.Display.GetHashCode();
            if ((display & 1) == 1)
            {
                displayFlags += 3;
            }
            if ((display & 4) == 4)
            {
                displayFlags += 4;
            }
            if ((display & 8) == 8)
            {
                displayFlags += 8;
            }
            this.AddRecord(70, displayFlags.ToString());
            // Group 280 (clipping on) follows the clipping bit of the flags just built.
            if ((displayFlags & 4) == 4)
            {
                this.AddRecord(280, "1");
            }
            else
            {
                this.AddRecord(280, "0");
            }
            // Groups 281–283 are fixed at 50, 50 and 0, the brightness, contrast and fade fields.
            this.AddRecord(281, "50");
            this.AddRecord(282, "50");
            this.AddRecord(283, "0");
            // Each image gets a new reactor handle. The handle is referenced here and queued in
            // imagedefarray together with the image handle and the definition's name and file.
            string reactorHandle = new MiviTro.Professional.vdObjects.vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue();
            this.AddRecord(360, reactorHandle);
            this.imagedefarray.AddItem(new ImageRecord(reactorHandle, vdImage.Handle.ToStringValue(), vdImageDef.Name, vdImageDef.FileName));
            MiviTro.Geometry.gPoints clipBoundary = vdImage.ClipBoundary;
            // A polygonal clip (71 = 2) is written only when clipping is on and the stored
            // boundary has at least two points.
            if ((display & 4) == 4 && clipBoundary != null && clipBoundary.Count > 1)
            {
                this.AddRecord(71, "2");
                this.AddRecord(91, clipBoundary.Count.ToString());
                foreach (MiviTro.Geometry.gPoint clipPoint in clipBoundary)
                {
                    this.AddRecord(14, clipPoint.x);
                    this.AddRecord(24, clipPoint.y);
                }
            }
            else
            {
                this.AddRecord(71, "1");
                this.AddRecord(91, "2");
                // Otherwise a rectangular clip covers the whole image in pixel coordinates offset
                // by half a pixel. Example: a 200×100 definition gives corners (-0.5, -0.5) and
                // (199.5, 99.5).
                this.AddRecord(14, -0.5);
                this.AddRecord(24, -0.5);
                double corner = defWidth - 0.5;
                this.AddRecord(14, corner);
                corner = defHeight - 0.5;
                this.AddRecord(24, corner);
            }
            this.Addxproperties(entity);
            this.AddURLTool(entity);
        }

        /// <summary>
        /// Writes a rect as a closed four-vertex LWPOLYLINE. The corners are taken to world space
        /// through the rect's ECS matrix, then into the plane of its extrusion vector, and the
        /// elevation comes from the first corner.
        /// </summary>
        private void AddRect(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            MiviTro.Professional.vdFigures.vdRect vdRect = entity as MiviTro.Professional.vdFigures.vdRect;
            this.AddRecord(0, "LWPOLYLINE");
            this.addcommonproperties(vdRect, owner, "AcDbPolyline", add67, "");
            // Thickness (39) is written only when non-zero.
            if (vdRect.Thickness != 0.0)
            {
                this.AddRecord(39, vdRect.Thickness);
            }
            // Group 90 declares 4 vertices and 70 = 1 closes the outline. The pen width becomes
            // the constant width in 43.
            this.AddRecord(90, "4");
            this.AddRecord(70, "1");
            this.AddRecord(43, vdRect.PenWidth);
            // The loop below reads indices 0–3, so the four requested samples must all be present.
            // The ECS transform is applied to the sample list itself.
            MiviTro.Geometry.gPoints samplePoints = vdRect.GetSamplePoints(4, 0.0);
            vdRect.ECSMatrix.Transform(samplePoints);
            MiviTro.Geometry.gPoint point = new MiviTro.Geometry.gPoint();
            MiviTro.Geometry.Vector extrusionVector = vdRect.ExtrusionVector;
            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
            // The world corners are brought into the object coordinate system of the extrusion.
            // The first corner's z is written as the polyline's elevation (38).
            mat.ApplyWCS2ECS(extrusionVector);
            point = samplePoints[0];
            point = mat.Transform(point);
            double z = point.z;
            this.AddRecord(38, z);
            for (int i = 0; i < 4; i++)
            {
                point = new MiviTro.Geometry.Vertex(samplePoints[i]);
                point = mat.Transform(point);
                this.AddRecord(10, point.x);
                this.AddRecord(20, point.y);
            }
            // The extrusion vector is written only when it differs from (0, 0, 1).
            if (!extrusionVector.x.Equals(0.0) || (!extrusionVector.y.Equals(0.0) || !extrusionVector.z.Equals(1.0)))
            {
                this.AddRecord(210, extrusionVector.x);
                this.AddRecord(220, extrusionVector.y);
                this.AddRecord(230, extrusionVector.z);
            }
            this.Addxproperties(entity);
            this.AddURLTool(entity);
            // The extra-parameter record needs hatch properties and then any of a fill mode, a
            // label or a non-zero pen width.
            if (vdRect.HatchProperties != null && (vdRect.HatchProperties.FillMode != MiviTro.Professional.Constants.VdConstFill.VdFillModeNone || vdRect.Label != "" || !entity.PenWidth.Equals(0.0)))
            {
                this.AddVDEXTRAPARAM(entity, owner, add67);
            }
        }

        /// <summary>
        /// Writes a point entity with its insertion point in world coordinates. The extrusion is
        /// included only when it is not (0, 0, 1).
        /// </summary>
        private void AddPoint(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            MiviTro.Professional.vdFigures.vdPoint vdPoint = entity as MiviTro.Professional.vdFigures.vdPoint;
            this.AddRecord(0, "POINT");
            this.addcommonproperties(vdPoint, owner, "AcDbPoint", add67, "");
            MiviTro.Geometry.gPoint insertionPoint = vdPoint.InsertionPoint;
            this.AddRecord(10, insertionPoint.x);
            this.AddRecord(20, insertionPoint.y);
            this.AddRecord(30, insertionPoint.z);
            MiviTro.Geometry.Vector extrusionVector = vdPoint.ExtrusionVector;
            if (!extrusionVector.x.Equals(0.0) || (!extrusionVector.y.Equals(0.0) || !extrusionVector.z.Equals(1.0)))
            {
                this.AddRecord(210, extrusionVector.x);
                this.AddRecord(220, extrusionVector.y);
                this.AddRecord(230, extrusionVector.z);
            }
            this.Addxproperties(entity);
            this.AddURLTool(entity);
            // Extra parameters are written only for a labelled point or one with a non-zero pen
            // width.
            if (entity.Label != "" || !entity.PenWidth.Equals(0.0))
            {
                this.AddVDEXTRAPARAM(entity, owner, add67);
            }
        }

        /// <summary>
        /// Writes a 3D face as four corners in groups 10–13/20–23/30–33, followed by the
        /// edge-visibility flags.
        /// </summary>
        private void Add3DFace(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            MiviTro.Professional.vdFigures.vd3DFace vd3DFace = entity as MiviTro.Professional.vdFigures.vd3DFace;
            MiviTro.Geometry.gPoints vertexList = vd3DFace.VertexList;
            // Faces that do not have exactly four vertices are skipped entirely, not padded.
            if (vertexList.Count != 4)
            {
                return;
            }
            this.AddRecord(0, "3DFACE");
            this.addcommonproperties(vd3DFace, owner, "AcDbFace", add67, "");
            this.AddRecord(10, vertexList[0].x);
            this.AddRecord(20, vertexList[0].y);
            this.AddRecord(30, vertexList[0].z);
            this.AddRecord(11, vertexList[1].x);
            this.AddRecord(21, vertexList[1].y);
            this.AddRecord(31, vertexList[1].z);
            this.AddRecord(12, vertexList[2].x);
            this.AddRecord(22, vertexList[2].y);
            this.AddRecord(32, vertexList[2].z);
            this.AddRecord(13, vertexList[3].x);
            this.AddRecord(23, vertexList[3].y);
            this.AddRecord(33, vertexList[3].z);
            // The edge-visibility enum's integer value is written directly as the 70 flags.
            this.AddRecord(70, vd3DFace.EdgeVisibility.GetHashCode().ToString());
            this.Addxproperties(entity);
            this.AddURLTool(entity);
            if (entity.Label != "" || !entity.PenWidth.Equals(0.0))
            {
                this.AddVDEXTRAPARAM(entity, owner, add67);
            }
        }

        /// <summary>
        /// Writes a polyface as a MESH. The header is followed by the vertex count and coordinates,
        /// then the face list with a size and, for each face, a vertex count and 0-based indices,
        /// then a closing zero record.
        /// </summary>
        private void AddMesh(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            MiviTro.Professional.vdFigures.vdPolyface vdPolyface = entity as MiviTro.Professional.vdFigures.vdPolyface;
            MiviTro.Geometry.Int32Array faceList = vdPolyface.FaceList;
            this.AddRecord(0, "MESH");
            this.addcommonproperties(vdPolyface, owner, "AcDbSubDMesh", add67, "");
            // The fixed header values are 2, 0 and 0. Group 91 is the subdivision level, so the
            // mesh is written at its base level.
            this.AddRecord(71, "2");
            this.AddRecord(72, "0");
            this.AddRecord(91, "0");
            // Group 92 carries the vertex count, written through the double overload.
            this.AddRecord(92, (double)vdPolyface.VertexList.Count);
            foreach (MiviTro.Geometry.gPoint vertex in vdPolyface.VertexList)
            {
                this.AddRecord(10, vertex.x);
                this.AddRecord(20, vertex.y);
                this.AddRecord(30, vertex.z);
            }
            // The face-list size counts four entries for each triangle (the count plus three
            // indices) and five for each quad.
            int faceListSize = 0;
            // The face list holds five slots per face. Only the first four are read, and any
            // leftover slots beyond a multiple of five are ignored.
            for (int i = 0; i < faceList.Count / 5; i++)
            {
                int firstIndex = System.Math.Abs(faceList[i * 5]);
                int thirdIndex = System.Math.Abs(faceList[i * 5 + 2]);
                int fourthIndex = System.Math.Abs(faceList[i * 5 + 3]);
                faceListSize += (firstIndex == fourthIndex || thirdIndex == fourthIndex) ? 4 : 5;
            }
            this.AddRecord(93, (double)faceListSize);
            // The stored indices are 1-based and may be negative, so each is made positive and
            // reduced by one. Example: slots (1, 2, 3, 3) give a triangle written as 3, 0, 1, 2.
            // Slots (1, 2, 3, 4) give a quad written as 4, 0, 1, 2, 3.
            for (int i = 0; i < faceList.Count / 5; i++)
            {
                int vertex1 = System.Math.Abs(faceList[i * 5]);
                int vertex2 = System.Math.Abs(faceList[i * 5 + 1]);
                int vertex3 = System.Math.Abs(faceList[i * 5 + 2]);
                int vertex4 = System.Math.Abs(faceList[i * 5 + 3]);
                if (vertex1 == vertex4 || vertex3 == vertex4)
                {
                    this.AddRecord(90, 3.0);
                    this.AddRecord(90, (double)(System.Math.Abs(vertex1) - 1));
                    this.AddRecord(90, (double)(System.Math.Abs(vertex2) - 1));
                    this.AddRecord(90, (double)(System.Math.Abs(vertex3) - 1));
                }
                else
                {
                    this.AddRecord(90, 4.0);
                    this.AddRecord(90, (double)(System.Math.Abs(vertex1) - 1));
                    this.AddRecord(90, (double)(System.Math.Abs(vertex2) - 1));
                    this.AddRecord(90, (double)(System.Math.Abs(vertex3) - 1));
                    this.AddRecord(90, (double)(System.Math.Abs(vertex4) - 1));
                }
            }
            // A final 90 record of zero ends the face data. It is written even when the mesh has
            // no faces.
            this.AddRecord(90, 0.0);
            this.Addxproperties(entity);
            this.AddURLTool(entity);
        }
    }
}
