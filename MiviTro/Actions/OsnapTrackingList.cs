/*
 * Keeps a list of object snap points picked up for tracking, and from them builds a tracking point
 * where guide lines meet near the mouse. UpdateActionOsnap drives each pass. It looks for a stored
 * point under the cursor, falling back to the action's current osnap. It then lets
 * FindOsnapInTrackingList replace that with a TRACK point and feeds the result to
 * UpdateOsnapTrackingList, which toggles or records entries. Stored entries carry
 * OsnapTrackingCustomData in CustomData, while generated TRACK points carry OsnapPointTrackData,
 * and IsOsnapTracking tells them apart. DrawOsnap and DrawAllSelectedCross draw the markers, the
 * guides and the tooltip text.
 */
using System;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Actions
{
    internal class OsnapTrackingList : vdArray<OsnapPoint>
    {
        /// <summary>
        /// Per-entry state kept in each stored point's CustomData. trackshow marks the point as
        /// used for tracking; istrackactive marks the cursor as resting on it, so one hover toggles
        /// it only once.
        /// </summary>
        private class OsnapTrackingCustomData
        {
            public bool istrackactive;
            public bool trackshow;
        }
        /// <summary>
        /// Set by UpdateActionOsnap only to points whose CustomData is OsnapPointTrackData.
        /// </summary>
        OsnapPoint mActiveOsnap;

        public OsnapTrackingList()
        {

        }

        public OsnapTrackingList(int capacity)
            : base(capacity)
        {
        }

        /// <summary>
        /// Returns early when the owner is not an IHasDocument or the OsnapTrack ON bit is clear.
        /// Every entry except the given point loses istrackactive, and the cast assumes each entry
        /// holds OsnapTrackingCustomData. A null point only does this deactivation.
        /// </summary>
        public void UpdateOsnapTrackingList(OsnapPoint mOsnapView, BaseAction action)
        {
            IHasDocument doc = action.Owner as IHasDocument;
            if (doc == null) return;
            if ((doc.DocProperties.OsnapTrack & OsnapTrackFlag.ON) == 0) return;

            Int32 cnt = Count;
            for (int i = 0; i < cnt; i++)
                if (this[i] != mOsnapView) ((OsnapTrackingCustomData)this[i].CustomData).istrackactive = false;

            if (mOsnapView == null) return;
            // The list is capped: once it passes 100 entries, the first 50 are dropped.
            if (Count > 100) RemoveRange(0, 50);

            vdRender render = action.Render;
            System.Drawing.Rectangle r = action.GetMousePickRectangle();
            OsnapTrackingCustomData data = null;

            // A point already carrying OsnapTrackingCustomData is projected with the world matrix,
            // and any other point with the view matrix.
            if (mOsnapView.CustomData is OsnapTrackingCustomData) data = mOsnapView.CustomData as OsnapTrackingCustomData;

            if ((mOsnapView.Mode & OsnapMode.TRACKS) != 0)
            {
                System.Drawing.Point p;

                if (data != null)
                    p = render.World2Pixelmatrix.Transform2GDIPoint(mOsnapView);
                else
                    p = render.View2PixelMatrix.Transform2GDIPoint(mOsnapView);

                // Inside the pick rectangle, a known entry flips trackshow once per hover, guarded
                // by istrackactive. A new point gets fresh data, a world copy is added to the
                // list, and the point is shown at once.
                if (r.Contains(p))
                {
                    if (data != null)
                    {
                        if (data.istrackactive) return;
                        data.trackshow = !data.trackshow;
                        data.istrackactive = true;
                    }
                    else
                    {
                        data = new OsnapTrackingCustomData();
                        mOsnapView.CustomData = data;
                        AddItem(mOsnapView.AsWorldOsnap());
                        data.istrackactive = true;
                        data.trackshow = true;
                    }
                }
                else
                {
                    // Outside the pick rectangle, a known entry just becomes inactive. A new point
                    // is still recorded, but with trackshow left false, so it stays hidden until
                    // hovered.
                    if (data != null)
                    {
                        data.istrackactive = false;
                    }
                    else
                    {
                        data = new OsnapTrackingCustomData();
                        mOsnapView.CustomData = data;
                        AddItem(mOsnapView.AsWorldOsnap());
                        data.istrackactive = false;
                    }
                }
            }
        }

        /// <summary>
        /// Snaps the direction from refpoint to curpoint to the nearest multiple of the step past
        /// baseangle, or returns -1. The tolerance atan(16 pixels / dist) keeps a band about 16
        /// pixels wide at any distance. With step π/2, dist 100 px and angle 1.60, the tolerance is
        /// about 0.159 and the remainder is 0.029, so the result is 1.5708. With angle 1.50, the
        /// gap to the next step is 0.071, so the result is also 1.5708. Within about 5 pixels of
        /// refpoint, -1 is returned.
        /// </summary>
        static double FindPolarTrackAngle(gPoint refpoint, gPoint curpoint, double baseangle, double pixSize, double _ActivePolarTrackAngle)
        {
            double angle = Globals.GetAngle(refpoint, curpoint);
            double dist = refpoint.Distance2D(curpoint);
            if (!Globals.AreEqual(dist, 0, pixSize * 5))
            {
                double angleinter = Math.Atan((pixSize * 16) / dist);
                Boolean change = false;

                double c = Globals.FixAngle((angle - baseangle)) % _ActivePolarTrackAngle;
                if (c < angleinter)
                {
                    angle -= c;
                    change = true;
                }
                else if ((_ActivePolarTrackAngle - c) < angleinter)
                {
                    angle += (_ActivePolarTrackAngle - c);
                    change = true;
                }

                if (change) return Globals.FixAngle(angle);
            }


            return -1;
        }

        /// <summary>
        /// One tracking guide. When radius is 0 it is a line through basePtWorld at sangle;
        /// otherwise it is an arc centred at basePtWorld running from sangle to eangle.
        /// </summary>
        internal class OsnapDistance
        {
            public OsnapPoint op;
            public bool isExtension;
            public gPoint basePtWorld;
            public double sangle;
            public double eangle;
            public double radius;
            public bool isArc { get { return radius > 0; } }

            public int arcflag;

            /// <summary>
            /// Intersects two guides after swapping them so that a line always comes first. Lines
            /// are taken as infinite lines, and arcs as full circles, since their angles are not
            /// consulted. When there are two hits, the one nearer curpt wins; with no hit the
            /// result is null. Because of the swap, op1 may be the argument rather than this guide.
            /// </summary>
            public OsnapPointTrackData intercectWith(OsnapDistance dist2, gPoint curpt)
            {
                OsnapDistance dist1 = this;

                bool arc1 = dist1.isArc;
                bool arc2 = dist2.isArc;

                if (!arc2 && arc1)
                {
                    OsnapDistance t;
                    t = dist1; dist1 = dist2; dist2 = t;

                    arc1 = false;
                    arc2 = true;
                }

                if (!arc1 && !arc2)
                {
                    gPoint pt1 = dist1.basePtWorld;
                    gPoint pt2 = pt1.Polar(dist1.sangle, 1);
                    gPoint pt3 = dist2.basePtWorld;
                    gPoint pt4 = pt3.Polar(dist2.sangle, 1);

                    gPoint p = new gPoint();
                    if (Globals.IntersectionLL2D(pt1, pt2, pt3, pt4, p) == 1)
                        return new OsnapPointTrackData() { intersection = p, op1 = dist1, op2 = dist2 };
                }
                else if (arc1 && arc2)
                {
                    gPoint in1 = new gPoint();
                    gPoint in2 = new gPoint();

                    Int32 r = Globals.IntersectionCC2D(dist1.basePtWorld, dist1.radius, dist2.basePtWorld, dist2.radius, in1, in2);

                    gPoint any = null;
                    if (r == 1)
                    {
                        any = in1;
                    }
                    else if (r == 2)
                    {
                        if (curpt.Distance3D(in1) < curpt.Distance3D(in2))
                            any = in1;
                        else
                            any = in2;
                    }

                    if (any != null)
                        return new OsnapPointTrackData() { intersection = any, op1 = dist1, op2 = dist2 };
                }
                else if (!arc1 && arc2)
                {
                    gPoint in1 = new gPoint();
                    gPoint in2 = new gPoint();
                    gPoint pt1 = dist1.basePtWorld;
                    gPoint pt2 = pt1.Polar(dist1.sangle, 1);

                    int r = Globals.IntersectionLC2D(dist1.basePtWorld, pt2, dist2.basePtWorld, dist2.radius, in1, in2);

                    gPoint any = null;
                    if (r == 1)
                    {
                        any = in1;
                    }
                    else if (r == 2)
                    {
                        if (curpt.Distance3D(in1) < curpt.Distance3D(in2))
                            any = in1;
                        else
                            any = in2;
                    }

                    if (any != null)
                        return new OsnapPointTrackData() { intersection = any, op1 = dist1, op2 = dist2 };
                }

                return null;
            }
        }

        /// <summary>
        /// Stored in the CustomData of generated TRACK points. op2 is null when the point comes
        /// from a single guide.
        /// </summary>
        internal class OsnapPointTrackData
        {
            public OsnapDistance op1;
            public OsnapDistance op2;
            public gPoint intersection;
        }

        /// <summary>
        /// Returns the input at once when the list is empty. Otherwise it gathers guides, sorts
        /// them by the cursor's distance, and returns a TRACK point from the closest guide crossing
        /// another near the mouse. When nothing qualifies, it returns the input osnap, swapped for
        /// its stored instance if the list holds an equal one.
        /// </summary>
        public OsnapPoint FindOsnapInTrackingList(OsnapPoint osnap, BaseAction action)
        {
            if (Count == 0) return osnap;

            if (osnap != null)
            {
                // A real snap under the cursor, other than an extension, takes priority over any
                // tracking.
                if (osnap.Mode != OsnapMode.EXTENSION)
                {
                    System.Drawing.Rectangle r = action.GetMousePickRectangle();

                    if (r.Contains(action.Render.View2PixelMatrix.Transform2GDIPoint(osnap)))
                        return osnap;
                }

                for (Int32 i = 0; i < Count; i++)
                {
                    OsnapPoint op = this[i];
                    // Swapping in the stored instance means its OsnapTrackingCustomData is the one
                    // that later code sees.
                    if (osnap.Equals(op))
                    {
                        osnap = op;
                        break;
                    }
                }
            }
            // The step is HALF_PI when there is no document to supply PolarTrackAngle.
            Double angle = Globals.HALF_PI;
            IHasDocument doc = action.Owner as IHasDocument;

            if (doc != null) angle = doc.DocProperties.PolarTrackAngle;

            Double pixSize = action.Render.PixelSize;
            // The pick size in pixels is turned into world units, so the distance tests below
            // compare like with like.
            Double picksize = pixSize * action.Render.GlobalProperties.PickSizeScaled;

            vdArray<OsnapDistance> distances = new vdArray<OsnapDistance>();
            vdArray<Double> dists = new vdArray<double>();

            for (Int32 i = 0; i < Count; i++)
            {
                OsnapPoint op = this[i];
                OsnapTrackingCustomData data = op.CustomData as OsnapTrackingCustomData;

                // Entries that were toggled off add no guide.
                if (!data.trackshow) continue;

                gPoint a1 = new gPoint(op);
                // With baseangle 0, guides snap to multiples of the step measured from the x axis.
                // The distance recorded with each guide is the cursor's distance from that guide
                // line.
                double tangle = FindPolarTrackAngle(a1, action.MouseLocation, 0, pixSize, angle);

                if (tangle >= 0)
                {
                    gPoint tanline = a1.Polar(tangle, 1);
                    double dist = Globals.distPointFromLine(action.MouseLocation, a1, tanline);

                    distances.AddItem(new OsnapDistance() { op = op, basePtWorld = a1, sangle = Globals.FixAngle(tangle, Globals.DefaultAngularEquality, true) });
                    dists.AddItem(dist);
                }
            }

            if (osnap != null)
            {
                if (osnap.Mode == OsnapMode.EXTENSION)
                {
                    // An extension snap on a line adds the segment's own world direction through
                    // the snap point, but only when the cursor is within the pick size of it.
                    ISegment seg = osnap.ObjectSnap as ISegment;

                    if (seg != null)
                    {
                        gPoint a1 = new gPoint(osnap);

                        if (seg is ILineSegment)
                        {
                            ILineSegment line = seg as ILineSegment;

                            gPoint aline1 = osnap.Object2World.Transform(line.StartPoint);
                            gPoint aline2 = osnap.Object2World.Transform(line.EndPoint);

                            double ang1 = aline1.GetAngle(aline2);

                            gPoint tanline = a1.Polar(ang1, 1);
                            double dist = Globals.distPointFromLine(action.MouseLocation, a1, tanline);

                            if (dist < picksize)
                            {
                                distances.AddItem(new OsnapDistance() { op = osnap, basePtWorld = a1, sangle = Globals.FixAngle(ang1, Globals.DefaultAngularEquality, true), isExtension = true });
                                dists.AddItem(dist);
                            }
                        }
                        else
                        {
                            // An arc extension is used only when the object's Z direction is along
                            // world Z, so that the arc lies in the XY plane.
                            if (Globals.AreEqual(osnap.Object2World.Zdir.x, 0, Globals.DefaultVectorEquality) && Globals.AreEqual(osnap.Object2World.Zdir.y, 0, Globals.DefaultVectorEquality))
                            {
                                IArcSegment seg1 = seg as IArcSegment;
                                if (seg1 != null)
                                {
                                    // The arc is taken from its ECS into world coordinates. The
                                    // transformed radius vector gives the world radius, and the
                                    // transformed angle vectors give the world start and end
                                    // angles. dist is the cursor's radial distance from the
                                    // circle.
                                    Matrix _caMatrix = seg1.ECSMatrix.GetInvertion() * osnap.Object2World;

                                    Vector sa = new MiviTro.Geometry.Vector(seg1.StartAngle);
                                    Vector ea = new MiviTro.Geometry.Vector(seg1.EndAngle);
                                    Vector xp = new Vector(seg1.Radius, 0, 0);
                                    _caMatrix.TransformVector(sa, false);
                                    _caMatrix.TransformVector(ea, false);
                                    _caMatrix.TransformVector(xp, false);

                                    gPoint normal0 = _caMatrix.Transform(seg1.Center);
                                    Double r = xp.Length;
                                    Double anglesA = sa.Angle2DDirection();
                                    Double angleeA = ea.Angle2DDirection();

                                    double dist = Math.Abs(normal0.Distance3D(action.MouseLocation) - r);

                                    if (dist < picksize)
                                    {
                                        distances.AddItem(new OsnapDistance() { op = osnap, basePtWorld = normal0, sangle = Globals.FixAngle(anglesA, Globals.DefaultAngularEquality, true), eangle = Globals.FixAngle(angleeA, Globals.DefaultAngularEquality, true), radius = r, isExtension = true });
                                        dists.AddItem(dist);
                                    }
                                }
                            }
                        }
                    }
                }
            }

            // distances and dists were filled in step, so sorting by the keys puts the guide
            // nearest the cursor at index 0.
            distances.SortByKeys(dists.ArrayItems);

            if (distances.Count > 0)
            {
                OsnapDistance dist1 = distances[0];
                bool useExtension = dist1.op.Mode == OsnapMode.EXTENSION;

                for (int i = 1; i < distances.Count; i++)
                {
                    OsnapDistance dist2 = distances[i];

                    // When the closest guide is an extension, other extension guides are skipped.
                    if (useExtension && dist2.op.Mode == OsnapMode.EXTENSION) continue;

                    OsnapPointTrackData data = dist1.intercectWith(dist2, action.MouseLocation);
                    if (data != null)
                    {
                        // Only an intersection within the pick size of the mouse is taken; the
                        // first such one in distance order wins.
                        if (action.MouseLocation.Distance3D(data.intersection) < picksize)
                        {
                            return new OsnapPoint(data.intersection, OsnapMode.TRACK, Matrix.Identity, Matrix.Identity, OsnapPoint.PointCoordSystem.World) { CustomData = data };
                        }
                    }
                }

                if (!useExtension)
                {
                    if (dist1.isArc)
                    {
                        gPoint ip = dist1.basePtWorld;
                        double r = dist1.radius;
                        double s = dist1.sangle;
                        double e = dist1.eangle;

                        gPoint c = action.MouseLocation;

                        double a = ip.GetAngle(c);
                        double value_1 = Globals.FixAngle(e - s);
                        double value_2 = Globals.FixAngle(a - s);

                        if (value_2 > value_1)
                        {
                            int arcflag = 0;

                            double value_3 = value_1 + (Globals.VD_TWOPI - value_1) / 2;

                            if (value_2 < value_3)
                            {
                                s = e;
                                e = a;
                                arcflag = 1;
                            }
                            else
                            {
                                e = s;
                                s = a;
                                arcflag = 2;
                            }

                            gPoint ap = ip.Polar(arcflag == 2 ? s : e, r);
                            OsnapPointTrackData data = new OsnapPointTrackData()
                            {
                                intersection = ap,
                                op1 = new OsnapDistance() { basePtWorld = ip, radius = r, sangle = Globals.FixAngle(s, Globals.DefaultAngularEquality, true), eangle = Globals.FixAngle(e, Globals.DefaultAngularEquality, true), op = dist1.op, isExtension = dist1.isExtension, arcflag = arcflag }
                            };

                            return new OsnapPoint(ap, OsnapMode.TRACK, Matrix.Identity, Matrix.Identity, OsnapPoint.PointCoordSystem.World) { CustomData = data };
                        }
                    }
                    else
                    {
                        // With one line guide, the cursor is projected onto it through a line
                        // perpendicular to the guide, which gives the foot of the perpendicular.
                        gPoint pt1 = distances[0].basePtWorld;
                        gPoint pt2 = pt1.Polar(distances[0].sangle, 1);
                        gPoint pt3 = action.MouseLocation;
                        gPoint pt4 = pt3.Polar(distances[0].sangle + Globals.HALF_PI, 1);

                        // While an ortho point is fixed or polar tracking is on, and a reference
                        // point exists, the guide is instead crossed with the line from OrthoPoint
                        // to ReferencePoint.
                        if (action.IsOrthoPointFixed || action.IsPolarTrackOn)
                        {
                            if (action.ReferencePoint != null)
                            {
                                pt3 = action.OrthoPoint;
                                pt4 = action.ReferencePoint;
                            }
                        }


                        gPoint p = new gPoint();
                        if (Globals.IntersectionLL2D(pt1, pt2, pt3, pt4, p) == 1)
                        {
                            // op2 stays null, which marks this as a single-guide point for
                            // DrawOsnap.
                            OsnapPointTrackData data = new OsnapPointTrackData()
                            {
                                intersection = p,
                                op1 = distances[0]
                            };
                            return new OsnapPoint(p, OsnapMode.TRACK, Matrix.Identity, Matrix.Identity, OsnapPoint.PointCoordSystem.World) { CustomData = data };
                        }
                    }
                }
            }

            return osnap;
        }

        /// <summary>
        /// Returns the first stored entry whose world point falls inside the pick rectangle, in
        /// list order, or null.
        /// </summary>
        public OsnapPoint FindOsnapInTrackingAtLocation(BaseAction action)
        {
            if (Count > 0)
            {
                vdRender render = action.Render;
                System.Drawing.Rectangle r = action.GetMousePickRectangle();

                for (int i = 0; i < Count; i++)
                {
                    System.Drawing.Point p = render.World2Pixelmatrix.Transform2GDIPoint(this[i]);
                    if (r.Contains(p))
                        return this[i];
                }
            }

            return null;
        }


        /// <summary>
        /// Only generated TRACK points carry OsnapPointTrackData; stored entries carry
        /// OsnapTrackingCustomData.
        /// </summary>
        public static Boolean IsOsnapTracking(OsnapPoint osnap)
        {
            if (osnap == null) return false;
            return osnap.CustomData is OsnapPointTrackData;
        }

        /// <summary>
        /// The list is emptied when tracking is turned off. With no osnapPoints on the action,
        /// entries are only deactivated. A stored entry under the cursor takes precedence over the
        /// action's current osnap, and the list update runs on the tracking result.
        /// </summary>
        public void UpdateActionOsnap(BaseAction action)
        {
            mActiveOsnap = null;

            IHasDocument doc = action.Owner as IHasDocument;
            if (doc != null)
            {
                if ((doc.DocProperties.OsnapTrack & OsnapTrackFlag.ON) == 0)
                    RemoveAll();
            }

            if (action.osnapPoints == null)
            {
                UpdateOsnapTrackingList(null, action);
                mActiveOsnap = null;
                return;
            }

            OsnapPoint osnap = FindOsnapInTrackingAtLocation(action);
            if (osnap == null) osnap = action.CurrentOsnap;

            osnap = FindOsnapInTrackingList(osnap, action);

            UpdateOsnapTrackingList(osnap, action);

            if (IsOsnapTracking(osnap))
                mActiveOsnap = osnap;
            else
                mActiveOsnap = null;
        }

        public OsnapPoint ActiveOsnap
        {
            get { return mActiveOsnap; }
            set { mActiveOsnap = null; }
        }

        /// <summary>
        /// Passing false keeps the active osnap while emptying the list.
        /// </summary>
        public void Clear(bool clearActiveOsnap = true)
        {
            RemoveAll();
            if (clearActiveOsnap) mActiveOsnap = null;
        }

        /// <summary>
        /// Returns "" for a null or non-tracking point. Otherwise it draws an X at the
        /// intersection, sized OsnapSizeScaled pixels. The point is transformed by the current
        /// matrix before the view matrix is pushed. It then draws hidden-style guides and builds
        /// the label text. The two pushed pen styles are popped at the end.
        /// </summary>
        public String DrawOsnap(OsnapPoint op, BaseAction action)
        {

            String str = "";
            ActionWrapperRender render = action.Render;

            if (op == null) return str;
            if (!IsOsnapTracking(op)) return str;

            OsnapPointTrackData data = op.CustomData as OsnapPointTrackData;

            render.PushPenstyle(new vdGdiPenStyle(render.GlobalProperties.OsnapColor, 255, false, 50));
            gPoint p1 = render.CurrentMatrix.Transform(data.intersection);

            render.PushToViewMatrix();


            Double halfsize = render.PixelSize * render.GlobalProperties.OsnapSizeScaled / 2;
            render.DrawLine(null, p1 + new gPoint(-halfsize, -halfsize, 0), p1 + new gPoint(halfsize, halfsize, 0));
            render.DrawLine(null, p1 + new gPoint(halfsize, -halfsize, 0), p1 + new gPoint(-halfsize, halfsize, 0));

            render.PopMatrix();

            vdGdiPenStyle style = new vdGdiPenStyle(render.GetVisibleColor(render.GlobalProperties.RubberBandColor), LineType.DPI_Hidden, 1);

            render.PushPenstyle(style);
            if (data != null)
            {
                LUnits unit;
                AUnits angle;
                action.GetUnits(out unit, out angle);

                string ce = GlobalizedDictionary.Dictionary["Extension"] + " ";
                string carc = "< " + GlobalizedDictionary.Dictionary["arc"] + " ";

                if (data.op1 != null)
                {
                    if (data.op1.isArc)
                    {

                        double sa = 0;
                        double ea = Globals.VD_TWOPI;

                        // The arc starts as a full circle, and FixArcOsnapExtension narrows sa and
                        // ea to the extension up to the intersection.
                        BaseAction.FixArcOsnapExtension(data.op1.op, data.intersection, ref sa, ref ea);

                        render.DrawArc(null, data.op1.basePtWorld, sa, ea, data.op1.radius);

                        str = str + ce;

                        // The label shows arc length as radius times sweep; for example, radius 2
                        // and sweep π/2 give 3.1416 at precision 4.
                        str += unit.FormatDecimalPrecision(data.op1.radius * Globals.FixAngle(ea - sa), 4, LUnits.LZeroSuppression.DecimalTrailing) + carc;
                    }
                    else
                    {
                        render.DrawInfinityLine(null, data.op1.basePtWorld, new Vector(data.op1.sangle), false);

                        if (data.op1.isExtension)
                            str = str + ce;
                        else
                            str = str + GlobalizedDictionary.Dictionary.GetEnumValueName(typeof(OsnapMode), data.op1.op.Mode.ToString()) + " ";

                        // A line label gives the mode name or Extension, the distance from the
                        // guide base to the intersection, and the guide angle.
                        str = str + unit.FormatDecimalPrecision(data.op1.basePtWorld.Distance3D(data.intersection), 4, LUnits.LZeroSuppression.DecimalTrailing);
                        str = str + "<" + angle.FormatAngle(data.op1.sangle, angle.Precision, AUnits.AZeroSuppression.Trailing) + " ";
                    }
                }

                if (data.op2 != null)
                {
                    if (data.op2.isArc)
                    {
                        double sa = 0;
                        double ea = Globals.VD_TWOPI;

                        BaseAction.FixArcOsnapExtension(data.op2.op, data.intersection, ref sa, ref ea);

                        render.DrawArc(null, data.op2.basePtWorld, sa, ea, data.op2.radius);

                        str = str + ce;

                        str = str + unit.FormatDecimalPrecision(data.op2.radius * Globals.FixAngle(ea - sa), 4, LUnits.LZeroSuppression.DecimalTrailing) + carc;
                    }
                    else
                    {
                        render.DrawInfinityLine(null, data.op2.basePtWorld, new Vector(data.op2.sangle), false);

                        if (data.op2.isExtension)
                            str = str + ce;
                        else
                            str = str + GlobalizedDictionary.Dictionary.GetEnumValueName(typeof(OsnapMode), data.op2.op.Mode.ToString()) + " ";


                        str = str + unit.FormatDecimalPrecision(data.op2.basePtWorld.Distance3D(data.intersection), 4, LUnits.LZeroSuppression.DecimalTrailing);
                        str = str + "<" + angle.FormatAngle(data.op2.sangle, angle.Precision, AUnits.AZeroSuppression.Trailing) + " ";
                    }
                }
            }
            render.PopPenstyle();
            render.PopPenstyle();

            return str.Trim();
        }

        /// <summary>
        /// Draws a plus marker at each shown entry, OsnapSizeScaled pixels across. Like the other
        /// loops, it assumes each entry holds OsnapTrackingCustomData.
        /// </summary>
        public void DrawAllSelectedCross(MiviTro.Render.vdRender render)
        {
            if (Count == 0) return;
            render.PushPenstyle(new vdGdiPenStyle(render.GlobalProperties.OsnapColor, 255, false, 50));

            double halfsize = render.PixelSize * render.GlobalProperties.OsnapSizeScaled / 2;
            for (int i = 0; i < Count; i++)
            {
                OsnapPoint op = this[i];
                if ((op.CustomData as OsnapTrackingCustomData).trackshow)
                {
                    render.DrawLine(null, (gPoint)op + new gPoint(-halfsize, 0, 0), (gPoint)op + new gPoint(halfsize, 0, 0));
                    render.DrawLine(null, (gPoint)op + new gPoint(0, -halfsize, 0), (gPoint)op + new gPoint(0, halfsize, 0));
                }


            }
            render.PopPenstyle();

        }
    }
}
