/*
 * Computes tangent fillet arcs between a line and an arc, two arcs, or two lines, and then trims
 * or extends the inputs so they end at the tangent points. Each public method uses the picked
 * points on both entities to choose the side of each entity the fillet lies on and, when the
 * construction gives two candidate centers, which one to keep. The fillet center is where offset
 * curves meet: a line shifted by the radius, or a circle whose radius is grown or shrunk by it.
 * The tangent points are then the perpendicular feet or radial projections from that center.
 * Inputs are updated through ref parameters, the fillet comes back as center, radius and start/end
 * angles, and false means no fillet could be built.
 */
using System;

namespace MiviTro.Geometry
{
    public static class Fillet
    {
        /// <summary>
        /// Returns the 2D cross product of p1→p2 and p1→pt: positive when pt is to the left of the
        /// directed line p1→p2 (y up), negative on the right, zero when collinear; only the sign is
        /// used below.
        /// </summary>
        private static double isLeft(gPoint p1, gPoint p2, gPoint pt)
        {
            return (p2.x - p1.x) * (pt.y - p1.y) - (pt.x - p1.x) * (p2.y - p1.y);
        }
        public static bool FilletLineArc(double filletRad,
                                   ref gPoint lP1, ref gPoint lP2,
                                   gPoint aCenter, double aRad, ref double aSagle, ref double aEangle,
                                   gPoint ptOnLine, gPoint ptOnArc,
                                   out gPoint newCenter, out double newRadius, out double newStartAngle, out double newEndAngle)
        {



            ///This is the middle of the arc
            newCenter = null;
            // Outputs are zeroed first so every early false return leaves them defined.
            newRadius = newStartAngle = newEndAngle = 0;
            gPoint ArcSp = gPoint.Polar(aCenter, aSagle, aRad);
            gPoint ArcEp = gPoint.Polar(aCenter, aEangle, aRad);
            // Bisects the arc's sweep from its start angle to get the arc midpoint, used below as
            // a substitute pick when the arc pick sits on an arc end.
            double ang = Globals.IncludedAngle(ArcSp, aCenter, ArcEp) / 2 + aSagle;
            ang = Globals.FixAngle(ang);
            gPoint arcMd = gPoint.Polar(aCenter, ang, aRad);
            ///find the intersection  crossing
            int IC = 0;
            gPoint int1 = new gPoint(), int2 = new gPoint();

            // The crossing of the line with the arc's circle is needed to detect a pick that lies
            // exactly at that crossing, where the side of the fillet cannot be decided.
            IC = Globals.IntersectionLC2D(lP1, lP2, aCenter, aRad, int1, int2);

            // With two crossings, the second one is preferred when it lies on both the arc and the
            // line segment.
            if (IC == 2)
            {
                if (Globals.PointOnArc(aCenter, aRad, aSagle, aEangle, int2))
                    if (Globals.PointOnLine(lP1, lP2, int2))
                        int1 = int2;
            }
            /////////test if crossing point is end point
            if (int1.AreEqual(ptOnLine))
            {
                // A pick at the crossing is only accepted when that point is also a line end; the
                // line's midpoint then stands in for it, otherwise the side is ambiguous and the
                // method fails.
                if (ptOnLine.AreEqual(lP1) || ptOnLine.AreEqual(lP2))
                    ptOnLine = gPoint.MidPoint(lP1, lP2);
                else
                    return false;
            }
            // The same rule for the arc pick: a pick at the crossing that is also an arc end
            // (within 1e-8) is replaced by the arc midpoint, otherwise the method fails.
            if (int1.AreEqual(ptOnArc))
                if (ptOnArc.AreEqual(ArcSp, 0.00000001) || ptOnArc.AreEqual(ArcEp, 0.00000001))
                    ptOnArc = arcMd;
                else
                    return false;
            double ang_line = Globals.GetAngle(lP1, lP2);
            // t_line is one unit from ptOnArc along the line's normal, so t_line–ptOnArc is the
            // perpendicular through the arc pick.
            gPoint t_line = gPoint.Polar(ptOnArc, ang_line + Math.PI / 2, 1.0);
            ///ok find the tangent line to fillet centers
            gPoint int3 = new gPoint();
            // int3 is the foot of that perpendicular on the line, and v points from the line
            // toward the arc pick, so the offset line is built on the arc pick's side.
            IC = Globals.IntersectionLL2D(lP1, lP2, t_line, ptOnArc, int3);
            Vector v;
            // If the arc pick lies on the line itself, the foot equals the pick and a zero vector
            // would result, so the normal point t_line gives the direction instead.
            if (int3.AreEqual(ptOnArc))
                v = Vector.CreateExtrusion(int3, t_line);
            else
                v = Vector.CreateExtrusion(int3, ptOnArc);
            ///check if ptonLine is left or right of the line
            double dir;
            bool pickInsideArc;
            // A line pick on or outside the circle means the fillet is outside the arc, so the
            // circle radius grows by filletRad; a pick inside shrinks it and marks the fillet as
            // inside.
            if (aCenter.Distance2D(ptOnLine) >= aRad)
            { dir = 1; pickInsideArc = false; }
            else { dir = -1; pickInsideArc = true; }
            //ok now move defining points of the line to create an offset line using the direction of the fillet
            if (Globals.AreEqual(lP1.Distance2D(lP2), 0))
                return false;

            // The fillet center must be filletRad from the arc, so it lies on a concentric circle
            // of radius aRad ± filletRad; e.g. aRad 5, filletRad 2 gives 7 outside or 3 inside.
            double a_rad = aRad + filletRad * dir;
            // An inside fillet at least as large as the arc radius gives no offset circle.
            if (a_rad <= 0)
                return false;
            v = v * filletRad;
            gPoint l1, l2; l1 = (gPoint)(lP1 + (gPoint)v); l2 = (gPoint)(lP2 + (gPoint)v);

            // ok make offset line and intersect with arc centerpoint and arc radius offset
            gPoint off1 = new gPoint(), off2 = new gPoint(), result1 = new gPoint();
            // The fillet center is where the offset line meets the offset circle.
            IC = Globals.IntersectionLC2D(l1, l2, aCenter, a_rad, off1, off2);
            switch (IC)
            {
                case 1:
                    {
                        result1 = off1;

                        break;
                    }
                // With two candidate centers, the one nearer the line pick is kept.
                case 2:
                    {
                        if (off1.Distance2D(ptOnLine) <= off2.Distance2D(ptOnLine))
                            result1 = off1;
                        else
                            result1 = off2;



                        break;
                    }
                // No crossing means the fillet radius cannot touch both entities on the chosen
                // sides.
                default:
                    {

                        return false;
                    }
            }
            //find the perpendicular point to the offset line
            int newLine0;
            gPoint result2 = new gPoint();
            gPoint newArcStart = new gPoint();

            // result2 is the foot of the perpendicular from the fillet center to the line, which
            // is the tangent point on the line.
            newLine0 = Globals.IntersectionLL2D(result1, gPoint.Polar(result1, Math.PI / 2 + Globals.GetAngle(lP1, lP2), 1),
                               lP1, lP2, result2);
            if (newLine0 == 0)
                throw new Exception("Line to fillet arc intersection failed");
            // The tangent point on the arc lies on the ray from the arc center through the fillet
            // center, at the arc radius.
            newArcStart = gPoint.Polar(aCenter, Globals.GetAngle(aCenter, result1), aRad);
            double result_a = Globals.GetAngle(result1, result2);
            double result_b = Globals.GetAngle(result1, newArcStart);
            // FixAngle brings the counter-clockwise sweep from the arc tangent to the line tangent
            // into one turn; a sweep above π means the short way runs the other direction, so
            // start and end are swapped.
            double res_ang = Globals.FixAngle(result_a - result_b);
            if (res_ang > Math.PI)
            {
                res_ang = result_a;
                result_a = result_b;
                result_b = res_ang;
            }

            newCenter = result1;
            newRadius = filletRad;
            newStartAngle = result_b;
            newEndAngle = result_a;


            //ok  lP2 we have to intersect with our line
            gPoint tempLine1 = gPoint.Polar(aCenter, ang_line + Math.PI / 2, 1.0);
            gPoint newArcEnd = new gPoint();
            // newArcEnd is the foot of the perpendicular from the arc center to the line; it is
            // later compared with the tangent point to tell the line's direction relative to the
            // fillet.
            int inter = Globals.IntersectionLL2D(lP1, lP2, tempLine1, aCenter, newArcEnd);



            gPoint int4, int5;
            int4 = new gPoint();
            int5 = new gPoint();
            // int4 and int5 are the line–circle crossings, ordered so int4 is the one nearer the
            // line pick.
            inter = Globals.IntersectionLC2D(lP1, lP2, aCenter, aRad, int4, int5);
            if ((inter == 2))
                if (ptOnLine.Distance2D(int5) < ptOnLine.Distance2D(int4))
                { gPoint temp = int4; int4 = int5; int5 = temp; }
            res_ang = aCenter.GetAngle(ptOnArc);
            double res_aCEnter = Globals.GetAngle(aCenter, newCenter);

            // The arc's end nearer the pick is kept and the other end is moved to the direction of
            // the fillet center, which is the arc's tangent angle.
            if (Globals.PointOnArc(aCenter, aRad, aSagle, aEangle, int4))
            {
                // When the crossing lies on the arc, the pick is compared with the fillet
                // direction, both measured counter-clockwise from the start angle: a pick before
                // it keeps the start, so the end moves.
                if ((Globals.FixAngle(res_ang - aSagle)) < (Globals.FixAngle(res_aCEnter - aSagle)))
                    aEangle = Globals.GetAngle(aCenter, newCenter);
                else
                    aSagle = Globals.GetAngle(aCenter, newCenter);
            }
            else
            {
                // Otherwise the pick is compared with the middle of the arc's sweep: a pick past
                // the middle keeps the end, so the start moves.
                if ((Globals.FixAngle(res_ang - aSagle)) > Globals.FixAngle(aEangle - aSagle) / 2)
                    aEangle = Globals.GetAngle(aCenter, newCenter);
                else
                    aSagle = Globals.GetAngle(aCenter, newCenter);
            }
            ///if the line direction is equal with new arc tanget direction at the line then
            if (Globals.AreEqual(Globals.GetAngle(lP1, lP2), Globals.GetAngle(newArcEnd, result2), 1e-6))
            {
                // When the line runs the same way as the vector from the center's foot to the
                // tangent point, an inside fillet replaces lP2 and an outside one replaces lP1;
                // the else branch does the reverse.
                if (pickInsideArc)
                    lP2 = result2;
                else
                    lP1 = result2;
            }
            else
                //if the line direction is not equal with new arc tangent line then
                if (pickInsideArc)
                lP1 = result2;
            else
                lP2 = result2;
            
            return true;
        }

