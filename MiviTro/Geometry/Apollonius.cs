/*
 * Solves Apollonius-style tangency problems in the plane: from combinations of points, lines and
 * circles it returns the circles that pass through the points and touch the other objects. The
 * public entry points CCC, LLL, LLC, LCC, PPL and PPP build their results from small private
 * helpers, mostly by replaying compass-and-straightedge constructions. Those helpers cover
 * offsets, perpendiculars, parallels, intersections, dilations, reflections and rotations. CCC
 * instead solves the tangency equations algebraically through FindApollonianCircle and
 * QuadraticSolutions. Degenerate inputs are routed between entry points: LLC sends non-crossing
 * lines to LLCparal and a zero-radius circle to LLP, and LCC sends two zero-radius circles to PPL,
 * which finishes with PPP. Every solver is static and the outer class has no fields, so calls
 * share no state; the nested Apollonius* classes copy most of the points passed to their
 * constructors.
 */
using System;
using MiviTro.Serialize;
using MiviTro.Generics;

namespace MiviTro.Geometry
{
    /// <summary>
    /// Apollonius problem solver for euclidean geometry.
    /// </summary>
    public class Apollonius
    {
        /// <summary>
        /// Offsets p by x along the X axis and y along the Y axis; LLC uses it to reach the point
        /// one radius above a center, and LCC the point one radius to its right.
        /// </summary>
        private static gPoint Translation(gPoint p, double x, double y)
        {
            return new gPoint(x, y) + p;
        }
        /// <summary>
        /// Moves p1 by the vector from p2 to p3, taken as a direction (the angle from p2 to p3) and
        /// a length (their 2D distance). Example: p1 (1,1), p2 (0,0) and p3 (3,4) give (4,5).
        /// </summary>
        private static gPoint VectorTranslation(gPoint p1, gPoint p2, gPoint p3)
        {
            return p1.Polar(Globals.GetAngle(p2, p3), p2.Distance2D(p3));
        }
        /// <summary>
        /// Point at the fraction value of the way from StartPoint toward EndPoint: 0 gives
        /// StartPoint, 1 gives EndPoint and 0.5 the midpoint, which LLP uses. Values above 1 reach
        /// past EndPoint in the same direction.
        /// </summary>
        private static gPoint PointOnObject(ApolloniusLine l, double value)
        {
            return l.StartPoint.Polar(Globals.GetAngle(l.StartPoint, l.EndPoint), (l.StartPoint.Distance2D(l.EndPoint) * value));
        }
        private static gPoint PointOnObject(ApolloniusCircle c, double angle)
        {
            return c.Center.Polar(angle, c.Radius);
        }
        /// <summary>
        /// Same measure as the line form, but ApolloniusRay stores its second constructor argument
        /// as StartPoint, so a value of 1.0 lands on the ray's first constructor argument; LLC and
        /// LCC use this to get a point exactly one radius from a center.
        /// </summary>
        private static gPoint PointOnObject(ApolloniusRay l, double value)
        {
            return l.StartPoint.Polar(Globals.GetAngle(l.StartPoint, l.EndPoint), (l.StartPoint.Distance2D(l.EndPoint) * value));
        }
        /// <summary>
        /// Measures from EndPoint back toward StartPoint, so 0 gives EndPoint and 1 gives
        /// StartPoint, the reverse of the line form.
        /// </summary>
        private static gPoint PointOnObject(ApolloniusSegment l, double value)
        {
            return l.EndPoint.Polar(Globals.GetAngle(l.EndPoint, l.StartPoint), (l.StartPoint.Distance2D(l.EndPoint) * value));
        }

        /// <summary>
        /// The second point is one unit from p at l's direction plus a quarter turn, so the result
        /// is at right angles to l whatever the length of l.
        /// </summary>
        private static ApolloniusLine Perpendicular(ApolloniusLine l, gPoint p)
        {
            var perpAngle = Globals.GetAngle(l.StartPoint, l.EndPoint) + Globals.HALF_PI;
            var thirdPoint = p.Polar(perpAngle, 1.0);
            return new ApolloniusLine(p, thirdPoint);
        }

        /// <summary>
        /// Returns only the first of the two points IntersectionLC2D writes; Intersect2 returns the
        /// second, and callers use the pair to reach both crossings.
        /// </summary>
        private static gPoint Intersect1(ApolloniusLine p, ApolloniusCircle c)
        {
            gPoint p1 = new gPoint(), p2 = new gPoint();
            Globals.IntersectionLC2D(p.StartPoint, p.EndPoint, c.Center, c.Radius, p1, p2);
            return p1;
        }

        private static gPoint Intersect2(ApolloniusLine p, ApolloniusCircle c)
        {
            gPoint p1 = new gPoint(), p2 = new gPoint();
            Globals.IntersectionLC2D(p.StartPoint, p.EndPoint, c.Center, c.Radius, p1, p2);
            return p2;
        }

        /// <summary>
        /// Circle–circle counterparts of the line–circle pair: Intersect2 returns the second point
        /// from IntersectionCC2D and Intersect1 the first, and each call recomputes the whole
        /// intersection.
        /// </summary>
        private static gPoint Intersect2(ApolloniusCircle c1, ApolloniusCircle c2)
        {
            gPoint p1 = new gPoint(), p2 = new gPoint();
            Globals.IntersectionCC2D(c1.Center, c1.Radius, c2.Center, c2.Radius, p1, p2);
            return p2;
        }

        private static gPoint Intersect1(ApolloniusCircle c1, ApolloniusCircle c2)
        {
            gPoint p1 = new gPoint(), p2 = new gPoint();
            Globals.IntersectionCC2D(c1.Center, c1.Radius, c2.Center, c2.Radius, p1, p2);
            return p1;
        }

        /// <summary>
        /// Reports lines that do not cross with null instead of a point; LLC uses that null to hand
        /// such lines to LLCparal.
        /// </summary>
        private static gPoint Intersect(ApolloniusLine l1, ApolloniusLine l2)
        {
            gPoint inters = new gPoint();
            if (Globals.IntersectionLL2D(l1.StartPoint, l1.EndPoint, l2.StartPoint, l2.EndPoint, inters) == 0) return null;
            return inters;
        }
        /// <summary>
        /// Finds the foot of the perpendicular from p onto l and shifts both endpoints of l by the
        /// vector from that foot to p. Example: l from (0,0) to (5,0) and p (2,3) give foot (2,0),
        /// a shift of 3 upward and the result (0,3)–(5,3). A p already on l gives a zero shift and
        /// a copy of l.
        /// </summary>
        private static ApolloniusLine Parallel(ApolloniusLine l, gPoint p)
        {
            var closestToL = Globals.LineNearestTo(l.StartPoint, l.EndPoint, p, false);
            var angle = Globals.GetAngle(closestToL, p);
            var dist = closestToL.Distance2D(p);
            return new ApolloniusLine(l.StartPoint.Polar(angle, dist), l.EndPoint.Polar(angle, dist));
        }

