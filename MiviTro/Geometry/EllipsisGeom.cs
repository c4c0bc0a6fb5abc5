/*
 * Finds polynomial roots and uses them for two ellipse queries: the points on an origin-centred,
 * axis-aligned ellipse whose normal passes through a given point, and the intersections of two
 * rotated ellipses. getPerpendicularPoints builds a quartic and passes it to getRoots, which
 * splits it into quadratic factors with get_quads and then solves each factor with roots.
 * get_quads refines each factor with find_quad, falls back on recurse and diff_poly when that
 * stalls, and divides it out with deflate. getIntersectionPointsEE instead uses the closed-form
 * solvers getBiQuadRoots, getCubicRoots and getQuadRoots, which share one-based result arrays:
 * r[1] holds real parts and r[2] imaginary parts. Coefficient arrays are normalised in place, and
 * maxiter is the only shared state.
 */
using System;
using System.Collections.Generic;

namespace MiviTro.Geometry
{
	internal static class EllipsisGeom
	{
		/// <summary>
		/// Solves the quadratic factors that get_quads packs into a, where each pair a[k], a[k+1]
		/// means x² + a[k]x + a[k+1]; an odd degree leaves a linear factor x + a[0]. Roots go into
		/// wr (real) and wi (imaginary) at the same indices, and the count of roots set is
		/// returned.
		/// </summary>
		private static int roots(ref double[] a, int n, ref double[] wr, ref double[] wi)
		{
			double root;
			double halfSum;
			double product;
			double discriminant;
			int degree = n;
			int result = 0;
			// Works from the highest pair down. For example, n = 2 with a = {-3, 2}: halfSum 1.5,
			// discriminant 0.25, so wr[0] = 2 and wr[1] = 2 / 2 = 1.
			while (degree > 1)
			{
				halfSum = -0.5 * a[degree - 2];
				product = a[degree - 1];
				discriminant = halfSum * halfSum - product;
				if (discriminant < 0.0)
				{
					root = Math.Sqrt(-discriminant);
					wr[degree - 2] = halfSum;
					wi[degree - 2] = root;
					wr[degree - 1] = halfSum;
					wi[degree - 1] = -root;
					result += 2;
				}
				else
				{
					root = Math.Sqrt(discriminant);
					// Takes the root of larger magnitude first and gets the other from the product
					// (Vieta). This avoids subtracting two nearly equal numbers.
					wr[degree - 2] = Math.Abs(halfSum) + root;
					if (halfSum < 0.0)
					{
						wr[degree - 2] = -wr[degree - 2];
					}
					// A zero first root only happens when halfSum and the discriminant are both
					// zero, so the second root is set to zero directly. This keeps product / 0
					// from being evaluated.
					if (wr[degree - 2] == 0.0)
					{
						wr[degree - 1] = 0.0;
					}
					else
					{
						wr[degree - 1] = product / wr[degree - 2];
						result += 2;
					}
					wi[degree - 2] = (wi[degree - 1] = 0.0);
				}
				degree -= 2;
			}
			// An odd degree leaves the linear factor in a[0].
			if (degree == 1)
			{
				wr[0] = -a[0];
				wi[0] = 0.0;
				result++;
			}
			return result;
		}

		/// <summary>
		/// Divides the monic polynomial a of degree n by x² + quad[1]x + quad[0] using the
		/// synthetic-division recurrence. The caller must set b[0] = 1. b[0..n-2] receives the
		/// quotient, and b[n-1], b[n] the remainder terms.
		/// </summary>
		private static void deflate(ref double[] a, int n, ref double[] b, ref double[] quad, ref double err)
		{
			double linear = quad[1];
			double constant = quad[0];
			b[1] = a[1] - linear;
			for (int i = 2; i <= n; i++)
			{
				b[i] = a[i] - linear * b[i - 1] - constant * b[i - 2];
			}
			// The remainder size is the measure of fit: zero means the quadratic is an exact
			// factor.
			err = Math.Abs(b[n]) + Math.Abs(b[n - 1]);
		}

