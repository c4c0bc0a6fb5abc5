/*
 * Stores a triangulation's edges and triangles as integer indices into a shared gPoints list, so
 * each Triangle only makes sense alongside the list it was built from. A Triangle puts its
 * vertices in counterclockwise order and caches its circumscribed circle when it is constructed.
 * InCircle then tests points against that cached circle. Moving points in the list afterwards
 * leaves the cached circle stale.
 */
namespace MiviTro.Geometry
{
    using System;
    using MiviTro.Generics;
    using MiviTro.Geometry;
    using MiviTro.Render;

    internal class Edge
    {
        public int indexP1;
        public int indexP2;
        public bool marked;

        public Edge(int a, int b)
        {
            this.indexP1 = a;
            this.indexP2 = b;
        }
    }

    internal class Triangle
    {
        public int indexP1;
        public int indexP2;
        public int indexP3;
        public bool marked;
        /// <summary>
        /// Circumcenter and squared circumradius, set only by UpdateCircleProperites from the
        /// constructor.
        /// </summary>
        private double centerx;
        private double centery;
        private double rsqr;

        public Triangle(int a, int b, int c, double eps, gPoints points)
        {
            this.indexP1 = a;
            this.indexP2 = b;
            this.indexP3 = c;
            this.UpdateCircleProperites(eps, points);
        }

        /// <summary>
        /// Finds the circumcenter where two perpendicular bisectors cross, each through an edge
        /// midpoint with the negative reciprocal of the edge slope. Example (0,0),(2,0),(0,2): edge
        /// 1-2 is horizontal, so centerx = 1. Edge 2-3 gives slope2 = 1 through (1,1), so centery =
        /// 1. Then rsqr = (2-1)^2 + (0-1)^2 = 2.
        /// </summary>
        private void UpdateCircleProperites(double eps, gPoints points)
        {
            gPoint t1 = points[this.indexP1];
            gPoint t2 = points[this.indexP2];
            gPoint t3 = points[this.indexP3];
            double x1 = t1.x;
            double y1 = t1.y;
            double x2 = t2.x;
            double y2 = t2.y;
            double x3 = t3.x;
            double y3 = t3.y;
            // A cross product that is not positive means clockwise or collinear order, and
            // swapping the last two indices turns clockwise input counterclockwise. For the
            // example above the product is 2*2 - 0*0 = 4, so nothing is swapped.
            if (!((((x2 - x1) * (y3 - y1)) - ((x3 - x1) * (y2 - y1))) > 0.0))
            {
                int temp = this.indexP2;
                this.indexP2 = this.indexP3;
                this.indexP3 = temp;
                t2 = points[this.indexP2];
                t3 = points[this.indexP3];
            }
            // A horizontal edge has a vertical bisector, so its center x is taken from its
            // midpoint instead of dividing by a y difference near zero.
            bool edge12Horizontal = Math.Abs(y1 - y2) < eps;
            bool edge23Horizontal = Math.Abs(y2 - y3) < eps;
            double slope2 = 0.0;
            double midX2 = 0.0;
            // All three points share one y value here. Returning leaves the center and rsqr at 0,
            // which InCircle treats as containing nothing.
            if (edge12Horizontal && edge23Horizontal)
            {
                return;
            }
            if (edge12Horizontal)
            {
                slope2 = -(x3 - x2) / (y3 - y2);
                midX2 = (x2 + x3) / 2.0;
                double midY2 = (y2 + y3) / 2.0;
                this.centerx = (x2 + x1) / 2.0;
                this.centery = (slope2 * (this.centerx - midX2)) + midY2;
            }
            else if (edge23Horizontal)
            {
                double slope1 = -(x2 - x1) / (y2 - y1);
                x1 = (x1 + x2) / 2.0;
                y1 = (y1 + y2) / 2.0;
                this.centerx = (x3 + x2) / 2.0;
                this.centery = (slope1 * (this.centerx - x1)) + y1;
            }
            else
            {
                double slope1 = -(x2 - x1) / (y2 - y1);
                slope2 = -(x3 - x2) / (y3 - y2);
                x1 = (x1 + x2) / 2.0;
                midX2 = (x2 + x3) / 2.0;
                y1 = (y1 + y2) / 2.0;
                double midY2 = (y2 + y3) / 2.0;
                // Solves slope1*(x - x1) + y1 = slope2*(x - midX2) + midY2 for x, where x1 and y1
                // now hold the midpoint of edge 1-2.
                this.centerx = (((slope1 * x1) - (slope2 * midX2)) + midY2 - y1) / (slope1 - slope2);
                this.centery = (slope1 * (this.centerx - x1)) + y1;
            }
            double dx = x2 - this.centerx;
            double dy = y2 - this.centery;
            this.rsqr = (dx * dx) + (dy * dy);
        }

        public double SquareRadius
        {
            get
            {
                return this.rsqr;
            }
        }

        /// <summary>
        /// The comparison is strict, so a point exactly on the circle counts as outside.
        /// </summary>
        public bool InCircle(double eps, double ptx, double pty)
        {
            if (this.rsqr == 0.0)
            {
                return false;
            }
            return ((((ptx - this.centerx) * (ptx - this.centerx)) + ((pty - this.centery) * (pty - this.centery))) < this.rsqr);
        }

        /// <summary>
        /// True for the same instance, or when any index of this triangle equals any index of p,
        /// that is, when they share a vertex. A null p gives false.
        /// </summary>
        public bool IsSupperTriangle(Triangle p)
        {
            if (p == null)
            {
                return false;
            }
            if (this == p)
            {
                return true;
            }
            return (((((this.indexP1 == p.indexP1) || (this.indexP1 == p.indexP2)) || ((this.indexP1 == p.indexP3) || (this.indexP2 == p.indexP1))) || (((this.indexP2 == p.indexP2) || (this.indexP2 == p.indexP3)) || ((this.indexP3 == p.indexP1) || (this.indexP3 == p.indexP2)))) || (this.indexP3 == p.indexP3));
        }
    }
}