        /// <summary>
        /// A perpendicular through l1's start point crosses l1 there and l2 at a second point, and
        /// the result is the perpendicular to that crossing line through the midpoint of the two
        /// crossings. Example: l1 along y = 0 starting at (0,0) and l2 along y = 4 give crossings
        /// (0,0) and (0,4), so the result runs along y = 2. LLCparal calls it only after the two
        /// lines were found not to cross.
        /// </summary>
        private static ApolloniusLine MidParallel(ApolloniusLine l1, ApolloniusLine l2)
        {
            var perpL = Perpendicular(l1, l1.StartPoint);

            gPoint intPoint1 = new gPoint();
            gPoint intPoint2 = new gPoint();
            Globals.IntersectionLL2D(l1.StartPoint, l1.EndPoint, perpL.StartPoint, perpL.EndPoint, intPoint1);
            Globals.IntersectionLL2D(l2.StartPoint, l2.EndPoint, perpL.StartPoint, perpL.EndPoint, intPoint2);
            return Perpendicular(perpL, gPoint.MidPoint(intPoint1, intPoint2));
        }

        #region Dilation
        /// <summary>
        /// Scales p1 about the center p2: the result lies in the direction from p2 toward p1 at
        /// ratio times their distance. Example: p1 (4,0), p2 (0,0), ratio 0.5 give (2,0), the
        /// midpoint, which is how LCC takes midpoints.
        /// </summary>
        private static gPoint Dilation(gPoint p1, gPoint p2, double ratio)
        {
            var distance = (p1.Distance2D(p2) * ratio);
            return p2.Polar(Globals.GetAngle(p2, p1), distance);
        }
        /// <summary>
        /// Scales both endpoints about p by the same ratio; the start still maps to the result's
        /// start and the end to its end.
        /// </summary>
        private static ApolloniusLine Dilation(ApolloniusLine l, gPoint p, double ratio)
        {
            var point2 = Dilation(l.StartPoint, p, ratio);
            var point1 = Dilation(l.EndPoint, p, ratio);
            return new ApolloniusLine(point2, point1);
        }
        /// <summary>
        /// Scales p1 about p2 by |p3p5| / |p3p4|. LLC passes a corner as both p2 and p3, a point on
        /// the circle about InterPoint as p4 and the given circle's center as p5, so the factor is
        /// the one that carries p4 out to p5 along their shared line. Example: distances 6 and 2
        /// give ratio 3.
        /// </summary>
        private static gPoint Dilation_3PtRatio(gPoint p1, gPoint p2, gPoint p3, gPoint p4, gPoint p5)
        {
            var ratio = (p3.Distance2D(p5) / p3.Distance2D(p4));
            return Dilation(p1, p2, ratio);
        }
        #endregion

        /// <summary>
        /// Walks from p to its foot on l and the same distance again, giving the mirror image.
        /// Example: l along the X axis and p (1,2) give foot (1,0) and result (1,−2); a point on l
        /// maps to itself.
        /// </summary>
        private static gPoint Reflection(gPoint p, ApolloniusLine l)
        {
            var closestToL = Globals.LineNearestTo(l.StartPoint, l.EndPoint, p, false);
            return closestToL.Polar(Globals.GetAngle(p, closestToL), p.Distance2D(closestToL));
        }

        /// <summary>
        /// Turns p1 about p2 by angle while keeping its distance from p2; LLC passes quarter turns
        /// as Math.PI / 2.0 and its negative.
        /// </summary>
        private static gPoint Rotation(gPoint p1, gPoint p2, double angle)
        {
            var ang = p2.GetAngle(p1) + angle;
            return p2.Polar(ang, p2.Distance2D(p1));
        }

        /// <summary>
        /// Point at distance |p1p2| from p2, in the direction from p1 toward p2 turned further by
        /// the angle Globals.IncludedAngle returns for p3, p4 and p5.
        /// </summary>
        private static gPoint Rotation_MarkedAngle(gPoint p1, gPoint p2, gPoint p3, gPoint p4, gPoint p5)
        {
            var ang = Globals.IncludedAngle(p3, p4, p5) + p1.GetAngle(p2);
            return p2.Polar(ang, p1.Distance2D(p2));
        }

        /// <summary>
        /// Alternate elimination of the same three tangency equations that FindApollonianCircle
        /// solves, with the sign s1, s2 or s3 choosing how the result meets each circle, but with
        /// no reordering of the circles first.
        /// </summary>
        private static ApolloniusCircle FindApollonianCircle2(ApolloniusCircle c1, ApolloniusCircle c2, ApolloniusCircle c3, int s1, int s2, int s3)
        {
            double x, y, r;

            // Any exception in the steps below returns null, including reading X.Count when
            // QuadraticSolutions returns null; double divisions by zero do not throw and give
            // infinities or NaN instead.
            try
            {
                double x1 = c1.Center.x;
                double y1 = c1.Center.y;
                double r1 = c1.Radius;
                double x2 = c2.Center.x;
                double y2 = c2.Center.y;
                double r2 = c2.Radius;
                double x3 = c3.Center.x;
                double y3 = c3.Center.y;
                double r3 = c3.Radius;

                // Same pairwise differences as in FindApollonianCircle: circle 2 minus circle 1,
                // then circle 3 minus circle 2.
                var A21 = 2.0 * x2 - 2.0 * x1;
                var B21 = 2.0 * y2 - 2.0 * y1;
                var C21 = x1 * x1 - x2 * x2 + y1 * y1 - y2 * y2 - r1 * r1 + r2 * r2;
                var D21 = 2 * s2 * r2 - 2 * s1 * r1;
                var A31 = 2.0 * x3 - 2.0 * x2;
                var B31 = 2.0 * y3 - 2.0 * y2;
                var C31 = x2 * x2 - x3 * x3 + y2 * y2 - y3 * y3 - r2 * r2 + r3 * r3;
                var D31 = 2 * s3 * r3 - 2 * s2 * r2;

                var Ba = B21 / A21;
                var Ca = C21 / A21;
                var Da = D21 / A21;
                var Bb = B31 / (A31 - Ba);
                var Cb = C31 / (A31 - Ca);
                var Db = D31 / (A31 - Da);
                var E = -Cb / Bb;
                var F = Db / Bb;
                var K = -Ba * E - Ca;
                var L = Da - Ba * F;
                var A7 = L * L + F * F - 1.0;
                var B7 = 2.0 * K * L - 2.0 * L * x1 + 2.0 * E * F - 2.0 * F * y1 + 2 * s1 * r1;
                var C7 = x1 * x1 + K * K - 2.0 * K * x1 + E * E + y1 * y1 - 2.0 * E * y1 - r1 * r1;
                DoubleArray X = QuadraticSolutions(A7, B7, C7);

                if (X.Count < 1) return null;
                // Only the first root is used, and the center follows from the linear relations x
                // = K + L·r and y = E + F·r.
                r = X[0];
                x = K + L * r;
                y = E + F * r;
            }
            catch { return null; }
            return new ApolloniusCircle(new gPoint(x, y), r);
        }

