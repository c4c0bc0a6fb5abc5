/*
 * Builds a rational B-spline from control points, weights and a knot vector, and turns it into a
 * polyline of sample points. The constructor clamps the inputs and replaces knots or weights whose
 * count does not fit, then Sanitize checks the knots and seeds a cached span index.
 * GetSamplePoints walks the knot spans and calls Evaluate, which uses FindSpan, LocateCurrentSpan
 * and BinarySearch to place each parameter in a span, then blends the weighted control points.
 * GetInterpolatedCubicBSpline cleans the fitting points and picks tangents.
 * CalculateFittingBSpline then solves one tridiagonal system per axis to get cubic control points
 * that pass through those points.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace MiviTro.Geometry
{
	/// <summary>
	/// BSpline.
	/// </summary>
	public sealed class BSpline : BaseObject
	{
		#region Fields (10)

		/// <summary>
		/// BSplines degree
		/// </summary>
		int mDegree = 3;

		/// <summary>
		/// Control Points
		/// </summary>
		gPoints mControlPoints;

		/// <summary>
		/// Fitting Points
		/// </summary>
		gPoints mFittingPoints;

		/// <summary>
		/// spline knots
		/// </summary>
		DoubleArray mKnots;

		/// <summary>
		/// Samples per Segment
		/// </summary>
		int nPerSegment = 8;

		/// <summary>
		/// Chooses between repeating the first sample and appending the last control point at the
		/// end of GetSamplePoints.
		/// </summary>
		bool mClosed;

		/// <summary>
		/// One weight per control point; the constructor fills it with 1 when no weights of
		/// matching count are given.
		/// </summary>
		DoubleArray mWeights = null;

		/// <summary>
		/// Result of Sanitize; when false, Evaluate trusts the span index its caller passes instead
		/// of calling FindSpan.
		/// </summary>
		bool bSanitize;
		/// <summary>
		/// Cached span index that LocateCurrentSpan starts from, so sampling in rising order mostly
		/// avoids a binary search; it is shared by every Evaluate call on this instance.
		/// </summary>
		int m_nCurrentSpan;
		/// <summary>
		/// Max Degree = 9
		/// </summary>
		private const int MAX_DEGREE = 9;
		/// <summary>
		/// Generic Fuzz = 0.000000001
		/// </summary>
		private const double FUZZ_GEN = .000000001;

		#endregion Fields

		#region Properties (5)

		#region Rut

		/// <summary>
		/// Get the BSpline degree
		/// </summary>
		public int Degree
		{
			get { return mDegree; }
		}

		/// <summary>
		/// Get Spline Knots
		/// </summary>
		public DoubleArray Knots
		{
			get { return mKnots; }
			// Assigning knots does not rerun Sanitize, so bSanitize and the cached span still
			// reflect the knots checked at construction.
			set { mKnots = value; }
		}

		/// <summary>
		/// Gets Fitting Point of the spline
		/// </summary>
		public gPoints FittingPoints
		{
			get { return mFittingPoints; }
		}

		/// <summary>
		/// Gets Spline Control points
		/// </summary>
		public gPoints ControlPoints
		{
			get { return mControlPoints; }
		}

		/// <summary>
		/// Get/Sets Spline Weights
		/// </summary>
		public DoubleArray Weights
		{
			get { return mWeights; }
			set { mWeights = value; }
		}


		#endregion


		#endregion Properties

		#region Constructors (1)

		/// <summary>
		/// Initializes a new instance of the <see cref="BSpline"/> class.
		/// </summary>
		/// <param name="controlpoints">Spline's controlpoints.</param>
		/// <param name="nperSegment">Number of sample points per segment.</param>
		/// <param name="closed">Is closed Spline.</param>
		/// <param name="degree">Polynom degree.</param>
		/// <param name="weights">Weights.</param>
		/// <param name="knots">Knots.</param>
		public BSpline(gPoints controlpoints,
					   int nperSegment,
					   bool closed,
					   int degree,
					   DoubleArray weights,
					   DoubleArray knots)
		{
			mClosed = closed;
			mControlPoints = new gPoints();
			mControlPoints.AddRange(controlpoints);
			// The degree can be at most one less than the point count, e.g. 3 points with degree 3
			// give degree 2.
			mDegree = Math.Min(controlpoints.Count - 1, degree);
			degree = mDegree;
			nPerSegment = Math.Max(nperSegment, 8);
			// Given knots are kept only if their count fits, e.g. 4 open points of degree 3 need 8
			// knots; otherwise uniform knots are generated.
			if (knots != null && GetValidKnotCount(controlpoints.Count, mClosed, degree) == knots.Count)
			{
				mKnots = new DoubleArray();
				mKnots.AddRange(knots);
			}
			else
				mKnots = NormalParameterization(controlpoints, mClosed, degree);
			if (weights != null && weights.Count == controlpoints.Count)
			{
				mWeights = new DoubleArray();
				mWeights.AddRange(weights);
			}
			else
			{
				mWeights = new DoubleArray();
				for (int i = 0; i < controlpoints.Count; i++)
					mWeights.Add(1);
			}

			// Must run after the knots and degree are final, because it snaps the knots in place
			// and sets the starting span.
			bSanitize = this.Sanitize();

		}
		public BSpline(gPoints controlpoints, int nperSegment, bool closed, int degree) :
			this(controlpoints, nperSegment, closed, degree, null, null)
		{
		}

		#endregion Constructors

		#region Methods (10)

		// Public Methods (6) 

		private static DoubleArray ArcLengthParameterization(gPoints cpoints, int degree)
		{
			// Chord-length knots: cumulative 2D distances padded with degree copies at each end,
			// e.g. points (0,0),(3,4),(3,10) with degree 3 give 0,0,0,0,5,11,11,11,11 (count +
			// 2*degree values).
			int count = cpoints.Count;
			DoubleArray arclen = new DoubleArray(count);
			gPoint oldpoint = cpoints[0];
			arclen[0] = 0;
			for (int i = 1; i < count; i++)
			{
				gPoint point = cpoints[i];
				double d = oldpoint.Distance2D(point);
				arclen[i] = arclen[i - 1] + d;
				oldpoint = point;
			}
			int knotsize = cpoints.Count + 2 * degree;
			DoubleArray ret = new DoubleArray(knotsize);
			for (int i = 0; i < degree; i++)
				ret[i] = arclen[0];
			for (int i = 0; i < count; i++)
				ret[i + degree] = arclen[i];
			for (int i = 1; i <= degree; i++)
				ret[knotsize - i] = arclen[count - 1];
			return ret;
		}
		private static int GetValidKnotCount(int NPoints, bool closed, int degree)
		{
			// A closed curve takes N+1 knots, an open one N+degree+1, the same counts
			// NormalParameterization produces.
			if (closed)
				return NPoints + 1;
			return NPoints + degree + 1;
		}
		private static DoubleArray NormalParameterization(gPoints cpoints, bool closed, int degree)
		{
			// Open knots are clamped: degree+1 zeros, then 1,2,..., then degree repeats of the
			// last value; e.g. 5 points of degree 3 give 0,0,0,0,1,2,2,2,2, while closed gives
			// 0..N.
			int a = cpoints.Count;
			DoubleArray uArr = new DoubleArray();
			if (closed)
			{
				for (int i = 0; i <= a; i++)
					uArr.Add(i);
			}
			else
			{
				for (int i = 0; i <= degree; i++)
					uArr.Add(0);
				for (int i = degree + 1; i <= a; i++)
					uArr.Add(i - degree);
				for (int i = 0; i < degree; i++)
					uArr.Add(uArr[uArr.Count - 1]);
			}
			return uArr;
		}
		public gPoints GetSamplePoints()
		{
			var ret = new gPoints();
			if (mControlPoints.Count < 2)
				return ret;
			gPoint point = null;
			// startpos is the parameter end; the loop advances rate span by span until it reaches
			// it.
			double rate; double startpos = this.mKnots[mKnots.Count - 1];
			int i, startindx;
			// Equal first knots mean a clamped vector, so sampling starts at knot index degree,
			// where the curve begins.
			if (mKnots[0] == mKnots[1])
			{
				i = mDegree;
				rate = mKnots[mDegree];
			}
			else
			{
				rate = mKnots[0];
				i = 0;
			}
			startindx = i;
			// With knots 0,0,0,0,1,2,2,2,2 and 8 per segment, spans [0,1] and [1,2] give 8 samples
			// each (the start plus 7 even steps), and the end point makes 17.
			while (startpos > rate)
			{
				double nextpos = Knot(startindx + 1);
				if (startpos < nextpos)
					nextpos = startpos;
				// Zero-length spans from repeated knots are skipped but still advance startindx.
				if (!Globals.AreEqual(nextpos - rate, 0, Globals.DefaultLinearEquality))
				{
					var u = rate;
					point = Evaluate(u, startindx, 0);
					// A span's start equals the previous span's end, so a duplicate is not added
					// twice.
					if (ret.Count <= 0 || !ret.Last().Equals(point))
						ret.Add(point);
					double dVal = (nextpos - u) / nPerSegment;
					if (!Globals.AreEqual(dVal, 0, Globals.DefaultLinearEquality))
					{
						for (int nCnt = 1; nCnt < nPerSegment; nCnt++)
						{
							u += dVal;
							point = Evaluate(u, startindx, nCnt);
							ret.Add(point);
						}
					}
				}
				rate = nextpos;
				startindx++;
			}
			if (ret.Count == 0)
				return ret;
			// The final point is added separately since the loop never evaluates the last
			// parameter itself.
			if (mClosed)
				ret.Add(ret[0].Clone() as gPoint);
			else
				ret.Add(ControlPoints.Last().Clone() as gPoint);
			return ret;
		}
		private Matrix transform3dspline(gPoint[] D)
		{
			Matrix mes2ecs = new Matrix();
			if (D == null) return mes2ecs;
			if (D.Length < 3) return mes2ecs;
			// Moves the points in place into the frame built from the normal of the first three,
			// and returns the inverse so Evaluate can map its result back.
			mes2ecs.ApplyWCS2ECS(Vector.NormalVector(D[0], D[1], D[2]));
			for (int p = 0; p < D.Length; p++)
				D[p] = mes2ecs.Transform(D[p]);
			return mes2ecs.GetInvertion();
		}
		// Private Methods (20) 

		private int m_nSize
		{
			get { return mKnots.Count - 1; }
		}

		private double m_rInterval
		{
			get { return (mKnots[mKnots.Count - 1] - mKnots[0]); }
		}

		private int Size()
		{
			return mKnots.Count - 1;
		}

		private double Last()
		{
			return mKnots[mKnots.Count - 1];
		}

		private void SetCurrentSpan()
		{
			m_nCurrentSpan = m_nSize - 1;
		}

		private bool Sanitize()
		{
			// Rejects a degree outside 1..9, a knot range under FUZZ_GEN, or too few knots before
			// touching the vector.
			if (mDegree < 1 || mDegree > MAX_DEGREE || m_rInterval < FUZZ_GEN || m_nSize < Math.Min(mDegree, 3))
				return false;
			int i = 0;
			int j;
			do
			{
				// Knots within FUZZ_GEN of each other are set to the same value, e.g. 0, 1e-12, 1
				// becomes 0, 0, 1, so later equality tests see them as repeated.
				for (j = i + 1; j < Size() && Globals.AreEqual(mKnots[j], mKnots[i], FUZZ_GEN); j++)
					mKnots[j] = mKnots[i];

				if (j >= m_nSize)
					break;
				// A decreasing knot after a run fails the whole check.
				if (mKnots[j] < mKnots[i])
					return false;
				i = j;
			} while (true);

			bool ret = true;
			this.SetCurrentSpan();
			return ret;

		}

		private int Mod(ref int nIndex)
		{
			int nShift = 0;
			// Wraps an index into 0..m_nSize-1 and counts the wraps; Knot adds that many knot
			// ranges, so knots 0,1,2,3,4 give Knot(5) = 1 + 4 = 5.
			while (nIndex >= m_nSize)
			{
				nIndex = nIndex - m_nSize;
				nShift++;
			}
			while (nIndex < 0)
			{
				nIndex = nIndex + m_nSize;
				nShift--;
			}
			return nShift;
		}

		private double Knot(int nIndex)
		{
			int nShift = Mod(ref nIndex);

			return (mKnots[nIndex] + nShift * m_rInterval);
		}

		private double Period()
		{
			// A clamped vector (knot at index degree equal to the first) has no period, so
			// FindSpan skips wrapping t.
			if (m_nSize <= mDegree || mKnots[mDegree] != mKnots[0])
				return m_rInterval;
			return 0.0;
		}

		private bool PullToInterval(ref double t, ref int nShift)
		{
			bool ret = true;
			double rtop = mKnots[0] + m_rInterval;
			nShift = 0;
			// Brings t into the knot range; more than 8 wraps count as failure, otherwise the wrap
			// count becomes an index offset of wraps times m_nSize.
			while (t > rtop) { t = t - m_rInterval; nShift++; }
			while (t < mKnots[0]) { t = t + m_rInterval; nShift--; }
			if (Math.Abs(nShift) > 8)
				ret = false;
			else
				nShift = nShift * m_nSize;
			return ret;
		}

		private int BinarySearch(double rEntry, int nFloor, int nTop)
		{
			if (nFloor > nTop)
				throw new Exception();
			// Narrows to the last index in [nFloor, nTop) whose knot is at most rEntry; with knots
			// 0,1,2,3, t=1.5 and range 0..3 the guesses 1 and 2 leave 1.
			while (true)
			{
				int nGuess = (nFloor + nTop) / 2;
				if (nGuess == nFloor)
					return nFloor;
				if (rEntry >= mKnots[nGuess])
					nFloor = nGuess;
				else
					nTop = nGuess;
			}
		}

		private bool FindSpan(int segid, double t, ref int nSpan)
		{
			bool ret = true;
			int nShift = 0;
			if (m_nSize <= 0)
				ret = false;
			// If Periodic, set up
			else if (Period() != 0.0 && !PullToInterval(ref t, ref nShift))
				ret = false;
			else
				LocateCurrentSpan(t);
			// Check for diamonds, thatis, knots of zero multiplicity:  once found, we must return... here is
			// our policy: we will return the LAST one at the current position.  Since we give preference to
			// the left of the current knot vector position, that is our only option
			while ((m_nCurrentSpan < m_nSize - 1) &&
				(mKnots[m_nCurrentSpan] >= mKnots[m_nCurrentSpan + 1]))
				m_nCurrentSpan++;
			// Store the span
			nSpan = m_nCurrentSpan + nShift;
			return ret;
		}

		private void LocateCurrentSpan(double t)
		{
			int nFloor, nTop;
			// We will search the current span first for the new value
			if (t >= mKnots[m_nCurrentSpan]) // If t is greater than current
			{                            // if so, is it less than '+1' (this takes minimum time on a hot-streak)
				// Tries the cached span and the one after it before searching.
				if (m_nCurrentSpan >= Size() - 1 || t < mKnots[m_nCurrentSpan + 1]) return;
				m_nCurrentSpan++; // Second Chance
				if (m_nCurrentSpan >= Size() - 1 || t < mKnots[m_nCurrentSpan + 1]) return;
				// If not, search the top half
				nFloor = m_nCurrentSpan + 1;
				nTop = Size() - 1;
			}
			else
			{                             // oops, first search backwards by 1
				if (m_nCurrentSpan <= 0) return;
				m_nCurrentSpan--;
				if (m_nCurrentSpan <= 0 || t >= mKnots[m_nCurrentSpan]) return;
				nFloor = 0;
				nTop = m_nCurrentSpan;
			}
			m_nCurrentSpan = BinarySearch(t, nFloor, nTop);
			// it may request upper end, fix
			if (t > mKnots[m_nSize - 1])
				m_nCurrentSpan = m_nSize - 1;
			if (t < mKnots[0])
				m_nCurrentSpan = 0;
		}

		private gPoint Evaluate(double u, int i, int segid)
		{
			int p = this.mDegree;
			var Q = new gPoint[p + 1];
			var W = new double[p + 1];
			var Knots = new double[2 * (p + 1)];
			// The span found here replaces the i passed in; without Sanitize the caller's i is
			// used.
			if (bSanitize && !FindSpan(segid, u, ref i))
				throw new Exception();
			for (int j = 0; j <= p; j++)
			{
				// Control points are multiplied by their weights so the blend works in weighted
				// coordinates; dividing by the blended weight at the end gives the rational point.
				W[j] = this.GetWeight(i + j - p);
				Q[j] = this.GetControlPoint(i + j - p) * W[j];
			}
			var trans = transform3dspline(Q);
			for (int j = 0; j <= 2 * p + 1; j++) { Knots[j] = this.Knot(i - p + j); }
			// Repeated linear interpolation over the degree+1 points; for degree 1, knots 0,0,1,1,
			// span 1 and u=0.25 the factor is 0.25 and the result is P0 + 0.25*(P1 - P0).
			for (int l = p; l >= 1; l--)
			{
				for (int j = 1; j <= l; j++)
				{
					double a = (u - Knots[p - l + j]) / (Knots[p + j] - Knots[p - l + j]);
					W[j - 1] += (W[j] - W[j - 1]) * a;
					Q[j - 1] += (Q[j] - Q[j - 1]) * a;

				}
			}
			return trans.Transform(Q[0] / W[0]);
		}

		private double GetKnot(int nIndex)
		{
			int nSize = mKnots.Count - 1;
			int nShift = 0;

			// Wraps like Knot, but each wrap adds the last knot value, which equals the knot range
			// only when the first knot is 0.
			while (nIndex >= nSize)
			{
				nIndex -= nSize;
				nShift++;
			}
			while (nIndex < 0)
			{
				nIndex += nSize;
				nShift--;
			}

			return (mKnots[nIndex] + nShift * mKnots[nSize]);

		}

		private gPoint GetControlPoint(int nIndex)
		{
			int nSize = mControlPoints.Count;

			// Indices outside the list wrap, so spans near either end can reach control points on
			// the other side.
			while (nIndex >= nSize)
				nIndex -= nSize;
			while (nIndex < 0)
				nIndex += nSize;

			return mControlPoints[nIndex];
		}

		private double GetWeight(int nIndex)
		{
			int nSize = mControlPoints.Count;
			while (nIndex >= nSize)
				nIndex -= nSize;
			while (nIndex < 0)
				nIndex += nSize;

			return this.mWeights[nIndex];
		}
		// Public Static Methods (3) 

		/// <summary>
		/// Calculates a Cubic BSpline that fits all points in FittingPoints.
		/// </summary>
		/// <param name="FittingPoints">Fitting point to be used.</param>
		/// <param name="closed">If true, the closed BSpline will be calculated.</param>
		/// <param name="resolution">Resolution algorithm (number of subdivisions not in all cases is this number).</param>
		/// <param name="StartTangent">The startTangent.</param>
		/// <param name="EndTangent">The endTangent.</param>
		/// <param name="resultStartTangent">The result startTangent used.</param>
		/// <param name="resultEndTangent">The result endTangent used.</param>
		/// <returns>A BSpline.</returns>
		public static BSpline GetInterpolatedCubicBSpline(gPoints FittingPoints,
															bool closed, int resolution,
															Vector StartTangent,
															Vector EndTangent,
															out Vector resultStartTangent,
															out Vector resultEndTangent)
		{
			resultStartTangent = StartTangent;
			resultEndTangent = EndTangent;
			gPoints fpts = new gPoints();
			fpts.AddRange(FittingPoints);
			int cnt = fpts.Count;

			// For a closed curve the first point is added to the end and then removed again, so
			// the end ends up not repeating the start.
			if (closed && !fpts[0].AreEqual(fpts[cnt - 1], Globals.DefaultPointEquality))
			{
				fpts.Add(new gPoint(fpts[0]));
				cnt++;
			}

			bool bFirstLastPointsEqual = fpts[0].AreEqual(fpts[cnt - 1], Globals.DefaultPointEquality);
			if (bFirstLastPointsEqual && closed)
			{
				fpts.RemoveAt(cnt - 1);
				cnt--;
			}
			if (resolution < 8)
				resolution = 8;
			if (cnt < 2) return null;

			// Clean equal consecutively points
			gPoints cFittingPoints = new gPoints();
			int iCFittingpoints = 0;
			cFittingPoints.Add(new gPoint(fpts[0]));
			// Consecutive points within point equality are merged; dropping them keeps the chord
			// lengths in ArcLengthParameterization from being zero.
			for (int i = 1; i < fpts.Count; i++)
			{
				if (!cFittingPoints[iCFittingpoints].AreEqual(fpts[i], Globals.DefaultPointEquality))
				{
					cFittingPoints.Add(new gPoint(fpts[i]));
					iCFittingpoints++;
				}
			}
			Vector dStartTangent, dEndTangent;
			dStartTangent = null;
			dEndTangent = null;
			if (StartTangent != null)
			{
				dStartTangent = new Vector(StartTangent.x, StartTangent.y, StartTangent.z);
			}
			if (EndTangent != null)
			{
				dEndTangent = new Vector(EndTangent.x, EndTangent.y, EndTangent.z);
			}
			if (closed)
			{
				// The closed loop is fitted as an open curve whose last point repeats the first.
				cFittingPoints.Add(cFittingPoints[0]);

				//find out the Start, End Tangents
				if (!bFirstLastPointsEqual || dStartTangent == null || dEndTangent == null)
				{
					cnt = cFittingPoints.Count;
					//Determines circle Center for first three first points.
					gPoint CenA = Globals.getCircleCenFrom3Pts(cFittingPoints[cnt - 2], cFittingPoints[0], cFittingPoints[1]);
					double Area = Globals.GetAreaFrom3Pts(cFittingPoints[cnt - 2], cFittingPoints[0], cFittingPoints[1]);

					//the tangents will be perpendicular to radius uses 
					if (!Globals.AreEqual(Area, 0, Globals.DefaultLinearEquality))
					{
						if (dStartTangent == null)
							dStartTangent = new Vector(Globals.GetAngle(CenA, cFittingPoints[0]) + 1.5707963267949 - Globals.PI * ((Area > 0) ? 1 : 0));
						if (dEndTangent == null)
							dEndTangent = new Vector(Globals.GetAngle(CenA, cFittingPoints[0]) + 1.5707963267949 - Globals.PI * ((Area > 0) ? 1 : 0));
					}
				}
			}

			if (dStartTangent != null)
			{
				resultStartTangent = new Vector(dStartTangent);
			}
			if (dEndTangent != null)
			{
				resultEndTangent = new Vector(dEndTangent);
			}
			return CalculateFittingBSpline(cFittingPoints, dStartTangent, dEndTangent, resolution, closed);

		}

		private static BSpline CalculateFittingBSpline(gPoints fittingPoints,
															Vector StartTangent, Vector EndTangent, int resolution, bool closed)
		{
			// A zero vector counts as no tangent.
			bool useStartTangent = StartTangent != null && !StartTangent.Equals(new Vector(0, 0, 0));
			bool useEndTangent = EndTangent != null && !EndTangent.Equals(new Vector(0, 0, 0));

			Vector st = null;
			Vector et = null;
			int cnt = fittingPoints.Count;
			// The system has two more unknowns than points: one extra condition next to each end.
			int pcnt = fittingPoints.Count + 2;
			DoubleArray dKnotX = ArcLengthParameterization(fittingPoints, 3);

			double[] alpha = new double[pcnt];
			double[] beta = new double[pcnt];
			double[] gamma = new double[pcnt];
			if (useStartTangent)
			{
				// With a tangent, row 1 reads P1 - P0 = tangent * (first chord / 3), which matches
				// the start derivative of a clamped cubic.
				st = new Vector(StartTangent * ((1.0 / 3.0) * (dKnotX[4] - dKnotX[3])));
				alpha[1] = -1;
			}
			else
			{
				double a, b, c;
				a = (dKnotX[4] - dKnotX[3]);
				b = (dKnotX[5] - dKnotX[3]);
				c = a + b;
				// With no tangent, row 1 places P1 at (b*P0 + a*P2)/(a+b), with a the first chord
				// and b the first two chords.
				alpha[1] = -(b / c);
				gamma[1] = -(a / c);
				st = new Vector(0, 0, 0); ;
			}

			beta[0] = beta[1] = 1;


			for (int i = 2; i < pcnt - 2; i++)
			{
				// Interior row i makes the curve pass through fitting point i-1 at knot i+2, which
				// is that point's chord-length parameter.
				double[] alb = EvaluateBasis(i + 1, dKnotX[i + 2], dKnotX);
				alpha[i] = alb[1];
				beta[i] = alb[2];
				gamma[i] = alb[3];
			}

			if (useEndTangent)
			{
				gamma[pcnt - 2] = -1;
				et = new Vector(EndTangent * (-(1.0 / 3.0) * (dKnotX[pcnt] - dKnotX[pcnt - 1])));
			}
			else
			{
				double a, b, c;
				a = dKnotX[pcnt] - dKnotX[pcnt - 1];
				b = dKnotX[pcnt] - dKnotX[pcnt - 2];
				c = a + b;
				alpha[pcnt - 2] = -(a / c);
				gamma[pcnt - 2] = -(b / c);
				et = new Vector(0, 0, 0);
			}
			beta[pcnt - 2] = beta[pcnt - 1] = 1;

			//LU Analysis
			double[] low, up;
			// One factorization serves all three axes; only the right-hand side changes.
			LUAnalysis(alpha, beta, gamma, out low, out up);

			double[] D;
			D = new double[pcnt];
			double[] X;
			double[] Y;
			double[] Z;

			D[0] = fittingPoints[0].x;
			D[1] = st.x;


			// Each axis fills all pcnt entries of D, so reusing the array between axes leaves
			// nothing stale.
			for (int i = 1; i < cnt - 1; i++)
			{
				D[i + 1] = fittingPoints[i].x;
			}
			D[pcnt - 2] = et.x;
			D[pcnt - 1] = fittingPoints[cnt - 1].x;
			SolveLUSystem(low, up, gamma, D, out X);


			D[0] = fittingPoints[0].y;
			D[1] = st.y;
			for (int i = 1; i < cnt - 1; i++)
			{
				D[i + 1] = fittingPoints[i].y;
			}
			D[pcnt - 2] = et.y;
			D[pcnt - 1] = fittingPoints[cnt - 1].y;
			SolveLUSystem(low, up, gamma, D, out Y);


			D[0] = fittingPoints[0].z;
			D[1] = st.z;
			for (int i = 1; i < cnt - 1; i++)
			{
				D[i + 1] = fittingPoints[i].z;
			}
			D[pcnt - 2] = et.z;
			D[pcnt - 1] = fittingPoints[cnt - 1].z;
			SolveLUSystem(low, up, gamma, D, out Z);
			gPoints controlpoints = new gPoints();

			for (int i = 0; i < pcnt; i++)
			{
				controlpoints.Add(new gPoint(
							X[i],
							Y[i],
							Z[i]));
			}

			// The closed flag is passed on, so the constructor checks these knots against the
			// closed count.
			return new BSpline(
				controlpoints,
				resolution,
				closed,
				3,
				null,
				dKnotX) { mFittingPoints = fittingPoints };

		}

		private static double T(int k, double[] t)
		{
			int p = 3;
			// Shifts k by 2 so T(0) is the span's start knot in the six-knot window.
			return t[(p - 1) + k];
		}

		private static double[] EvaluateBasis(int nS, double rAt, DoubleArray knots)
		{
			int Degree = 3;
			double[] knot = new double[Degree * 2];
			int i = 0;
			// The window holds knots nS-2 to nS+3, so T(0) and T(1) are knots nS and nS+1.
			int k = nS - Degree + 1;
			for (; i < Degree * 2; i++)
			{
				knot[i] = knots[k];
				k++;
			}
			//Cox deBoor algotithm
			double[][] N = new double[Degree + 1][];
			N[0] = new double[1] { 1 };
			// Cox-de Boor triangle from degree 0 up to 3. Evaluated at T(1), as
			// CalculateFittingBSpline does, N[s][0] is 0, which is why only entries 1..3 are used
			// there.
			for (int s = 1; s <= Degree; s++)
			{
				N[s] = new double[s + 1];
				N[s][0] = N[s - 1][0] * ((T(1, knot) - rAt) / (T(1, knot) - T(-s + 1, knot)));
				for (int j = 1; j < s; j++)
				{
					N[s][j] = N[s - 1][j - 1] * ((rAt - T(-s + j, knot)) / (T(j, knot) - T(-s + j, knot))) +
							  N[s - 1][j] * ((T(j + 1, knot) - rAt) / (T(j + 1, knot) - T(-s + j + 1, knot)));
				}
				N[s][s] = N[s - 1][s - 1] * ((rAt - T(0, knot)) / (T(s, knot) - T(0, knot)));
			}
			return N[Degree];
		}
		private static void LUAnalysis(double[] alpha, double[] beta, double[] gamma,
							out double[] low, out double[] up)
		{

			// Thomas factorization of the tridiagonal matrix: alpha is below the diagonal, beta on
			// it, gamma above it.
			up = new double[beta.Length];
			low = new double[beta.Length];
			up[0] = beta[0];
			for (int i = 1; i < beta.Length; i++)
			{
				// Each pivot depends on the one before, e.g. alpha[1] = -1, beta[1] = 1, gamma[0]
				// = 0 give low[1] = -1 and up[1] = 1.
				low[i] = alpha[i] / up[i - 1];
				up[i] = beta[i] - low[i] * gamma[i - 1];
			}
		}

		private static void SolveLUSystem(double[] low, double[] up, double[] gamma, double[] D, out double[] X)
		{
			int sz = low.Length;
			X = new double[sz];
			double[] xi = new double[sz];

			// Forward substitution with the lower factor gives xi. Back substitution with the
			// upper diagonal and gamma then gives X, starting from the last row.
			xi[0] = D[0];
			for (int i = 1; i < sz; i++)
			{
				xi[i] = D[i] - low[i] * xi[i - 1];
			}

			X[sz - 1] = xi[sz - 1] / up[sz - 1];

			for (int i = sz - 2; i >= 0; i--)
			{
				X[i] = (xi[i] - gamma[i] * X[i + 1]) / up[i];
			}
		}
		#endregion Methods
	}
}