		/// <summary>
		/// Bairstow iteration. A second synthetic division of b gives the partial derivatives, and
		/// each pass applies a Newton step to the linear (quad[1]) and constant (quad[0]) terms. n
		/// must be at least 3 because derivative[n-3] is read. On exit quad holds the refined
		/// factor, b holds the quotient for it, and err holds the last step size.
		/// </summary>
		private static void find_quad(ref double[] a, int n, ref double[] b, ref double[] quad, ref double err, ref int iter)
		{
			double zero = 0.0;
			double constant = zero;
			double tolerance = zero;
			double linearNumerator = zero;
			double linear = zero;
			double linearStep = zero;
			double determinant = zero;
			double constantStep = zero;
			double[] derivative = new double[n + 1];
			derivative[0] = 1.0;
			linear = quad[1];
			constant = quad[0];
			tolerance = 1E-15;
			iter = 1;
			do
			{
				// Leaves iter at maxiter + 1, which get_quads tests to detect a run that did not
				// converge.
				if (iter > maxiter)
				{
					break;
				}
				// Relaxes the stopping tolerance tenfold every 200 passes, so slow convergence can
				// still end before maxiter.
				if (iter % 200 == 0)
				{
					tolerance *= 10.0;
				}
				b[1] = a[1] - linear;
				derivative[1] = b[1] - linear;
				for (int i = 2; i <= n; i++)
				{
					b[i] = a[i] - linear * b[i - 1] - constant * b[i - 2];
					derivative[i] = b[i] - linear * derivative[i - 1] - constant * derivative[i - 2];
				}
				// Determinant of the 2×2 Jacobian, built from entries of the derivative sequence.
				determinant = derivative[n - 1] * derivative[n - 3] - derivative[n - 2] * derivative[n - 2];
				linearNumerator = b[n] * derivative[n - 3] - b[n - 1] * derivative[n - 2];
				double constantNumerator = b[n - 1] * derivative[n - 1] - b[n] * derivative[n - 2];
				// A near-singular Jacobian is replaced by ±1e-8, keeping its sign, so the step
				// stays finite, if large.
				if (Math.Abs(determinant) < 1E-10)
				{
					if (determinant < 0.0)
					{
						determinant = -1E-08;
					}
					else
					{
						determinant = 1E-08;
					}
				}
				linearStep = linearNumerator / determinant;
				constantStep = constantNumerator / determinant;
				linear += linearStep;
				constant += constantStep;
				iter++;
			}
			while (Math.Abs(linearStep) + Math.Abs(constantStep) > tolerance);
			quad[0] = constant;
			quad[1] = linear;
			err = Math.Abs(constantStep) + Math.Abs(linearStep);
		}

		/// <summary>
		/// Writes into b the derivative of the monic polynomial a, divided by n so b stays monic
		/// with degree n-1. For example, x³ + 6x² + 9x + 4 gives b[1] = 6·2/3 = 4 and b[2] = 9·1/3
		/// = 3, that is x² + 4x + 3.
		/// </summary>
		private static void diff_poly(ref double[] a, int n, ref double[] b)
		{
			double degree = (double)n;
			b[0] = 1.0;
			for (int i = 1; i < n; i++)
			{
				b[i] = a[i] * ((double)n - (double)i) / degree;
			}
		}

		/// <summary>
		/// Looks for a better starting quadratic for the polynomial b of degree m, working down
		/// through successive derivatives. The result is written into quad, and the recursion ends
		/// once it reaches a quadratic.
		/// </summary>
		private static void recurse(ref double[] a, int n, ref double[] b, int m, ref double[] quad, ref double err, ref int iter)
		{
			double[] trial = new double[2];
			// A near-zero constant term means x is a factor, so the degree is reduced by one.
			if (Math.Abs(b[m]) < 1E-16)
			{
				m--;
			}
			// A quadratic is its own factor, so its coefficients become the seed directly.
			if (m == 2)
			{
				quad[0] = b[2];
				quad[1] = b[1];
				err = 0.0;
				iter = 0;
				return;
			}
			double[] reduced = new double[m + 1];
			double[] work = new double[n + 1];
			reduced[0] = work[0] = 1.0;
			trial[0] = quad[0];
			trial[1] = quad[1];
			iter = 0;
			EllipsisGeom.find_quad(ref b, m, ref reduced, ref trial, ref err, ref iter);
			double change = Math.Abs(trial[0] - quad[0]) + Math.Abs(trial[1] - quad[1]);
			// The refined trial replaces quad only when the last Bairstow step was below 1e-12.
			if (err < 1E-12)
			{
				quad[0] = trial[0];
				quad[1] = trial[1];
			}
			// If many iterations moved the trial only slightly from its seed, the next derivative
			// down is tried for a new seed.
			if ((iter > 5 && change < 0.0001) || (iter > 20 && change < 0.1))
			{
				EllipsisGeom.diff_poly(ref b, m, ref reduced);
				EllipsisGeom.recurse(ref a, n, ref reduced, m - 1, ref trial, ref err, ref iter);
				quad[0] = trial[0];
				quad[1] = trial[1];
			}
		}