        /// <summary>
        /// Real roots of a·r² + b·r + c = 0. A negative discriminant returns null rather than an
        /// empty list, so callers must test for null. Example: a 1, b −3 and c 2 give discriminant
        /// 1 and, for a tolerance below 1, the list [2, 1], with the + root first.
        /// </summary>
        private static DoubleArray QuadraticSolutions(double a, double b, double c)
        {
            DoubleArray dbl = new DoubleArray();
            var discriminant = b * b - 4.0 * a * c;
            if (discriminant < 0.0)
            {
                return null;
            }
            // A discriminant below the tolerance first adds the double root −b/(2a) and then still
            // adds both roots, so the list has three entries and X[0] is the double root.
            if (discriminant < Globals.DefaultLinearEquality)
            {
                dbl.Add(-b / (2.0 * a));
            }
            dbl.Add((-b + System.Math.Sqrt(discriminant)) / (2.0 * a));
            dbl.Add((-b - System.Math.Sqrt(discriminant)) / (2.0 * a));
            return dbl;
        }

        /// <summary>
        /// Finds a circle whose center is at distance |r − si·ri| from each circle's center, that
        /// is (x − xi)² + (y − yi)² = (r − si·ri)², so si chooses the r − ri or r + ri relation for
        /// circle i. Subtracting the equations pairwise cancels x², y² and r² and leaves two
        /// equations linear in x, y and r, which give the center as a linear function of r. Putting
        /// that center back into circle 1's equation gives a quadratic in r; null means no real
        /// root.
        /// </summary>
        private static ApolloniusCircle FindApollonianCircle(ApolloniusCircle c1, ApolloniusCircle c2, ApolloniusCircle c3, int s1, int s2, int s3)
        {
            // When c1 and c2 share an x coordinate, c2 and c3 are swapped, and then c1 and
            // c2 if needed, so that the differences used below are not near zero. Each sign moves
            // with its own circle, so the tangency kind chosen for each input circle is unchanged.
            var e = Globals.DefaultLinearEquality;
            if (Math.Abs(c2.Center.x - c1.Center.x) < e)
            {
                var tc = c2;
                c2 = c3;
                c3 = tc;
                var ts = s2;
                s2 = s3;
                s3 = ts;
            }

            if (Math.Abs(c2.Center.x - c3.Center.x) < e)
            {
                var tc = c2;
                c2 = c1;
                c1 = tc;
                var ts = s2;
                s2 = s1;
                s1 = ts;
            }

            double x1 = c1.Center.x;
            double y1 = c1.Center.y;
            double r1 = c1.Radius;
            double x2 = c2.Center.x;
            double y2 = c2.Center.y;
            double r2 = c2.Radius;
            double x3 = c3.Center.x;
            double y3 = c3.Center.y;
            double r3 = c3.Radius;

            // Circle 2 minus circle 1 gives A21·x + B21·y + C21 = D21·r.
            double A21 = 2.0 * x2 - 2.0 * x1;
            double B21 = 2.0 * y2 - 2.0 * y1;
            double C21 = x1 * x1 - x2 * x2 + y1 * y1 - y2 * y2 - r1 * r1 + r2 * r2;
            double D21 = 2 * s2 * r2 - 2 * s1 * r1;

            // Circle 3 minus circle 2 gives A31·x + B31·y + C31 = D31·r in the same form.
            double A31 = 2.0 * x3 - 2.0 * x2;
            double B31 = 2.0 * y3 - 2.0 * y2;
            double C31 = x2 * x2 - x3 * x3 + y2 * y2 - y3 * y3 - r2 * r2 + r3 * r3;
            double D31 = 2 * s3 * r3 - 2 * s2 * r2;

            // Dividing the first equation by A21 gives x = G·r − E·y − F; dividing the second by
            // A31 and subtracting the first leaves H·y + I = J·r.
            double E = B21 / A21;
            double F = C21 / A21;
            double G = D21 / A21;
            double H = B31 / A31 - E;
            double I = C31 / A31 - F;
            double J = D31 / A31 - G;
            // From here x and y hold the constant and slope of the center's y coordinate, y = (J·r
            // − I)/H = x + y·r, not a point.
            double x, y;
            if (H == 0.0)
            {
                x = -I * 100000;
                y = J * 100000;
            }
            else
            {
                x = -I / H;
                y = J / H;
            }
            // Putting that y coordinate back into x = G·r − E·y − F gives the center's x
            // coordinate as K + L·r.
            double K = -E * x - F;
            double L = G - E * y;
            // Substituting both coordinates into (X − x1)² + (Y − y1)² = (r − s1·r1)² and
            // collecting powers of r gives A7·r² + B7·r + C7 = 0; s1² is 1, so s1 appears only in
            // B7.
            double A7 = L * L + y * y - 1.0;
            double B7 = 2.0 * K * L - 2.0 * L * x1 + 2.0 * x * y - 2.0 * y * y1 + 2 * s1 * r1;
            double C7 = x1 * x1 + K * K - 2.0 * K * x1 + x * x + y1 * y1 - 2.0 * x * y1 - r1 * r1;
            DoubleArray X = QuadraticSolutions(A7, B7, C7);
            // Only X[0] is used: the + square root when there are two roots, or the double root
            // when the discriminant is under the tolerance.
            if (X == null || X.Count < 1) return null;
            double r = X[0];
            double xResult, yResult;
            xResult = K + L * r;
            yResult = x + y * r;
            // A negative root still yields a circle, with Math.Abs turning it into the radius.
            return new ApolloniusCircle(new gPoint(xResult, yResult), Math.Abs(r));
        }

