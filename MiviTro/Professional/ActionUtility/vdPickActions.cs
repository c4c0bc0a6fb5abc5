using System;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;

namespace MiviTro.Professional.CommandActions
{
    /// <summary>
    /// The second corner of a rectangle from a first one (user coordinates); the rectangle is
    /// drawn while the mouse moves. Value is a Vector (rotation, length, height) of the rectangle
    /// in the UCS, or the keyword typed.
    /// </summary>
    public class ActionRect : ActionEntity
    {
        readonly vdPolyline mRect;
        readonly gPoint mFirst;
        gPoint mCurrent;

        public ActionRect(gPoint reference, vdLayout layout, vdGdiPenStyle penstyle)
            : base(reference == null ? null : layout.Document.User2WorldMatrix.Transform(reference), layout)
        {
            mFirst = new gPoint(reference ?? new gPoint());
            mCurrent = new gPoint(mFirst);
            mRect = new vdPolyline(layout.Document);
            mRect.Flag = VdConstPlineFlag.PlFlagCLOSE;
            for (int i = 0; i < 4; i++)
                mRect.VertexList.Add(new Vertex(mFirst));
        }

        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            mCurrent = new gPoint(newPosition);
            mRect.VertexList[1].x = newPosition.x; mRect.VertexList[1].y = mFirst.y;
            mRect.VertexList[2].x = newPosition.x; mRect.VertexList[2].y = newPosition.y;
            mRect.VertexList[3].x = mFirst.x; mRect.VertexList[3].y = newPosition.y;
        }

        public override vdFigure Entity { get { return mRect; } }
        public override bool needUpdate { get { return true; } }
        public override bool HideRubberLine { get { return true; } }

        public override object Value
        {
            get
            {
                object v = base.Value;
                if (v is string)
                    return v;
                gPoint p = v as gPoint;
                if (p == null)
                    return v;
                return new Vector(0.0, p.x - mFirst.x, p.y - mFirst.y);
            }
        }
    }

    /// <summary>The point that gives the visible side of a section plane through the origin; a rubber line runs from the origin.</summary>
    public class ActionSectionClip : ActionEntity
    {
        public ActionSectionClip(gPoint origin, vdLayout layout, vdSectionClip clip)
            : base(origin == null ? null : layout.Document.User2WorldMatrix.Transform(origin), layout)
        {
        }
    }

    /// <summary>
    /// A tangent of a fitting spline through its vertices: the point the tangent points to from
    /// the first (mode 0, 2) or the last (mode 1) vertex; the spline with that tangent is drawn
    /// while the mouse moves.
    /// </summary>
    public class ActionSpLineGetTangent : ActionEntity
    {
        readonly vdPolyline mSpline;
        readonly int mMode;
        readonly Vector mOtherTangent;

        public ActionSpLineGetTangent(gPoint reference, Vertexes vertices, vdLayout layout, VdConstSplineFlag flag, int mode, Vector otherTangent)
            : base(reference == null ? null : layout.Document.User2WorldMatrix.Transform(reference), layout)
        {
            mMode = mode;
            mOtherTangent = otherTangent;
            mSpline = new vdPolyline(layout.Document);
            mSpline.SPlineFlag = flag;
            foreach (Vertex v in vertices)
                mSpline.VertexList.Add(new Vertex(v));
        }

        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            if (mSpline.VertexList.Count < 2)
                return;
            gPoint first = mSpline.VertexList[0];
            gPoint last = mSpline.VertexList[mSpline.VertexList.Count - 1];
            if (mMode == 1)
            {
                mSpline.EndTangent = Vector.CreateExtrusion(last, newPosition);
                if (mOtherTangent != null)
                    mSpline.StartTangent = mOtherTangent;
            }
            else
            {
                mSpline.StartTangent = Vector.CreateExtrusion(newPosition, first);
                if (mMode == 2)
                    mSpline.EndTangent = new Vector(mSpline.StartTangent);
            }
        }

        public override vdFigure Entity { get { return mSpline; } }
        public override bool needUpdate { get { return true; } }
    }
}

namespace MiviTro.Professional.ActionUtility
{
    /// <summary>The point that gives the side of a figure to offset it to.</summary>
    public class ActionOffset : ActionEntity
    {
        readonly vdFigure mFigure;
        readonly double mDistance;

        public ActionOffset(vdLayout layout, vdFigure figure, double distance)
            : base(null, layout)
        {
            mFigure = figure;
            mDistance = distance;
        }

        public override bool HideRubberLine { get { return true; } }
    }

    /// <summary>Picks the figure to extend (by one click when oneClick, else until a figure is hit).</summary>
    public static class ActionExtend
    {
        public static StatusCode getUserEntityOneClick(bool oneClick, vdSelection boundaries, vdLayout layout, out vdFigure figure, out gPoint point, vdDocument.LockLayerMethodEnum lockMethod)
        {
            return layout.Document.ActionUtility.getUserEntityOneClick(out figure, out point, lockMethod, oneClick);
        }

        /// <summary>As getUserEntityOneClick, or the keyword typed (of those set on the document's ActionUtility).</summary>
        public static string getUserEntityWithStringValuesOneClick(bool oneClick, vdSelection boundaries, vdLayout layout, out vdFigure figure, out gPoint point, vdDocument.LockLayerMethodEnum lockMethod)
        {
            return layout.Document.ActionUtility.getUserEntityWithStringValuesOneClick(out figure, out point, lockMethod, oneClick);
        }
    }

    /// <summary>Picks the second figure of a fillet.</summary>
    public static class ActionFillet
    {
        public static StatusCode getUserEntityOneClick(bool oneClick, double radius, gPoint firstPoint, vdCurve firstCurve, vdLayout layout, out vdFigure figure, out gPoint point, vdDocument.LockLayerMethodEnum lockMethod)
        {
            return layout.Document.ActionUtility.getUserEntityOneClick(out figure, out point, lockMethod, oneClick);
        }
    }

    /// <summary>The point picked through the magnifier; null when cancelled.</summary>
    public class ActionMagnifier : ActionGetPoint
    {
        public static gPoint getUserMagnifierPoint(vdDocument document, int magnifierZoom, int magnifierSize, int extraCancelKeyCode)
        {
            gPoint pt;
            if (document.ActionUtility.getUserPoint(out pt) != StatusCode.Success)
                return null;
            return pt;
        }
    }
}