		/// <summary>
		/// Splits the polynomial a (highest power first) into quadratic factors, stored in x in the
		/// layout that roots reads. Returns 0 on success and 1 when a factor cannot be found within
		/// tolerance.
		/// </summary>
		private static int get_quads(ref double[] a, int n, ref double[] quad, ref double[] x)
		{
			int result = 0;
			double err;
			double leading;
			err = leading = 0.0;
			int iter = 0;
			int index = 0;
			int degree = 0;
			// Makes a monic in place, so the caller's array is changed.
			if ((leading = a[0]) != 1.0)
			{
				a[0] = 1.0;
				index = 1;
				while (index <= n)
				{
					a[index] /= leading;
					index++;
				}
			}
			// Degree 1 or 2 needs no factoring; x simply receives the coefficients.
			if (n == 2)
			{
				x[0] = a[1];
				x[1] = a[2];
				return result;
			}
			if (n == 1)
			{
				x[0] = a[1];
				return result;
			}
			degree = n;
			double[] reduced = new double[n + 1];
			double[] work = new double[n + 1];
			reduced[0] = 1.0;
			index = 0;
			while (index <= n)
			{
				work[index] = a[index];
				x[index] = 0.0;
				index++;
			}
			do
			{
				// Each factor after the first starts from a fixed seed rather than the previous
				// factor.
				if (n > degree)
				{
					quad[0] = 0.314159;
					quad[1] = 0.278127;
				}
				do
				{
					index = 0;
					while (index < 5)
					{
						EllipsisGeom.find_quad(ref work, degree, ref reduced, ref quad, ref err, ref iter);
						// When Bairstow fails to converge or exceeds maxiter, the seed is replaced
						// with one derived from the derivative chain.
						if (err > 1E-07 || iter > maxiter)
						{
							EllipsisGeom.diff_poly(ref work, degree, ref reduced);
							EllipsisGeom.recurse(ref work, degree, ref reduced, degree - 1, ref quad, ref err, ref iter);
						}
						// deflate recomputes the quotient and remainder, and the factor is
						// accepted once the remainder is below 0.001.
						EllipsisGeom.deflate(ref work, degree, ref reduced, ref quad, ref err);
						if (err < 0.001)
						{
							break;
						}
						// Up to five attempts are made, each after the first using random integer
						// seeds in the range -4 to 3.
						Random random = new Random();
						quad[0] = (double)random.Next(8) - 4.0;
						quad[1] = (double)random.Next(8) - 4.0;
						index++;
					}
					// After five attempts, a remainder between 0.001 and 0.01 is still accepted;
					// anything larger gives up with 1.
					if (err > 0.01)
					{
						return 1;
					}
				}
				while (err > 0.01);
				// Stores the accepted factor as its linear term followed by its constant. The
				// quotient then becomes the polynomial for the next round.
				x[degree - 2] = quad[1];
				x[degree - 1] = quad[0];
				degree -= 2;
				index = 0;
				while (index <= degree)
				{
					work[index] = reduced[index];
					index++;
				}
			}
			while (degree > 2);
			// The final quotient is a quadratic, if two powers remain, or a linear factor, if one
			// remains.
			if (degree == 2)
			{
				x[0] = reduced[1];
				x[1] = reduced[2];
			}
			else
			{
				x[0] = reduced[1];
			}
			return result;
		}

		/// <summary>
		/// Appends roots of the polynomial given by coefficients (highest power first, degree 1 to
		/// 20) to realRoots. The list is not cleared first. Returns 0 on success, 1 for a bad
		/// degree, 2 for a zero leading coefficient, 3 for a zero constant term, and 6 if factoring
		/// fails.
		/// </summary>
		internal static int getRoots(double[] coefficients, ref List<double> realRoots)
		{
			int result = 0;
			double[] coeffs = new double[21];
			double[] quadratics = new double[21];
			double[] realParts = new double[21];
			double[] imagParts = new double[21];
			double[] quad = new double[2];
			int degree = coefficients.Length - 1;
			if (degree < 1 || degree > 20)
			{
				return 1;
			}
			// coeffs now refers to the caller's array, so get_quads normalises that array.
			coeffs = coefficients;
			if (coeffs[0] == 0.0)
			{
				return 2;
			}
			// A zero constant means a root at zero; callers strip such factors first (see
			// getPerpendicularPoints).
			if (coeffs[degree] == 0.0)
			{
				return 3;
			}
			quad[0] = 0.271828;
			quad[1] = 0.314159;
			result = EllipsisGeom.get_quads(ref coeffs, degree, ref quad, ref quadratics);
			if (result > 0)
			{
				return result + 5;
			}
			EllipsisGeom.roots(ref quadratics, degree, ref realParts, ref imagParts);
			// Adds the real part of every root not exactly 0 + 0i, including complex ones. Callers
			// then check the candidates geometrically.
			for (int i = 0; i < degree; i++)
			{
				if (realParts[i] != 0.0 || imagParts[i] != 0.0)
				{
					realRoots.Add(realParts[i]);
				}
			}
			return result;
		}

		/// <summary>
		/// Tests whether the line from givenPoint to osnap is perpendicular to the ellipse tangent
		/// at osnap. The ellipse is centred at the origin with axes along x and y.
		/// </summary>
		private static bool isPerp(gPoint osnap, double MajorLength, double MinorLength, gPoint givenPoint)
		{
			double x = givenPoint.x;
			double y = givenPoint.y;
			double major = MajorLength;
			double minor = MinorLength;
			Vector tangentDirection = EllipsisGeom.getTangentDirection(osnap, major, minor);
			Vector radial = new Vector();
			radial.CalculateFrom2Points(new gPoint(x, y), osnap);
			// The direction difference is normalised by FixAngle and compared with Globals.HALF_PI
			// and Globals.VD_270PI, so either orientation of the segment passes.
			double angle = Globals.FixAngle(tangentDirection.Angle2DDirection() - radial.Angle2DDirection());
			return Globals.AreEqualAngle(angle, Globals.HALF_PI) || Globals.AreEqualAngle(angle, Globals.VD_270PI);
		}