        /// <summary>
        /// Given three circles, return the circles tangent to all three
        /// </summary>
        public static vdArray<ApolloniusCircle> CCC(ApolloniusCircle c1, ApolloniusCircle c2, ApolloniusCircle c3)
        {
            // Tries all eight sign patterns. Each pattern adds at most one circle and nulls are
            // skipped. Results are not compared with each other, so the list holds zero to eight
            // circles in the order the patterns are tried.
            var arr = new vdArray<ApolloniusCircle>();
            ApolloniusCircle c2Out = FindApollonianCircle(c1, c2, c3, -1, -1, -1);

            if (c2Out != null) arr.AddItem(c2Out);

            c2Out = FindApollonianCircle(c1, c2, c3, -1, -1, 1);

            if (c2Out != null) arr.AddItem(c2Out);

            c2Out = FindApollonianCircle(c1, c2, c3, -1, 1, -1);
            if (c2Out != null) arr.AddItem(c2Out);

            c2Out = FindApollonianCircle(c1, c2, c3, -1, 1, 1);
            if (c2Out != null) arr.AddItem(c2Out);

            c2Out = FindApollonianCircle(c1, c2, c3, 1, -1, -1);
            if (c2Out != null) arr.AddItem(c2Out);

            c2Out = FindApollonianCircle(c1, c2, c3, 1, -1, 1);
            if (c2Out != null) arr.AddItem(c2Out);

            c2Out = FindApollonianCircle(c1, c2, c3, 1, 1, -1);
            if (c2Out != null) arr.AddItem(c2Out);

            c2Out = FindApollonianCircle(c1, c2, c3, 1, 1, 1);

            if (c2Out != null) arr.AddItem(c2Out);

            return arr;
        }
        /// <summary>
        /// Given three lines, return the circles tangent to all three
        /// </summary>
        public static vdArray<ApolloniusCircle> LLL(ApolloniusLine l1, ApolloniusLine l2, ApolloniusLine l3)
        {
            // Needs at least two of the three line pairs to cross. The first crossing pair fills
            // Bisector1 and Bisector3 and a later one fills Bisector2 and Bisector4, the l1–l3
            // pair replacing the l3–l2 pair when both cross. With only one crossing pair,
            // Bisector2 stays null and the intersections below throw.
            var arr = new vdArray<ApolloniusCircle>();
            ApolloniusLine Bisector1, Bisector2, Bisector3, Bisector4;
            Bisector1 = Bisector2 = Bisector3 = Bisector4 = null;

            gPoint x = new gPoint();
            if (Globals.IntersectionLL2D(l1.StartPoint, l1.EndPoint, l2.StartPoint, l2.EndPoint, x) != 0)
            {
                Bisector1 = bisector(l1, l2);
                // Turning a bisector a quarter turn about its crossing point gives the other
                // bisector of that corner, so Bisector1/Bisector3 and Bisector2/Bisector4 each
                // hold both bisectors of one corner.
                Bisector3 = Rotate(Bisector1, Globals.HALF_PI, x);
            }
            else x = null;

            gPoint y = new gPoint();
            if (Globals.IntersectionLL2D(l3.StartPoint, l3.EndPoint, l2.StartPoint, l2.EndPoint, y) != 0)
            {
                if (Bisector1 == null)
                {
                    Bisector1 = bisector(l3, l2);
                    Bisector3 = Rotate(Bisector1, Globals.HALF_PI, y);
                }
                else
                {
                    Bisector2 = bisector(l3, l2);
                    Bisector4 = Rotate(Bisector2, Globals.HALF_PI, y);
                }
            }
            else y = null;


            gPoint z = new gPoint();
            if (Globals.IntersectionLL2D(l1.StartPoint, l1.EndPoint, l3.StartPoint, l3.EndPoint, z) != 0)
            {
                if (Bisector1 == null)
                {
                    Bisector1 = bisector(l3, l1);
                    Bisector3 = Rotate(Bisector1, Globals.HALF_PI, z);
                }
                else
                {
                    Bisector2 = bisector(l3, l1);
                    Bisector4 = Rotate(Bisector2, Globals.HALF_PI, z);
                }
            }
            else z = null;


            // Pairing one bisector from each corner gives up to four centers equidistant from all
            // three lines (the incenter and excenters when the lines form a triangle). center is
            // reused across the four tests, and each ApolloniusCircle copies it, so earlier
            // results keep their own values.
            gPoint center = new gPoint();
            // The radius is the distance from the center to l2, so no corner point is needed.
            if (Globals.IntersectionLL2D(Bisector1.StartPoint, Bisector1.EndPoint, Bisector2.StartPoint, Bisector2.EndPoint, center) != 0)
            {
                var c = center.DistanceFromLine(l2.StartPoint, l2.EndPoint);
                arr.AddItem(new ApolloniusCircle(center, c));
            }
            if (Globals.IntersectionLL2D(Bisector3.StartPoint, Bisector3.EndPoint, Bisector2.StartPoint, Bisector2.EndPoint, center) != 0)
            {
                var c = center.DistanceFromLine(l2.StartPoint, l2.EndPoint);
                arr.AddItem(new ApolloniusCircle(center, c));
            }
            if (Globals.IntersectionLL2D(Bisector3.StartPoint, Bisector3.EndPoint, Bisector4.StartPoint, Bisector4.EndPoint, center) != 0)
            {
                var c = center.DistanceFromLine(l2.StartPoint, l2.EndPoint);
                arr.AddItem(new ApolloniusCircle(center, c));
            }
            if (Globals.IntersectionLL2D(Bisector1.StartPoint, Bisector1.EndPoint, Bisector4.StartPoint, Bisector4.EndPoint, center) != 0)
            {
                var c = center.DistanceFromLine(l2.StartPoint, l2.EndPoint);
                arr.AddItem(new ApolloniusCircle(center, c));
            }

            return arr;
        }

        /// <summary>
        /// Translates rotPoint to the origin, rotates about the Z axis and translates back, so both
        /// endpoints turn by radians about rotPoint.
        /// </summary>
        private static ApolloniusLine Rotate(ApolloniusLine l, double radians, gPoint rotPoint)
        {
            Matrix mat = new Matrix();
            mat.TranslateMatrix(rotPoint * -1.0);
            mat.RotateZMatrix(radians);
            mat.TranslateMatrix(rotPoint);

            var p1 = mat.Transform(l.StartPoint);
            var p2 = mat.Transform(l.EndPoint);

            return new ApolloniusLine(p1, p2);
        }

        /// <summary>
        /// Averaging the two line directions gives one angle bisector through the crossing point;
        /// which of the two depends on the directions the lines are drawn in, so LLL also uses the
        /// quarter-turn rotation. Example: directions 0 and π/2 give π/4. Lines that do not cross
        /// give null.
        /// </summary>
        private static ApolloniusLine bisector(ApolloniusLine l1, ApolloniusLine l2)
        {
            gPoint p = new gPoint();
            if (Globals.IntersectionLL2D(l1.StartPoint, l1.EndPoint, l2.StartPoint, l2.EndPoint, p) == 0) return null;
            var angle = (Globals.GetAngle(l1.StartPoint, l1.EndPoint) + Globals.GetAngle(l2.StartPoint, l2.EndPoint)) / 2.0;
            return new ApolloniusLine(p, p.Polar(angle, 1));
        }

