/*
 * Models a rectangle as an insertion corner, width, height and rotation, with all shape geometry
 * computed in the rectangle's own entity coordinate system (ECS) from (0,0) to (Width,Height) and
 * then mapped to world coordinates through ECSMatrix. Bounding box, grips, sampling,
 * parameter/point queries and drawing all start from that local outline. Each public geometry
 * setter follows the same sequence: tolerance check, cancellable before-modify event, history
 * record, assignment, after-modify event. Split, Break, Explode, IntersectWith and geocenter
 * snapping convert the rectangle to a closed four-vertex polyline with AsPolyline and let the
 * polyline do the work. An optional hatch is owned by the rectangle and kept in step with its
 * document, owner, transforms and updates. Deserialization writes the fields directly and bypasses
 * the setters.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.PropertyList;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// <para>You can create both 2D and 3D rectangle objects in AutoCAD. A rectangle is created 
    ///       as a closed polyline.Implements basic Geometric rectangle.<see cref="MiviTro.Professional.vdFigures.vdRect"/> 
    ///              object is 2D closed polyline with 4 vertices. </para> 
    /// </summary>
    /// <example>This example creates a rect using the insertion point and then sets three of its major properties.
    /// <code>
    /// public void SetProperties(MiviTro.Professional.vControls.vdView vwForm)
    /// {
    ///		// define a new rectangle on the active document
    ///		MiviTro.Professional.vdFigures.vdRect newRect = new MiviTro.Professional.vdFigures.vdRect(vwForm.ActiveDocument);
    /// 
    ///		newRect.InsertionPoint.x =90.3541064558078;
    ///		newRect.InsertionPoint.y =27.540826655992635;
    ///		newRect.InsertionPoint.z=0.0;
    ///		newRect.Width = 25;
    ///		newRect.Height = 34;
    ///		// redraw the object to the screen
    ///		newRect.Update();
    ///		vwForm.ActiveDocument.ActiveLayOut.Entities.AddItem(newRect);
    ///  }
    /// </code>
    /// </example>  
    /// <remarks> <para>vdRectangle object also provides rich methods to get point on object to snap with object and test if is a point on object.
    ///       <para> Ofen you must know 2d boundary box for your object, ot that use <see cref="MiviTro.Professional.vdFigures.vdRect.BoundingBox"/> property.</para>
    ///       <para>Other method using to selection:
    ///       <list type="bullet">
    ///			<listheader>
    ///				<description>method </description>
    ///			</listheader>
    ///			<item>
    ///			<description>
    ///				<see cref="MiviTro.Professional.vdPrimaries.vdFigure.PointOnCurve"/>
    ///			</description>
    ///			</item>
    ///			<item>
    ///			<description>
    ///				<see cref="MiviTro.Professional.vdFigures.vdPolyline.PointIndicator"/>
    ///			</description>
    ///			</item>
    ///			</list>
    ///			</para>
    ///       <para> To hatch a vdRect object use HatchProperties property to define a pattern on the object.
    ///			<list type="bullet">
    ///			<listheader>
    ///				<description>method </description>
    ///			</listheader>
    ///			<item>
    ///			<description>
    ///				<see cref="MiviTro.Professional.vdFigures.vdRect.HatchProperties"/>
    ///			</description>
    ///			</item>
    ///			</list>
    ///			</para>
    /// </para>
    /// </remarks>  
    [Guid("B061E902-6FDD-4245-BF27-70FBF51AB984"), ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdRect))]
    public class vdRect : vdCurve, IvdHatchFigure, IvdRect, IvdAsPolyline
    {
        /// <summary>
        /// Type name constant; ToString does not use it and instead looks up the runtime type name
        /// in the globalized dictionary.
        /// </summary>
        public const string classname = "vdRect";

        #region Fields

        /// <summary>
        /// Optional fill; null means no hatch. When set, the rectangle is made its owner and shares
        /// its document (see the HatchProperties setter, SetDocument and InternalSetOwner).
        /// </summary>
        [IgnoreFromObjectWalker]
        private vdHatchProperties mHatchProperties;
        /// <summary>
        /// Lower-left corner in WCS. It stays null until the InsertionPoint getter creates it or
        /// deserialization assigns it, so other code should read it through the property.
        /// </summary>
        private gPoint mInsertionPoint;
        /// <summary>
        /// Angle in radians about the ECS Z axis; ECSMatrix applies it before the extrusion and the
        /// translation to the insertion point.
        /// </summary>
        private double mRotation;

        #endregion

        #region Constructors

        /// <summary>
        /// Constructs an new instance
        /// </summary>
        /// <param name="doc">A <see cref="MiviTro.Professional.vdObjects.vdDocument"/>.</param>
        public vdRect(vdDocument doc)
            : this()
        {
            // The document is attached without registering the object, and only then are defaults
            // applied, because InternalsetDocumentDefaults reads Document.ActiveHatchProperties.
            SetUnRegisterDocument(doc);
            setDocumentDefaults();
        }

        /// <summary>
        /// Constructs an new instance
        /// </summary>
        /// <param name="doc">A <see cref="MiviTro.Professional.vdObjects.vdDocument"/>.</param>
        /// <param name="insertionpoint">A <see cref="MiviTro.Geometry.gPoint"/>  insertion point of rectangle in WCS.</param>
        /// <param name="width">The width of rectangle.</param>
        /// <param name="height">The heightof rectangle.</param>
        /// <param name="rotation">Rotation angle of rectangle around Z axis,in radians.</param>
        public vdRect(vdDocument doc, gPoint insertionpoint, double width, double height, double rotation)
            : this(doc)
        {
            // Each assignment goes through its property setter, so every value raises modify
            // events and adds history. The InsertionPoint setter calls CopyFrom on its own point
            // and does not keep the caller's reference.
            InsertionPoint = insertionpoint;
            Rotation = rotation;
            Width = width;
            Height = height;
        }

        #endregion

        #region Members

        /// <summary>
        /// Default 1. Grip edits can make this negative, e.g. dragging grip 1 left of the insertion
        /// corner sets Width = pt.x - insPoint.x &lt; 0, which is why Area and Length use absolute
        /// values.
        /// </summary>
        protected double mWidth = 1;

        /// <summary>
        /// Default 1; it can turn negative in the same way as mWidth, through grips 1, 5 and 9 or a
        /// negative scale.
        /// </summary>
        protected double mHeight = 1;

        #endregion

        #region ctors

        /// <summary>
        /// Constructs an new instance
        /// </summary>
        public vdRect()
            : base()
        {
            if (mHatchProperties != null)
                mHatchProperties.InternalSetOwner(this);
        }

        #endregion

        #region Properties

        #region Object State

        /// <summary>
        /// Cached world-space box of the local rectangle. It is widened for pen and linetype,
        /// expanded by thickness, and then transformed by ECSMatrix.
        /// </summary>
        public override Box BoundingBox
        {
            get
            {
                // Double-checked locking: the outer test skips the lock once the box is built, and
                // the inner test stops a second thread from adding points to a box another thread
                // already filled.
                if (mBoundBox.IsEmpty)
                {
                    lock (this)
                    {
                        if (mBoundBox.IsEmpty)
                        {
                            mBoundBox.AddPoint(new gPoint());
                            mBoundBox.AddPoint(new gPoint(this.Width, this.Height, 0));
                            // The margin is half the larger of pen width and linetype height, so a
                            // pen of 0.5 with a linetype height of 0.2 adds 0.25, which keeps wide
                            // strokes inside the box.
                            mBoundBox.AddWidth(Math.Max(PenWidth, CurrentLinetypeHeight()) / 2);
                            mBoundBox.ExpandBy(Thickness);
                            // The transform is applied last so that width, margin and thickness
                            // are measured in local units before rotation and translation.
                            mBoundBox.TransformBy(ECSMatrix);
                        }
                        return mBoundBox;
                    }
                }
                return mBoundBox;
            }
        }

        #endregion

        #region Geometry


        /// <summary>
        /// <para>Gets/Sets the lower left point of the rectangle in World Coordinate System(WCS).</para>
        /// </summary>
        [
        Editor(typeof(vdPickPointDialog), typeof(UITypeEditor)),
        GlobalizedCategory("Geometry"),
        GlobalizedDisplayName("InsertionPoint"),
        GlobalizedDescription("Get/Set the lower left point of the rectangle in World Coordinate System(WCS)."),
        ScriptSerialize
        ]
        public gPoint InsertionPoint
        {
            // Created lazily, so reading the property never returns null, even on a freshly
            // constructed object.
            get
            {
                if (mInsertionPoint == null)
                    mInsertionPoint = new gPoint();
                return this.mInsertionPoint;
            }
            set
            {
                // A value within point tolerance is ignored entirely: no events and no history
                // entry.
                if (InsertionPoint.AreEqual(value))
                    return;

                // A handler that returns false vetoes the change, and the method then leaves
                // without recording history or assigning.
                if (!RaiseOnBeforeModify("InsertionPoint", value))
                    return;

                // History is recorded before the point changes, and the after-modify event fires
                // only once the new coordinates are in place.
                AddHistory("InsertionPoint", value);

                this.InsertionPoint.CopyFrom(value);

                RaiseOnAfterModify("InsertionPoint");
            }
        }

        /// <summary>
        /// <para>Gets/Sets the width of the rectangle in drawing units.</para>
        /// </summary>
        [
        Editor(typeof(getDistUITypeEditor), typeof(UITypeEditor)),
        TypeConverter(typeof(DoubleLinearConverter)),
        GlobalizedCategory("Geometry"),
        GlobalizedDisplayName("Width"),
        GlobalizedDescription("Get/Set the width of the rectangle in drawing units."),
        ScriptSerialize]
        public virtual double Width
        {
            get
            {
                return this.mWidth;
            }
            set
            {
                // Uses the length tolerance of Globals, so tiny changes are dropped without events
                // or history.
                if (Globals.AreEqualLength(Width, value))
                    return;

                if (!RaiseOnBeforeModify("Width", value))
                    return;

                AddHistory("Width", value);

                this.mWidth = value;

                RaiseOnAfterModify("Width");
            }
        }

        /// <summary>
        /// <para>Gets/Sets the height of the rectangle in drawing units.</para>
        /// </summary>
        [
        Editor(typeof(getDistUITypeEditor), typeof(UITypeEditor)),
        TypeConverter(typeof(DoubleLinearConverter)),
        GlobalizedCategory("Geometry"),
        GlobalizedDisplayName("Height"),
        GlobalizedDescription("Get/Set the height of the rectangle in drawing units."),
        ScriptSerialize]
        public virtual double Height
        {
            get
            {
                return this.mHeight;
            }
            set
            {
                // Same sequence as Width: tolerance check, veto, history, assignment,
                // notification.
                if (Globals.AreEqualLength(Height, value))
                    return;

                if (!RaiseOnBeforeModify("Height", value))
                    return;

                AddHistory("Height", value);

                mHeight = value;

                RaiseOnAfterModify("Height");
            }
        }
        /// <summary>
        /// <para>Gets/Sets the vertical rotation angle in radians of the rectangle.</para>
        /// </summary>
        [
        Editor(typeof(getAngleUITypeEditor), typeof(UITypeEditor)),
        TypeConverter(typeof(DoubleAngularConverter)),
        GlobalizedCategory("Geometry"),
        GlobalizedDisplayName("Rotation"),
        GlobalizedDescription("Get/Set the vertical rotation angle in radians of the rectangle."),
        ScriptSerialize]
        public double Rotation
        {
            get
            {
                return mRotation;
            }
            set
            {
                // Uses the angular tolerance, so angles that Globals.AreEqualAngle treats as equal
                // raise no events.
                if (Globals.AreEqualAngle(Rotation, value))
                    return;

                if (!RaiseOnBeforeModify("Rotation", value))
                    return;

                AddHistory("Rotation", value);

                this.mRotation = value;

                RaiseOnAfterModify("Rotation");
            }
        }

        /// <summary>
        /// <para>Gets/Sets the hatch properties of the vdRect object.</para>
        /// </summary>
        [
        GlobalizedDisplayName("HatchProperties"),
        GlobalizedDescription("Get/Set the hatch properties of the vdRect object."),
        ScriptSerialize
        ]
        public virtual vdHatchProperties HatchProperties
        {
            get
            {
                return this.mHatchProperties;
            }

            set
            {

                // Unlike the other setters there is no equality check, so assigning the current
                // value still raises events and adds history.
                if (!RaiseOnBeforeModify("HatchProperties", value))
                    return;

                AddHistory("HatchProperties", value);

                // For a non-null value the rectangle keeps or creates its own instance and copies
                // the value's settings into it, so it never stores the caller's object. The
                // document and owner are set before the copy.
                if (value != null)
                {
                    if (this.mHatchProperties == null)
                        this.mHatchProperties = new vdHatchProperties();
                    this.mHatchProperties.SetDocument(Document, !IsDocumentRegister);
                    // The owner is cleared first and then set to this rectangle.
                    this.mHatchProperties.InternalSetOwner(null);
                    this.mHatchProperties.InternalSetOwner(this);
                    this.mHatchProperties.CopyFrom(value);
                }
                else
                {
                    // Null removes the hatch; Draw then draws only the boundary and Serialize
                    // writes no hatch.
                    this.mHatchProperties = null;
                }

                RaiseOnAfterModify("HatchProperties");
            }
        }

        #endregion

        #endregion

        #region Functions

        /// <summary>
        /// Both the start and the end are the insertion corner, so a point there cannot split the
        /// closed outline. Points off the curve (tested in WCS) are rejected. Otherwise a temporary
        /// polyline copy does the split and fills newEntities, and this rectangle is not changed.
        /// </summary>
        public override bool Split(gPoint point, vdSelection newEntities)
        {

            if (Globals.AreEqualPoint(getStartPoint(), point))
                return false;

            if (Globals.AreEqualPoint(getEndPoint(), point))
                return false;

            if (!this.PointOnCurve(point, false))
                return false;

            vdPolyline poly1 = AsPolyline();

            return poly1.Split(point, newEntities);


        }

        /// <summary>
        /// Replaces the rectangle with an equivalent polyline and breaks that polyline. A null
        /// closest point for either input aborts before anything changes.
        /// </summary>
        public override bool Break(gPoint p1, gPoint p2, out vdFigure newEntity)
        {
            newEntity = null;
            gPoint s = getClosestPointTo(p1);
            gPoint s1 = getClosestPointTo(p2);
            if (s == null || s1 == null)
                return false;

            vdEntities owner = this.Owner as vdEntities;

            vdPolyline poly1 = AsPolyline();
            if (Document != null)
                Document.UndoHistory.StoreUndoGroup(true);
            // The replacement is made before the break is tried, whatever its result. Without an
            // entity collection owner, the polyline is not added anywhere.
            this.Deleted = true;
            if (owner != null)
                owner.AddItem(poly1);

            bool ret = poly1.Break(p1, p2, out newEntity);
            // When the polyline reports success but yields no separate piece, the polyline itself
            // is returned as the new entity.
            if (ret && newEntity == null)
                newEntity = poly1;
            if (Document != null)
                Document.UndoHistory.StoreUndoGroup(false);
            return ret;
        }

        /// <summary>
        /// Returns -1 when the point falls inside the local outline and 1 otherwise. The point is
        /// moved into ECS first because the sample points are local.
        /// </summary>
        public override double TestOffsetSide(gPoint pt)
        {
            gPoints points = GetSamplePointsThis(0, 0);

            gPoint ecspoint = ECSMatrix.GetInvertion().Transform(pt);

            if (points.IsPointInside(ecspoint)) return -1;
            return 1;

        }

        /// <summary>
        /// A positive offset grows the rectangle outward and a negative one shrinks it inward,
        /// keeping the same center and rotation.
        /// </summary>
        public override vdCurves getOffsetCurve(double offsetDist)
        {
            vdCurves curves = new vdCurves();

            // An inward offset of half the width or height or more would collapse the rectangle,
            // so no curve is returned.
            if (offsetDist < 0)
            {
                // Example: with Width 10 and Height 4, an offset of -1 gives 2 < 4 and 2 < 10, so
                // it proceeds; an offset of -2 gives 4 >= 4, and an empty collection is returned.
                if (2.0 * Math.Abs(offsetDist) >= Math.Abs(Height))
                    return curves;
                if (2.0 * Math.Abs(offsetDist) >= Math.Abs(Width))
                    return curves;
            }

            // A vdRect copy, despite the variable name, carrying this rectangle's properties and
            // hatch.
            vdRect arc0 = new vdRect();

            arc0.SetUnRegisterDocument(this.Document);

            arc0.MatchProperties(this, null);

            // Moves the copy into this rectangle's ECS, so it can be rebuilt axis-aligned at the
            // origin and then moved back by ECSMatrix.
            arc0.Transformby(this.ECSMatrix.GetInvertion());

            // The box normalizes negative dimensions. With Width -10, Min.x becomes -10 and
            // box.Width becomes 10, so the copy has positive size.
            Box box = new Box();
            box.AddPoint(new gPoint());
            box.AddPoint(new gPoint(this.Width, this.Height));
            arc0.InsertionPoint = box.Min;
            arc0.Width = box.Width;
            arc0.Height = box.Height;
            arc0.Rotation = 0;
            // With Width 10, Height 4 and offset -1, the corner moves to (1,1) and the size
            // becomes 8 by 2.
            arc0.InsertionPoint.x += -1.0 * offsetDist;
            arc0.InsertionPoint.y += -1.0 * offsetDist;
            arc0.Height += 2.0 * offsetDist;
            arc0.Width += 2.0 * offsetDist;
            arc0.Transformby(ECSMatrix);

            curves.AddItem(arc0);

            return curves;
        }

        public override double Area()
        {
            // The absolute value keeps the area positive for negative width or height.
            return Math.Abs(Width * Height);
        }

        public override double Length()
        {
            // The perimeter, with each side taken as absolute: Width 10 and Height 4 give 28, and
            // so do -10 and 4.
            return Math.Abs(2 * Width) + Math.Abs(2 * Height);
        }

        /// <summary>
        /// The curve parameter equals distance along the perimeter, running from 0 at the insertion
        /// corner to Length(); the dist/param conversions below are therefore identities.
        /// </summary>
        public override double getFirstOffsetParam()
        {
            return 0.0;
        }

        public override double getStartParam()
        {
            return 0.0;
        }

        public override double getEndParam()
        {
            return Length();

        }

        /// <summary>
        /// The start and end points are the same corner, the local origin mapped to WCS, because
        /// the outline is closed.
        /// </summary>
        public override gPoint getStartPoint()
        {
            gPoint p = new gPoint();
            return ECSMatrix.Transform(p);
        }

        public override gPoint getEndPoint()
        {
            gPoint p = new gPoint();
            return ECSMatrix.Transform(p);
        }

        public override double getDistAtParam(double param)
        {
            return (param);
        }

        public override double getParamAtDist(double dist)
        {
            return dist;
        }

        public override double getDistAtPoint(gPoint pt)
        {

            return getParamAtPoint(pt);
        }

        public override gPoint getPointAtDist(double dist)
        {
            return getPointAtParam(dist);
        }

        /// <summary>
        /// Throws vdGeneralException for a parameter outside the valid range. The two ends return
        /// the corner directly. Any other value is measured along a 2D walk of the local sample
        /// points, and the result is mapped to WCS.
        /// </summary>
        public override gPoint getPointAtParam(double param)
        {
            gPoint ptAtStart;
            if (!this.IsParamValid(param))
                throw new vdGeneralException("Wrong input param.");

            if (Globals.AreEqual(param, getStartParam(), Globals.DefaultPointEquality))
                return getStartPoint();
            else if (Globals.AreEqual(param, getEndParam(), Globals.DefaultPointEquality))
                return getEndPoint();
            else
            {

                ptAtStart = this.GetSamplePointsThis(128, 0).getPointAtDist2d(param);

                return ECSMatrix.Transform(ptAtStart);
            }
        }

        /// <summary>
        /// Inverse of getPointAtParam. The WCS point is moved into ECS and must lie on the local
        /// outline; its 2D distance along the sample points becomes the parameter. Either check
        /// failing throws vdGeneralException.
        /// </summary>
        public override double getParamAtPoint(gPoint pt)
        {
            double param;

            gPoint canditatepoint = ECSMatrix.GetInvertion().Transform(pt);

            if (!PointOnCurve(canditatepoint, true))
                throw new vdGeneralException("Wrong input param.");

            gPoints pts = GetSamplePointsThis(128, 0);

            param = pts.getDistAtPoint2d(canditatepoint);

            if (!this.IsParamValid(param))
                throw new vdGeneralException("Wrong input param.");

            return param;
        }

        /// <summary>
        /// A point already in ECS is tested directly against the local outline. A WCS point is
        /// first brought into ECS with the inverse matrix, and the method then calls itself with
        /// IsInECS true.
        /// </summary>
        public override bool PointOnCurve(gPoint pt, bool IsInECS)
        {
            if (IsInECS) return GetSamplePointsThis(128, 0).PointOnThis2d(pt);
            gPoint ptTemp;

            gPoint p2Test = ECSMatrix.GetInvertion().Transform(pt);
            ptTemp = p2Test;

            return PointOnCurve(ptTemp, true);
        }

        /// <summary>
        /// Matching against itself does nothing. The hatch is taken from any IvdHatchFigure source,
        /// so a source with a null hatch removes this rectangle's hatch. Insertion point, size and
        /// rotation are copied only from another vdRect, and every assignment goes through the
        /// setters.
        /// </summary>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            if (this == _from)
                return;
            base.MatchProperties(_from, thisdocument);

            vdRect pSource = _from as vdRect;
            IvdHatchFigure pCurve1 = _from as IvdHatchFigure;
            if (pCurve1 != null)
            {
                HatchProperties = pCurve1.HatchProperties;
            }
            if (pSource == null) return;

            InsertionPoint = pSource.InsertionPoint;
            Width = pSource.Width;
            Height = pSource.Height;
            Rotation = pSource.Rotation;

        }

        /// <summary>
        /// Moves the selected grips by (dx,dy,dz) in WCS. An empty selection, a zero move, or a
        /// handler that claims the event leaves the rectangle unchanged.
        /// </summary>
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            if (Indexes == null || Indexes.Count == 0 || (dx == 0 && dy == 0 && dz == 0)) return;
            gPoints gripPoints;
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz)) return;

            // Drops a cached grip list whose count no longer matches the current extra-grip
            // setting (2 or 10), so the indexes below map to the right grips.
            if (mGipPoints != null && mGipPoints.Count != GetValidGripPointsItems())
                mGipPoints = null;

            gripPoints = GetGripPoints();


            Matrix ut = new Matrix();
            ut.TranslateMatrix(dx, dy, dz);
            // Transforms the list returned by GetGripPoints in place, which is the cached
            // mGipPoints, so from here on the grip points are local.
            ECSMatrix.GetInvertion().Transform(gripPoints);
            bool extraGrips = Document != null && (Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraRectGrips) == vdDocument.ExtraGripsEnum.ExtraRectGrips;
            // Selecting as many indexes as there are grips moves the whole rectangle by the offset
            // and skips the per-grip cases.
            if (Indexes.Count == gripPoints.Count)
            {
                this.Transformby(ut);
                Update();
                return;
            }

            foreach (int index in Indexes)
            {
                // Indexes beyond the grip list stop the loop, and any indexes after them are not
                // applied.
                if (index >= gripPoints.Count)
                {
                    break;
                }
                gPoint pt = new gPoint(gripPoints[index]);

                // The grip goes back to WCS, the offset is added, and the result returns to ECS.
                // In ECS the insertion corner is the origin, so insPoint is about (0,0,0).
                pt = ECSMatrix.Transform(pt) + new gPoint(dx, dy, dz);

                Matrix invM = ECSMatrix.GetInvertion();

                pt = invM.Transform(pt);
                gPoint insPoint = invM.Transform(this.InsertionPoint);

                switch (index)
                {
                    // Without extra grips, corner 0 moves the whole rectangle. With them, dragging
                    // the corner to local (-2,1) on a 10 by 4 rectangle gives Width 12 and Height
                    // 3, and the corner moves there.
                    case 0:
                        if (!extraGrips)
                            this.Transformby(ut);
                        else
                        {
                            this.Width += insPoint.x - pt.x;
                            this.Height += insPoint.y - pt.y;
                            this.InsertionPoint = ECSMatrix.Transform(pt);
                        }
                        break;
                    // The opposite corner sets the size directly from its local position; dragging
                    // it left of or below the corner yields a negative width or height.
                    case 1:
                        this.Width = pt.x - insPoint.x;
                        this.Height = pt.y - insPoint.y;

                        break;
                    // Grip 2 is the center, and dragging it moves the rectangle.
                    case 2:
                        this.Transformby(ut);
                        break;
                    // Grip 3 sits on the local x axis at 4/5 of the width, and dragging it adds to
                    // Rotation the angle Globals.GetAngle gives from the corner to the moved
                    // handle.
                    case 3:
                        this.Rotation += Globals.GetAngle(insPoint, pt);
                        break;
                    // Bottom middle: moving it down by 1 adds 1 to Height and lowers the corner,
                    // so the top edge stays put.
                    case 4:
                        this.Height = this.Height + (insPoint.y - pt.y);
                        this.InsertionPoint = ECSMatrix.Transform(new gPoint(insPoint.x, pt.y, insPoint.z));
                        break;
                    case 5:
                        this.Width = pt.x - insPoint.x;
                        this.Height = this.Height + (insPoint.y - pt.y);
                        this.InsertionPoint = ECSMatrix.Transform(new gPoint(insPoint.x, pt.y, insPoint.z));
                        break;
                    // Left middle: moving it left by 2 adds 2 to Width and shifts the corner left,
                    // so the right edge stays put.
                    case 6:
                        this.Width = this.Width + (insPoint.x - pt.x);
                        this.InsertionPoint = ECSMatrix.Transform(new gPoint(pt.x, insPoint.y, insPoint.z));
                        break;
                    // Right middle changes only Width; grip 9, the top middle, changes only
                    // Height; grips 5 and 8 combine a width change with a height change.
                    case 7:
                        this.Width = pt.x - insPoint.x;
                        break;
                    case 8:
                        this.Height = pt.y - insPoint.y;
                        this.Width = this.Width + (insPoint.x - pt.x);
                        this.InsertionPoint = ECSMatrix.Transform(new gPoint(pt.x, insPoint.y, insPoint.z));

                        break;
                    case 9:
                        this.Height = pt.y - insPoint.y;
                        break;
                }
            }
            // A single Update after all grips have been applied, also refreshing the hatch (see
            // Update).
            Update();
        }

        #endregion

        #region Draw

        /// <summary>
        /// Move grips (the center, and corner 0 when extra grips are off) are drawn as solid boxes,
        /// the rotation grip uses the document's rotation grip color, and every other grip is drawn
        /// by the base class.
        /// </summary>
        protected override void DrawGrip(int index, Box GripBox, vdRender render)
        {
            bool extraGrips = Document != null && (Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraRectGrips) == vdDocument.ExtraGripsEnum.ExtraRectGrips;
            if (index == 2 || (index == 0 && !extraGrips))
            {
                System.Drawing.Point screenpt = render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint);
                // Grips whose center maps outside the render area are skipped. Each push of matrix
                // or pen style is popped before returning.
                if (!render.Contains(screenpt))
                    return;

                render.PushToViewMatrix();
                render.DrawSolidBoundBox(this, GripBox);
                render.PopMatrix();
                return;

            }
            else if (index == 3)
            {
                if (Document == null) return;

                System.Drawing.Point screenpt = render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint);
                if (!render.Contains(screenpt))
                    return;

                render.PushToViewMatrix();
                render.PushPenstyle(Document.GlobalRenderProperties.GripRotationColor, true);
                render.DrawSolidBoundBox(this, GripBox);
                render.PopPenstyle();
                render.PopMatrix();
                return;
            }

            base.DrawGrip(index, GripBox, render);
        }

        /// <summary>
        /// Returns the cached list when present, so callers get that same instance;
        /// MoveGripPointsAt transforms it in place. An event handler returning true supplies the
        /// grips itself, and they are returned untransformed.
        /// </summary>
        public override gPoints GetGripPoints()
        {
            if (mGipPoints != null) return mGipPoints;
            mGipPoints = new gPoints();
            if (RaiseOnGetGripPoints(mGipPoints)) return mGipPoints;

            // Grip order, which MoveGripPointsAt relies on: 0 corner, 1 opposite corner, then with
            // extra grips 2 center, 3 rotation handle, 4 bottom middle, 5 bottom right, 6 left
            // middle, 7 right middle, 8 top left, 9 top middle.
            gPoint p = new gPoint(0, 0);
            mGipPoints.Add(p);
            mGipPoints.Add(new gPoint(p.x + this.Width, p.y + this.Height, p.z));
            if (Document != null && (Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraRectGrips) == vdDocument.ExtraGripsEnum.ExtraRectGrips)
            {
                mGipPoints.Add(new gPoint(p.x + this.Width / 2, p.y + this.Height / 2, p.z));
                // The rotation handle for a 10 wide rectangle sits at local (8,0).
                mGipPoints.Add(new gPoint(p.x + this.Width * 4 / 5, p.y, p.z));
                mGipPoints.Add(new gPoint(p.x + this.Width / 2, p.y, p.z));
                mGipPoints.Add(new gPoint(p.x + this.Width, p.y, p.z));
                mGipPoints.Add(new gPoint(p.x, p.y + this.Height / 2, p.z));
                mGipPoints.Add(new gPoint(p.x + this.Width, p.y + this.Height / 2, p.z));
                mGipPoints.Add(new gPoint(p.x, p.y + this.Height, p.z));
                mGipPoints.Add(new gPoint(p.x + this.Width / 2, p.y + this.Height, p.z));

            }

            // Points are built in local coordinates and then mapped to WCS in place.
            ECSMatrix.Transform(mGipPoints);

            return mGipPoints;
        }
        /// <summary>
        /// Must match the count GetGripPoints produces for the same ExtraGrips setting;
        /// MoveGripPointsAt compares it against the cache.
        /// </summary>
        internal override int GetValidGripPointsItems()
        {
            if (Document != null && (Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraRectGrips) == vdDocument.ExtraGripsEnum.ExtraRectGrips)
                return 10;
            return 2;
        }
        #endregion

        #region Internals

        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            // The hatch follows the document only when the base accepted the change.
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;
            if (this.mHatchProperties != null)
                this.mHatchProperties.SetDocument(document, isDocumentUnregister);
            return true;
        }

        #endregion

        #region InitPropertyValue ISetDocumentDefaults

        /// <summary>
        /// Initializes object's Properties to the default value.
        /// </summary>
        public override void InitializeProperties()
        {
            // Resets the fields directly, so no modify events or history are produced, and any
            // hatch is dropped.
            InsertionPoint.CopyFrom(new gPoint());
            mWidth = 1;
            mHeight = 1;
            mRotation = 0;
            mHatchProperties = null;
            base.InitializeProperties();
        }

        internal override bool InternalsetDocumentDefaults()
        {
            if (!base.InternalsetDocumentDefaults()) return false;
            // The document's active hatch is copied only when it actually fills, so new rectangles
            // stay unhatched under a fill mode of none.
            if (Document.ActiveHatchProperties.FillMode != VdConstFill.VdFillModeNone)
                HatchProperties = Document.ActiveHatchProperties;
            return true;
        }
        #endregion

        #region IvdObject

        /// <summary>
        /// Espesifies the owner of subentity if is any.
        /// Internal use only.
        /// </summary>
        /// <param name="owner"></param>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // The hatch's owner is this rectangle while the rectangle has an owner, and it is
            // cleared when the rectangle's owner is cleared.
            vdBaseObject own = owner == null ? null : this;
            if (mHatchProperties != null)
                mHatchProperties.InternalSetOwner(own);
        }

        #endregion

        #region Object inherit methods

        public override string ToString()
        {
            // Returns the localized name of the runtime type, so derived classes show their own
            // name.
            return GlobalizedDictionary.Dictionary[this.GetType().Name];
        }

        /// <summary>
        /// Ignores resolution and pixel size; the outline is exact. After Reverse, a 10 by 4
        /// rectangle gives (0,0),(0,4),(10,4),(10,0),(0,0), five points whose last repeats the
        /// first. getOsnapPoints indexes 0 to 4 of this outline, and AsPolyline drops the
        /// duplicate.
        /// </summary>
        public override gPoints GetSamplePoints(int curveResolution, double pixelSize)
        {
            gPoints pts = new gPoints();
            pts.Add(new gPoint(0, 0));
            pts.Add(new gPoint(Width, 0));
            pts.Add(new gPoint(Width, Height));
            pts.Add(new gPoint(0, Height));
            pts.Add(new gPoint(0, 0));
            pts.Reverse();
            pts.SegmentPoints = new Int32Array(new int[] { 0, 1, 2, 3, 0 });
            return pts;
        }

        public override void Update()
        {
            base.Update();
            // The hatch is refreshed after the base update so it is rebuilt from the rectangle's
            // current state.
            if (HatchProperties != null)
            {
                HatchProperties.InternalUpdate();
            }
        }
        #endregion

        #region Transformation members

        /// <summary>
        /// (vdObject) Creates a matrix that will transform the current entity from 
        /// entity coordinate system (ECS) to world coordinate system(WCS).
        /// </summary>
        public override Matrix ECSMatrix
        {
            get
            {
                // Returned from the cache when set. When built, the order is rotate about Z, then
                // the extrusion mapping, then translate to the insertion point.
                if (mEcsMatrix != null)
                    return mEcsMatrix;

                mEcsMatrix = new Matrix();
                // Example with extrusion along +Z: Rotation 90 degrees and insertion (5,0,0) map
                // local (1,0) to (0,1) and then to (5,1).
                mEcsMatrix.RotateZMatrix(Rotation);
                mEcsMatrix.ApplyECS2WCS(ExtrusionVector);
                mEcsMatrix.TranslateMatrix(this.InsertionPoint.x, this.InsertionPoint.y, this.InsertionPoint.z);
                return mEcsMatrix;
            }
        }

        /// <summary>
        /// (vdObject) Transform the current object with the specified matrix mat. 
        /// </summary>
        /// <param name="mat">Matrix for transformation</param>
        public override void Transformby(Matrix mat)
        {
            // An identity matrix changes nothing. Otherwise the new state is read from the
            // combined matrix: the insertion point is transformed, width and height are scaled by
            // its X and Y scales, and Rotation becomes its Z angle.
            if (mat.IsUnitMatrix()) return;
            Matrix newmat = ECSMatrix * mat;
            MatrixProperties cd = newmat.Properties;
            this.InsertionPoint = mat.Transform(this.InsertionPoint);
            // Example: scaling by 2 about the world origin, if the combined matrix reports scales
            // of 2, moves the insertion point (1,1) to (2,2) and turns a 10 by 4 rectangle into 20
            // by 8.
            this.Width = this.Width * cd.Scales.x;
            this.Height = this.Height * cd.Scales.y;
            Rotation = cd.Zangle;
            base.Transformby(mat);
            if (HatchProperties != null)
            {
                // The hatch is transformed by newmat times the inverse of ECSMatrix as read after
                // the base transform, and its origin is moved by mat alone.
                Matrix m = newmat * ECSMatrix.GetInvertion();
                HatchProperties.Transformby(m);
                HatchProperties.HatchOrigin = mat.Transform(HatchProperties.HatchOrigin);
            }
        }

        #endregion

        #region Draw methods

        public override vdRender.DrawStatus Draw(vdRender render)
        {
            // Drawing holds the object lock, the same lock BoundingBox uses. ListStart may satisfy
            // the draw from a recorded list and return early.
            lock (this)
            {
                if (ListStart(render))
                    return render.StatusDraw;

                vdRender.DrawStatus result = base.Draw(render);

                if (result == vdRender.DrawStatus.Successed)
                {
                    // The sample points are stored in mSamplePoints and drawn in local coordinates
                    // under the pushed ECS matrix; getOsnapPoints overwrites the same field.
                    mSamplePoints = this.GetSamplePointsThis(render.CurveResolution, render.CurveResPixelSize);
                    render.PushMatrix(this.ECSMatrix);

                    bool DrawBoundary = true;

                    if (HatchProperties != null)
                        DrawBoundary = HatchProperties.DrawBoundary;
                    // In bounding-box display the boundary is always drawn and the hatch is not
                    // filled.
                    if (render.Display == vdRender.DisplayMode.BOUNDINGBOX) DrawBoundary = true;
                    if (render.Display != vdRender.DisplayMode.BOUNDINGBOX && HatchProperties != null)
                    {
                        result = HatchProperties.FillRegion(render);
                        // With a non-zero thickness, the fill is drawn again lifted by Thickness
                        // along local Z, unless the first fill returned Break.
                        if (result != vdRender.DrawStatus.Break && this.Thickness != 0)
                        {
                            Matrix t = new Matrix();
                            t.TranslateMatrix(0, 0, this.Thickness);
                            render.PushMatrix(t);
                            result = HatchProperties.FillRegion(render);
                            render.PopMatrix();
                        }
                    }

                    if (Thickness != 0 || DrawBoundary)
                    {
                        // With a filling hatch whose boundary is drawn, the polyline ends are
                        // skipped.
                        render.DrawPLine(this, mSamplePoints, Thickness, DrawBoundary && HatchProperties != null && HatchProperties.FillMode != VdConstFill.VdFillModeNone ?
                            vdRender.PolylineFlag.SKIPPOLYLINEENDS : vdRender.PolylineFlag.None);
                        result = render.StatusDraw;
                    }

                    render.PopMatrix();

                }
                // AfterDraw runs whether or not the base draw succeeded, and ListEnd may replace
                // the result with the render status.
                AfterDraw(render);
                if (ListEnd(render))
                    result = render.StatusDraw;
                return result;
            }
        }

        #endregion

        #region Explode

        /// <summary>
        /// Builds a closed polyline with the same properties and four vertices. It copies the local
        /// sample points, removes the closing duplicate, and transforms the result by ECSMatrix
        /// into the rectangle's world position.
        /// </summary>
        public vdPolyline AsPolyline()
        {
            vdPolyline result = new vdPolyline();
            result.MatchProperties(this, null);
            // The extrusion is reset so that only ECSMatrix places the vertices and the
            // rectangle's extrusion is not applied twice.
            result.ExtrusionVector = new Vector();
            result.VertexList = new Vertexes();

            foreach (gPoint pt in GetSamplePointsThis(0, 0))
            {
                result.VertexList.Add(new Vertex(pt));
            }
            result.VertexList.RemoveAt(result.VertexList.Count - 1);
            result.Flag = Constants.VdConstPlineFlag.PlFlagCLOSE;
            result.Transformby(ECSMatrix);
            if (result.HatchProperties != null)
            {
                // Maps the copied hatch origin back through the inverse of ECSMatrix after the
                // polyline's transform.
                result.HatchProperties.HatchOrigin = ECSMatrix.GetInvertion().Transform(result.HatchProperties.HatchOrigin);
            }
            return result;
        }

        /// <summary>
        /// Undo is disabled while the polyline is built, so the temporary object's property changes
        /// are not recorded. The result holds one polyline, and this rectangle is left unchanged.
        /// </summary>
        public override vdEntities Explode()
        {
            vdEntities entities = new vdEntities();
            entities.SetUnRegisterDocument(Document);
            if (Document != null)
                Document.UndoHistory.PushEnable(false);
            vdPolyline pline = AsPolyline();
            entities.AddItem(pline);
            if (Document != null)
                Document.UndoHistory.PopEnable();
            return entities;
        }

        #endregion

        #region IntersectWith
        
        public override bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints)
        {
            if (pEntity == null) return false;
            // The intersection is computed on a polyline copy, so its results match those of the
            // polyline form.
            return AsPolyline().IntersectWith(pEntity, intersectOption, intPoints);
        }
        #endregion

        #region getOsnapPoints
        /// <summary>
        /// Returns true only if new snap points were added. GEOCENTER is handed to the polyline
        /// form. SegCount 0 to 3 picks one edge of the sampled outline, -1 takes all four, and any
        /// other value returns false.
        /// </summary>
        public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps)
        {
            if (mode == OsnapMode.NONE) return false;

            if (mode == OsnapMode.GEOCENTER)
            {
                vdPolyline poly = AsPolyline();
                return poly.getOsnapPoints(poly.ECSMatrix, mode, pickPoi, LastPoi, SegCount, osnaps);
            }
            int existlements = osnaps.Count;
            if (SegCount > 3) return false;

            linesegments segments = new linesegments();
            gPoint ptStart = null, ptEnd = null;
            mSamplePoints = this.GetSamplePointsThis(0, 0);
            // With the reversed sample order, segment 0 runs from (0,0) to (0,Height), the left
            // edge, and segment 1 runs along the top.
            switch (SegCount)
            {
                case 0:
                    ptStart = new gPoint(mSamplePoints[0]);
                    ptEnd = new gPoint(mSamplePoints[1]);
                    segments.AddItem(new linesegment(ptStart, ptEnd));
                    break;
                case 1:
                    ptStart = new gPoint(mSamplePoints[1]);
                    ptEnd = new gPoint(mSamplePoints[2]);
                    segments.AddItem(new linesegment(ptStart, ptEnd));
                    break;
                case 2:
                    ptStart = new gPoint(mSamplePoints[2]);
                    ptEnd = new gPoint(mSamplePoints[3]);
                    segments.AddItem(new linesegment(ptStart, ptEnd));
                    break;
                case 3:
                    ptStart = new gPoint(mSamplePoints[3]);
                    ptEnd = new gPoint(mSamplePoints[4]);
                    segments.AddItem(new linesegment(ptStart, ptEnd));
                    break;
                case -1:
                    segments.AddItem(new linesegment(mSamplePoints[0], mSamplePoints[1]));
                    segments.AddItem(new linesegment(mSamplePoints[1], mSamplePoints[2]));
                    segments.AddItem(new linesegment(mSamplePoints[2], mSamplePoints[3]));
                    segments.AddItem(new linesegment(mSamplePoints[3], mSamplePoints[4]));
                    break;
                default:
                    return false;
            }
            foreach (linesegment seg in segments)
            {
                vdLine l = new vdLine(seg.mp1, seg.mp2);
                l.getOsnapPoints(object2viewcs, mode, pickPoi, LastPoi, -1, osnaps);
                // With a non-zero thickness, the lifted copy of each edge and its two vertical
                // sides are also snapped, as they appear in the extruded shape.
                if (!Globals.AreEqualLength(Thickness, 0))
                {
                    vdLine l1 = new vdLine(new gPoint(seg.mp1, Thickness), new gPoint(seg.mp2, Thickness));
                    l1.getOsnapPoints(object2viewcs, mode, pickPoi, LastPoi, -1, osnaps);
                    vdLine l2 = new vdLine(seg.mp1, new gPoint(seg.mp1, Thickness));
                    l2.getOsnapPoints(object2viewcs, mode, pickPoi, LastPoi, -1, osnaps);
                    vdLine l3 = new vdLine(seg.mp2, new gPoint(seg.mp2, Thickness));
                    l3.getOsnapPoints(object2viewcs, mode, pickPoi, LastPoi, -1, osnaps);
                }
            }

            return existlements != osnaps.Count;
        }
        #endregion

        #region ToMesh
        /// <summary>
        /// Builds a mesh by extruding the local outline by Thickness, closing the region only when
        /// the hatch actually fills.
        /// </summary>
        public override vdPolyface ToMesh(int CurveResolution)
        {
            gPoints profile = this.GetSamplePoints(CurveResolution, 0);
            bool fillRegion;
            if (this.HatchProperties != null && this.HatchProperties.FillMode != VdConstFill.VdFillModeNone)
                fillRegion = true;
            else
                fillRegion = false;
            vdArray<gPoints> profiles = new vdArray<gPoints>();
            profiles.AddItem(profile);
            return vdFigure.ToMesh(this, profiles, this.Thickness, fillRegion, false);
        }

        #endregion

        #region Serialize / DeSerilize

        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // A hatch with fill mode none is not written, so after a reload the rectangle has no
            // hatch.
            if (mHatchProperties != null && mHatchProperties.FillMode != VdConstFill.VdFillModeNone)
                serializer.Serialize(this.mHatchProperties, "HatchProperties");

            serializer.Serialize(mInsertionPoint, "InsertionPoint");
            serializer.Serialize(this.mWidth, "Width");
            serializer.Serialize(this.mHeight, "Height");
            // Rotation 0 is omitted; on load the field keeps its default of 0. Insertion point,
            // width and height are written every time.
            if (this.mRotation != 0)
                serializer.Serialize(this.mRotation, "Rotation");
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Base fields take priority. Unknown names return false for other handlers, and
            // assignments go straight to the fields with no events, history or hatch owner setup.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if (fieldname == "HatchProperties")
                this.mHatchProperties = (vdHatchProperties)value;
            else if (fieldname == "InsertionPoint")
                this.mInsertionPoint = (gPoint)value;
            else if (fieldname == "Width")
                this.mWidth = (double)value;
            else if (fieldname == "Height")
                this.mHeight = (double)value;
            else if (fieldname == "Rotation")
                this.mRotation = (double)value;
            else return false;
            return true;
        }

        #endregion

        #region GetCompareHash

        public override int GetCompareHash()
        {
            // Combines the values with the usual 17/23 pattern, using tolerance-aware hashes for
            // the point, the lengths and the angle; the hatch contributes only when present.
            int hash = 17;

            hash = hash * 23 + GetType().GetHashCode();
            hash = hash * 23 + Globals.GetCompareHash(InsertionPoint);
            hash = hash * 23 + Globals.GetCompareHash(Width, -1);
            hash = hash * 23 + Globals.GetCompareHash(Height, -1);
            hash = hash * 23 + Globals.GetCompareHashAngle(Rotation, -1);
            if (HatchProperties != null)
                hash = hash * 23 + HatchProperties.GetCompareHashCode();

            return hash;
        }

        #endregion
    }
}