        internal static bool internalFilletArcArc(double filletRad,
                                  gPoint Arc1Center, double Arc1Radius, ref double Arc1Sa, ref double Arc1Ea,
                                  gPoint Arc2Center, double Arc2Radius, ref double Arc2Sa, ref double Arc2Ea,
                                  out gPoint newCenter, out double newRadius, out double newSa, out double newEa,
                                  double arc1sign,
                                  double arc2sign,
                                  gPoint CheckPt
                                  )
        {
            // Outputs are zeroed so a false return still leaves them assigned.
            newCenter = null;
            newRadius = newSa = newEa = 0;

            bool arc1Fillet = false;
            bool arc2Fillet = false;
            // A negative sign puts the fillet center inside that arc's circle (radius shrinks),
            // and the flag records this for choosing tangent and trim directions; e.g. radius 10,
            // fillet 3, sign −1 gives 7.
            double a_rad = Arc1Radius + filletRad * arc1sign;
            if (arc1sign < 0)
                arc1Fillet = true;
            double a_rad2 = Arc2Radius + filletRad * arc2sign;
            if (arc2sign < 0)
                arc2Fillet = true;
            if ((a_rad <= 0) || (a_rad2 <= 0))
                return false;
            gPoint c1 = new gPoint(), c2 = new gPoint(), result2 = new gPoint();
            int IC;
            // Fillet centers lie at the crossings of the two offset circles.
            IC = Globals.IntersectionCC2D(Arc1Center, Arc1Radius + filletRad * arc1sign, Arc2Center, Arc2Radius + filletRad * arc2sign, c1, c2);

            switch (IC)
            {
                case 1:
                    {
                        result2 = c1;

                        break;
                    }
                // With two crossings, the one nearer CheckPt is taken as the fillet center.
                case 2:
                    {
                        if (c1.Distance2D(CheckPt) <= c2.Distance2D(CheckPt))
                            result2 = c1;
                        else
                            result2 = c2;


                        break;
                    }
                default:
                    {
                        return false;
                    }
            }
            //result2 is the new fillet center
            newCenter = result2;
            newRadius = filletRad;
            //now we need to find new angles for resize
            if (arc1Fillet && !arc2Fillet)
            {
                //find if my new fillet arc is left or right of the lines
                if (isLeft(Arc1Center, Arc2Center, newCenter) > 0)
                {
                    newEa = Globals.GetAngle(Arc1Center, newCenter);
                    newSa = Globals.GetAngle(newCenter, Arc2Center);

                }
                else
                {
                    newSa = Globals.GetAngle(Arc1Center, newCenter);
                    newEa = Globals.GetAngle(newCenter, Arc2Center);
                }
            }
            if (arc2Fillet && !arc1Fillet)
            {
                //find if my new fillet arc is left or right of the lines
                if (isLeft(Arc2Center, Arc1Center, newCenter) > 0)
                {
                    newEa = Globals.GetAngle(Arc2Center, newCenter);
                    newSa = Globals.GetAngle(newCenter, Arc1Center);
                }
                else
                {
                    newSa = Globals.GetAngle(Arc2Center, newCenter);
                    newEa = Globals.GetAngle(newCenter, Arc1Center);
                }
            }
            if (arc2Fillet && arc1Fillet)
            {
                if (isLeft(Arc1Center, Arc2Center, newCenter) > 0)
                {
                    newEa = Globals.GetAngle(Arc2Center, newCenter);
                    newSa = Globals.GetAngle(Arc1Center, newCenter);

                }
                else
                {
                    newSa = Globals.GetAngle(Arc2Center, newCenter);
                    newEa = Globals.GetAngle(Arc1Center, newCenter);
                }

            }
            if (!arc2Fillet && !arc1Fillet)
            {
                if (isLeft(Arc1Center, Arc2Center, newCenter) > 0)
                {
                    newSa = Globals.GetAngle(newCenter, Arc1Center);
                    newEa = Globals.GetAngle(newCenter, Arc2Center);

                }
                else
                {
                    newEa = Globals.GetAngle(newCenter, Arc1Center);
                    newSa = Globals.GetAngle(newCenter, Arc2Center);
                }
            }

            //now set new angles
            if (isLeft(Arc2Center, Arc1Center, newCenter) >= 0)
            {
                if (arc1Fillet)
                    Arc2Ea = Globals.GetAngle(Arc2Center, newCenter);
                else
                    Arc2Sa = Globals.GetAngle(Arc2Center, newCenter);
            }
            else
            {
                if (arc1Fillet)
                {
                    Arc2Sa = Globals.GetAngle(Arc2Center, newCenter);
                }
                else
                {
                    Arc2Ea = Globals.GetAngle(Arc2Center, newCenter);
                }
            }
            // Arc1 is trimmed the same way, using the side relative to Arc1Center→Arc2Center and
            // the arc2 flag.
            if (isLeft(Arc1Center, Arc2Center, newCenter) >= 0)
            {

                if (arc2Fillet)
                    Arc1Ea = Globals.GetAngle(Arc1Center, newCenter);
                else
                    Arc1Sa = Globals.GetAngle(Arc1Center, newCenter);
            }
            else
            {

                if (arc2Fillet)
                {
                    Arc1Sa = Globals.GetAngle(Arc1Center, newCenter);
                }
                else
                    Arc1Ea = Globals.GetAngle(Arc1Center, newCenter);
            }

            return true;
        }