        /// <summary>
        /// A tangent circle must fit between the two lines, so its radius is half their gap and its
        /// center lies on the mid-parallel L3. Only circles touching cir from outside are built,
        /// two of them, mirrored along L3. Example: lines y = 0 and y = 4 and cir at (0,3) with
        /// radius 1 give dL1L3 2, cd 1, r 3 and dis √8, so the centers are (±2.83, 2) with radius
        /// 2.
        /// </summary>
        internal static vdArray<ApolloniusCircle> LLCparal(ApolloniusLine l1, ApolloniusLine l2, ApolloniusCircle cir)
        {
            var arr = new vdArray<ApolloniusCircle>();

            var L3 = MidParallel(l1, l2);
            var dL1L3 = l1.StartPoint.DistanceFromLine(L3.StartPoint, L3.EndPoint);
            var cd = cir.Center.DistanceFromLine(L3.StartPoint, L3.EndPoint);
            var r = dL1L3 + cir.Radius;

            // r is the center distance needed to touch cir from outside; if L3 is farther than r
            // from cir's center no such circle exists and the empty list is returned.
            if (r < cd) return arr;
            // By Pythagoras, dis is how far along L3 each center sits from the foot of the
            // perpendicular from cir's center.
            var dis = Math.Sqrt(Math.Pow(r, 2) - Math.Pow(cd, 2));

            var perp = Perpendicular(L3, cir.Center);
            var intp = Intersect(perp, L3);
            var angle = Globals.GetAngle(L3.StartPoint, L3.EndPoint);
            var p1 = intp.Polar(angle, dis);
            var p2 = intp.Polar(angle, -dis);
            arr.AddItem(new ApolloniusCircle(p1, dL1L3));
            arr.AddItem(new ApolloniusCircle(p2, dL1L3));
            return arr;
        }
        /// <summary>
        /// Given two lines and a circle, return the circles tangent to all three
        /// </summary>
        public static vdArray<ApolloniusCircle> LLC(ApolloniusLine l1, ApolloniusLine l2, ApolloniusCircle c)
        {
            var arr = new vdArray<ApolloniusCircle>();
            var InterPoint = Intersect(l1, l2);

            // Lines that do not cross go to the mid-parallel solver.
            if (InterPoint == null) return LLCparal(l1, l2, c);

            // A circle of zero radius is treated as a point.
            if (Globals.AreEqual(c.Radius, 0.0, Globals.DefaultLinearEquality))
                return LLP(l1, l2, c.Center);

            // pp and pp2 are one unit from InterPoint along l1 and l2, so l8 and l9 repeat the
            // input lines with InterPoint as their start; the result radii are measured to l8.
            var pp = InterPoint.Polar(Globals.GetAngle(l1.StartPoint, l1.EndPoint), 1);
            var pp2 = InterPoint.Polar(Globals.GetAngle(l2.StartPoint, l2.EndPoint), 1);

            var l8 = new ApolloniusLine(InterPoint, pp);
            var l9 = new ApolloniusLine(InterPoint, pp2);
            var centerCircle = c.Center;
            // cPoint is one radius above the circle's center, because PointOnObject at 1.0 on a
            // ray returns the ray's first constructor argument.
            var cPoint = PointOnObject(new ApolloniusRay(Translation(centerCircle, 0, c.Radius), centerCircle), 1.0);
            var cForV = new ApolloniusCircle(centerCircle, cPoint);

            // Shifting cPoint by the vector from the center to InterPoint puts it one radius above
            // InterPoint, so cEllipseCircle is the given circle moved onto InterPoint.
            var pBDisplacedV = VectorTranslation(cPoint, centerCircle, InterPoint);
            var cEllipseCircle = new ApolloniusCircle(InterPoint, pBDisplacedV);
            // angleLine1 and angleLine2 are one radius from InterPoint. Quarter turns of them give
            // DP1–DP4, and the parallels through those points, L10/L11 to l1 and L12/L13 to l2,
            // meet in the four corners Point, Point2, Point3 and Point4 used below.
            var angleLine1 = Rotation_MarkedAngle(pBDisplacedV, InterPoint, pBDisplacedV, InterPoint, pp);
            var angleLine2 = Rotation_MarkedAngle(pBDisplacedV, InterPoint, pBDisplacedV, InterPoint, pp2);

            var DP1 = Rotation(angleLine1, InterPoint, Math.PI / 2.0);
            var DP2 = Rotation(angleLine1, InterPoint, -Math.PI / 2.0);

            ApolloniusLine L10 = Parallel(l8, DP1);
            ApolloniusLine L11 = Parallel(l8, DP2);

            var DP3 = Rotation(angleLine2, InterPoint, -Math.PI / 2.0);
            var DP4 = Rotation(angleLine2, InterPoint, Math.PI / 2.0);
            ApolloniusLine L12 = Parallel(l9, DP3);
            ApolloniusLine L13 = Parallel(l9, DP4);
            var Point = Intersect(L12, L10);

            //Second Bkg line
            ApolloniusLine BackgL2 = new ApolloniusLine(Point, centerCircle);

            //Third Bkg line
            ApolloniusLine BackgL3 = new ApolloniusLine(Point, InterPoint);

            // For each corner, the line to the given circle's center meets cEllipseCircle in two
            // points. For each point, InterPoint is scaled about the corner by |corner–center| /
            // |corner–crossing| to give a result center, whose radius is its distance to its foot
            // on l8, so each result touches l1.
            var BackgPoint1 = Intersect1(BackgL2, cEllipseCircle);
            var BackgPoint2 = Dilation_3PtRatio(InterPoint, Point, Point, BackgPoint1, centerCircle);
            var BackgC1 = new ApolloniusCircle(BackgPoint2, centerCircle);
            var BackgS1 = new ApolloniusSegment(InterPoint, BackgPoint1);
            var BackgS2 = new ApolloniusSegment(BackgPoint2, centerCircle);
            var bp1 = Intersect(Perpendicular(l8, BackgPoint2), l8);
            var newCircle1 = new ApolloniusCircle(BackgPoint2, bp1);
            // Circles are appended without checks, two per corner in the order Point, Point2,
            // Point3, Point4, so a completed call returns eight.
            arr.AddItem(newCircle1);


            var BackgPoint1_1 = Intersect2(BackgL2, cEllipseCircle);
            var BackgPoint2_1 = Dilation_3PtRatio(InterPoint, Point, Point, BackgPoint1_1, centerCircle);
            var bp1_1 = Intersect(Perpendicular(l8, BackgPoint2_1), l8);
            var newCircle1_1 = new ApolloniusCircle(BackgPoint2_1, bp1_1);
            arr.AddItem(newCircle1_1);

            // Same steps for the corner of L12 and L11.
            var Point2 = Intersect(L12, L11);

            //Fourth Bkg line
            var BackgL4 = new ApolloniusLine(Point2, centerCircle);

            //Fifth Bkg line
            var BackgL5 = new ApolloniusLine(Point2, InterPoint);

            var BackgPoint3 = Intersect1(BackgL4, cEllipseCircle);
            var BackgPoint4 = Dilation_3PtRatio(InterPoint, Point2, Point2, BackgPoint3, centerCircle);

            var bp2 = Intersect(Perpendicular(l8, BackgPoint4), l8);
            var newCircle2 = new ApolloniusCircle(BackgPoint4, bp2);
            arr.AddItem(newCircle2);

            var BackgPoint3_1 = Intersect2(BackgL4, cEllipseCircle);
            var BackgPoint4_1 = Dilation_3PtRatio(InterPoint, Point2, Point2, BackgPoint3_1, centerCircle);
            var bp2_1 = Intersect(Perpendicular(l8, BackgPoint4_1), l8);
            var newCircle2_1 = new ApolloniusCircle(BackgPoint4_1, bp2_1);
            arr.AddItem(newCircle2_1);


            // Same steps for the corner of L13 and L10.
            var Point3 = Intersect(L13, L10);


            //Sixth Bkg line
            var BackgL6 = new ApolloniusLine(Point3, centerCircle);

            //Seventh Bkg line
            var BackgL7 = new ApolloniusLine(Point3, InterPoint);

            var BackgPoint5 = Intersect1(BackgL6, cEllipseCircle);
            var BackgPoint6 = Dilation_3PtRatio(InterPoint, Point3, Point3, BackgPoint5, centerCircle);

            var bp3 = Intersect(Perpendicular(l8, BackgPoint6), l8);
            var newCircle3 = new ApolloniusCircle(BackgPoint6, bp3);
            arr.AddItem(newCircle3);

            var BackgPoint5_1 = Intersect2(BackgL6, cEllipseCircle);
            var BackgPoint6_1 = Dilation_3PtRatio(InterPoint, Point3, Point3, BackgPoint5_1, centerCircle);
            var bp3_1 = Intersect(Perpendicular(l8, BackgPoint6_1), l8);
            var newCircle3_1 = new ApolloniusCircle(BackgPoint6_1, bp3_1);
            arr.AddItem(newCircle3_1);


            // Same steps for the corner of L13 and L11.
            var Point4 = Intersect(L13, L11);


            //Eighth Bkg line
            var BackgL8 = new ApolloniusLine(Point4, centerCircle);

            //Ninth Bkg line
            var BackgL9 = new ApolloniusLine(Point4, InterPoint);

            var BackgPoint7 = Intersect1(BackgL8, cEllipseCircle);
            var BackgPoint8 = Dilation_3PtRatio(InterPoint, Point4, Point4, BackgPoint7, centerCircle);

            var bp4 = Intersect(Perpendicular(l8, BackgPoint8), l8);
            var newCircle4 = new ApolloniusCircle(BackgPoint8, bp4);
            arr.AddItem(newCircle4);

            var BackgPoint7_1 = Intersect2(BackgL8, cEllipseCircle);
            var BackgPoint8_1 = Dilation_3PtRatio(InterPoint, Point4, Point4, BackgPoint7_1, centerCircle);
            var bp4_1 = Intersect(Perpendicular(l8, BackgPoint8_1), l8);
            var newCircle4_1 = new ApolloniusCircle(BackgPoint8_1, bp4_1);
            arr.AddItem(newCircle4_1);

            return arr;
        }

