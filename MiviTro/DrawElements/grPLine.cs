using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Render;


namespace MiviTro.DrawElements
{
	/// <summary>
	/// Represent a PLine element.
	/// </summary>
	public class grPLine : grCurve
	{
        /// <summary>
        /// gPoints array represent the Pline.
        /// </summary>
        public gPoints Points;

		/// <summary>
		/// Initializes a new instance of <see cref="grPLine"/> class
		/// </summary>
		public grPLine()
		{
			Points = new gPoints();
		}

		/// <summary>
		/// Initializes a new instance of <see cref="grPLine"/> class
		/// </summary>
		/// <param name="points">A <see cref="MiviTro.Geometry.gPoints"/> instance.</param>
		public grPLine(gPoints points)
		{
			// The input points are copied into a new list, so later changes to that list do not
			// affect this polyline. The points themselves are shared, not copied.
			Points = new gPoints();
			Points.AddRange(points);

		}

        public override MiviTro.Geometry.Box GetBox()
        {
            return Points.GetBox();
        }

        /// <summary>
        /// The polyline is its own sample set, so resolution and pixel size are ignored and the
        /// live list is returned, not a copy.
        /// </summary>
        public override gPoints GetSamplePoints(int curveResolution, double pixelSize)
        {
            return Points;
        }
        public override double GetLength()
        {
            double length = 0.0;

            // The sum of 3D segment lengths; with fewer than two points it is 0.
            for (int i = 0; i < Points.Count - 1; i++)
            {
                length += gPoint.Distance3D(Points[i], Points[i + 1]);
            }

            return length;

        }

        public override void Update()
        {
            base.Update();
        }

        public override vdRender.DrawStatus Draw(vdRender render)
        {
            render.DrawPLine(this, Points);
            return render.StatusDraw;
        }

    }
}