		/// <summary>
		/// Returns the unit tangent at atPoint on an origin-centred, axis-aligned ellipse, taken
		/// from the tangent line x·x0/a² + y·y0/b² = 1 sampled at x = 1 and x = 2.
		/// </summary>
		public static Vector getTangentDirection(gPoint atPoint, double MajorLength, double MinorLength)
		{
			// Where y is near zero the tangent line is vertical and cannot be written as y(x).
			if (Globals.AreEqual(atPoint.y, 0.0, Globals.DefaultLinearEquality))
			{
				return new Vector(0.0, 1.0, 0.0);
			}
			double major = MajorLength;
			double minor = MinorLength;
			double x1 = 1.0;
			double x2 = 2.0;
			// For example, a = 2, b = 1 and point (0, 1) give y1 = y2 = 1, so the direction is (1,
			// 0).
			double y1 = (-(minor * minor * atPoint.x) * x1 + major * major * minor * minor) / (major * major * atPoint.y);
			double y2 = (-(minor * minor * atPoint.x) * x2 + major * major * minor * minor) / (major * major * atPoint.y);
			gPoint point = new gPoint(x1, y1);
			gPoint point2 = new gPoint(x2, y2);
			Vector tangent = new Vector();
			tangent.CalculateFrom2Points(point, point2);
			tangent.Normalize();
			return tangent;
		}

		/// <summary>
		/// Returns the points on an origin-centred, axis-aligned ellipse whose normal passes
		/// through (pointX, pointY), sorted by x. Returns null if root finding fails.
		/// </summary>
		public static gPoints getPerpendicularPoints(double majorLength, double minorLength, double pointX, double pointY)
		{
			double majLen = majorLength;
			double minLen = minorLength;
			// For a circle, every normal passes through the centre, so the answers are the two
			// points on the line from the centre through the target.
			if (Globals.AreEqual(majLen, minLen, Globals.DefaultLinearEquality))
			{
				gPoint target = new gPoint(pointX, pointY);
				gPoint origin = new gPoint(0.0, 0.0);
				return new gPoints
				{
					gPoint.Polar(origin, Globals.GetAngle(origin, target), majLen),
					gPoint.Polar(origin, Globals.GetAngle(origin, target), -majLen)
				};
			}
			// Quartic in the foot point's x coordinate, highest power first. Every term of coef1
			// and coef0 carries pointX.
			double coef4 = Math.Pow(Math.Pow(majLen, 2.0) - Math.Pow(minLen, 2.0), 2.0);
			double coef3 = -2.0 * Math.Pow(majLen, 2.0) * pointX * (Math.Pow(majLen, 2.0) - Math.Pow(minLen, 2.0));
			double coef2 = Math.Pow(majLen, 2.0) * (Math.Pow(majLen, 2.0) * Math.Pow(pointX, 2.0) + Math.Pow(minLen, 2.0) * Math.Pow(pointY, 2.0) - Math.Pow(Math.Pow(majLen, 2.0) - Math.Pow(minLen, 2.0), 2.0));
			double coef1 = 2.0 * Math.Pow(majLen, 4.0) * pointX * (Math.Pow(majLen, 2.0) - Math.Pow(minLen, 2.0));
			double coef0 = -Math.Pow(majLen, 6.0) * Math.Pow(pointX, 2.0);
			double maxCoef = Math.Max(Math.Abs(coef4), Math.Max(Math.Abs(coef3), Math.Max(Math.Abs(coef2), Math.Max(Math.Abs(coef1), Math.Abs(coef0)))));
			double minCoef = Math.Min(Math.Abs(coef4), Math.Min(Math.Abs(coef3), Math.Min(Math.Abs(coef2), Math.Min(Math.Abs(coef1), Math.Abs(coef0)))));
			// Scales all coefficients by 10 to an integer power halfway between the largest and
			// smallest magnitudes, which leaves the roots unchanged. For example, logs of 8 and 3
			// give (int)11 / 2 = 5, so every coefficient is divided by 1e5.
			double maxLog = Math.Log10(maxCoef);
			double minLog = minCoef > 0.0 ? Math.Log10(minCoef) : maxLog;
			double exponent = (int)(maxLog + minLog) / 2;
			double divider = Math.Pow(10.0, exponent);
			double scaled4 = coef4 / divider;
			double scaled3 = coef3 / divider;
			double scaled2 = coef2 / divider;
			double scaled1 = coef1 / divider;
			double scaled0 = coef0 / divider;
			List<double> foundRoots = new List<double>();
			int status;
			// With pointX = 0, coef3, coef1 and coef0 are zero, so x² is factored out. That keeps
			// getRoots from rejecting a zero constant, and x = 0 is added by hand.
			if (pointX == 0.0)
			{
				status = EllipsisGeom.getRoots(new double[]
				{
					scaled4,
					scaled3,
					scaled2
				}, ref foundRoots);
				foundRoots.Add(0.0);
			}
			else
			{
				status = EllipsisGeom.getRoots(new double[]
				{
					scaled4,
					scaled3,
					scaled2,
					scaled1,
					scaled0
				}, ref foundRoots);
			}
			// Any nonzero status from getRoots means root finding failed.
			if (status > 0)
			{
				return null;
			}
			// Sorts the roots and drops any within DefaultLinearEquality of the previous one kept.
			foundRoots.Sort();
			List<double> distinctRoots = new List<double>();
			for (int i = 0; i < foundRoots.Count; i++)
			{
				if (distinctRoots.Count <= 0 || !Globals.AreEqual(distinctRoots[distinctRoots.Count - 1], foundRoots[i], Globals.DefaultLinearEquality))
				{
					distinctRoots.Add(foundRoots[i]);
				}
			}
			gPoints result = new gPoints();
			foreach (double root in distinctRoots)
			{
				double x = root;
				// Clamps x to [-major, major] so the square root below stays real, and snaps
				// near-end values onto the axis ends.
				x = Math.Max(-majLen, x);
				x = Math.Min(majLen, x);
				if (Globals.AreEqual(x, majLen, Globals.DefaultLinearEquality))
				{
					x = majLen;
				}
				if (Globals.AreEqual(x, -majLen, Globals.DefaultLinearEquality))
				{
					x = -majLen;
				}
				// Both signs of y are tried, and isPerp keeps only true foot points, which also
				// discards spurious candidates from complex roots.
				double y = Math.Sqrt(1.0 - Math.Pow(x / majLen, 2.0)) * minLen;
				gPoint upper = new gPoint(x, y);
				gPoint lower = new gPoint(x, -y);
				if (EllipsisGeom.isPerp(upper, majLen, minLen, new gPoint(pointX, pointY)))
				{
					result.Add(upper);
				}
				if (EllipsisGeom.isPerp(lower, majLen, minLen, new gPoint(pointX, pointY)))
				{
					result.Add(lower);
				}
			}
			// Sorts by x (shortAscendingX), then removes points that coincide in 2D.
			result.shortAscendingX();
			result.RemoveEqualPoints2d(Globals.DefaultPointEquality);
			return result;
		}