        /// <summary>
        /// Given two points and a line, return the two circles through the points that are tangent to the line.
        /// </summary>
        public static vdArray<ApolloniusCircle> PPL(gPoint C, gPoint D, ApolloniusLine AB)
        {
            // Expects line CD to cross AB at p1. Example: C (0,1), D (0,4) and AB along the X axis
            // give p1 (0,0), a tangent length of 2, i1 and i2 at (±2,0), and for (2,0) the circle
            // centered (2,2.5) with radius 2.5.
            gPoint p1 = new gPoint();
            Globals.IntersectionLL2D(C, D, AB.StartPoint, AB.EndPoint, p1);
            var midPoint = gPoint.MidPoint(C, D);
            var p2 = new gPoint();
            var p3 = new gPoint();

            // The circle with diameter p1–midPoint meets the circle with diameter CD at p2, where
            // a tangent from p1 touches it, so |p1p2|² equals |p1C|·|p1D|.
            var m = gPoint.MidPoint(p1, midPoint);
            Globals.IntersectionCC2D(m, m.Distance2D(p1), midPoint, midPoint.Distance2D(C), p2, p3);

            var i1 = new gPoint();
            var i2 = new gPoint();
            // The points of AB at that tangent length from p1 are where a circle through C and D
            // can touch AB, so PPP through C, D and each of them gives the two results.
            Globals.IntersectionLC2D(AB.StartPoint, AB.EndPoint, p1, p1.Distance2D(p2), i1, i2);
            var arr = new vdArray<ApolloniusCircle>();
            arr.AddItem(PPP(C, D, i1));
            arr.AddItem(PPP(C, D, i2));
            return arr;
        }

        /// <summary>
        /// Given three points, return the circle through them. 
        /// </summary>
        public static ApolloniusCircle PPP(gPoint A, gPoint B, gPoint C)
        {
            // Intersects the perpendicular bisectors of AB and BC to get the circumcenter, with
            // the radius measured to A; the three points must not be collinear. Example: A (0,0),
            // B (2,0) and C (0,2) give center (1,1) and radius √2.
            var mid1 = gPoint.MidPoint(A, B);
            var mid2 = gPoint.MidPoint(B, C);

            var p1 = new gPoint();
            double ang1 = Globals.GetAngle(A, B) + Globals.HALF_PI;
            double ang2 = Globals.GetAngle(B, C) + Globals.HALF_PI;
            Globals.IntersectionLL2D(mid1, mid1.Polar(ang1, 1), mid2, mid2.Polar(ang2, 1), p1);
            return new ApolloniusCircle(p1, p1.Distance2D(A));
        }

