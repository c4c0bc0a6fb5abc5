namespace MiviTro.Professional.vdFigures
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Drawing;
    using System.Drawing.Design;
    using System.Runtime.InteropServices;
    using MiviTro.Geometry;
    using MiviTro.Professional.Exceptions;
    using MiviTro.Professional.PropertyList;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.Constants;
    using MiviTro.Render;
    using MiviTro.Serialize;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Professional.vdObjects;

    /// <include file='vdCurve.xml' path='vdCurve/class/*'/> 
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdCurve))]
    [Guid("7A8D648D-EFE4-4D81-8C95-6E354E5FC78E")]
    public abstract class vdCurve : vdFigure, ISupportSmoothAngle, IvdCurve, IvdToMesh
    {
        protected gPoints mSamplePoints;

        private Vector mExtrusionVector;
        private double mSmoothAngle = -1;

        internal double mThickness;

        /// <summary>
        /// Creates an abstract instance of the <see cref="vdCurve">vdCurve</see> class.
        /// </summary>
        public vdCurve()
            : base()
        {
        }


        /// <summary>
        /// The Method must be called when the current instance is no longer needed.
        /// <para> Overrides <see cref="vdBaseObject.Dispose">vdBaseObject.Dispose()</see>. </para>
        /// </summary>
        /// <param name="void"></param>
        /// <returns>Returns void.</returns>
        public override void Dispose()
        {
            base.Dispose();

            // The extrusion vector is kept when the curve still has an owner, so an owned curve
            // disposed this way still has its extrusion data.
            if (Owner != null)
            {
                return;
            }

            mExtrusionVector = null;
        }

        /// <summary>
        /// Gets or sets the object smooth angle.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("SmoothAngle")]
        [GlobalizedDescription("Controls the lighting smoothness of the object's neighboring faces.")]
        [ScriptSerialize(-1)]
        public double SmoothAngle
        {
            get
            {
                // Stored values above 90 read back as 90; the default of -1 passes through
                // unchanged and marks the angle as unset.
                return Math.Min(90, mSmoothAngle);
            }
            set
            {
                // Comparing against the clamped getter means assigning any value above 90 while
                // the stored value is already 90 or more is ignored.
                if (SmoothAngle.Equals(value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("SmoothAngle", value))
                {
                    return;
                }
                AddHistory("SmoothAngle", value);

                mSmoothAngle = value;
                RaiseOnAfterModify("SmoothAngle");
            }
        }

        /// <summary>
        /// Gets or sets the thickness of the object in Drawing Units.
        /// </summary>
        [Editor(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("Thickness")]
        [GlobalizedDescription("Get/Set the object's thickness in Drawing Units.")]
        [ScriptSerialize(0.0)]
        public double Thickness
        {
            get
            {
                // Inside a polyhatch the hatch thickness wins, so setting Thickness on such a
                // curve stores mThickness but does not change what the getter returns.
                vdPolyhatch _oi = this.PolyHatchOwner;
                if (_oi != null)
                {
                    return _oi.Thickness;
                }
                return mThickness;
            }
            set
            {
                if (Globals.AreEqualLength(Thickness, value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("Thickness", value))
                {
                    return;
                }
                AddHistory("Thickness", value);

                mThickness = value;
                RaiseOnAfterModify("Thickness");
            }
        }


        /// <summary>
        /// Gets or sets the 3D vector extrusion that the object extends over.
        /// </summary>
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("ExtrusionVector")]
        [GlobalizedDescription("Get/Set the 3D vector extrusion direction for the object.")]
        [ScriptSerialize()]
        public Vector ExtrusionVector
        {
            get
            {
                if (this.PolyHatchOwner != null)
                {
                    // A new vector is returned each time inside a polyhatch, so CopyFrom in the
                    // setter changes only that temporary and the curve's own extrusion stays
                    // untouched.
                    return new MiviTro.Geometry.Vector(0, 0, 1);
                }

                // The extrusion vector is created lazily, so mExtrusionVector may be null until
                // first read; Serialize reads the property before the field for this reason.
                if (mExtrusionVector == null)
                {
                    mExtrusionVector = new Vector();
                }
                return mExtrusionVector;
            }
            set
            {
                if (ExtrusionVector.Equals(value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("ExtrusionVector", value))
                {
                    return;
                }
                AddHistory("ExtrusionVector", value);
                // The value is copied into the existing vector rather than stored, so later
                // changes by the caller to the passed vector do not affect this curve.
                ExtrusionVector.CopyFrom(value);
                RaiseOnAfterModify("ExtrusionVector");
            }
        }

        /// <summary>
        /// Walks exactly three owner levels (curves collection, then poly-curves, then polyhatch);
        /// any other ownership chain yields null, so the curve keeps its own thickness and
        /// extrusion.
        /// </summary>
        internal vdPolyhatch PolyHatchOwner
        {
            get
            {
                vdBaseObject _o = this.Owner;
                if (_o == null || !(_o is vdCurves))
                {
                    return null;
                }
                _o = _o.Owner;
                if (_o == null || !(_o is vdPolyCurves))
                {
                    return null;
                }
                _o = _o.Owner;
                if (_o == null || !(_o is vdPolyhatch))
                {
                    return null;
                }
                return _o as vdPolyhatch;
            }
        }
        /// <summary>
        /// Assigns Document's default values for the object properties.
        /// <para>Overrides <see cref="vdFigure.InternalsetDocumentDefaults">vdFigure.InternalsetDocumentDefaults()</see>.</para>
        /// </summary>
        /// <returns>Returns true on success or false if the object is not associated with a Document or no Document default values were set.</returns>
        internal override bool InternalsetDocumentDefaults()
        {
            if (!base.InternalsetDocumentDefaults())
            {
                return false;
            }


            // Goes through the Thickness setter, so the change raises modify events and is
            // recorded in history like a user edit.
            Thickness = Document.ActiveThickness;

            return true;
        }

        /// <summary>
        /// Divides this instance of <see cref="vdCurve">vdCurve</see> class to NumSegments number of segments.
        /// </summary>
        /// <param name="NumSegments">[in] Defines the number of the segments that each curve is divided into.</param>
        /// <returns>
        /// Returns gPoints = {pt1,pt2...}, of the segment's division points (Part points). 
        /// If NumSegments = 0 return null.
        /// </returns>
        public gPoints Divide(int NumSegments)
        {
            // Only zero is rejected; a negative count is treated as its absolute value, so
            // Divide(-4) equals Divide(4).
            if (NumSegments == 0)
            {
                return null;
            }

            // Divide uses geomMeasure, which includes the start point and the end point when it
            // falls on a step; a 10-unit curve divided by 4 gives points at 0, 2.5, 5, 7.5 and 10.
            return geomMeasure(Math.Abs(Length()) / Math.Abs(NumSegments));
        }

        /// <summary>
        /// Measure this instance of the current <see cref="vdCurve">vdCurve</see> object with a user defined length.<br></br>
        /// Use this method to measure a curve by a user input length.
        /// </summary>
        /// <param name="length">[in] Defines the length of the curve's segments.</param>
        /// <returns>Returns gPoints = {pt1,pt2...}, a series of points at the user defined length, 
        /// along the curve including starting and endpoints. If length is greater than the total curve 
        /// length returns null.
        /// <p> The returning array is symmetrical but will not include the starting and the endpoints 
        /// if are not exactly at their respective part points.</p></returns>
        public gPoints Measure(double length)
        {
            double dbLength = Math.Abs(length);
            if (Globals.AreEqual(dbLength, 0, Globals.DefaultLinearEquality))
            {
                return null;
            }
            double dbLen = Math.Abs(Length());
            if (Globals.AreEqual(dbLen, 0, Globals.DefaultLinearEquality))
            {
                return null;
            }
            if (dbLength > dbLen)
            {
                return null;
            }
            // The small tolerance added before Floor keeps an exact fit from losing one segment to
            // rounding; 10 / 2.5 that evaluates to 3.9999999 still counts as 4 segments.
            double times = dbLen / dbLength;
            times = Math.Floor(times + Globals.DefaultLinearEquality);
            // The leftover length is split evenly between both ends so the points are centred:
            // length 10 with step 3 gives 3 segments, offset 0.5, points at 0.5, 3.5, 6.5, 9.5.
            double firstoffset = (dbLen - times * dbLength) / 2.0;
            bool zerofirstoffset = Globals.AreEqual(firstoffset, 0, Globals.DefaultLinearEquality);
            if (zerofirstoffset)
            {
                firstoffset = 0;
            }
            gPoints outgPoints = new gPoints();
            // Start and end points are added only when the centred points do not already begin at
            // the start, so an exact fit has no duplicated start point.
            if (!zerofirstoffset)
            {
                outgPoints.Add(getStartPoint());
            }
            // With zero offset the tolerance test lets the last step land on the end point: length 9
            // with step 3 gives 0, 3, 6, 9.
            for (double i = firstoffset; i < dbLen || (zerofirstoffset && Globals.AreEqualLength(i, dbLen)); i += dbLength)
            {
                outgPoints.Add(getPointAtDist(i));
            }
            if (!zerofirstoffset)
            {
                outgPoints.Add(getEndPoint());
            }
            return outgPoints;
        }

        /// <summary>
        /// Measure this instance of the current <see cref="vdCurve">vdCurve</see> object with a user defined length.<br></br>
        /// Use this method to measure a curve by a user input length.
        /// </summary>
        /// <param name="length">[in] Defines the length of the curve's segments.</param>
        /// <returns>Returns gPoints = {pt1,pt2...}, a series of points at the user defined length, 
        /// along the curve including the starting point. If length is greater than the total curve 
        /// length returns null.</returns>
        public gPoints geomMeasure(double length)
        {
            double dbLength = Math.Abs(length);
            if (Globals.AreEqual(dbLength, 0, Globals.DefaultLinearEquality))
            {
                return null;
            }
            double dbLen = Math.Abs(Length());
            if (Globals.AreEqual(dbLen, 0, Globals.DefaultLinearEquality))
            {
                return null;
            }
            // A step longer than the curve returns null rather than a single start point.
            if (dbLength > dbLen)
            {
                return null;
            }
            gPoints outgPoints = new gPoints();
            // The tolerance test lets the final step land on the end point despite accumulated
            // floating error, so an exact multiple of the step includes the end.
            for (double i = 0; i < dbLen || Globals.AreEqualLength(i, dbLen); i += dbLength)
            {
                outgPoints.Add(getPointAtDist(i));
            }
            return outgPoints;
        }

        /// <summary>
        /// Virtual method to test point side for offset purposes.
        /// </summary>
        /// <param name="pt">Input point to test.</param>
        /// <returns>Returns 1 if the polypine is counter clockwise to the input point, -1 otherwiese. 
        /// If the polyline is closed returns the point's relative position to the polyline:
        /// <p>1 = outside the polyline</p>
        /// <p>-1 = inside the polyline</p>
        /// <p>0 = along the polyline</p></returns>
        public virtual double TestOffsetSide(gPoint pt)
        {
            return 0;
        }

        /// <summary>
        /// Virtual method to extend a curve to an input point.
        /// </summary>
        /// <param name="entities">[in] A selection of the objects to extend this curve.
        /// <p>The method projects the curve using the <see cref="vdDocument.ProjectionTrimExtendMode">vdDocument.ProjectionTrimExtendMode</see>.</p>
        /// </param>
        /// <param name="pt">[in] Defines the point to extend.
        /// <p>If the method cannot extend to the defined point will try to extend to the closest point.</p></param>
        /// <returns>Returns true on success.</returns>
        public virtual bool Extend(vdSelection entities, gPoint pt)
        {
            return Extend(entities, pt, false);
        }

        /// <summary>
        /// Virtual method to extend a curve to an input point.
        /// </summary>
        /// <param name="entities">[in] A selection of the object to extend this curve.
        /// <p>The method projects the curve using the <see cref="vdDocument.ProjectionTrimExtendMode">vdDocument.ProjectionTrimExtendMode</see>.</p>
        /// </param>
        /// <param name="pt">[in] Defines the point to extend.
        /// <p>If the method cannot extend to the defined point will try to extend to the closest point.</p></param>
        /// <param name="ExtendBoundary">[in] set true to extend the selected objects too </param>
        /// <returns>Returns true on success.</returns>
        public virtual bool Extend(vdSelection entities, gPoint pt, bool ExtendBoundary)
        {
            // Only lines, arcs and polylines can be extended; other curve types return false
            // without change.
            if (!(this is vdLine || this is vdArc || this is vdPolyline))
            {
                return false;
            }
            if (this is vdPolyline)
            {
                // A closed polyline has no free end to extend, whether closed by flag or by
                // coinciding first and last vertices.
                if (((vdPolyline)this).Flag == VdConstPlineFlag.PlFlagCLOSE || ((vdPolyline)this).VertexList.IsClosed())
                {
                    return false;
                }
            }

            gPoint cpoint = getClosestPointTo(pt);
            if (cpoint == null)
            {
                return false;
            }
            bool success = false;
            double curpar = getParamAtPoint(cpoint);
            // The parameter of the mid-length point decides which end is extended: a pick nearer
            // the start in parameter extends the start, otherwise the end.
            gPoint midpoint = getPointAtDist(Length() / 2.0);
            double midpar = getParamAtPoint(midpoint);
            double startPar = getStartParam();

            vdPolyline PolyThis = this as vdPolyline;

            vdCurve ThisSegment = null;
            // For a polyline only the first or last segment is intersected, so boundaries crossing
            // inner segments do not become extension targets.
            if (PolyThis != null && PolyThis.VertexList.Count > 1)
            {
                if (curpar < midpar)
                {
                    ThisSegment = PolyThis.GetFigureAtSegmentIndex(0);
                }
                else
                {
                    ThisSegment = PolyThis.GetFigureAtSegmentIndex(PolyThis.VertexList.Count - 2);
                }
            }

            gPoints Pts = new gPoints();
            foreach (vdFigure ent in entities)
            {
                if (ent != this)
                {
                    gPoints pts = new gPoints();
                    bool bint = false;
                    VdConstInters opt = VdConstInters.VdIntExtendThis;
                    if (ExtendBoundary)
                    {
                        opt = VdConstInters.VdIntExtendBoth;
                    }

                    vdCurve cent = null;
                    vdCurve virCurve = null;
                    // Text and multiline text take part as a closed rectangle around the text box
                    // widened by the background mask offset, placed by the text's ECS.
                    if(ent is vdText||ent is vdMText)
                    {
                        Box bx = new Box();
                        if (ent is vdText)
                        {
                            bx = new Box(((vdText)ent).TextBox);
                            bx.AddWidth(((vdText)ent).BackGroundMaskOffset);
                        }
                        else if (ent is vdMText)
                        {
                            bx = new Box(((vdMText)ent).TextBox);
                            bx.AddWidth(((vdMText)ent).BackGroundMaskOffset);
                        }
                        gPoints obPoints = bx.TogPoints();
                        if (obPoints != null && obPoints.Count > 0)
                        {
                            vdPolyline therect = new vdPolyline(this.Document);
                            therect.Flag = VdConstPlineFlag.PlFlagCLOSE;
                            therect.VertexList.AddRange(obPoints);
                            therect.Transformby(ent.ECSMatrix);
                            virCurve = therect;
                        }
                    }
                    if (Document != null && Document.ProjectionTrimExtend == vdDocument.ProjectionTrimExtendEnum.View)
                    {
                        if (virCurve != null)
                        {
                            cent = virCurve.Clone(Document) as vdCurve;
                        }
                        else
                        {
                            cent = ent.Clone(Document) as vdCurve;
                        }

                        // One boundary that cannot be cloned as a curve aborts the whole extend,
                        // not just that boundary.
                        if (cent == null)
                        {
                            return false;
                        }
                        // In view and UCS modes both curves are sampled at 250 points and
                        // intersected as 2D projections, so results are approximate to that
                        // sampling and are mapped back to world afterwards.
                        gPoints pts1 = GetSamplePoints(250, 0.0);
                        ECSMatrix.Transform(pts1);
                        Document.World2ViewMatrix.Transform(pts1);
                        gPoints pts2 = cent.GetSamplePoints(250, 0.0);
                        cent.ECSMatrix.Transform(pts2);
                        Document.World2ViewMatrix.Transform(pts2);
                        if (ThisSegment != null)
                        {
                            gPoints ThisPoints = ThisSegment.GetSamplePoints(250, 0.0);
                            ThisSegment.ECSMatrix.Transform(ThisPoints);
                            Document.World2ViewMatrix.Transform(ThisPoints);

                            // Intersection option 3 lets both point lists extend, used when
                            // boundaries may also extend and for infinite lines; option 1 extends
                            // only this curve.
                            int IntOption = 1;
                            if (ExtendBoundary)
                            {
                                IntOption = 3;
                            }
                            if (cent is vdInfinityLine)
                            {
                                IntOption = 3;
                            }
                            bint = ThisPoints.IntersectWith(pts2, ref pts, IntOption);
                        }
                        else
                        {
                            int IntOption = 1;
                            if (ExtendBoundary)
                            {
                                IntOption = 3;
                            }
                            if (cent is vdInfinityLine)
                            {
                                IntOption = 3;
                            }
                            bint = pts1.IntersectWith(pts2, ref pts, IntOption);
                        }
                        if (bint)
                        {
                            Document.View2WorldMatrix.Transform(pts);
                            foreach (gPoint pt1 in pts)
                            {
                                // Intersections already lying on the curve are skipped, so only
                                // points beyond the current geometry are candidates.
                                if (!PointOnCurve(pt1, false))
                                {
                                    Pts.Add(pt1);
                                }
                            }
                        }
                    }
                    else if (Document != null && Document.ProjectionTrimExtend == vdDocument.ProjectionTrimExtendEnum.UCS)
                    {

                        if (virCurve != null)
                        {
                            cent = virCurve.Clone(Document) as vdCurve;
                        }
                        else
                        {
                            cent = ent.Clone(Document) as vdCurve;
                        }

                        if (cent == null)
                        {
                            return false;
                        }
                        gPoints pts1 = GetSamplePoints(250, 0.0);
                        ECSMatrix.Transform(pts1);
                        Document.World2UserMatrix.Transform(pts1);
                        gPoints pts2 = cent.GetSamplePoints(250, 0.0);
                        cent.ECSMatrix.Transform(pts2);
                        Document.World2UserMatrix.Transform(pts2);
                        if (ThisSegment != null)
                        {
                            gPoints ThisPoints = ThisSegment.GetSamplePoints(250, 0.0);
                            ThisSegment.ECSMatrix.Transform(ThisPoints);
                            Document.World2UserMatrix.Transform(ThisPoints);

                            int IntOption = 1;
                            if (ExtendBoundary)
                            {
                                IntOption = 3;
                            }
                            if (cent is vdInfinityLine)
                            {
                                IntOption = 3;
                            }
                            bint = ThisPoints.IntersectWith(pts2, ref pts, IntOption);
                        }
                        else
                        {
                            int IntOption = 1;
                            if (ExtendBoundary)
                            {
                                IntOption = 3;
                            }
                            if (cent is vdInfinityLine)
                            {
                                IntOption = 3;
                            }
                            bint = pts1.IntersectWith(pts2, ref pts, IntOption);
                        }
                        if (bint)
                        {
                            Document.User2WorldMatrix.Transform(pts);
                            foreach (gPoint pt1 in pts)
                            {
                                if (!PointOnCurve(pt1, false))
                                {
                                    Pts.Add(pt1);
                                }
                            }
                        }
                    }
                    else
                    {
                        if (virCurve != null)
                        {
                            bint = IntersectWith(virCurve, opt, pts);
                        }
                        else if (ThisSegment != null)
                        {
                            bint = ThisSegment.IntersectWith(ent, opt, pts);
                        }
                        else
                        {
                            bint = IntersectWith(ent, opt, pts);
                        }
                        if (bint)
                        {
                            foreach (gPoint pt1 in pts)
                            {
                                if (!PointOnCurve(pt1, false))
                                {
                                    Pts.Add(pt1);
                                }
                            }
                        }
                    }
                }
            }
            if (Pts.Count != 0)
            {
                #region extend
                gPoint tpoint;
                bool start;
                if (Math.Abs(midpar - startPar) > Math.Abs(curpar - startPar))
                {
                    tpoint = getStartPoint();
                    start = true;
                }
                else
                {
                    tpoint = getEndPoint();
                    start = false;
                }
                bool PolyTest = false;
                // A polyline whose end segment carries a bulge is treated as an arc there, so
                // every candidate point is accepted and the arc is reshaped instead of moving a
                // vertex.
                if (this is vdPolyline && ((vdPolyline)this).VertexList[0].Bulge != 0 && start)
                {
                    PolyTest = true;
                }
                else if (this is vdPolyline && ((vdPolyline)this).VertexList[((vdPolyline)this).VertexList.Count - 2].Bulge != 0 && !start)
                {
                    PolyTest = true;
                }
                Vector Extv = null;
                if (this is vdLine)
                {
                    Extv = Vector.CreateExtrusion(midpoint, tpoint);
                }
                else if (this is vdPolyline)
                {
                    gPoint point;
                    if (start)
                    {
                        point = ((vdPolyline)this).VertexList[1].VertexPoint;
                    }
                    else
                    {
                        point = ((vdPolyline)this).VertexList[((vdPolyline)this).VertexList.Count - 2].VertexPoint;
                    }
                    Extv = Vector.CreateExtrusion(point, tpoint);
                }
                double maxd = -1;
                gPoint chpoint = null;
                foreach (gPoint cpt in Pts)
                {
                    Vector vpt = Vector.CreateExtrusion(tpoint, cpt);
                    bool condition;
                    if ((this is vdArc) || PolyTest)
                    {
                        condition = true;
                    }
                    else
                    {
                        // For straight ends only candidates in the direction continuing outward
                        // from that end are accepted, which rules out points behind the end.
                        condition = Extv.AreEqual(vpt, Globals.DefaultPointEquality);
                    }
                    if (condition)
                    {
                        double dt = tpoint.Distance3D(cpt);
                        // Among valid candidates the one nearest the chosen end wins, so extension
                        // stops at the first boundary reached.
                        if (maxd < 0 || dt < maxd)
                        {
                            maxd = dt;
                            chpoint = cpt;
                        }
                    }
                }
                if (chpoint != null)
                {
                   
                    // Edits happen on an unowned clone in ECS-free coordinates, then are copied
                    // back through MatchProperties inside one undo group so the extend undoes as
                    // one step.
                    vdCurve cpxf = (vdCurve)this.Clone(null);
                 
                    Matrix mat = ECSMatrix.GetInvertion();
                    cpxf.Transformby(mat);
                    chpoint = mat.Transform(chpoint);
                    if (start)
                    {
                        if (PolyTest)
                        {
                            vdPolyline mypl = (vdPolyline)cpxf;
                            vdArc arc = (vdArc)mypl.GetFigureAtSegmentIndex(0);
                            // The arc segment's start or end angle is moved depending on which of
                            // its ends matches the polyline's end vertex, since segment direction
                            // may differ from the polyline direction.
                            if (mypl.VertexList[0].VertexPoint.AreEqual(arc.getStartPoint(), Globals.DefaultPointEquality))
                            {
                                arc.StartAngle = Globals.GetAngle(arc.Center, chpoint);
                            }
                            else
                            {
                                arc.EndAngle = Globals.GetAngle(arc.Center, chpoint);
                            }
                            // The old end vertex is removed and the reshaped arc rejoined,
                            // rebuilding the bulged end segment.
                            mypl.VertexList.RemoveAt(0);
                            mypl.JoinEntity(arc, Globals.DefaultPointEquality);
                        }
                        else if (cpxf is vdLine)
                        {
                            ((vdLine)cpxf).StartPoint = chpoint;
                        }
                        else if (cpxf is vdPolyline)
                        {
                            // The vertex list is copied, edited and reassigned, so the property
                            // setter runs instead of editing the clone's list in place.
                            Vertexes verts = new Vertexes(((vdPolyline)cpxf).VertexList);
                            verts[0] = new Vertex(chpoint);
                            ((vdPolyline)cpxf).VertexList = verts;
                        }
                        else if (cpxf is vdArc)
                        {
                            ((vdArc)cpxf).StartAngle = Globals.GetAngle(((vdArc)cpxf).Center, chpoint);
                        }

                    }
                    else
                    {
                        if (PolyTest)
                        {
                            vdPolyline mypl = (vdPolyline)cpxf;
                            vdArc arc = (vdArc)mypl.GetFigureAtSegmentIndex(mypl.VertexList.Count - 2);
                            if (mypl.VertexList[mypl.VertexList.Count-1].VertexPoint.AreEqual(arc.getEndPoint(), Globals.DefaultPointEquality))
                            {
                                arc.EndAngle = Globals.GetAngle(arc.Center, chpoint);
                            }
                            else
                            {
                                arc.StartAngle = Globals.GetAngle(arc.Center, chpoint);
                            }
                        
                            mypl.VertexList.RemoveAt(mypl.VertexList.Count-1);
                            mypl.JoinEntity(arc, Globals.DefaultPointEquality);
                        }
                        else if (cpxf is vdLine)
                        {
                            ((vdLine)cpxf).EndPoint = chpoint;
                        }
                        else if (cpxf is vdPolyline)
                        {
                            Vertexes verts = new Vertexes(((vdPolyline)cpxf).VertexList);
                            verts[verts.Count - 1] = new Vertex(chpoint);
                            ((vdPolyline)cpxf).VertexList = verts;
                        }
                        else if (cpxf is vdArc)
                        {
                            ((vdArc)cpxf).EndAngle = Globals.GetAngle(((vdArc)cpxf).Center, chpoint);
                        }
                        

                    }
                    cpxf.Transformby(ECSMatrix);
                    if (Document != null)
                    {
                        Document.UndoHistory.StoreUndoGroup(true);
                    }
                    MatchProperties(cpxf, Document);
                    if (Document != null)
                    {
                        Document.UndoHistory.StoreUndoGroup(false);
                    }
                    this.Update();
                    success = true;

                }
                else
                {
                    success = false;
                }
                #endregion
            }
            else
            {
                success = false;
            }


            return success;
        }

        /// <summary>
        /// Virtual method to trim a curve to an input poin and the defined selection.
        /// <para>If not trimmed the newEntity is null.</para>
        /// </summary>
        /// <param name="entities">[in] A selection of the objects to trim this curve.
        /// <p>The method projects the curve using the <see cref="vdDocument.ProjectionTrimExtendMode">vdDocument.ProjectionTrimExtendMode</see>.</p>
        /// <p>There must be at least 2 intersections with the selected objects to trim the curve successfuly.</p></param>
        /// <param name="pt">[in] Defines the point at which the curve will be trimmed.
        /// <p>If the method cannot trim at the defined point will try to trim to the closest point.</p></param>
        /// <param name="newEntity">Returns the trimmed part of the curve if trimmed.</param>
        /// <returns>Returns true on success.</returns>
        public virtual bool Trim(vdSelection entities, gPoint pt, out vdCurve newEntity)
        {
            return Trim(entities, pt, out newEntity, false);
        }

        /// <summary>
        /// Virtual method to trim a curve to an input poin and the defined selection.
        /// <para>If not trimmed the newEntity is null.</para>
        /// </summary>
        /// <param name="entities">[in] A selection of the objects to trim this curve.
        /// <p>The method projects the curve using the <see cref="vdDocument.ProjectionTrimExtendMode">vdDocument.ProjectionTrimExtendMode</see>.</p>
        /// <p>There must be at least 2 intersections with the selected objects to trim the curve successfuly.</p></param>
        /// <param name="pt">[in] Defines the point at which the curve will be trimmed.
        /// <p>If the method cannot trim at the defined point will try to trim to the closest point.</p></param>
        /// <param name="newEntity">Returns the trimmed part of the curve if trimmed.</param>
        /// <param name="ExtendBoundary">[in] set true to trim the selected objects too</param>
        /// <returns>Returns true on success.</returns>
        public virtual bool Trim(vdSelection entities, gPoint pt, out vdCurve newEntity, bool ExtendBoundary)
        {

            List<double> parr = new List<double>();
            newEntity = null;

            #region find intersections
            foreach (vdFigure ent in entities)
            {
                // A polyline is also tested against itself, so self-crossings can serve as trim
                // cutting points.
                if (ent != this || ent as vdPolyline != null)
                {
                    gPoints pts = new gPoints();
                    VdConstInters opt = VdConstInters.VdIntOnBothOperands;
                    {
                        bool bint;
                        vdCurve cent =null;
                        vdCurve virCurve = null;
                        if (ent is vdText||ent is vdMText)
                        {
                            Box bx=new Box();
                            if (ent is vdText)
                            {
                                bx = new Box(((vdText)ent).TextBox);
                                bx.AddWidth(((vdText)ent).BackGroundMaskOffset);
                            }
                            else if (ent is vdMText)
                            {
                                bx = new Box(((vdMText)ent).TextBox);
                                bx.AddWidth(((vdMText)ent).BackGroundMaskOffset);
                            }
                            gPoints obPoints = bx.TogPoints();
                            if (obPoints != null && obPoints.Count > 0)
                            {
                                vdPolyline therect = new vdPolyline(this.Document);
                                therect.Flag = VdConstPlineFlag.PlFlagCLOSE;
                                therect.VertexList.AddRange(obPoints);
                                therect.Transformby(ent.ECSMatrix);
                                virCurve = therect;
                            }
                        }
                        if (Document != null && Document.ProjectionTrimExtend == vdDocument.ProjectionTrimExtendEnum.View)
                        {
                            if (virCurve != null)
                            {
                                cent = virCurve.Clone(Document) as vdCurve;
                            }
                            else
                            {
                                cent = ent.Clone(Document) as vdCurve;
                            }
                            if (cent == null)
                            {
                                return false;
                            }
                            gPoints pts1 = GetSamplePoints(250, 0.0);
                            ECSMatrix.Transform(pts1);
                            Document.World2ViewMatrix.Transform(pts1);
                            gPoints pts2 = cent.GetSamplePoints(250, 0.0);
                            cent.ECSMatrix.Transform(pts2);
                            Document.World2ViewMatrix.Transform(pts2);
                            int Intoption = 0;
                            if (ExtendBoundary)
                            {
                                Intoption = 2;
                            }
                            bint = pts1.IntersectWith(pts2, ref pts, Intoption);
                            if (bint)
                            {
                                Document.View2WorldMatrix.Transform(pts);
                                foreach (gPoint pt2 in pts)
                                {
                                    // Projected intersections are snapped back onto this curve
                                    // before their parameter is taken, since view or UCS mapping
                                    // leaves them slightly off it.
                                    pt2.CopyFrom(getClosestPointTo(pt2));
                                    double parr1 = getParamAtPoint(pt2);
                                    parr.Add(parr1);
                                }
                            }

                        }
                        else if (Document != null && Document.ProjectionTrimExtend == vdDocument.ProjectionTrimExtendEnum.UCS)
                        {
                            if (virCurve != null)
                            {
                                cent = virCurve.Clone(Document) as vdCurve;
                            }
                            else
                            {
                                cent = ent.Clone(Document) as vdCurve;
                            }
                            if (cent == null)
                            {
                                return false;
                            }
                            gPoints pts1 = GetSamplePoints(250, 0.0);
                            ECSMatrix.Transform(pts1);
                            Document.World2UserMatrix.Transform(pts1);
                            gPoints pts2 = cent.GetSamplePoints(250, 0.0);
                            cent.ECSMatrix.Transform(pts2);
                            Document.World2UserMatrix.Transform(pts2);
                            int Intoption = 0;
                            if (ExtendBoundary)
                            {
                                Intoption = 2;
                            }
                            bint = pts1.IntersectWith(pts2, ref pts, Intoption);
                            if (bint)
                            {
                                Document.User2WorldMatrix.Transform(pts);
                                foreach (gPoint pt2 in pts)
                                {
                                    pt2.CopyFrom(getClosestPointTo(pt2));
                                    double parr1 = getParamAtPoint(pt2);
                                    parr.Add(parr1);
                                }

                            }
                        }
                        else
                        {
                            if (ExtendBoundary)
                            {
                                opt = VdConstInters.VdIntExtendArg;
                            }

                            if (virCurve != null)
                            {
                                bint = IntersectWith(virCurve, opt, pts);
                            }
                            else
                            {
                                bint = IntersectWith(ent, opt, pts);
                            }
                            if (bint)
                            {
                                foreach (gPoint ipt in pts)
                                {
                                    double pt2 = getParamAtPoint(ipt);
                                    parr.Add(pt2);
                                }
                            }
                        }
                    }
                }
            }
            #endregion

            // Without any cutting intersection there is nothing to trim and the curve is left
            // unchanged.
            if (parr.Count == 0)
            {
                return false;
            }

            gPoint cpoint = getClosestPointTo(pt);
            if (cpoint == null)
            {
                return false;
            }
            bool success = false;
            double curpar = getParamAtPoint(cpoint);
            // The picked parameter and both end parameters join the cuts and are sorted, so the
            // neighbours of the picked parameter bound the piece to remove.
            parr.Add(curpar);
            parr.Add(getStartParam());
            parr.Add(getEndParam());
            parr.Sort();
            int imax = parr.IndexOf(curpar);
            // A pick at or before the start parameter is moved to index 1 so that a lower
            // neighbour always exists.
            if (imax == 0)
            {
                imax = 1;
            }

            vdFigure newentity = null;
            if (this is vdPolyline && GetSamplePoints(0, 0).IsClosed())
            {
                int imin = imax - 1;
                int imax1 = imax + 1;
                // On closed shapes the neighbours wrap: the first real cut is paired with the
                // last, since index 0 and the last index hold the start and end parameters.
                if (imin == 0)
                {
                    imin = parr.Count - 2;
                }
                if (imax1 == parr.Count - 1)
                {
                    imax1 = 1;
                }


                success = ((vdPolyline)this).Trim(parr[imin], parr[imax1], parr[imax], out newentity);
            }
            else if (this is vdRect)
            {
                int imin = imax - 1;
                int imax1 = imax + 1;
                if (imin == 0)
                {
                    imin = parr.Count - 2;
                }
                if (imax1 == parr.Count - 1)
                {
                    imax1 = 1;
                }
                vdEntities ents = this.Owner as vdEntities;
                vdPolyline validentity=((vdRect)this).AsPolyline();
                if (Document != null)
                {
                    Document.UndoHistory.StoreUndoGroup(true);
                }
             
                
                // A rectangle cannot be trimmed itself, so it is marked deleted and replaced by an
                // equivalent polyline in the same owner within one undo group; on success that
                // polyline is returned.
                this.Deleted = true;
                if (ents != null)
                {
                    ents.AddItem(validentity);
                }
                success = validentity.Trim(parr[imin], parr[imax1], parr[imax], out newentity);
                if (success)
                {
                    newentity = validentity;
                }
                if (Document != null)
                {
                    Document.UndoHistory.StoreUndoGroup(false);
                }
            }
            else
            {
                // A pick at the end parameter is moved one back so that imax + 1 stays in range.
                if (imax == parr.Count - 1)
                {
                    imax--;
                }
                gPoint p1 = getPointAtParam(parr[imax - 1]);
                gPoint p2 = getPointAtParam(parr[imax + 1]);
                if (this is vdCircle || (this is vdEllipse && GetSamplePoints(0, 0).IsClosed()))
                {
                    int imin = imax - 1;
                    int imax1 = imax + 1;
                    if (imin == 0)
                    {
                        imin = parr.Count - 2;
                    }
                    if (imax1 == parr.Count - 1)
                    {
                        imax1 = 1;
                    }
                    double valp1 = parr[imin];
                    double valp2 = parr[imax1];
                    double valcur = parr[imax];
                    if (valp1 > valp2)
                    {
                        double temp = valp1;
                        valp1 = valp2;
                        valp2 = temp;
                    }
                    // On a closed circle or ellipse, when the pick lies outside the span between
                    // its neighbours, the break points are swapped so the arc containing the pick
                    // is removed.
                    if (valcur < valp1 || valcur > valp2)
                    {
                        p1 = getPointAtParam(valp2);
                        p2 = getPointAtParam(valp1);
                    }
                }
                // When the break spans from start to end the whole curve would be removed, so the
                // trim is refused.
                if (getStartPoint().AreEqual(p1, Globals.DefaultPointEquality) && getEndPoint().AreEqual(p2, Globals.DefaultPointEquality))
                {
                    return false;
                }

                success = Break(p1, p2, out newentity);
            }
            newEntity = (vdCurve)newentity;
            return success;
        }

        /// <summary>
        /// Defines whether the param value lies onto <see cref="vdCurve">vdCurve</see>.
        /// </summary>
        /// <param name="param">The param value to check</param>
        /// <returns>true if the param value is between the getStartParam and the getEndParam values.</returns>
        public virtual bool IsParamValid(double param)
        {
            double eps = Globals.DefaultLinearEquality;
            // Arcs, circles and ellipses use angular parameters, so the angular tolerance applies
            // at their ends.
            if (this is vdArc || this is vdCircle || this is vdEllipse)
            {
                eps = Globals.DefaultAngularEquality;
            }
            return (Globals.AreEqual(param, getStartParam(), eps) || Globals.AreEqual(param, getEndParam(), eps) || (param >= getStartParam() && param <= getEndParam()));
        }

        /// <summary>
        /// Virtual method to retrieve the start point of the curve in world coordinate system (WCS).
        /// </summary>
        /// <returns>The start point of the object in WCS.</returns>
        public virtual gPoint getStartPoint()
        {
            return getPointAtParam(getStartParam());
        }

        /// <summary>
        /// Virtual method to retrieve the end point of the curve in world coordinate system (WCS).
        /// </summary>
        /// <returns>The end point of the object in WCS.</returns>
        public virtual gPoint getEndPoint()
        {
            return getPointAtParam(getEndParam());
        }

        /// <summary>
        /// Retrieves the distance of a point that lies onto curve returned from the start point on the object up to the point defined from param. 
        /// </summary>
        /// <param name="param">The param of the point to find the distance to the start point.</param>
        /// <returns>Returns the distance of the given param to the object.</returns>
        public virtual double getDistAtParam(double param)
        {
            if (!IsParamValid(param))
            {
                // Parameters outside the curve's range throw instead of extrapolating.
                throw (new vdGeneralException("Wrong input param."));
            }
            // Assumes distance grows linearly with parameter; for parameter 2.5 on a range 0 to 10
            // of a 40-unit curve this gives 10. Subclasses with non-uniform parameters must
            // override it.
            return (Length() * (param - getStartParam()) / (getEndParam() - getStartParam()));
        }

        /// <summary>
        /// Retrieves the param of a curve point returned from the start point on the object at a given distance. 
        /// </summary>
        /// <param name="dist">The distance along the linear object to retrieve the param.</param>
        /// <returns>Returns the param of the point at the given distance along the object.</returns>
        public virtual double getParamAtDist(double dist)
        {
            double length;

            length = Length();

            // A zero-length curve maps every distance to the start parameter, avoiding a division
            // by zero.
            if (Globals.AreEqual(length, 0, Globals.DefaultLinearEquality))
            {
                return getStartParam();
            }

            // Distances are not clamped, so values outside 0 to Length give parameters outside the
            // range and getPointAtParam decides the result.
            return (getStartParam() + ((getEndParam() - getStartParam()) * dist) / length);
        }

        /// <summary>
        /// Retrieves the point in world coordinate system at a given distance along linear object from the start point of that object.
        /// </summary>
        /// <param name="dist">[in] The distance along the curve to retrieve the point.</param>
        /// <returns>Returns the point at the given distance along the object.</returns>
        public virtual gPoint getPointAtDist(double dist)
        {
            double pr;
            pr = getParamAtDist(dist);
            return (this.getPointAtParam(pr));
        }

        /// <summary>
        /// Retrieves the distance along the linear object that measures from the object's start point to the nearest point on the linear object of the specified point.
        /// </summary>
        /// <param name="pt">The point in WCS.</param>
        /// <returns>Returns the distance along the linear object of the specified point from the start point of this object.</returns>
        public virtual double getDistAtPoint(gPoint pt)
        {
            return getDistAtParam(getParamAtPoint(pt));
        }

        /// <summary>
        /// Virtual method to define the first half side of the offset curve against to this curve.
        /// </summary>
        /// <returns>Returns a double type param on the initial point.
        /// <p>This method is mainly used when double (right and left) offset is performed.</p>
        /// </returns>
        public virtual double getFirstOffsetParam()
        {
            return 0;
        }

        /// <summary>
        /// Virtual method to defines whether a given point lies onto current <see cref="vdCurve">vdCurve</see> object.
        /// </summary>
        /// <param name="pt">The point to check.</param>
        /// <param name="IsInECS">Defines real point or Entity Coordinate System (ECS) point.</param>
        /// <returns>Returns true if the input point lies onto current object, or False otherwise.</returns>
        /// <include file='gPoint.xmlinc' path='gPoint/code[@name="ECSPoint"]/example[@name="c#"]/*' />
        public virtual bool PointOnCurve(gPoint pt, bool IsInECS = false)
        {
            return (false);
        }

        /// <summary>
        /// Virtual method to retrieve the param of given point. Input point is in world coordinate system.
        /// </summary>
        /// <param name="pt">The point of the param that the method will return. The given point must be in world coordinate system (WCS).</param>
        /// <returns>Returns the param of a pt value that lies onto the curve.</returns>
        public virtual double getParamAtPoint(gPoint pt)
        {
            return (0);
        }

        /// <summary>
        /// Defines the point at a given param.
        /// </summary>
        /// <param name="param">[in] Defines where to retrieve the point.</param>
        /// <returns>Returns the point in world coordinate system.</returns>
        public virtual gPoint getPointAtParam(double param)
        {
            return (null);
        }

        /// <summary>
        /// Virtual member to retrieve the tangent at a given point.
        /// </summary>
        /// <param name="pickPoint">Input Picked Point.</param>
        /// <param name="pointOnCurve">Retrieves sampled point on the curve close to the Picked Point.</param>
        /// <returns>Returns a Vector (X,Y,Z) with the potition Values.</returns>
        public virtual Vector getTangentAtPoint(gPoint pickPoint, out gPoint pointOnCurve)
        {
            pointOnCurve = null;
            return (null);
        }
        /// <summary>
        /// Virtual method to retrieve the start param of the curve.
        /// </summary>
        /// <returns>The param of the start point.</returns>
        public virtual double getStartParam()
        {
            return 0;
        }

        /// <summary>
        /// Virtual method to retrieve the end param of the curve.
        /// </summary>
        /// <returns>The param of the end point.</returns>
        public virtual double getEndParam()
        {
            return 0;
        }

        /// <summary>
        /// Virtual method to break a curve at two points..
        /// </summary>
        /// <param name="p1">[in] A point onto the curve. The given point must be in WCS.</param>
        /// <param name="p2">[in] A second point onto the curve. The given point must be in WCS.</param>
        /// <param name="newEntity">Returns the broken curve.</param>
        /// <returns>True if the method's calculation completes without errors, false otherwise.</returns>
        public virtual bool Break(gPoint p1, gPoint p2, out vdFigure newEntity)
        {
            newEntity = null;
            return false;
        }

        /// <summary>
        /// Virtual member to split a curve at the defined point. Returns a selection of the intersected sub curves.
        /// </summary>
        /// <param name="point">[in] A point onto the curve. The given point must be in WCS.</param>
        /// <param name="newEntities">A selection of the intersected subcurves. 
        /// The returned curves are sub curves and not attached to any document.</param>
        /// <returns>True if the method's calculation completes without errors, false otherwise.</returns>
        public virtual bool Split(gPoint point, vdSelection newEntities)
        {
            newEntities = null;
            return (false);
        }

        /// <summary>
        /// Virtual method to offset a line either left or right.
        /// </summary>
        /// <param name="offsetDist">[in] The desired offset distance to perform the offset operation. If the offsetDist is positive, the offset is performed to the right of the curve, or to the left otherwise.</param>
        /// <returns>A collection of the offsetCurve(s).</returns>
        public virtual vdCurves getOffsetCurve(double offsetDist)
        {
            return null;
        }

        /// <summary>
        /// Returns closets point onto curve.
        /// <para>Overrides <see cref="vdFigure.getClosestPointTo">vdFigure.getClosestPointTo()</see>. </para>
        /// </summary>
        /// <param name="givenPoint">The point to project onto the curve.</param>
        /// <returns>The closest point found onto the curve.</returns>
        public override gPoint getClosestPointTo(gPoint givenPoint)
        {
            // Point and linear tolerances are process-wide statics tightened to 1e-8 so the
            // on-curve test is strict; they must be restored before returning, and an exception in
            // between would leave them tightened for all later callers.
            double peq = Globals.DefaultPointEquality;
            double leq = Globals.DefaultLinearEquality;
            Globals.DefaultPointEquality = 0.00000001;
            Globals.DefaultLinearEquality = 0.00000001;
            gPoint ClosestPoint = new gPoint(givenPoint);
            // A point already on the curve under the tight tolerance is returned as a copy, so
            // callers may modify the result without touching the input point.
            if (!PointOnCurve(givenPoint, false))
            {
                ClosestPoint = base.getClosestPointTo(givenPoint);
            }
            Globals.DefaultPointEquality = peq;
            Globals.DefaultLinearEquality = leq;
            return ClosestPoint;
        }

        /// <summary>
        /// Virtual method to retrieve the plane area enclosed by a curve.
        /// </summary>
        /// <returns>Returns Area value.</returns>
        public virtual double Area()
        {
            return 0;
        }

        /// <summary>
        /// Derived method that return curve's length.
        /// </summary>
        /// <returns>Returns the gemetric length of the curve.</returns>
        public virtual double Length()
        {
            return 0;
        }

        /// <summary>
        /// Matches properties of a given <see cref="vdCurve">vdCurve</see> to the current <see cref="vdCurve">vdCurve</see>.
        /// <para>Overrides <see cref="vdPrimary.MatchProperties">vdPrimary.MatchProperties(vdPrimary _from)</see>. </para>
        /// </summary>
        /// <param name="_from">The vdPrimary to match properties.</param>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            if (this == _from)
            {
                return;
            }
            base.MatchProperties(_from, thisdocument);
            vdCurve fromcurve = _from as vdCurve;
            if (fromcurve == null)
            {
                return;
            }


            // Goes through the setters so these changes are recorded in history, while the smooth
            // angle is copied to the field directly and is not.
            Thickness = fromcurve.Thickness;
            ExtrusionVector = fromcurve.ExtrusionVector;
            mSmoothAngle = fromcurve.mSmoothAngle;

        }

        /// <summary>
        /// Virtual method to initialize this <see cref="vdCurve">vdCurve</see> object's properties.
        /// <para>Overrides <see cref="vdPrimary.InitializeProperties">vdPrimary.InitializeProperties()</see>.</para>
        /// </summary>
        public override void InitializeProperties()
        {
            // Resets the existing vector in place, so ownership of the instance is kept.
            ExtrusionVector.CopyFrom(new Vector());

            mThickness = 0;
            mSmoothAngle = -1;
            base.InitializeProperties();
        }

        /// <summary>
        /// Returns the localized name of the object's type.
        /// </summary>
        /// <returns>The localized type name.</returns>
        public override string ToString()
        {
            return GlobalizedDictionary.Dictionary[GetType().Name];
        }

        /// <summary>
        /// Update <see cref="vdFigure.ECSMatrix">vdFigure.ECSMatrix</see> and geometry properties of the 
        /// <see cref="vdCurve">vdCurve</see> object.
        /// </summary>
        /// <param name="void"></param>
        /// <returns>Returns void.</returns>
        public override void Update()
        {
            // A curve inside a polyhatch boundary takes its thickness and extrusion from the
            // hatch, so the owning hatch is refreshed first and then this curve itself.
            vdPolyhatch _ohp = PolyHatchOwner;
            if (_ohp != null)
            {
                _ohp.InternalUpdate();
            }
            this.InternalUpdate();
        }
        internal void InternalUpdate()
        {
            // The cached sample points are dropped before the base update so that
            // GetSamplePointsThis resamples the changed geometry instead of returning stale
            // points.
            mSamplePoints = null;
            base.Update();

        }
        /// <summary>
        /// Overwrides <see cref="vdFigure.Transformby">vdFigure.Transformby(Matrix mat)</see> method.
        /// Transforms the current entity with the given transform matrix. 
        /// <p>Performs global points' transformation and update of the points coordinates.</p>
        /// <p>Required Namespaces: gPoints, Matrix, MatrixConsts</p>
        /// <para/>
        /// </summary>
        /// <param name="mat">[in] <see cref="Matrix">mat</see> Passes the TransformBy matrix 
        /// operator to perform translation.</param>
        /// <returns>Returns void.</returns>
        public override void Transformby(Matrix mat)
        {
            MatrixProperties prop = mat.Properties;
            // Thickness scales only with the matrix's Z scale, so a uniform XY scale leaves it
            // unchanged.
            Thickness *= prop.Scales.z;


            // The extrusion is transformed on a clone and then assigned, so the setter records
            // history and raises modify events.
            MiviTro.Geometry.Vector newextr = ExtrusionVector.Clone() as Vector;
            mat.TransformVector(newextr);
            ExtrusionVector = newextr;


            base.Transformby(mat);
        }

        /// <summary>
        /// Caches the first result; later calls return it whatever resolution or pixel size they
        /// pass, until InternalUpdate clears the cache.
        /// </summary>
        internal gPoints GetSamplePointsThis(int CurveResolution = 0, double PixelSize = 0.0)
        {
            if (mSamplePoints == null)
            {
                mSamplePoints = GetSamplePoints(CurveResolution, PixelSize);
            }
            return mSamplePoints;
        }
        /// <summary>
        /// Virtual method to get the sample points of the given CurveResolution
        /// </summary>
        /// <param name="CurveResolution">The sample points of the entity</param>
        /// <param name="PixelSize">The pixel size for lod</param>
        /// <returns>Return the sample points of this entity</returns>
        public virtual gPoints GetSamplePoints(int CurveResolution = 0, double PixelSize = 0.0)
        {
            return null;
        }

        /// <summary>
        /// Converts the current curve object into a polyface mesh.
        /// </summary>
        /// <param name="CurveResolution">[in] Specifies the curve resolution. A hight value increases the resolution of the mesh.</param>
        /// <returns>Returns a vdPolyface.</returns>
        public virtual vdPolyface ToMesh(int CurveResolution)
        {
            return null;
        }

        /// <summary>
        /// Virtual method to find the smallest circle enclosing all the vertexes.
        /// </summary>
        /// <param name="Center">The centrum of the smallest-enclosing-circle.</param>
        /// <param name="radius">The radius of the smallest-enclosing-circle.</param>
        /// <returns>Returns true on success.</returns>
        public virtual bool FindSmallestEnclosingCircle(out gPoint Center, out double radius)
        {
            Center = null;
            radius = 0;
            // Uses the raw sample points at default resolution, so the circle encloses the sampled
            // polygon rather than the exact curve.
            return GetSamplePoints(0, 0).FindSmallestEnclosingCircle(out Center, out radius);
        }

        /// <summary>
        /// Overrides <see cref="vdPrimary.GetOutLine">vdPrimary.GetOutLine</see>.
        /// </summary>
        /// <returns>Returns outline points.</returns>
        public override gPoints GetOutLine()
        {
            // With the default extrusion the base outline applies; otherwise the curve is drawn
            // into a bounding renderer and the outline is found in ECS and mapped back to world.
            if (ExtrusionVector.Is001())
            {
                return base.GetOutLine();
            }

            BoundingBoxRender boundaryRender = new BoundingBoxRender(0.01);
            boundaryRender.StartDraw(true);

            if (boundaryRender.Started)
            {
                Draw(boundaryRender);
                boundaryRender.EndDraw();
            }

            gPoints points = boundaryRender.Points;
            ECSMatrix.GetInvertion().Transform(points);
            points = points.GetOutlineBoundary();
            ECSMatrix.Transform(points);

            return points;
        }

        /// <summary>
        /// Overrides <see cref="vdFigure.Serialize">vdFigure.Serialize(...)</see>.
        /// </summary>
        /// <param name="serializer">The serializer utility.</param>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // The getter is tested but the field is written, so a curve under a polyhatch may save
            // its own thickness, or skip it, differently from what it displays.
            if (Thickness != 0)
            {
                serializer.Serialize(mThickness, "Thickness");
            }
            // Only a non-default extrusion is written; the getter has created the field, so the
            // written field is not null here.
            if (!ExtrusionVector.Is001())
            {
                serializer.Serialize(mExtrusionVector, "ExtrusionVector");
            }
            // Unset (-1) is omitted; values above 90 are saved clamped to 90.
            if (SmoothAngle != -1)
            {
                serializer.Serialize(SmoothAngle, "SmoothAngle");
            }
        }

        /// <summary>
        /// Overrides <see cref="MiviTro.Professional.vdObjects.vdPrimary.DeSerialize">vdPrimary.DeSerialize(...)</see>.
        /// </summary>
        /// <param name="deserializer">The deserializer utility.</param>
        /// <param name="fieldname">The de-serialized field name.</param>
        /// <param name="value">The value associated with the field.</param>
        /// <returns>Returns false if the unknown field was not understand.</returns>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
            {
                return true;
            }
            if (fieldname == "Thickness")
            {
                mThickness = (double)value;
            }
            else if (fieldname == "ExtrusionVector")
            {
                // The deserialized vector is stored by reference, not copied.
                mExtrusionVector = (Vector)value;
            }
            else if (fieldname == "SmoothAngle")
            {
                mSmoothAngle = (double)value;
            }
            else
            {
                return false;
            }
            return true;
        }
    }
}