		/// <summary>
		/// Solves the monic quartic p[0..4] (highest first; normalised in place, p is reused as
		/// scratch). The four roots go into r[1][1..4] (real) and r[2][1..4] (imaginary).
		/// </summary>
		private static void getBiQuadRoots(double[] p, double[][] r)
		{
			if (p[0] != 1.0)
			{
				for (int i = 1; i < 5; i++)
				{
					p[i] = p[i] / p[0];
				}
				p[0] = 1.0;
			}
			// With x = y - p1/4 the depressed quartic has P = b - 3a²/8, Q = c - ab/2 + a³/8 and R
			// = d - ac/4 + a²b/16 - 3a⁴/256, held in coefP, coefQ and coefR.
			double shift = 0.25 * p[1];
			double coefQ = 2.0 * shift;
			double coefR = coefQ * coefQ;
			double temp = 0.75 * coefR;
			coefQ = p[3] + coefQ * (coefR - p[2]);
			double coefP = p[2] - temp;
			coefR = p[4] + shift * (shift * coefP - p[3]);
			coefP -= temp;
			// Resolvent cubic z³ + (P/2)z² + ((P²/4 - R)/4)z - Q²/64. Its constant is negative
			// exactly when Q ≠ 0.
			p[1] = 0.5 * coefP;
			p[2] = (p[1] * p[1] - coefR) * 0.25;
			p[3] = coefQ * coefQ / -64.0;
			bool resolved = false;
			// A positive real root z of the resolvent gives the splitting term sqrt(4z).
			if (p[3] < 0.0)
			{
				EllipsisGeom.getCubicRoots(p, r);
				for (int i = 1; i < 4; i++)
				{
					if (r[2][i] == 0.0 && r[1][i] > 0.0)
					{
						temp = r[1][i] * 4.0;
						coefP += temp;
						// The sign of the square root is chosen from the signs of P and Q.
						if (coefP >= 0.0 && coefQ >= 0.0)
						{
							p[1] = Math.Sqrt(temp);
						}
						else if (coefP <= 0.0 && coefQ <= 0.0)
						{
							p[1] = Math.Sqrt(temp);
						}
						else
						{
							p[1] = -Math.Sqrt(temp);
						}
						coefQ = 0.5 * (coefP + coefQ / p[1]);
						resolved = true;
						break;
					}
				}
			}
			// When Q = 0, or no positive real resolvent root exists, the quartic is split as a
			// quadratic in y².
			if (!resolved)
			{
				if (p[2] < 0.0)
				{
					coefQ = Math.Sqrt(coefR);
					temp = coefQ + coefQ - coefP;
					p[1] = 0.0;
					if (temp > 0.0)
					{
						p[1] = Math.Sqrt(temp);
					}
				}
				else
				{
					if (p[1] > 0.0)
					{
						coefQ = Math.Sqrt(p[2]) * 2.0 + p[1];
					}
					else
					{
						coefQ = -Math.Sqrt(p[2]) * 2.0 + p[1];
					}
					// A zero split term means all four roots coincide at -shift.
					if (coefQ == 0.0)
					{
						for (int i = 1; i < 5; i++)
						{
							r[1][i] = -shift;
							r[2][i] = 0.0;
						}
						return;
					}
					p[1] = 0.0;
				}
			}
			// Solves y² + p1·y + R/coefQ into slots 1 and 2, copies those to slots 3 and 4, then
			// solves y² - p1·y + coefQ into slots 1 and 2.
			p[2] = coefR / coefQ;
			EllipsisGeom.getQuadRoots(p, r);
			for (int i = 1; i < 3; i++)
			{
				for (int j = 1; j < 3; j++)
				{
					r[j][i + 2] = r[j][i];
				}
			}
			p[1] = -p[1];
			p[2] = coefQ;
			EllipsisGeom.getQuadRoots(p, r);
			// Undoes the substitution on the real parts only.
			for (int i = 1; i < 5; i++)
			{
				r[1][i] = r[1][i] - shift;
			}
		}

