/*
 * Holds the object-snap points gathered for a document and can narrow them to those the user can
 * actually see. AddItem asks the document whether to reject each point before storing it.
 * FilterOutSectionClipVisible_All keeps only points inside the enabled section clips, and
 * FilterOut3dVisible_All drops points hidden behind drawn geometry in the depth buffer. Both
 * filters first collect the kept points in a temporary array, then clear the list and refill it
 * through base.AddItem, so the document's filter does not run a second time on them.
 */
using System;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;

namespace MiviTro.Professional.vdCollections
{
    using MiviTro.Professional.Constants;
    internal class vdOsnapPoints : OsnapPoints
    {
        internal static int globalFlags = 0;
        private vdDocument mDocument;

        /// <summary>Constructs a new vdOsnapPoints</summary>
        /// <param name="document"></param>
        /// <param name="origin"></param>
        public vdOsnapPoints(vdDocument document, gPoint origin) : this(document, origin, 0, 0, 0)
        {
        }

        /// <summary>Constructs a new vdOsnapPoints</summary>
        /// <param name="document"></param>
        /// <param name="origin"></param>
        /// <param name="maximumItems"></param>
        public vdOsnapPoints(vdDocument document, gPoint origin, int maximumItems, double pickSize, double pixelSize) : base(origin, maximumItems, pickSize, pixelSize)
        {
            // The document may be null, in which case AddItem stores every point and
            // FilterOut3dVisible_All returns at once.
            mDocument = document;
        }

        /// <summary>Removes any osnap point that is out of the visible section clips</summary>
        /// <param name="sections"></param>
        internal void FilterOutSectionClipVisible_All(vdSectionClips sections)
        {
            vdRender render = RenderingObject as vdRender;
            if (render == null || !render.SupportSectionClips || sections == null || sections.Count == 0)
            {
                return;
            }

            // Snap points are held in view coordinates, so each one is moved to world space before
            // the section test.
            Matrix view2World = render.View2Worldmatrix;
            vdArray<OsnapPoint> acceptedItems = new vdArray<OsnapPoint>();
            foreach (OsnapPoint osnap in this)
            {
                gPoint pt = view2World.Transform(osnap.x, osnap.y, osnap.z);
                if (sections.IsSectionVisible(pt))
                {
                    acceptedItems.AddItem(osnap);
                }
            }

            // If every point passed, the list is left as it is instead of being rebuilt.
            if (acceptedItems.Count == this.Count)
            {
                return;
            }

            this.RemoveAll();
            foreach (OsnapPoint pt in acceptedItems)
            {
                base.AddItem(pt);
            }
        }

        /// <summary>Removes any osnap point that is not visible in open gl rendering.</summary>
        internal void FilterOut3dVisible_All()
        {
            vdRender render = RenderingObject as vdRender;
            if (Count == 0 || mDocument == null || mDocument.OsnapModeVisibilty == OsnapMode.NONE || render == null || !render.ActiveRender.IsDepthBufferEnable)
            {
                return;
            }
            double OsnapVisibiltyPrecision = Globals.OsnapVisibiltyPrecision;
            // Starting as true means nothing is unlocked at the end when there is no OpenGL
            // render.
            bool locked = true;
            IvdOpenGLRender openglRender = render.ActiveRender.OpenGLRender;
            if (openglRender != null)
            {
                // The context is locked only if it was not already locked, and only that lock is
                // released after the loop.
                locked = openglRender.IsLockOpenGLContect();
                if (!locked)
                {
                    openglRender.LockOpenGLContect();
                }
            }
            vdArray<OsnapPoint> acceptedItems = new vdArray<OsnapPoint>();
            foreach (OsnapPoint osnap in this)
            {
                // NEA_3D points, and points whose mode is not in the document's
                // OsnapModeVisibilty, are kept without a depth test.
                if (osnap.Mode != OsnapMode.NEA_3D && (mDocument.OsnapModeVisibilty & osnap.Mode) != OsnapMode.NONE)
                {
                    gPoint screenPt = render.View2PixelMatrix.projectTransform(osnap);
                    // Maps projected z from -1..1 to 0..1, so -1 gives 0 and 0 gives 0.5; points
                    // outside that range are dropped.
                    double ZDistance = (1.0 + screenPt.z) * 0.5;
                    if (ZDistance < 0.0 || ZDistance > 1.0)
                        continue;
                    System.Drawing.Point acPt = new System.Drawing.Point((int)screenPt.x, (int)screenPt.y);
                    if (!render.Contains(acPt))
                        continue;
                    var depth = render.GetDepthAtPixel(acPt.X - render.UpperLeft.X, acPt.Y - render.UpperLeft.Y);
                    // A stored depth equal to 1.0 skips the comparison, and the point is kept.
                    if (!Globals.AreEqual(depth, 1.0, Globals.DefaultCompareZEquality))
                    {
                        var dz = ZDistance - depth;
                        // The tolerance grows as depth shrinks, capped at 0.05: with precision
                        // 0.01 and depth 0.5 it is 0.02, so a point at 0.6 (dz 0.1) is dropped.
                        var maxDz = Math.Min(0.05, OsnapVisibiltyPrecision / depth);
                        if (Math.Abs(dz) > maxDz && dz > maxDz)
                            continue;
                    }
                }
                acceptedItems.AddItem(osnap);
            }
            if (openglRender != null && !locked)
            {
                openglRender.UnLockOpenGLContect();
            }
            // Unlike the section filter, this one always rebuilds the list, even when every point
            // was kept.
            this.RemoveAll();
            foreach (OsnapPoint pt in acceptedItems)
            {
                base.AddItem(pt);
            }
        }

        /// <summary>Adds the osnap point unless the document filters it out.</summary>
        /// <param name="value">The osnap point to add.</param>
        /// <returns>False if the point was filtered out, else the result of adding it.</returns>
        public override bool AddItem(OsnapPoint value)
        {
            // A true result from RaiseOnFilterOsnap means the document rejects the point.
            if (mDocument != null && mDocument.RaiseOnFilterOsnap(value))
            {
                return false;
            }

            return base.AddItem(value);
        }
    }
}
