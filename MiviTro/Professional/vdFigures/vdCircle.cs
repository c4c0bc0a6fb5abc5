/*
 * Models a circle entity that keeps its center in world coordinates and its radius in its own
 * plane (ECS). Bounding box, grip points, sample points, snap points and curve parameters are all
 * computed around the ECS origin and then mapped through ECSMatrix, which is built from
 * ExtrusionVector and Center and cached in mEcsMatrix. The property setters all follow one
 * sequence: skip if the value is unchanged, let RaiseOnBeforeModify veto, record history, assign,
 * then RaiseOnAfterModify. Optional hatch properties are owned by the circle and follow its
 * document, owner, transforms and updates. Draw pushes alignment and ECS matrices, fills any hatch
 * and strokes the sampled outline, while Serialize and DeSerialize round-trip the same named
 * fields.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Drawing;
using System.Collections.Generic;

using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Generics;

using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.PropertyList;

namespace MiviTro.Professional.vdFigures
{


	/// <summary>
	/// COM exposure: no automatic class interface is generated, IvdCircle is the default interface,
	/// and the class GUID is fixed.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None), ComVisible(true)]
	[ComDefaultInterface(typeof(IvdCircle))]
	[GuidAttribute(("2C407C75-0120-4B6B-90B6-E617C6746A7D"))] //The guid of the class.
	public class vdCircle : vdCurve, IvdHatchFigure, IvdCircle, IAlignToView, IvdAsPolyline
	{
	    public const string classname = "vdCircle";

	#region Fields
		/// <summary>
		/// Null means the circle has no fill; any non-null instance is owned by this circle and
		/// never shared with the source it was copied from.
		/// </summary>
		[IgnoreFromObjectWalker()]
		private vdHatchProperties mHatchProperties;

		/// <summary>
		/// Accessed through the Center getter, which creates it on first use, so callers of the
		/// property never see null.
		/// </summary>
		private gPoint mCenter;
		private double mRadius;
		/// <summary>
		/// When either of these two fields is set, the bounding box is flagged align-to-view and
		/// GetGripPoints returns only the center grip.
		/// </summary>
		private bool mAlignToView = false;
		private int mAlignToViewSize = 0;
	#endregion

	#region Constractors and destructors
		/// <summary>
		/// Attaches the document as unregistered, then applies document defaults, which may copy
		/// the document's active hatch (see InternalsetDocumentDefaults).
		/// </summary>
		public vdCircle(vdDocument doc)
			: this()
		{
			SetUnRegisterDocument(doc);
			setDocumentDefaults();
		}

		/// <summary>
		/// Center and Radius go through their setters, so modify events and history run for the
		/// initial values as well.
		/// </summary>
		public vdCircle(vdDocument doc , gPoint center, double radius):this(doc)
		{
			this.Center = center;
			this.Radius = radius;
		}

		public vdCircle()
		{
			if(mHatchProperties!=null)
				mHatchProperties.InternalSetOwner(this);
		}
	#endregion

	#region Public Properties
		/// <summary>
		/// Get/Set the Center of the vdCircle object in World Coordinate System.
		/// </summary>
		[GlobalizedDisplayName("Center")]
		[GlobalizedDescription("Get/Set the Center of the vdCircle object in World Coordinate System.")]
		[Editor(typeof(vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor))]
		[GlobalizedCategory("Geometry")]
		[ScriptSerialize()]
		public gPoint Center
		{
			// A lazily created point at the origin is returned if no center was ever assigned or
			// deserialized.
			get
			{
				if (this.mCenter == null)
					mCenter = new gPoint();
				return mCenter;
			}
			set
			{
				// The new coordinates are copied into the existing point with CopyFrom rather than
				// storing the caller's reference, so the object passed in can be reused by the
				// caller afterwards.
				if (this.Center.AreEqual(value))
					return;
				// If a before-modify handler rejects the change, nothing is recorded and the value
				// stays as it was.
				if (!RaiseOnBeforeModify("Center", value))
					return;
				AddHistory("Center", value);

				this.Center.CopyFrom(value);
				RaiseOnAfterModify("Center");
			}
		}

		/// <summary>
		/// Get/Set the radius of the vdCircle object.
		/// </summary>
		[Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[GlobalizedDisplayName("Radius")]
		[GlobalizedDescription("Get/Set the radius of the vdCircle object.")]
		[TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedCategory("Geometry")]
		[ScriptSerialize()]
		public double Radius
		{
			get { return mRadius; }
			set
			{
				// Changes within the length tolerance of AreEqualLength are ignored entirely, with
				// no events or history; the setter does not reject zero or negative values.
				if (Geometry.Globals.AreEqualLength(this.Radius, value))
					return;
				if (!RaiseOnBeforeModify("Radius", value))
					return;
				AddHistory("Radius", value);

				mRadius = value;
				RaiseOnAfterModify("Radius");
			}
		}
		
		/// <summary>
		/// Defines if the plane of the object is relative to the current view.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("AlignToView")]
		[GlobalizedDescription("Defines if the plane of the object is relative to the current view")]
		public bool AlignToView
		{
			get { return mAlignToView; }
			set
			{
				// Same veto, history and notify sequence as the other setters; the early return
				// avoids history entries for no-op assignments.
				if (mAlignToView == value)
					return;

				if (!RaiseOnBeforeModify("AlignToView", value))
					return;
				AddHistory("AlignToView",value);
				mAlignToView = value;
				RaiseOnAfterModify("AlignToView");
			}
		}

		/// <summary>
		/// Get/Set the height of the object in output Device millimeters.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("AlignToViewSize")]
		[GlobalizedDescription("Get/Set the height of the object in output Device millimeters")]
		[ScriptSerialize(0)]
		public int AlignToViewSize
		{
			get { return mAlignToViewSize; }
			set
			{
				// Zero means no fixed on-screen size; any non-zero value makes BoundingBox,
				// GetGripPoints and GetValidGripPointsItems treat the circle as view-aligned.
				if (mAlignToViewSize == value)
					return;

				if (!RaiseOnBeforeModify("AlignToViewSize", value))
					return;
				AddHistory("AlignToViewSize", value);
				mAlignToViewSize = value;
				RaiseOnAfterModify("AlignToViewSize");
			}
		}
		/// <summary>
		/// The Bounding Box of the vdCircle object in World Coordinate System.
		/// </summary>
		public override Box BoundingBox
		{
			get 
			{
				// Double-checked locking so the box is built once even with concurrent readers. It
				// is built in ECS around the origin, widened by the radius, then by half the
				// larger of pen width and linetype height, expanded by thickness and finally moved
				// to world. For example, radius 5, pen width 1 and linetype height 0.4 widen the
				// box by 5 and then by 0.5.
				if (mBoundBox.IsEmpty)
					lock (this)
						if (mBoundBox.IsEmpty)
						{
							mBoundBox.AddPoint(new gPoint());
							mBoundBox.AddWidth(Radius);
							mBoundBox.AddWidth(Math.Max(PenWidth ,CurrentLinetypeHeight()) / 2);
                            mBoundBox.ExpandBy(this.Thickness);
                            mBoundBox.TransformBy(this.ECSMatrix);
							// Marks the box so consumers know the drawn size depends on the view
							// when either alignment setting is active.
							mBoundBox.AlignToView = AlignToView || AlignToViewSize != 0;
						}
				return mBoundBox;
			}
		}
		/// <summary>
		/// Get/Set the hatch properties of the vdCircle object.
		/// </summary>
		[GlobalizedDisplayName("HatchProperties")]
		[GlobalizedDescription("Get/Set the hatch properties of the vdCircle object.")]
		[ScriptSerialize()]
		public vdHatchProperties HatchProperties
		{
			get 
            {
                return mHatchProperties;
            }
			set
			{
				// Unlike the other setters there is no equality check, so assigning the same value
				// still raises events and adds history.
				if (!RaiseOnBeforeModify("HatchProperties", value))
					return;
				AddHistory("HatchProperties", value);
                if (value != null)
                {
                    // The value is copied into the circle's own instance; resetting the owner to
                    // null and then to this re-parents it cleanly, and the document is set with
                    // the same registration state as the circle.
                    if (mHatchProperties == null)
                        mHatchProperties = new vdHatchProperties();
                    mHatchProperties.SetDocument(this.Document, !this.IsDocumentRegister);
                    mHatchProperties.InternalSetOwner(null);
                    mHatchProperties.InternalSetOwner(this);
                    mHatchProperties.CopyFrom(value);
                }
                else
                    mHatchProperties = null;
                RaiseOnAfterModify("HatchProperties");
			}
		}
	#endregion

	#region Public Methods
		/// <summary>
		/// For view-aligned circles the world bounding box does not describe the screen area, so
		/// the document itself is invalidated with an empty rectangle as well.
		/// </summary>
		public override void Invalidate()
		{
			base.Invalidate();
            if (this.Document != null && this.BoundingBox.AlignToView)
                this.Document.Invalidate(Rectangle.Empty);
		}
		/// <summary>
		/// Converts the vdCircle object to vdPolyline object.
		/// </summary>
		/// <returns>A new instance of vdPolyline object.</returns>
		public vdPolyline AsPolyline()
		{
			// The polyline is built in ECS with a default extrusion vector, with two vertices at
			// opposite ends of a diameter, (R,0) and (-R,0), and the closed flag;
			// Transformby(ECSMatrix) then places it where the circle lies.
			MiviTro.Professional.vdFigures.vdPolyline pline = new vdPolyline();
			pline.MatchProperties(this);
			pline.ExtrusionVector = new MiviTro.Geometry.Vector();
			pline.VertexList = new Geometry.Vertexes();
			pline.VertexList.Add(new Geometry.Vertex(this.Radius, 0, 0, 1));
			pline.VertexList.Add(new Geometry.Vertex(-this.Radius, 0, 0, 1));
			pline.Flag = VdConstPlineFlag.PlFlagCLOSE;
			pline.Transformby(ECSMatrix);
			pline.HatchProperties = this.HatchProperties;
			return pline;
		}
		/// <summary>
		/// Explodes the circle object and if has hatch properties convert them to entities.
		/// </summary>
		/// <returns>A new instance of vdEntities object.</returns>
		public override vdEntities Explode()
		{
			// Only the fill is exploded: a circle without hatch properties, or with fill mode
			// none, yields an empty collection, and the outline itself is never part of the
			// result.
			vdEntities rEntities = new vdEntities();
			rEntities.SetUnRegisterDocument(this.Document);
			if (this.HatchProperties == null || this.HatchProperties.FillMode == VdConstFill.VdFillModeNone)
				return rEntities;
			if (this.Document!=null)
			{
                // Undo recording is disabled while temporary objects are created; the matching
                // PopEnable below is reached on every path after this push.
                this.Document.UndoHistory.PushEnable(false);
			}
			if (this.HatchProperties.DrawBoundary)
			{
				// A polyhatch is built whose single XOr curve group holds a clone of this circle.
				// The clone is taken back to ECS with the inverse matrix and the whole polyhatch
				// is then transformed by ECSMatrix, and the hatch origin is finally mapped with
				// the inverse matrix.
				MiviTro.Professional.vdFigures.vdPolyhatch polyhatch = new vdPolyhatch();
				polyhatch.MatchProperties(this);
				vdCurves curves = new vdCurves();
				curves.Operation = Geometry.GpcWrapper.ClippingOperation.XOr;
				polyhatch.PolyCurves.AddItem(curves);
				curves.AddItem(this.Clone(this.Document));
				polyhatch.HatchProperties = this.HatchProperties;
				foreach (vdCurve curv in curves)
					curv.Transformby(ECSMatrix.GetInvertion());
				polyhatch.Transformby(ECSMatrix);
				if (polyhatch.HatchProperties != null)
				{
					polyhatch.HatchProperties.HatchOrigin = ECSMatrix.GetInvertion().Transform(polyhatch.HatchProperties.HatchOrigin);
				}
				rEntities.AddItem(polyhatch);
			}
			else
				HatchProperties.Explode(ECSMatrix, rEntities);

			if (this.Document != null)
			{
                this.Document.UndoHistory.PopEnable();
			}
			return rEntities;
		}
		/// <summary>
		/// Returns -1 for points strictly inside (3D distance below the radius) and 1 for points on
		/// or outside, matching getOffsetCurve, where a positive distance grows the radius.
		/// </summary>
		public override double TestOffsetSide(gPoint pt)
		{
			if (pt.Distance3D(Center) < Radius)
				return -1;
			return 1;
		}
		public override vdCurves getOffsetCurve(double offsetDist)
		{
			// The offset copy takes this circle's properties and adds offsetDist to the radius.
			// Radius 5 with offset -2 gives 3; with offset -6 the radius becomes -1 and the
			// collection stays empty.
			vdCurves curves = new vdCurves();
			var circle = new vdCircle();
			circle.SetUnRegisterDocument(Document);
			circle.MatchProperties(this);
			circle.Radius += offsetDist;
			if (circle.Radius > 0)
				curves.AddItem(circle);
			return curves;
		}
		public override bool Split(gPoint point, vdSelection newEntities)
		{
			// Split leaves this circle untouched; it only appends two half-circle arcs to
			// newEntities, or returns false if the point is not on the curve.
			if (!this.PointOnCurve(point, false))
				return false;
			gPoint cPoint = getClosestPointTo(point);
			if (cPoint == null)
				return false;
			// With param 0 the arcs span 0 to π and π to 0, meeting at the split point and at the
			// diametrically opposite point.
			double param = getParamAtPoint(cPoint);
			var arc = new vdArc();
			arc.SetUnRegisterDocument(Document);
			arc.Center = Center;
			arc.Radius = Radius;
			arc.StartAngle = param;
			arc.EndAngle = param + Math.PI;
			arc.MatchProperties(this);
			newEntities.AddItem(arc);
			arc = new vdArc();
			arc.SetUnRegisterDocument(Document);
			arc.Center = Center;
			arc.Radius = Radius;
			arc.StartAngle = param + Math.PI;
			arc.EndAngle = param;
			arc.MatchProperties(this);
			newEntities.AddItem(arc);
			return true;
		}

		/// <summary>
		/// Both picks are snapped to the circle and converted to angles. The replacement arc runs
		/// from param2 to param1, so for p1 at angle 0 and p2 at π/2 the arc spans π/2 back round
		/// to 0.
		/// </summary>
		public override bool Break(Geometry.gPoint p1, Geometry.gPoint p2, out MiviTro.Professional.vdPrimaries.vdFigure newEntity)
		{
			newEntity = null;
			gPoint cP1 = getClosestPointTo(p1);
			gPoint cP2 = getClosestPointTo(p2);
			if (cP1 == null || cP2 == null)
				return false;
			double param1 = getParamAtPoint(cP1);
			double param2 = getParamAtPoint(cP2);
			// Deleting this circle and adding the arc are grouped into a single undo step when
			// there is a document.
			if (this.Document != null)
				this.Document.UndoHistory.StoreUndoGroup(true);
			// The arc is added to the owner only when the owner is an entity collection; otherwise
			// it is returned only through newEntity.
			vdEntities ent = Owner as MiviTro.Professional.vdCollections.vdEntities;
			vdArc arc = new vdArc();
			arc.SetUnRegisterDocument(Document);
			arc.Center = Center;
			arc.Radius = Radius;
			arc.StartAngle = param2;
			arc.EndAngle = param1;
			newEntity = arc;
			newEntity.MatchProperties(this);
			this.Deleted = true;
			if (ent != null)
				ent.AddItem(newEntity);
			if (Geometry.Globals.AreEqual(Length(), 0))
				Deleted = true;
			if (this.Document != null)
				this.Document.UndoHistory.StoreUndoGroup(false);
			return true;
		}
		/// <summary>
		/// Converts the vdCircle object to vdEllipse object.
		/// </summary>
		/// <returns>A new instance of vdEllipse object.</returns>
		public vdEllipse AsEllipse()
		{
			vdEllipse ellipse = new vdEllipse();
			ellipse.MatchProperties(this);
			ellipse.Center = Center;
			ellipse.MajorLength = Radius;
			ellipse.MinorLength = Radius;
			return ellipse;
		}

		/// <summary>
		/// Area is πR² and Length is 2πR; for R = 2 both come to about 12.566.
		/// </summary>
		public override double Area()
		{
			return Math.PI * this.Radius * this.Radius;
		}
		public override double Length()
		{
			return 2 * Math.PI * this.Radius;
		}

		/// <summary>
		/// Parameters are ECS angles in radians running from 0 to 2π, measured from the ECS x axis.
		/// </summary>
		public override double getStartParam()
		{
			return 0.0;
		}
		public override double getEndParam()
		{
			return 2 * Math.PI;
		}
		/// <summary>
		/// The point is taken to ECS and must lie on the circle within tolerance, otherwise
		/// vdGeneralException is thrown. The parameter is its angle from the origin plus
		/// getFirstOffsetParam, normalised by FixAngle; for R = 1, the ECS point (0,1) gives π/2
		/// plus that offset.
		/// </summary>
		public override double getParamAtPoint(gPoint pt)
		{
			gPoint nPt = ECSMatrix.GetInvertion().Transform(pt);
			if (!PointOnCurve(nPt, true))
				throw new vdGeneralException("Wrong input param.");
			double param = Geometry.Globals.GetAngle(new gPoint(), nPt) + getFirstOffsetParam();
			if (!IsParamValid(param))
				throw new vdGeneralException("Wrong input param.");
			return Geometry.Globals.FixAngle(param);
		}
		/// <summary>
		/// Inverse of getParamAtPoint: the point at the given ECS angle on radius R around the
		/// origin, moved to world; invalid parameters throw.
		/// </summary>
		public override gPoint getPointAtParam(double param)
		{
			if (!IsParamValid(param))
				throw new MiviTro.Professional.Exceptions.vdGeneralException("Wrong input param.");
			gPoint pt = gPoint.Polar(new gPoint(), param + getFirstOffsetParam(), this.Radius);
			return ECSMatrix.Transform(pt);
		}
		/// <summary>
		/// Returns null if no closest point is found. The tangent is a unit vector at the angle
		/// from the point to the center minus π/2. For p = (1,0) the center lies at angle π, which
		/// gives direction π/2, that is (0,1), pointing counterclockwise.
		/// </summary>
		public override Vector getTangentAtPoint(Geometry.gPoint pickPoint, out Geometry.gPoint pointOnCurve)
		{
			pointOnCurve = getClosestPointTo(pickPoint);
			if (pointOnCurve == null)
				return null;
			Matrix m = ECSMatrix;
			Matrix iM = m.GetInvertion();
			gPoint p = iM.Transform(pointOnCurve);
			gPoint c = iM.Transform(Center);
			var vector = new Vector(p, gPoint.Polar(p, p.GetAngle(c) - Math.PI / 2, 1.0));
			m.TransformVector(vector, true);
			return vector;
		}
		/// <summary>
		/// The ECS test uses 2D distance to the origin, so a point off the circle's plane still
		/// counts as on the curve if its projection lies on the circle.
		/// </summary>
		public override bool PointOnCurve(Geometry.gPoint pt, bool IsInECS)
		{
			if (IsInECS)
			{
				return Geometry.Globals.AreEqual(pt.Distance2D(new gPoint()), this.Radius);
			}
			gPoint nP = ECSMatrix.GetInvertion().Transform(pt);
			return PointOnCurve(nP, true);
		}

		/// <summary>
		/// Any hatch figure passes on its hatch properties, including null when it has none;
		/// center, radius and alignment settings are copied only from another circle, all through
		/// the setters.
		/// </summary>
		public override void MatchProperties(vdPrimary _from , vdDocument thisdocument )
		{
			if (this == _from )
				return;
            base.MatchProperties(_from , thisdocument);
			IvdHatchFigure hatch = _from as IvdHatchFigure;
			if (hatch != null)
				HatchProperties = hatch.HatchProperties;
			vdCircle vObj = _from as vdCircle;
			if (vObj == null)
				return;
			Center = vObj.Center;
			Radius = vObj.Radius;
			AlignToView = vObj.AlignToView;
			AlignToViewSize = vObj.AlignToViewSize;
		}
		/// <summary>
		/// Moves the Grip Points of the vDCircle object with specified Indexes by the specified amount.
		/// </summary>
		/// <param name="Indexes">The Indexes of the Grip Points that will be moved.</param>
		/// <param name="dx">The X coordinate increment related to the movement of the Grip Point with in World Coordinate System.</param>
		/// <param name="dy">The Y coordinate increment related to the movement of the Grip Point with in World Coordinate System.</param>
		/// <param name="dz">The Z coorditate increment related to the movement of the Grip Point with in World Coordinate System.</param>
		public override void MoveGripPointsAt(Geometry.Int32Array Indexes, double dx, double dy, double dz)
		{
			// Nothing happens with no indexes or zero displacement, or when an event handler has
			// already handled the move. The cached grips are dropped if their count no longer
			// matches the current mode (1 or 5).
			if (Indexes == null || Indexes.Count == 0 || (dx == 0.0 && dy == 0.0 && dz == 0.0))
				return;
			if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz))
				return;
			if(this.mGipPoints != null && this.mGipPoints.Count != GetValidGripPointsItems())
				mGipPoints = null;
			gPoints gpoints = GetGripPoints();
			Matrix transform = new Matrix();
			transform.TranslateMatrix(dx, dy, dz);
			Matrix block2WorldmatInverted = ECSMatrix.GetInvertion();
			block2WorldmatInverted.Transform(gpoints);

			// Selecting every grip, or grip 0 (the center), translates the whole circle by (dx,
			// dy, dz).
			if (Indexes.Count == gpoints.Count)
			{
				Transformby(transform);
			}
			else
				foreach (int Ind in Indexes)
				{
					if (Ind == 0)
						Transformby(transform);
					else if (Ind < gpoints.Count)
					{
						// A quadrant grip is moved in world space, taken back to ECS, and its 2D
						// distance to the center becomes the new radius. With an identity ECS,
						// radius 5 and grip 1 at (5,0), dx = 2 moves it to (7,0) and the radius
						// becomes 7.
						gPoint gr = new gPoint (gpoints[Ind]);
						gr = ECSMatrix.Transform(gr);
						gr += new gPoint(dx, dy, dz);
						Matrix mat = ECSMatrix.GetInvertion();
						gr = mat.Transform(gr);
						gPoint center = mat.Transform(Center);
						this.Radius = gPoint.Distance2D(gr, center);
					}

				}
			Update();
		}
		public override gPoints GetGripPoints()
		{
			// Grips are cached in mGipPoints; an event handler may supply them instead of the
			// default set.
			if (this.mGipPoints != null)
				return mGipPoints;
			mGipPoints = new gPoints();
			if (RaiseOnGetGripPoints(mGipPoints))
				return mGipPoints;
			gPoint center = new gPoint();
			mGipPoints.Add(center);
			// Order is fixed: 0 is the center, then 1 to 4 are the quadrants at 0, π/2, π and
			// 3π/2; MoveGripPointsAt relies on index 0 being the center.
			if (!AlignToView && this.AlignToViewSize == 0)
			{
				mGipPoints.Add(Geometry.gPoint.Polar(center, 0, this.Radius));
				mGipPoints.Add(Geometry.gPoint.Polar(center, Math.PI / 2, this.Radius));
				mGipPoints.Add(Geometry.gPoint.Polar(center, Math.PI, this.Radius));
				mGipPoints.Add(Geometry.gPoint.Polar(center, 3 * Math.PI / 2, this.Radius));
			}
			// Grips are computed in ECS around the origin and converted to world coordinates in
			// place.
			ECSMatrix.Transform(mGipPoints);
			return mGipPoints;

		}
		internal override int GetValidGripPointsItems()
		{
			// Must match the count produced by GetGripPoints: 1 when view-aligned, otherwise 5.
			int ret = 1;
			if (!AlignToView && AlignToViewSize == 0)
				ret += 4;
			return ret;
		}
		internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
			if (!base.SetDocument(document, isDocumentUnregister))
				return false;
			// Keeps the owned hatch in the same document, with the same registration state, as the
			// circle.
			if (mHatchProperties != null )
				mHatchProperties.SetDocument(document, isDocumentUnregister);
			return true;
		}
		/// <summary>
		/// Set the properties of the vdCircle object to their default values.
		/// </summary>
		public override void InitializeProperties()
		{
			// Resets the fields directly, bypassing modify events and history, before the base
			// class resets its own properties.
			this.Center.CopyFrom(new gPoint());
			mRadius = 0;
			mHatchProperties = null;
			mAlignToView = false;
			mAlignToViewSize = 0;

			base.InitializeProperties();
		}
		///<summary>
		///Set the properties of the vdCircle to the default ones.
		///</summary>
		internal override bool InternalsetDocumentDefaults()
		{
			if (!base.InternalsetDocumentDefaults())
				return false;
			vdDocument Doc = this.Document;
			// Takes the document's active hatch only when it actually fills; it goes through the
			// setter, so the circle gets its own copy.
			if (Doc.ActiveHatchProperties.FillMode != VdConstFill.VdFillModeNone)
				HatchProperties = Doc.ActiveHatchProperties;
			return true;
		}
		/// <summary>
		/// Sets the owner ship of the object.
		/// </summary>
		public override void InternalSetOwner(vdBaseObject owner)
		{
			base.InternalSetOwner(owner);
			// The hatch is owned by this circle, not by the circle's owner; detaching the circle
			// (owner null) also detaches the hatch.
			vdBaseObject thisObj = owner == null ? null : this;
			if (mHatchProperties != null)
				mHatchProperties.InternalSetOwner(thisObj);
		}
		/// <summary>
		/// The string representation of the object.
		/// </summary>
		public override string ToString()
		{
			// Returns the localized display name looked up by the runtime type name.
			return MiviTro.Serialize.GlobalizedDictionary.Dictionary[GetType().Name];
		}

		public override void Update()
		{
			base.Update();
			// The hatch is refreshed after the base update so it sees the circle's current
			// geometry.
			if (HatchProperties != null)
				HatchProperties.InternalUpdate();
		}
		/// <summary>
		/// Converts the vdCircle object to a gPoints object.
		/// </summary>
		/// <param name="curveResolution">Defines the increment of the arcs that make the circle object.</param>
		/// <param name="pixelSize">Defines the pixel size.</param>
		/// <returns>A new instance of gPoints object that contains all the verteces of the circle object.</returns>
		public override gPoints GetSamplePoints(int curveResolution, double pixelSize)
		{
			// If pixelSize is 0 and curveResolution is positive, exactly that many segments are
			// used. Otherwise any zero input falls back to 500 and 1.0, or to the document's
			// layout and render settings, and getArcNumSegments derives the count from resolution,
			// pixel size, radius and the full 2π sweep.
			int numSegs = 8;
			if (pixelSize == 0 && curveResolution > 0)
				numSegs = curveResolution;
			else
			{
				if (curveResolution == 0 || pixelSize == 0.0)
				{
					curveResolution = 500;
					pixelSize = 1.0;
					if (Document != null)
					{
						curveResolution = this.Document.ActiveLayOut.CurveResolution;
                        pixelSize = this.Document.ActivePureDrawEntities.CurveResPixelSize;
					}
				}
				numSegs = Geometry.Globals.getArcNumSegments(curveResolution, pixelSize, Radius, 2 * Math.PI);
			}
			// Points are in ECS around the origin; after Reverse, the appended angle-0 point at
			// (R,0) comes first in the list.
			gPoints corners = Geometry.Globals.GetArcSamplePoints(numSegs, this.Radius, 0, 2.0 * Math.PI);
			corners.Add(gPoint.Polar(new gPoint(), 0, Radius));
			corners.Reverse();
			return corners;
		}

		/// <summary>
		/// Checks to see if the vdCircle object intersects another specified by the interset options.
		/// </summary>
		/// <param name="pEntity">A vdPrimary object for intersection check.</param>
		/// <param name="intersectOption">Defines the intersecting style.</param>
		/// <param name="intPoints">A gPoints object that holds the intersection points.</param>
		/// <returns>True if they intersect , false otherwise.</returns>
		public override bool IntersectWith(MiviTro.Professional.vdPrimaries.vdFigure pEntity, VdConstInters intersectOption, Geometry.gPoints intPoints)
		{
			// Circles and arcs are solved analytically in the other entity's ECS, where its center
			// is the origin (pCir). This circle's center is mapped there and must lie on that
			// plane, otherwise the result is no intersection.
			if (pEntity == null)
				return false;
			if (pEntity is vdCircle || pEntity is vdArc)
			{
				Matrix worldToP = pEntity.ECSMatrix.GetInvertion();
				gPoint py1 = new gPoint();
				gPoint py2 = new gPoint();
				gPoint pCir = new gPoint();

				gPoint center = worldToP.Transform(Center);
				if (!Geometry.Globals.AreEqual(center.z, 0.0, Globals.DefaultPointOnPlaneEquality))
					return false;

				if (pEntity is vdCircle)
				{
					vdCircle cir = pEntity as vdCircle;
					int nINTs = Geometry.Globals.IntersectionCC2D(center, this.Radius, pCir, cir.Radius, py1, py2);
					if (nINTs == 0)
						return false;
					// The up to two solutions are mapped back to world coordinates with the other
					// entity's ECS; duplicate points, such as a tangent contact, are removed.
					gPoint pi1 = cir.ECSMatrix.Transform(py1);
					gPoint pi2 = cir.ECSMatrix.Transform(py2);
					intPoints.Add(pi1);
					if (nINTs > 1)
						intPoints.Add(pi2);
					intPoints.RemoveEqualPoints();
					return true;
				}
				if (pEntity is vdArc)
				{
					vdArc cir = pEntity as vdArc;
					int nINTs = Geometry.Globals.IntersectionCC2D(center, this.Radius, pCir, cir.Radius, py1, py2);
					if (nINTs == 0)
						return false;
					gPoint pi1 = cir.ECSMatrix.Transform(py1);
					gPoint pi2 = cir.ECSMatrix.Transform(py2);
					// With the argument extended (ExtendBoth or ExtendArg), the arc's angular
					// limits are ignored; with ExtendThis or OnBothOperands, only points lying on
					// the arc's sweep are kept.
					if (intersectOption == VdConstInters.VdIntExtendBoth || intersectOption == VdConstInters.VdIntExtendArg)
					{
						intPoints.Add(pi1);
						if (nINTs > 1)
							intPoints.Add(pi2);
						intPoints.RemoveEqualPoints();
						return true;
					}
					if (intersectOption == VdConstInters.VdIntExtendThis || intersectOption == VdConstInters.VdIntOnBothOperands)
					{
						bool ok = false;
						if (Geometry.Globals.PointOnArc(pCir, cir.Radius, cir.StartAngle, cir.EndAngle, py1))
						{
							intPoints.Add(pi1);
							ok = true;
						}
						if (nINTs > 1)
							if (Geometry.Globals.PointOnArc(pCir, cir.Radius, cir.StartAngle, cir.EndAngle, py2))
							{
								intPoints.Add(pi2);
								ok = true;
							}
						intPoints.RemoveEqualPoints();
						return ok;
					}
					return false;
				}
				return false;
			}
			// For other entity types the test is delegated to the other entity with roles swapped,
			// so ExtendThis and ExtendArg are exchanged to keep their meaning relative to each
			// operand.
			if (intersectOption == VdConstInters.VdIntExtendThis)
				intersectOption = VdConstInters.VdIntExtendArg;
			else if (intersectOption == VdConstInters.VdIntExtendArg)
				intersectOption = VdConstInters.VdIntExtendThis;
            // Bit 2 of the global osnap flags is set for the duration of the delegated call and
            // toggled back with XOR afterwards.
            vdOsnapPoints.globalFlags = (byte)(vdOsnapPoints.globalFlags | 2);
            bool ok1 = pEntity.IntersectWith(this, intersectOption, intPoints);
            vdOsnapPoints.globalFlags = (byte)(vdOsnapPoints.globalFlags ^ 2);
            return ok1;
		}
		public override bool getOsnapPoints(Geometry.Matrix object2viewcs, OsnapMode mode, Geometry.gPoint pickPoi, Geometry.gPoint LastPoi, int SegCount, Geometry.OsnapPoints osnaps)
		{
			if (mode == OsnapMode.NONE)
				return false;
			// Snap points are computed in ECS around the origin and tagged as ECS with ECSMatrix;
			// the return value reports whether any were added.
			int oldOsNapLen = osnaps.Count;
			
			gPoint center = new gPoint();
			switch (mode)
			{
				case OsnapMode.CEN:
					osnaps.AddItem(new OsnapPoint(center, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this,  osnaps.RenderingObject as IvdRenderViewProperties));
                    // A circle with thickness also offers the center of its raised top face.
                    if (!Globals.AreEqual(this.Thickness, 0.0))
                        osnaps.AddItem(new OsnapPoint(center, this.Thickness, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                    ECSMatrix.Transform(center);
					break;
				case OsnapMode.QUA:
					gPoint p1 = gPoint.Polar(center, 0.0, Radius);
					gPoint p2 = gPoint.Polar(center, Math.PI / 2.0, Radius);
					gPoint p3 = gPoint.Polar(center, Math.PI, Radius);
					gPoint p4 = gPoint.Polar(center, 3 * Math.PI / 2.0, Radius);
					// The four quadrant points are each checked with PointOnCircle before being
					// added.
					if (Globals.PointOnCircle(center, Radius, p1))
						osnaps.AddItem(new OsnapPoint(p1, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this,  osnaps.RenderingObject as IvdRenderViewProperties));
					if (Globals.PointOnCircle(center, Radius, p2))
						osnaps.AddItem(new OsnapPoint(p2, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this,  osnaps.RenderingObject as IvdRenderViewProperties));
					if (Globals.PointOnCircle(center, Radius, p3))
						osnaps.AddItem(new OsnapPoint(p3, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this,  osnaps.RenderingObject as IvdRenderViewProperties));
					if (Globals.PointOnCircle(center, Radius, p4))
						osnaps.AddItem(new OsnapPoint(p4, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this,  osnaps.RenderingObject as IvdRenderViewProperties));
					break;
				case OsnapMode.NEA:
				case OsnapMode.APPARENTINT:
					// The pick point is projected onto the object plane in view coordinates, taken
					// back to object space, and then pushed radially onto the circle.
					gPoint nestP = Globals.getPlaneZatXY(object2viewcs, pickPoi);
					nestP = object2viewcs.GetInvertion().Transform(nestP);
					nestP = gPoint.Polar(center, Globals.GetAngle(center, nestP), Radius);
					osnaps.AddItem(new OsnapPoint(nestP, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this,  osnaps.RenderingObject as IvdRenderViewProperties));
					break;
				case OsnapMode.PER:
					if (LastPoi != null)
					{
						gPoint ppnt = Globals.getPlaneZatXY(object2viewcs, LastPoi);
                        gPoint perpp = object2viewcs.GetInvertion().Transform(ppnt);

                        // Perpendicular snaps give both ends of the diameter that lies along the
                        // line from the center toward the last point: one at +Radius and one at
                        // -Radius.
                        perpp = gPoint.Polar(center, Globals.GetAngle(center, perpp), Radius);
                        osnaps.AddItem(new OsnapPoint(perpp, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
            
                        perpp = gPoint.Polar(center, Globals.GetAngle(center, perpp), -Radius);
                        osnaps.AddItem(new OsnapPoint(perpp, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
					}
					break;
				case OsnapMode.TANG:
					if (LastPoi != null)
					{
						gPoint ppnt = Globals.getPlaneZatXY(object2viewcs, LastPoi);
						ppnt = object2viewcs.GetInvertion().Transform(ppnt);
						double dist = center.Distance3D(ppnt);
						double cang = Globals.GetAngle(center, ppnt);

						// The tangent points lie at the angle to the last point ±
						// atan(√(d²−R²)/R). For R = 1 and d = 2 that is ±60°. If the point is
						// inside the circle, rem is negative and nothing is added; on the circle,
						// both results coincide.
						double rem = Math.Pow(dist, 2) - Math.Pow(Radius, 2);
						if (rem >= 0)
						{
							double angExt = Math.Atan(Math.Sqrt(rem) / Radius);
							gPoint tpnt = center.Polar(cang + angExt, Radius);
							osnaps.AddItem(new OsnapPoint(tpnt, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this,  osnaps.RenderingObject as IvdRenderViewProperties));
							tpnt = center.Polar(cang - angExt, Radius);
							osnaps.AddItem(new OsnapPoint(tpnt, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
						}
					}
					break;
			}
			return osnaps.Count != oldOsNapLen;
		}

		public override Matrix ECSMatrix
		{
			get
			{
				// The matrix is cached once built; it maps the extrusion plane to world and then
				// translates it to Center.
				if (mEcsMatrix != null)
					return mEcsMatrix;
				mEcsMatrix = new Matrix();
				mEcsMatrix.ApplyECS2WCS(ExtrusionVector);
				mEcsMatrix.TranslateMatrix(Center.x, Center.y, Center.z);
				return mEcsMatrix;
			}
		}
		public override void Transformby(Matrix mat)
		{
			// The identity matrix is skipped, which avoids history and events for no-op
			// transforms.
			if (mat.IsUnitMatrix())
				return;
			Matrix ecsMat = this.ECSMatrix * mat;
			MatrixProperties prop = ecsMat.Properties;
			Center = mat.Transform(Center);
			// The radius is scaled by the XY scale of the combined matrix; a uniform scale of 2
			// turns radius 5 into 10, assuming GetScaleXY returns 2.
			Radius = Radius * prop.GetScaleXY();
			base.Transformby(mat);
			// The hatch pattern is transformed by the matrix relative to the circle's frame, and
			// its origin is moved by mat.
			if (HatchProperties != null)
			{
				Matrix mt = ecsMat * ECSMatrix.GetInvertion();
				HatchProperties.Transformby(mt);
				HatchProperties.HatchOrigin = mat.Transform(HatchProperties.HatchOrigin);
			}
		}
		internal override bool PushAlignMatrix(vdRender render)
		{
			vdRender.MatrixPushFlag MPF = vdRender.MatrixPushFlag.None;
			if (AlignToView)
				MPF |= vdRender.MatrixPushFlag.AlignToView;
			// Passes center, extrusion, fixed size and diameter; the return value tells the caller
			// whether a matching PopAlignToView is needed.
			return render.PushAlignToView(MPF, Center, ExtrusionVector, AlignToViewSize, Radius * 2, 0.0);
		}
		public override vdRender.DrawStatus Draw(vdRender render)
		{
			// The lock serialises drawing and the sample-point cache for the same object.
			lock (this)
			{
				vdRender.DrawStatus status = vdRender.DrawStatus.Successed;
                bool alignWasPushed = false;
				bool pushedHere = false;
				double pixelSize = render.CurveResPixelSize;
				// Outside display-list creation, the align-to-view matrix is pushed before
				// ListStart and popped at the very end; while a list is being created it is pushed
				// and popped inside the drawing branch instead, so every push gets exactly one
				// pop.
				if (!render.IsCreatingList)
				{
					pushedHere = true;
					alignWasPushed = PushAlignMatrix(render);
				}
				if (!ListStart(render))
				{
					status = base.Draw(render);
					if (status == vdRender.DrawStatus.Successed)
					{
						if (!pushedHere)
							alignWasPushed = PushAlignMatrix(render);
						render.PushMatrix(ECSMatrix);
						mSamplePoints = GetSamplePointsThis(render.CurveResolution, pixelSize);
                        // The outline is drawn unless the hatch says otherwise, except in
                        // bounding-box display mode, where it is always drawn and no fill is done.
                        bool drawBoundary = true;
                        if (HatchProperties != null)
                            drawBoundary = HatchProperties.DrawBoundary;
                        if (render.Display == vdRender.DisplayMode.BOUNDINGBOX)
                        {
                            drawBoundary = true;
                        }
                        if (render.Display != vdRender.DisplayMode.BOUNDINGBOX && HatchProperties != null)
						{
							status = HatchProperties.FillRegion(render);
							if (status != vdRender.DrawStatus.Break)
							{
								// With thickness, the fill is repeated on a copy raised by
								// Thickness along the ECS z axis.
								if (Thickness != 0.0)
								{
									Matrix mat = new Matrix();
									mat.TranslateMatrix(0.0, 0.0, Thickness);
									render.PushMatrix(mat);
									status = HatchProperties.FillRegion(render);
									render.PopMatrix();
								}
							}
						}
						if (Thickness != 0.0 || drawBoundary)
						{
							render.SetLineJoinRound();
							// The fill-area flag is passed only when the boundary is drawn and the
							// hatch actually fills.
							render.DrawPLine((object) this, mSamplePoints, Thickness,
                                (drawBoundary && HatchProperties != null && HatchProperties.FillMode != VdConstFill.VdFillModeNone)?vdRender.PolylineFlag.FillArea:0);
							render.SetLineJoinDefault();
							status = render.StatusDraw;
						}
						render.PopMatrix();
						if (!pushedHere && alignWasPushed)
							render.PopAlignToView();
					}
					AfterDraw(render);
                    if (ListEnd(render))
                        status = render.StatusDraw;
				}
				if (pushedHere && alignWasPushed)
					render.PopAlignToView();
				return status;
			}
		}
		public override vdPolyface ToMesh(int CurveResolution)
		{
			// pixelSize 0 makes GetSamplePoints use exactly CurveResolution segments when it is
			// positive.
			gPoints pts = this.GetSamplePoints(CurveResolution, 0);
			bool closed;
			// The contour is closed, and forced closed if needed, only for filled circles;
			// otherwise the mesh is built from an open contour.
			if (HatchProperties != null && HatchProperties.FillMode != VdConstFill.VdFillModeNone)
			{
				closed = true;
				if (!pts.IsClosed())
					pts.makeClosed();
			}
			else
				closed = false;
			
			var cont = new vdArray<gPoints>();
			cont.AddItem(pts);
			return vdFigure.ToMesh(this, cont, Thickness, closed, false);
		}

		public override void Serialize(Serializer serializer)
		{
			base.Serialize(serializer);
			// Optional values are written only when they differ from their defaults: a filled
			// hatch, AlignToView when true, and a non-zero size. Missing fields therefore read
			// back as null, false and 0.
			if (mHatchProperties != null &&
				mHatchProperties.FillMode != VdConstFill.VdFillModeNone)
				serializer.Serialize(mHatchProperties, "HatchProperties");
			serializer.Serialize(mCenter, "Center");
			serializer.Serialize(mRadius, "Radius");
			if (mAlignToView)
				serializer.Serialize(mAlignToView, "AlignToView");
			if (mAlignToViewSize != 0)
				serializer.Serialize(mAlignToViewSize, "AlignToViewSize");
		}
		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			// Fields are assigned directly, without modify events or history; names the base class
			// and this class do not recognise return false.
			if (base.DeSerialize(deserializer, fieldname, value))
				return true;
			if (fieldname == "HatchProperties")
				mHatchProperties = (vdHatchProperties)value;
			else
				if (fieldname == "Center")
					mCenter = (gPoint)value;
				else
					if (fieldname == "Radius")
						mRadius = (double)value;
					else
						if (fieldname == "AlignToView")
							mAlignToView = (bool)value;
						else
							if (fieldname == "AlignToViewSize")
								mAlignToViewSize = (int)value;
							else
								return false;
			return true;
		}

        internal override bool IsCurveDepend
        {
	        // Always reports true for circles.
	        get { return true; }
        }
	    public override int GetCompareHash()
	    {
            // Hash combining type, center, radius and any hatch, using the 17/23 multiply-add
            // scheme; the alignment settings are not included.
            int result = 17;
            result = result * 23 +  this.GetType().GetHashCode();
            result =  result * 23 + Globals.GetCompareHash(Center);
            result = result * 23 +  Globals.GetCompareHash(Radius);
            if (HatchProperties != null)
                result = result * 23 +  HatchProperties.GetCompareHashCode();
            return result;
	    }
		#endregion
	}
}