        /// <summary>
        /// Given a line and two circles, return the circles tangent to all three.
        /// </summary>
        public static vdArray<ApolloniusCircle> LCC(ApolloniusLine l, ApolloniusCircle c1, ApolloniusCircle c2)
        {
            var arr = new vdArray<ApolloniusCircle>();
            // Orders the pair so c1 is the larger circle; the swap only changes which local name
            // refers to which circle.
            if (c1.Radius < c2.Radius)
            {
                var mu = c1;
                c1 = c2;
                c2 = mu;
            }

            // Two point-like circles reduce to the two-points-and-a-line case.
            if (Globals.AreEqual(c1.Radius, 0, Globals.DefaultLinearEquality) && Globals.AreEqual(c2.Radius, 0, Globals.DefaultLinearEquality))
            {
                return PPL(c1.Center, c2.Center, l);
            }

            // Equal radii are pulled apart by the tolerance: c1 grows by 1 + tolerance if its
            // radius is still strictly larger, and otherwise c2 shrinks by 1 − tolerance. The
            // Radius setter changes the caller's ApolloniusCircle objects, since they are
            // references.
            if (Globals.AreEqual(c1.Radius, c2.Radius, Globals.DefaultLinearEquality))
            {
                if (c1.Radius > c2.Radius) c1.Radius = (1.0 + Globals.DefaultLinearEquality) * c1.Radius;
                else c2.Radius = (1 - Globals.DefaultLinearEquality) * c2.Radius;
            }
            // pL ends one large radius to the right of the large center, so largeCircle and
            // smallCircle copy c1 and c2 on fresh center points; throughLarge is the line l with
            // its ends reversed.
            var largeCenterPoint1 = new gPoint(c1.Center.x, c1.Center.y);
            var pL = PointOnObject(new ApolloniusRay(Translation(largeCenterPoint1, c1.Radius, 0), largeCenterPoint1), 1.0);
            var largeCircle = new ApolloniusCircle(largeCenterPoint1, pL);
            var smallCenter = new gPoint(c2.Center.x, c2.Center.y);
            var pS = Translation(smallCenter, c2.Radius, 0);
            var smallCircle = new ApolloniusCircle(smallCenter, pS);
            var invLineCenter = new gPoint(l.StartPoint.x, l.StartPoint.y);
            var invLinePoint = new gPoint(l.EndPoint.x, l.EndPoint.y);
            var invertedLine = new ApolloniusCircle(invLineCenter, invLinePoint);
            var throughLarge = new ApolloniusLine(new gPoint(l.EndPoint.x, l.EndPoint.y), invLineCenter);


            // perpLL and perpSS cross l at right angles through the two centers. PointLL0 and
            // PointLL1 are where perpLL meets the large circle, one radius on each side of its
            // center, and PointLL is the large center's foot on l.
            var perpLL = Perpendicular(throughLarge, largeCenterPoint1);
            var PointLL0 = Intersect1(perpLL, largeCircle);
            var PointLL1 = Intersect2(perpLL, largeCircle);
            var perpSS = Perpendicular(throughLarge, smallCenter);
            var PointSS0 = Intersect1(perpSS, smallCircle);
            var PointLL = Intersect(perpLL, throughLarge);
            // LL1 and LL4 are the foot shifted one large radius to either side, so line32 and
            // line36 are the two parallels to l at distance c1.Radius. LLL0 and LL3 are circles
            // about the small center with radii c1.Radius + c2.Radius and |c1.Radius − c2.Radius|,
            // in an order set by which crossing Intersect1 returned.
            var LL0 = VectorTranslation(PointLL0, largeCenterPoint1, PointSS0);
            var LLL0 = new ApolloniusCircle(smallCenter, LL0);
            var LL1 = VectorTranslation(largeCenterPoint1, PointLL0, PointLL);
            var line32 = Parallel(throughLarge, LL1);
            var LL2 = VectorTranslation(PointLL1, largeCenterPoint1, PointSS0);
            var LL3 = new ApolloniusCircle(smallCenter, LL2);
            var LL4 = VectorTranslation(largeCenterPoint1, PointLL1, PointLL);
            var line36 = Parallel(throughLarge, LL4);

            // LL5, LL6 and LL8, LL9 are where perpSS meets LLL0 and LL3; LL22 and LL24 are where
            // it meets line32 and line36. LL7 and LL15 are the perpendicular bisectors of the
            // large center with LL22 and with LL24.
            var LL5 = Intersect2(perpSS, LLL0);
            var LL6 = Intersect1(perpSS, LLL0);
            var LL22 = Intersect(perpSS, line32);
            var LL23 = Dilation(largeCenterPoint1, LL22, 0.5);
            var throughLarge0 = new ApolloniusLine(largeCenterPoint1, LL22);
            var LL7 = Perpendicular(throughLarge0, LL23);
            var LL8 = Intersect2(perpSS, LL3);
            var LL9 = Intersect1(perpSS, LL3);
            var LL24 = Intersect(perpSS, line36);
            var LL25 = Dilation(largeCenterPoint1, LL24, 0.5);
            var throughLarge1 = new ApolloniusLine(largeCenterPoint1, LL24);
            var LL15 = Perpendicular(throughLarge1, LL25);
            // LL11 lies on LL7, so it is as far from the large center as from LL22, and on
            // tangent20, the parallel to l through the midpoint of LL6 and LL22; Circle0 therefore
            // passes through both the large center and LL22.
            var LL10 = Dilation(LL6, LL22, 0.5);
            var tangent20 = Perpendicular(perpSS, LL10);
            var LL11 = Intersect(LL7, tangent20);
            var Circle0 = new ApolloniusCircle(LL11, largeCenterPoint1);
            var line30 = new ApolloniusLine(largeCenterPoint1, LL5);


            // LL34 is where line30, from the large center through LL5, meets line32; perpTangent14
            // passes through Circle0's center at right angles to line30, bisecting the chord
            // Circle0 cuts from that line.
            var LL34 = Intersect(line30, line32);
            var perpTangent14 = Perpendicular(line30, LL11);


            var Second0 = Reflection(largeCenterPoint1, perpTangent14);
            // LL12 lies on Circle0 and on the circle with diameter LL34–LL11, so LL34–LL12 is
            // tangent to Circle0; C0 uses that tangent length as its radius and meets line32 at
            // LL13 and LL14.
            var LL12 = Intersect2(new ApolloniusCircle(Dilation(LL34, LL11, 0.5), LL34), Circle0);
            var ll12_1 = new ApolloniusSegment(LL34, LL12);


            var C0 = new ApolloniusCircle(LL34, LL12);
            var LL13 = Intersect1(line32, C0);
            var LL14 = Intersect2(line32, C0);
            // A result center is where the perpendicular to line32 at LL13 meets perpTangent14,
            // and its radius runs along that perpendicular to throughLarge, so the circle touches
            // l.
            var perp20 = Perpendicular(line32, LL13);
            var LL39 = Intersect(perp20, perpTangent14);
            var LL40 = Intersect(perp20, throughLarge);
            var CP20 = new ApolloniusCircle(LL39, LL40);
            arr.AddItem(CP20);


            var perp24 = Perpendicular(line32, LL14);
            var LL43 = Intersect(perp24, perpTangent14);
            var LL44 = Intersect(perp24, throughLarge);
            var CP24 = new ApolloniusCircle(LL43, LL44);
            arr.AddItem(CP24);
            // The same chain with line36, LL15 and the midpoint of LL5 and LL24 yields Second4 and
            // LLL.
            var LL27 = Dilation(LL5, LL24, 0.5);
            var tangent44 = Perpendicular(perpSS, LL27);
            var LL28 = Intersect(LL15, tangent44);
            var Second2 = new ApolloniusCircle(LL28, largeCenterPoint1);
            var line34 = new ApolloniusLine(largeCenterPoint1, LL6);
            var LL35 = Intersect(line34, line36);
            var perpTangent18 = Perpendicular(line34, LL28);
            var LL29 = Intersect2(new ApolloniusCircle(Dilation(LL35, LL28, 0.5), LL35), Second2);
            var Cc3 = new ApolloniusCircle(LL35, LL29);
            var LL30 = Intersect1(line36, Cc3);
            var LL31 = Intersect2(line36, Cc3);
            var perp28 = Perpendicular(line36, LL30);
            var LL47 = Intersect(perp28, perpTangent18);
            var LL48 = Intersect(perp28, throughLarge);
            var Second4 = new ApolloniusCircle(LL47, LL48);
            arr.AddItem(Second4);
            var perp32 = Perpendicular(line36, LL31);
            var LL51 = Intersect(perp32, perpTangent18);
            var LL52 = Intersect(perp32, throughLarge);
            var LLL = new ApolloniusCircle(LL51, LL52);
            arr.AddItem(LLL);
            // Repeated with LL9 and LL8 against line32, giving CP30 and CP26; the perpendiculars
            // are taken to throughLarge, which has the same direction as line32.
            var LL17 = Dilation(LL9, LL22, 0.5);
            var tangent30 = Perpendicular(perpSS, LL17);
            var LL18 = Intersect(LL7, tangent30);
            var Circle1 = new ApolloniusCircle(LL18, largeCenterPoint1);
            var line31 = new ApolloniusLine(largeCenterPoint1, LL8);
            var LL33 = Intersect(line31, line32);
            var perpTangent15 = Perpendicular(line31, LL18);
            var LL19 = Intersect2(new ApolloniusCircle(Dilation(LL33, LL18, 0.5), LL33), Circle1);
            var C1 = new ApolloniusCircle(LL33, LL19);
            var LL20 = Intersect1(line32, C1);
            var LL21 = Intersect2(line32, C1);
            var perp30 = Perpendicular(throughLarge, LL20);
            var LL41 = Intersect(perp30, perpTangent15);
            var LL42 = Intersect(perp30, throughLarge);
            var CP30 = new ApolloniusCircle(LL41, LL42);
            arr.AddItem(CP30);
            var perp26 = Perpendicular(throughLarge, LL21);
            var LL45 = Intersect(perp26, perpTangent15);
            var LL46 = Intersect(perp26, throughLarge);
            var CP26 = new ApolloniusCircle(LL45, LL46);
            arr.AddItem(CP26);
            // Last repetition, with LL8 and LL9 against line36, giving perp56 and M7; all eight
            // circles are appended without checks.
            var LL26 = Dilation(LL8, LL24, 0.5);
            var tangent48 = Perpendicular(perpSS, LL26);
            var LL16 = Intersect(LL15, tangent48);
            var Second6 = new ApolloniusCircle(LL16, largeCenterPoint1);
            var line33 = new ApolloniusLine(largeCenterPoint1, LL9);
            var LL37 = Intersect(line33, line36);
            var perpTangent17 = Perpendicular(line33, LL16);
            var LL38 = Intersect2(new ApolloniusCircle(Dilation(LL37, LL16, 0.5), LL37), Second6);
            var LLL1 = new ApolloniusCircle(LL37, LL38);
            var LL32 = Intersect1(line36, LLL1);
            var LL36 = Intersect2(line36, LLL1);
            var perp36 = Perpendicular(throughLarge, LL32);
            var LL53 = Intersect(perp36, perpTangent17);
            var LL54 = Intersect(perp36, throughLarge);
            var perp56 = new ApolloniusCircle(LL53, LL54);
            arr.AddItem(perp56);
            var perp56_1 = Perpendicular(throughLarge, LL36);
            var LL55 = Intersect(perp56_1, perpTangent17);
            var LL56 = Intersect(perp56_1, throughLarge);
            var M7 = new ApolloniusCircle(LL55, LL56);
            arr.AddItem(M7);

            return arr;
        }