        public static bool FilletArcArc(double filletRad,
                                  gPoint Arc1Center, double Arc1Radius, ref double Arc1Sa, ref double Arc1Ea,
                                  gPoint Arc2Center, double Arc2Radius, ref double Arc2Sa, ref double Arc2Ea,
                                  gPoint ptOnArc1, gPoint ptOnArc2,
                                  out gPoint newCenter, out double newRadius, out double newSa, out double newEa)
        {
            double sign1, sign2;
            // Each sign depends on where the other arc's pick lies: e.g. ptOnArc2 inside circle 1
            // gives sign1 = −1, so the fillet center is Arc1Radius − filletRad from Arc1Center.
            if (Arc1Center.Distance2D(ptOnArc2) >= Arc1Radius)
                sign1 = 1;
            else
                sign1 = -1;
            if (Arc2Center.Distance2D(ptOnArc1) >= Arc2Radius)
                sign2 = 1;
            else
                sign2 = -1;
            gPoint checkp;
            // Only when arc 1 is filleted outside and arc 2 inside is ptOnArc1 used to pick
            // between two candidate centers; every other combination uses ptOnArc2.
            if (sign1 > sign2)
                checkp = ptOnArc1;
            else
                checkp = ptOnArc2;
            
            
            
            return internalFilletArcArc(filletRad, Arc1Center, Arc1Radius, ref Arc1Sa, ref Arc1Ea,
                Arc2Center, Arc2Radius, ref Arc2Sa, ref Arc2Ea,
                out newCenter, out newRadius, out newSa, out newEa, sign1, sign2,checkp);
            
            
       
        }

