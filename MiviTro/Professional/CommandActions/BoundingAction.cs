namespace MiviTro.Professional.CommandActions
{
    using System;
    using MiviTro.Actions;
    using MiviTro.Geometry;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdObjects;

    /// <summary>
    /// Keeps the point an action picks on (or inside) a bounding curve, as the follow mode
    /// asks: the insertion point of a block dragged along a region, say.
    /// </summary>
    public class BoundingAction
    {
        readonly FollowMode mMode;
        readonly vdCurve mCurve;
        readonly gPoints mBoundary;

        BoundingAction(FollowMode mode, vdCurve curve, gPoints boundary)
        {
            mMode = mode;
            mCurve = curve;
            mBoundary = boundary;
        }
        public FollowMode Mode { get { return mMode; } }
        /// <summary>The bounding curve, or null when a point list bounds.</summary>
        public vdCurve Curve { get { return mCurve; } }

        /// <summary>
        /// The bounding for the follow mode and target (a curve or a list of points in world
        /// coordinates); null when the mode follows nothing or there is no target to follow.
        /// </summary>
        public static BoundingAction ActionCreate(string prompt, FollowMode followMode, object followTarget, vdDocument document, BaseAction owner, vdSelection selection)
        {
            if ((followMode & (FollowMode.LockOnRegionPoints | FollowMode.LockInsideRegionBounding)) == 0) return null;
            vdCurve curve = followTarget as vdCurve;
            gPoints boundary = null;
            if (curve != null)
            {
                boundary = curve.GetSamplePoints(64, 0.0);
                if (boundary != null && curve.ECSMatrix != null) boundary = boundary.GetTransformCopy(curve.ECSMatrix);
            }
            else if (followTarget is gPoints)
                boundary = (gPoints)followTarget;
            if (boundary == null || boundary.Count < 2) return null;
            gPoints closed = new gPoints();
            closed.AddRange(boundary);
            closed.makeClosed();
            return new BoundingAction(followMode, curve, closed);
        }

        /// <summary>
        /// The point moved onto the bounding: to the nearest bounding point when it must lock
        /// on it, or (outside only) when it must stay inside; otherwise the point itself.
        /// </summary>
        public gPoint FixBoundPoint(gPoint pt)
        {
            if (pt == null) return null;
            bool onPoints = (mMode & FollowMode.LockOnRegionPoints) != 0;
            bool inside = (mMode & FollowMode.LockInsideRegionBounding) != 0;
            if (!onPoints && inside && mBoundary.IsPointInside(pt)) return new gPoint(pt);
            if (!onPoints && !inside) return new gPoint(pt);
            if (mCurve != null && !onPoints)
            {
                gPoint c = mCurve.getClosestPointTo(pt);
                if (c != null) return c;
            }
            return NearestOnBoundary(pt);
        }

        gPoint NearestOnBoundary(gPoint pt)
        {
            gPoint best = new gPoint(mBoundary[0]);
            double bestDist = double.MaxValue;
            for (int i = 0; i + 1 < mBoundary.Count; i++)
            {
                gPoint a = mBoundary[i], b = mBoundary[i + 1];
                double dx = b.x - a.x, dy = b.y - a.y, dz = b.z - a.z;
                double len2 = dx * dx + dy * dy + dz * dz;
                double t = len2 == 0.0 ? 0.0 : ((pt.x - a.x) * dx + (pt.y - a.y) * dy + (pt.z - a.z) * dz) / len2;
                t = Math.Max(0.0, Math.Min(1.0, t));
                gPoint q = new gPoint(a.x + dx * t, a.y + dy * t, a.z + dz * t);
                double d = q.Distance3D(pt);
                if (d < bestDist)
                {
                    bestDist = d;
                    best = q;
                }
            }
            return best;
        }
    }
}