        /// <summary>
        /// Each helper circle is centered on one of the two angle bisectors, at the foot from the
        /// midpoint of interPoint–p, and its radius is its distance to l1, so it touches both
        /// lines. A scaling about interPoint that moves a helper's crossing with line interPoint–p
        /// onto p carries that helper to a solution.
        /// </summary>
        internal static vdArray<ApolloniusCircle> LLP(ApolloniusLine l1, ApolloniusLine l2, gPoint p)
        {
            var arr = new vdArray<ApolloniusCircle>();
            // Expects l1 and l2 to cross, which LLC checks before calling.
            var interPoint = Intersect(l1, l2);
            var throughPoint = new ApolloniusLine(interPoint, p);
            var midPoint = PointOnObject(throughPoint, 0.5);
            var bisect = bisector(l1, l2);
            var perpBisect = Perpendicular(bisect, interPoint);

            var helperCircles = new vdArray<ApolloniusCircle>();
            var nearBisect = Globals.LineNearestTo(bisect.StartPoint, bisect.EndPoint, midPoint, false);
            var nearPerp = Globals.LineNearestTo(perpBisect.StartPoint, perpBisect.EndPoint, midPoint, false);
            helperCircles.AddItem(new ApolloniusCircle(nearBisect, nearBisect.DistanceFromLine(l1.StartPoint, l1.EndPoint)));
            helperCircles.AddItem(new ApolloniusCircle(nearPerp, nearPerp.DistanceFromLine(l1.StartPoint, l1.EndPoint)));

            foreach (ApolloniusCircle helper in helperCircles)
            {
                // A helper that line interPoint–p misses is skipped, so Intersect1 and Intersect2
                // are only asked for crossings that exist.
                if (helper.Center.DistanceFromLine(throughPoint.StartPoint, throughPoint.EndPoint) > helper.Radius) continue;
                var int1 = Intersect1(throughPoint, helper);
                var int2 = Intersect2(throughPoint, helper);
                var radiusLine1 = new ApolloniusLine(int1, helper.Center);
                var radiusLine2 = new ApolloniusLine(int2, helper.Center);
                // The parallels through p to the two radius lines meet the axis from interPoint
                // through the helper center at the scaled centers; each radius is that center's
                // distance to l1, giving up to two circles per helper and four in all.
                var parallel1 = Parallel(radiusLine1, p);
                var parallel2 = Parallel(radiusLine2, p);
                var axis = new ApolloniusLine(interPoint, helper.Center);

                var center = Intersect(parallel1, axis);
                arr.AddItem(new ApolloniusCircle(center, center.DistanceFromLine(l1.StartPoint, l1.EndPoint)));
                center = Intersect(parallel2, axis);
                arr.AddItem(new ApolloniusCircle(center, center.DistanceFromLine(l1.StartPoint, l1.EndPoint)));
            }
            return arr;
        }

        /// <summary>
        /// Holds a copied center point and a radius stored as given, with no sign check. The Center
        /// getter returns the internal point, so changing it moves the circle, while the setter
        /// copies into it.
        /// </summary>
        public class ApolloniusCircle
        {
            private double mRadius;
            private gPoint mCenter = new gPoint();

            public ApolloniusCircle(gPoint center, double Radius)
            {
                mCenter.CopyFrom(center);
                mRadius = Radius;
            }

            /// <summary>
            /// The radius is the distance from center to radPoint; radPoint itself is not kept.
            /// </summary>
            public ApolloniusCircle(gPoint center, gPoint radPoint)
            {
                mCenter.CopyFrom(center);
                mRadius = center.Distance2D(radPoint);
            }

            public gPoint Center
            {
                get { return mCenter; }
                set { mCenter.CopyFrom(value); }
            }

            public double Radius
            {
                get { return mRadius; }
                set { mRadius = value; }
            }
        }

        /// <summary>
        /// Holds two copied points; the getters return the internal points and the setters copy
        /// into them. MidPoint is recomputed on each read.
        /// </summary>
        public class ApolloniusLine
        {
            private gPoint mStartPoint = new gPoint();
            private gPoint mEndPoint = new gPoint();

            public ApolloniusLine(gPoint startPoint, gPoint endPoint)
            {
                mStartPoint.CopyFrom(startPoint);
                mEndPoint.CopyFrom(endPoint);
            }

            public gPoint StartPoint
            {
                get { return mStartPoint; }
                set { mStartPoint.CopyFrom(value); }
            }

            public gPoint EndPoint
            {
                get { return mEndPoint; }
                set { mEndPoint.CopyFrom(value); }
            }

            public gPoint MidPoint
            {
                get { return gPoint.MidPoint(mStartPoint, mEndPoint); }
            }
        }

        /// <summary>
        /// Same storage as ApolloniusLine; only PointOnObject reads it in reverse, from EndPoint
        /// toward StartPoint.
        /// </summary>
        internal class ApolloniusSegment
        {
            private gPoint mStartPoint = new gPoint();
            private gPoint mEndPoint = new gPoint();

            public ApolloniusSegment(gPoint startPoint, gPoint endPoint)
            {
                mStartPoint.CopyFrom(startPoint);
                mEndPoint.CopyFrom(endPoint);
            }

            public gPoint StartPoint
            {
                get { return mStartPoint; }
                set { mStartPoint.CopyFrom(value); }
            }

            public gPoint EndPoint
            {
                get { return mEndPoint; }
                set { mEndPoint.CopyFrom(value); }
            }
        }

        internal class ApolloniusRay
        {
            private gPoint mStartPoint = new gPoint();
            private Vector mDirection = new Vector();
            private gPoint mEndPoint = new gPoint();

            /// <summary>
            /// Arguments are stored swapped: p2 becomes StartPoint and p1 EndPoint. Direction is
            /// taken once from p2.Direction(p1) and is not recomputed when the points are set
            /// later.
            /// </summary>
            public ApolloniusRay(gPoint p1, gPoint p2)
            {
                mStartPoint.CopyFrom(p2);
                mDirection = p2.Direction(p1);
                // EndPoint is the caller's p1 object itself rather than a copy, so setting
                // EndPoint later writes into that object.
                mEndPoint = p1;
            }

            public gPoint StartPoint
            {
                get { return mStartPoint; }
                set { mStartPoint.CopyFrom(value); }
            }

            public Vector Direction
            {
                get { return mDirection; }
                set { mDirection.CopyFrom(value); }
            }

            public gPoint EndPoint
            {
                get { return mEndPoint; }
                set { mEndPoint.CopyFrom(value); }
            }
        }
    }
}
