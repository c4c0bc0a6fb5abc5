using System;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Render;

namespace MiviTro.DrawElements
{
	/// <summary>
	/// Represent a QSPline element.
	/// </summary>
	public sealed class grSPline : grBulgePline
	{

		/// <summary>
		/// Defines how the Spline is displayed.
		/// </summary>
		[FlagsAttribute]
		public enum SplineFlag : int
		{
			/// <summary>
			/// Default grPLine
			/// </summary>
			None = 0x0,
			/// <summary>
			/// Fits to the drawing tangents
			/// </summary>
			Fitting = 0x1,
			/// <summary>
			/// Cubic B-splines
			/// </summary>
			Cubic = 0x2,
			/// <summary>
			/// rational B-splines order 3
			/// </summary>
			Quadradic = 0x4,
			/// <summary>
			/// Quadratic Bezier
			/// </summary>
			FQuadradic = 0x1 + 0x2
		}

		/// <summary>
		/// Represents the Quadratic or Cubic b-spline spline flag
		/// </summary>
		public SplineFlag mSplineFlag;

		/// <summary>
		/// Represent the knots length of the grSpline.
		/// </summary>
		public DoubleArray mKnots;
		/// <summary>
		/// Represent the weights  lengths of the grSpline.
		/// </summary>
		public DoubleArray mWeights;

		/// <summary>
		/// Gets or Sets the start tangent of the spline when it is <see cref="SplineFlag.Fitting"/> element.
		/// </summary>
		public Vector startTangent;
		/// <summary>
		/// Gets or Sets the end tangent of the spline when it is <see cref="SplineFlag.Fitting"/> element.
		/// </summary>
		public Vector endTangent;

		/// <summary>
		/// Initializes a new instance of <see cref="grSPline"/> with SplineFlag.None type attribute.
		/// </summary>
		public grSPline(Vertexes QPoints)
		{
			// QPoints is not used; this builds the same empty spline as the default constructor.
			this.mSplineFlag = SplineFlag.None;
		}

		/// <summary>
		/// Initializes a new instance of <see cref="grSPline"/> with SplineFlag.None type attribute.
		/// </summary>
		public grSPline()
		{
			this.mSplineFlag = SplineFlag.None;
		}

        /// <summary>
        /// Calculates the Bounding box of grSpline.
        /// </summary>
        /// <returns>MiviTro.Geometry.Box</returns>
        public override MiviTro.Geometry.Box GetBox()
        {
            // None is a plain bulge polyline, so its box comes from the base class.
            if (mSplineFlag == SplineFlag.None) return base.GetBox();
            if (mSamplePoints == null || mSamplePoints.Count == 0)
            {
                Box b = this._Vertexes.GetBox();
                // With no view, it samples at a fixed 500 segments and uses 728 / height as the
                // pixel size. A zero-height vertex box makes this division infinite.
                int res = 500;
                double px = 728.0 / b.Height;
                mSamplePoints = GetSamplePoints(res, px);
            }
            return mSamplePoints.GetBox();
        }

        /// <summary>
        /// Gets the length of grSpline.
        /// </summary>
        /// <returns>double</returns>
        public override double GetLength()
        {
            if (mSplineFlag == SplineFlag.None) return base.GetLength();
            if (mSamplePoints == null || mSamplePoints.Count == 0)
            {
                Box b = this._Vertexes.GetBox();
                int res = 500;
                double px = 728.0 / b.Height;
                mSamplePoints = GetSamplePoints(res, px);
            }
            return mSamplePoints.Length();
        }

        /// <summary>
        /// Updates the grSpline.
        /// </summary>
        public override void Update()
        {
            base.Update();
        }

        /// <summary>
        /// Draws the spline into vdRender
        /// </summary>
        /// <param name="render">vdRender instance.</param>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            // Sampling is called on each draw, but GetSamplePoints returns any cached set, so the
            // current resolution applies only after mSamplePoints is cleared.
            mSamplePoints = GetSamplePoints(render.CurveResolution, render.CurveResPixelSize);
            render.DrawPLine(this, mSamplePoints);
            return render.StatusDraw;
        }