		/// <summary>
		/// Solves the monic cubic p[0..3] (normalised in place). The roots go into r[1][1..3] and
		/// r[2][1..3].
		/// </summary>
		private static void getCubicRoots(double[] p, double[][] r)
		{
			if (p[0] != 1.0)
			{
				for (int i = 1; i < 4; i++)
				{
					p[i] = p[i] / p[0];
				}
				p[0] = 1.0;
			}
			// For x³ + ax² + bx + c this gives Q = (a² - 3b)/9 and R = (2a³ - 9ab + 27c)/54.
			double third = p[1] / 3.0;
			double qValue = third * p[1];
			double rValue = 0.5 * (third * (qValue / 1.5 - p[2]) + p[3]);
			qValue = (qValue - p[2]) / 3.0;
			double temp = qValue * qValue * qValue;
			double disc = rValue * rValue - temp;
			// R² ≥ Q³: one real root A + B - a/3 with A = -sign(R)·cbrt(|R| + sqrt(R² - Q³)) and B
			// = Q/A. The pair -(A + B)/2 - a/3 ± i·(√3/2)(A - B) completes it.
			if (disc >= 0.0)
			{
				disc = Math.Pow(Math.Sqrt(disc) + Math.Abs(rValue), 0.3333333333333333);
				if (disc != 0.0)
				{
					if (rValue > 0.0)
					{
						rValue = -disc;
					}
					else
					{
						rValue = disc;
					}
					temp = qValue / rValue;
				}
				double imag;
				disc = (r[2][2] = (imag = Math.Sqrt(0.75) * (rValue - temp)));
				rValue += temp;
				double real = (r[1][2] = -0.5 * rValue - third);
				// The real root goes in slot 3 or slot 1, depending on the signs of A + B and a/3.
				if ((rValue > 0.0 && third <= 0.0) || (rValue < 0.0 && third > 0.0))
				{
					r[1][1] = real;
					r[2][1] = -imag;
					r[1][3] = rValue - third;
					r[2][3] = 0.0;
					return;
				}
				r[1][1] = rValue - third;
				r[2][1] = 0.0;
				r[1][3] = real;
				r[2][3] = -imag;
				return;
			}
			else
			{
				// R² < Q³: three real roots by the trigonometric method. The angle is taken with
				// atan, and R = 0 gives π/6.
				if (rValue == 0.0)
				{
					disc = Math.Atan(1.0) / 1.5;
				}
				else
				{
					disc = Math.Atan(Math.Sqrt(-disc) / Math.Abs(rValue)) / 3.0;
				}
				if (rValue < 0.0)
				{
					rValue = 2.0 * Math.Sqrt(qValue);
				}
				else
				{
					rValue = -2.0 * Math.Sqrt(qValue);
				}
				temp = Math.Cos(disc) * rValue;
				qValue = -Math.Sqrt(0.75) * Math.Sin(disc) * rValue - 0.5 * temp;
				disc = -qValue - temp - third;
				temp -= third;
				qValue -= third;
				// The three roots are sorted so that slot 1 holds the smallest magnitude and slot
				// 3 the largest.
				if (Math.Abs(temp) > Math.Abs(qValue))
				{
					r[1][3] = temp;
				}
				else
				{
					r[1][3] = qValue;
					qValue = temp;
				}
				if (Math.Abs(disc) > Math.Abs(qValue))
				{
					r[1][2] = disc;
				}
				else
				{
					r[1][2] = qValue;
					qValue = disc;
				}
				r[1][1] = qValue;
				for (int i = 1; i < 4; i++)
				{
					r[2][i] = 0.0;
				}
				return;
			}
		}

		/// <summary>
		/// Solves p0·y² + p1·y + p2 into r[.][1..2].
		/// </summary>
		private static void getQuadRoots(double[] p, double[][] r)
		{
			double half = -p[1] / (2.0 * p[0]);
			double product = p[2] / p[0];
			double disc = half * half - product;
			if (disc >= 0.0)
			{
				// Takes the larger-magnitude root into slot 2 and the other from the product. For
				// example, {1, -3, 2} gives slot 2 = 2 and slot 1 = 2/2 = 1.
				if (half > 0.0)
				{
					half = (r[1][2] = Math.Sqrt(disc) + half);
				}
				else
				{
					half = (r[1][2] = -Math.Sqrt(disc) + half);
				}
				r[1][1] = product / half;
				r[2][1] = (r[2][2] = 0.0);
				return;
			}
			// For a negative discriminant, both roots share the real part half and have imaginary
			// parts ±sqrt(-disc).
			disc = (r[2][1] = Math.Sqrt(-disc));
			r[2][2] = -disc;
			r[1][1] = (r[1][2] = half);
		}

		/// <summary>
		/// Evaluates a general conic, which is zero on the curve.
		/// </summary>
		private static double ellipse2tr(double x, double y, double AA, double BB, double CC, double DD, double EE, double FF)
		{
			return AA * x * x + BB * x * y + CC * y * y + DD * x + EE * y + FF;
		}