        public static bool FilletLineLine(double filletRad,
                                  ref gPoint Line1P1, ref gPoint Line1P2,
                                  ref gPoint Line2P1, ref gPoint Line2P2,
                                  gPoint ptOnLine1, gPoint ptOnLine2,
                                  out gPoint newCenter, out double newRadius, out double newSa, out double newEa)
        {
            // Outputs are zeroed before either branch so early false returns leave them assigned.
            newCenter = null;
            newRadius = newSa = newEa = 0;
            gPoint crossPt = new gPoint();
            // A result of 1 means the lines cross; otherwise the parallel branch at the end runs.
            if (Globals.IntersectionLL2D(Line1P1, Line1P2, Line2P1, Line2P2, crossPt) == 1)
            {
                //test if crossing point is the picked point
                if (crossPt.AreEqual(ptOnLine1, 1e-08))
                {
                    // A pick exactly at the crossing gives no direction, so it is only accepted on
                    // a line end, replaced by that line's midpoint; otherwise the method fails.
                    if (ptOnLine1.AreEqual(Line1P1, 1e-08) || ptOnLine1.AreEqual(Line1P2, 1e-08))
                        ptOnLine1 = gPoint.MidPoint(Line1P1, Line1P2);
                    else
                        return false;
                }
                if (crossPt.AreEqual(ptOnLine2, 1e-08))
                {
                    if (ptOnLine2.AreEqual(Line2P1, 1e-08) || ptOnLine2.AreEqual(Line2P2, 1e-08))
                        ptOnLine2 = gPoint.MidPoint(Line2P1, Line2P2);
                    else
                        return false;
                }
                //the fillet center lies on the bisector of the two picked directions
                Vector dir1 = Vector.CreateExtrusion(crossPt, ptOnLine1);
                Vector dir2 = Vector.CreateExtrusion(crossPt, ptOnLine2);
                // The fillet center lies on the bisector of the two picked directions from the
                // crossing.
                Vector bisector = (dir1 + dir2) / 2;
                gPoint bisectorPt = gPoint.Polar(crossPt, bisector.Angle2DDirection(), 1.0);
                // halfAngle is the angle between the bisector and the first picked direction,
                // taken the short way.
                double halfAngle = Globals.IncludedAngle(bisectorPt, crossPt, ptOnLine1);
                if (halfAngle > Math.PI)
                    halfAngle = Globals.IncludedAngle(ptOnLine1, crossPt, bisectorPt);
                // This equals filletRad / sin(halfAngle); e.g. r = 1 and halfAngle 45° gives √(1 +
                // 1) ≈ 1.414 from the crossing, with tangent points 1 from it.
                double centerDist = Math.Sqrt(Math.Pow(filletRad / Math.Tan(halfAngle), 2) + Math.Pow(filletRad, 2));
                gPoint filletCenter = gPoint.Polar(crossPt, bisector.Angle2DDirection(), centerDist);
                //find the tangent points on both lines
                gPoint tangent1 = new gPoint(), tangent2 = new gPoint();
                // Each tangent point is the foot of the perpendicular from the fillet center to
                // that line; a failed intersection makes the method fail.
                if (Globals.IntersectionLL2D(filletCenter, gPoint.Polar(filletCenter, Math.PI / 2 + Globals.GetAngle(Line1P1, Line1P2), 1.0), Line1P1, Line1P2, tangent1) == 0)
                    return false;
                if (Globals.IntersectionLL2D(filletCenter, gPoint.Polar(filletCenter, Math.PI / 2 + Globals.GetAngle(Line2P1, Line2P2), 1.0), Line2P1, Line2P2, tangent2) == 0)
                    return false;
                // New ends are built in locals, and the ref lines are written only after every
                // check passes, so a false return leaves both lines unchanged.
                gPoint l1p1 = Line1P1, l1p2 = Line1P2, l2p1 = Line2P1, l2p2 = Line2P2;
                //trim or extend the first line
                if (!Globals.PointOnLine(Line1P1, Line1P2, crossPt) || Globals.AreEqualPoint(crossPt, Line1P1))
                {
                    if (Line1P1.Distance2D(crossPt) < Line1P2.Distance2D(crossPt))
                        l1p1 = tangent1;
                    else
                        l1p2 = tangent1;
                }
                else if (Vector.CreateExtrusion(crossPt, Line1P1).AreEqual((gPoint)dir1, 1e-08))
                {
                    if (!Globals.PointOnLine(crossPt, Line1P1, tangent1))
                        return false;
                    l1p2 = tangent1;
                }
                else
                {
                    // Otherwise the pick is toward Line1P2, so Line1P1 moves, and the tangent
                    // point must lie between crossPt and Line1P2.
                    if (!Globals.PointOnLine(crossPt, Line1P2, tangent1))
                        return false;
                    l1p1 = tangent1;
                }
                //trim or extend the second line
                if (!Globals.PointOnLine(Line2P1, Line2P2, crossPt) || Globals.AreEqualPoint(crossPt, Line2P1))
                {
                    if (Line2P1.Distance2D(crossPt) < Line2P2.Distance2D(crossPt))
                        l2p1 = tangent2;
                    else
                        l2p2 = tangent2;
                }
                else if (Vector.CreateExtrusion(crossPt, Line2P1).AreEqual((gPoint)dir2, 1e-08))
                {
                    if (!Globals.PointOnLine(crossPt, Line2P1, tangent2))
                        return false;
                    l2p2 = tangent2;
                }
                else
                {
                    if (!Globals.PointOnLine(crossPt, Line2P2, tangent2))
                        return false;
                    l2p1 = tangent2;
                }
                Line1P1 = l1p1;
                Line1P2 = l1p2;
                Line2P1 = l2p1;
                Line2P2 = l2p2;
                newCenter = filletCenter;
                newRadius = filletRad;
                // The arc runs from the second tangent to the first, and is swapped when the
                // counter-clockwise sweep exceeds π so it takes the short way.
                newEa = Globals.GetAngle(newCenter, tangent1);
                newSa = Globals.GetAngle(newCenter, tangent2);
                double angDiff = Globals.FixAngle(newEa - newSa);
                if (angDiff > Math.PI)
                {
                    angDiff = newEa;
                    newEa = newSa;
                    newSa = angDiff;
                }
                return true;
            }
            //the lines are parallel so the fillet is a half circle between them
            double linesDist = Globals.distPointFromLine(Line1P1, Line2P1, Line2P2);
            // Coincident lines have no gap to bridge.
            if (Globals.AreEqualLength(linesDist, 0.0))
                return false;
            filletRad = linesDist / 2;
            gPoint endPt;
            if (ptOnLine1.Distance2D(Line1P1) < ptOnLine1.Distance2D(Line1P2))
                endPt = Line1P1;
            else
                endPt = Line1P2;
            double perpAngle = Globals.FixAngle(Globals.GetAngle(Line2P1, Line2P2) + Math.PI / 2);
            gPoint perpPt = gPoint.Polar(endPt, perpAngle, 1.0);
            gPoint footPt = new gPoint();
            Globals.IntersectionLL2D(perpPt, endPt, Line2P1, Line2P2, footPt);
            Vector perpDir = Vector.CreateExtrusion(footPt, endPt);
            gPoint halfCenter = gPoint.Polar(footPt, perpDir.Angle2DDirection(), filletRad);
            double pickSide = isLeft(ptOnLine1, endPt, footPt);
            pickSide = pickSide / Math.Abs(pickSide) * -1;
            double side1 = isLeft(endPt, footPt, Line2P1);
            side1 /= Math.Abs(side1);
            double side2 = isLeft(endPt, footPt, Line2P2);
            side2 /= Math.Abs(side2);
            if (Globals.AreEqual(pickSide, side1, 1e-6) && Globals.AreEqual(pickSide, side2, 1e-6))
                return false;
            if (Globals.AreEqual(pickSide, side1, 1e-6))
                Line2P1 = footPt;
            else if (Globals.AreEqual(pickSide, side2, 1e-6))
                Line2P2 = footPt;
            else if (Line2P1.Distance2D(endPt) < Line2P2.Distance2D(endPt))
                Line2P1 = footPt;
            else
                Line2P2 = footPt;
            newCenter = halfCenter;
            newRadius = filletRad;
            // The side of the center relative to ptOnLine1→endPt decides whether the half circle
            // starts at endPt or at footPt.
            if (isLeft(ptOnLine1, endPt, halfCenter) > 0)
            {
                newSa = Globals.GetAngle(newCenter, endPt);
                newEa = Globals.GetAngle(newCenter, footPt);
            }
            else
            {
                newEa = Globals.GetAngle(newCenter, endPt);
                newSa = Globals.GetAngle(newCenter, footPt);
            }
            return true;
        }
    }
}