        /// <summary>
        /// Calculates the sample points of grSpline
        /// </summary>
        /// <param name="curveResolution">Represents cureResolution</param>
        /// <param name="pixelSize">Represent the pixeSize</param>
        public override gPoints GetSamplePoints(int curveResolution, double pixelSize)
        {
            // The cache is returned even when resolution or pixel size differ from those used to
            // build it.
            if (mSamplePoints != null) return mSamplePoints;
            if (this._Vertexes.Count == 0)
            {
                mSamplePoints = new gPoints();
                return mSamplePoints;
            }
            
            // For None, the samples come from the base class and are not cached here.
            if (this.mSplineFlag == SplineFlag.None) return base.GetSamplePoints(curveResolution, pixelSize);
            mSamplePoints = null;
            // Quadratic Bezier keeps the default minimum resolution unless an explicit count is
            // given.
            int res = MiviTro.Geometry.Globals.DefaultMinArcResolution;
            if (mSplineFlag != SplineFlag.FQuadradic)
            {
                if (pixelSize == 0 && curveResolution > 0)
                {
                    res = Math.Max(curveResolution, MiviTro.Geometry.Globals.DefaultMinArcResolution);
                }
                else
                {
                    res = Globals.getQSPLineSegments(curveResolution, pixelSize, this._Vertexes, this._isclosed);
                }
            }
            // An explicit count (pixel size 0, resolution above 0) is used exactly as given, even
            // when it is below the minimum set just above.
            if (pixelSize == 0 && curveResolution > 0)
            {
                res = curveResolution;
            }
            gPoints pts = new gPoints();
            foreach (MiviTro.Geometry.Vertex c in this._Vertexes)
            {
                pts.Add(new gPoint((gPoint)c));
            }
            // One point cannot be sampled as a curve, so it is returned as it is.
            if (pts.Count < 2)
            {
                mSamplePoints = new gPoints();
                mSamplePoints.AddRange(pts);
                return mSamplePoints;
            }
            switch (mSplineFlag)
            {
                case SplineFlag.None:
                    mSamplePoints = new gPoints();
                    mSamplePoints.AddRange(pts);
                    break;
                case SplineFlag.Fitting:
                    mSamplePoints = Globals.GetFitQubicSPlineSamplePoints(res, pts, this._isclosed, startTangent, endTangent);
                    // If the resolution was still the default, the curve is sampled a second time,
                    // using segment counts worked out from the first coarse result.
                    if (res == MiviTro.Geometry.Globals.DefaultMinArcResolution)
                    {
                        res = Globals.getQSPLineSegments(curveResolution, pixelSize, new MiviTro.Geometry.Vertexes(mSamplePoints), this._isclosed);
                        mSamplePoints = Globals.GetFitQubicSPlineSamplePoints(res, pts, this._isclosed, startTangent, endTangent);
                    }
                    break;
                case SplineFlag.Cubic:
                    mSamplePoints = Globals.GetQubicSPlineSamplePoints(res, pts, this.mWeights, this.mKnots, this._isclosed);
                    break;
                case SplineFlag.Quadradic:
                    mSamplePoints = Globals.GetQuadraticSPlineSamplePoints(res, pts, this.mWeights, this.mKnots, this._isclosed);
                    break;
                case SplineFlag.FQuadradic:
                    mSamplePoints = Globals.GetQuadraticBezierSPlineSamplePoints(res, pts, this._isclosed);
                    break;
                // Unknown flag combinations are sampled as a quadratic spline.
                default://invalid spline flaf convert to qsPline
                    mSamplePoints = Globals.GetQuadraticSPlineSamplePoints(res, pts, this.mWeights, this.mKnots, this._isclosed);
                    break;
            }
            return mSamplePoints;
        }

    }

}