		/// <summary>
		/// Returns the intersections of two ellipses, each given by centre, axis lengths and
		/// rotation, in world coordinates. At most four points are returned.
		/// </summary>
		public static gPoints getIntersectionPointsEE(gPoint Center1, double Major1, double Minor1, double rotation1, gPoint Center2, double Major2, double Minor2, double rotation2)
		{
			gPoints result = new gPoints();
			// A zero minor axis produces no points.
			if (Globals.AreEqualLength(Minor1, 0.0))
			{
				return result;
			}
			if (Globals.AreEqualLength(Minor2, 0.0))
			{
				return result;
			}
			bool sameCenter = Globals.AreEqualPoint(Center1, Center2);
			bool sameRatio = Globals.AreEqualLength(Math.Abs(Minor1 / Major1 - Minor2 / Major2), 0.0);
			double rotationDiff = Math.Abs(rotation1 - rotation2);
			Globals.FixAngle(rotationDiff);
			bool aligned = Globals.AreEqualAngle(rotationDiff, 0.0);
			// No points are reported for concentric ellipses with equal axis ratio whose rotations
			// differ by 0°.
			if (sameCenter && sameRatio && aligned)
			{
				return result;
			}
			// With equal ratios and rotations, one matrix maps both ellipses to circles of radius
			// Major1 and Major2. These are intersected with IntersectionCC2D, and the hits are
			// mapped back with the inverse matrix.
			if (sameRatio && aligned)
			{
				double ratio = Minor1 / Major1;
				double angle = rotation1;
				double scale = 1.0 / ratio;
				Matrix toCircle = new Matrix();
				toCircle.RotateZMatrix(angle);
				toCircle.ScaleMatrix(1.0, scale, 1.0);
				Matrix fromCircle = toCircle.GetInvertion();
				gPoint circleCenter1 = toCircle.Transform(Center1);
				gPoint circleCenter2 = toCircle.Transform(Center2);
				gPoint hit1 = new gPoint();
				gPoint hit2 = new gPoint();
				int count = Globals.IntersectionCC2D(circleCenter1, Major1, circleCenter2, Major2, hit1, hit2);
				if (count == 0)
				{
					return result;
				}
				if (count == 1)
				{
					result.Add(fromCircle.Transform(hit1));
				}
				else if (count == 2)
				{
					result.Add(fromCircle.Transform(hit1));
					result.Add(fromCircle.Transform(hit2));
				}
				return result;
			}
			else
			{
				double rot1 = Globals.FixAngle(rotation1);
				double maj1 = Major1;
				double min1 = Minor1;
				double cx1 = Center1.x;
				double cy1 = Center1.y;
				double rot2 = Globals.FixAngle(rotation2);
				double maj2 = Major2;
				double min2 = Minor2;
				double cx2 = Center2.x;
				double cy2 = Center2.y;
				double[] poly = new double[5];
				double[] normalized = new double[5];
				double[][] polyRoots = new double[3][];
				polyRoots[0] = new double[5];
				polyRoots[1] = new double[5];
				polyRoots[2] = new double[5];
				double[] yValues = new double[5];
				double[] xs = new double[5];
				double[] ys = new double[5];
				// The negated tests also reject NaN lengths.
				if (!(maj1 > 0.0) || !(min1 > 0.0) || !(maj2 > 0.0) || !(min2 > 0.0))
				{
					return result;
				}
				double cos = Math.Cos(rot1);
				double sin = Math.Sin(rot1);
				// The centre offset is rotated by -rot1, which puts ellipse 1 at the origin with
				// its axes along x and y.
				double dx = (cx2 - cx1) * cos + (cy2 - cy1) * sin;
				double dy = (cx1 - cx2) * sin + (cy2 - cy1) * cos;
				double dRot = rot2 - rot1;
				if (Math.Abs(dRot) > Globals.VD_TWOPI)
				{
					dRot = Globals.FixAngle(dRot);
				}
				cos = Math.Cos(dRot);
				double cos2 = cos * cos;
				sin = Math.Sin(dRot);
				double sin2 = sin * sin;
				double twoCosSin = 2.0 * cos * sin;
				double maj2Sq = maj2 * maj2;
				double min2Sq = min2 * min2;
				double kx = (cos * dx + sin * dy) / maj2Sq;
				double ky = (sin * dx - cos * dy) / min2Sq;
				double px = cos * dx + sin * dy;
				double py = sin * dx - cos * dy;
				// AA through FF describe ellipse 2 in ellipse 1's frame; ellipse2tr with these
				// coefficients is zero on ellipse 2.
				double AA = cos2 / maj2Sq + sin2 / min2Sq;
				double BB = twoCosSin / maj2Sq - twoCosSin / min2Sq;
				double CC = sin2 / maj2Sq + cos2 / min2Sq;
				double DD = -2.0 * cos * kx - 2.0 * sin * ky;
				double EE = -2.0 * sin * kx + 2.0 * cos * ky;
				double FF = px * px / maj2Sq + py * py / min2Sq - 1.0;
				// Quartic whose roots are y/min1 on ellipse 1, stored lowest power first.
				poly[4] = Math.Pow(maj1, 4.0) * AA * AA + min1 * min1 * (maj1 * maj1 * (BB * BB - 2.0 * AA * CC) + min1 * min1 * CC * CC);
				poly[3] = 2.0 * min1 * (min1 * min1 * CC * EE + maj1 * maj1 * (BB * DD - AA * EE));
				poly[2] = maj1 * maj1 * (min1 * min1 * (2.0 * AA * CC - BB * BB) + DD * DD - 2.0 * AA * FF - 2.0 * maj1 * maj1 * AA * AA) + min1 * min1 * (2.0 * CC * FF + EE * EE);
				poly[1] = 2.0 * min1 * (maj1 * maj1 * (AA * EE - BB * DD) + EE * FF);
				poly[0] = (maj1 * (maj1 * AA - DD) + FF) * (maj1 * (maj1 * AA + DD) + FF);
				int degree;
				// Uses the highest coefficient that is exactly nonzero, reversing to highest-first
				// monic form for the solvers; degree 0 yields no points.
				if (Math.Abs(poly[4]) > 0.0)
				{
					for (int i = 0; i <= 3; i++)
					{
						normalized[4 - i] = poly[i] / poly[4];
					}
					normalized[0] = 1.0;
					EllipsisGeom.getBiQuadRoots(normalized, polyRoots);
					degree = 4;
				}
				else if (Math.Abs(poly[3]) > 0.0)
				{
					for (int i = 0; i <= 2; i++)
					{
						normalized[3 - i] = poly[i] / poly[3];
					}
					normalized[0] = 1.0;
					EllipsisGeom.getCubicRoots(normalized, polyRoots);
					degree = 3;
				}
				else if (Math.Abs(poly[2]) > 0.0)
				{
					for (int i = 0; i <= 1; i++)
					{
						normalized[2 - i] = poly[i] / poly[2];
					}
					normalized[0] = 1.0;
					EllipsisGeom.getQuadRoots(normalized, polyRoots);
					degree = 2;
				}
				else if (Math.Abs(poly[1]) > 0.0)
				{
					polyRoots[1][1] = -poly[0] / poly[1];
					polyRoots[2][1] = 0.0;
					degree = 1;
				}
				else
				{
					degree = 0;
				}
				int realCount = 0;
				// Keeps roots whose imaginary part is below DefaultLinearEquality and scales them
				// by min1 to get y.
				for (int i = 1; i <= degree; i++)
				{
					if (Math.Abs(polyRoots[2][i]) < Globals.DefaultLinearEquality)
					{
						realCount++;
						yValues[realCount] = polyRoots[1][i] * min1;
					}
				}
				// Insertion sort of yValues[1..realCount], ascending.
				for (int i = 2; i <= realCount; i++)
				{
					double key = yValues[i];
					int j;
					for (j = i - 1; j >= 1; j--)
					{
						if (yValues[j] <= key)
						{
							break;
						}
						yValues[j + 1] = yValues[j];
					}
					yValues[j + 1] = key;
				}
				int pointCount = 0;
				for (int i = 1; i <= realCount; i++)
				{
					// Skips a y within half the tolerance of the previous value.
					if (i <= 1 || !(Math.Abs(yValues[i] - yValues[i - 1]) < Globals.DefaultLinearEquality / 2.0))
					{
						double xPos;
						// Finds x on ellipse 1 for this y; a |y| beyond the minor axis gives 0.
						if (Math.Abs(yValues[i]) > min1)
						{
							xPos = 0.0;
						}
						else
						{
							xPos = maj1 * Math.Sqrt(1.0 - yValues[i] * yValues[i] / (min1 * min1));
						}
						double xNeg = -xPos;
						// Each ±x candidate is kept only if it also lies on ellipse 2; -x is kept
						// only when it differs from +x.
						if (Math.Abs(EllipsisGeom.ellipse2tr(xPos, yValues[i], AA, BB, CC, DD, EE, FF)) < Globals.DefaultLinearEquality / 2.0)
						{
							pointCount++;
							// A fifth point returns the result, which is still empty at that
							// point.
							if (pointCount > 4)
							{
								return result;
							}
							xs[pointCount] = xPos;
							ys[pointCount] = yValues[i];
						}
						if (Math.Abs(EllipsisGeom.ellipse2tr(xNeg, yValues[i], AA, BB, CC, DD, EE, FF)) < Globals.DefaultLinearEquality / 2.0 && Math.Abs(xNeg - xPos) > Globals.DefaultLinearEquality / 2.0)
						{
							pointCount++;
							if (pointCount > 4)
							{
								return result;
							}
							xs[pointCount] = xNeg;
							ys[pointCount] = yValues[i];
						}
					}
				}
				// Rotates by rotation1 and translates by Center1 to map the local points back to
				// world coordinates.
				Matrix toWorld = new Matrix();
				toWorld.RotateZMatrix(rotation1);
				toWorld.TranslateMatrix(Center1);
				for (int i = 1; i <= pointCount; i++)
				{
					gPoint point = new gPoint(xs[i], ys[i]);
					result.Add(toWorld.Transform(point));
				}
				return result;
			}
		}

		/// <summary>
		/// Iteration cap for find_quad; get_quads also compares iter against it.
		/// </summary>
		private static int maxiter = 5000;
	}
}
