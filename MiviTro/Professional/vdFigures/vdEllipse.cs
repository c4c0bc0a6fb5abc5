using System;
using System.ComponentModel;
using System.Drawing;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Exceptions;
using MiviTro.Serialize;
using System.Runtime.InteropServices;
using System.Collections.Generic;
using MiviTro.Render;
using MiviTro.Generics;
using MiviTro.Geometry.GpcWrapper;
using MiviTro.Professional.PropertyList;
using gGeom = MiviTro.Geometry;

namespace MiviTro.Professional.vdFigures
{
   /// <summary>
   /// The object that represents the ellipse entity. This class defines vdEllipse object  and it is inherited from the <see cref = "vdCurve"/> class and the <see cref = "IvdEllipse"/> Inteface which in turn is inherited from IvdCurve.
   /// This is a com Visible Class this means that you can call or set properties, or call methods, call back events, etc from other Com Controls like visual basic 6. 
   /// This  object can be get from the <see cref = "vdFigures"/> collection,  the Activecommand.<see cref = "vdCommand.TmpEntity">TmpEntity</see> or from the <see cref = "vdSelection"/> collection object.
   /// Also you can create an instance of this object with a <b>New</b> keyword like : Dim obj as New vdEllipse.
   /// This object can be seen from the user with grips ( check <see cref = "GetGripPoints"/> ) , and it can draw round lines. vdEllipse has an internal ECS mathematical object, which handles the transformation matrix of the object.
   /// The origin of the system of coordinates is in the Center of the ellipse.
   /// Also this class contains methods that create a specific vdEllipse object in world coordinate system, without handling matrix transformation.
    /// </summary>
    [ComVisible(true), ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdEllipse))]
    [Guid("F41A0D68-5850-44D4-8803-A5586E5CB477")]
    public class vdEllipse : vdCurve, IvdHatchFigure, IvdEllipse
    {
        public const string classname = "vdEllipse";
        [IgnoreFromObjectWalker]
        private vdHatchProperties mHatchProperties = null;

        #region vdEllipse.Dependent Variables
        private gPoint mCenter = null;
        private double mMajorAxis = 1.0;
        private double mMinorAxis = 1.0;
        private double mMajorAngle = 0.0;
        private double mStartAngle = 0.0;
        private double mEndAngle = 0.0;
        private const int EllipseCalcSegments = 512;
        #endregion
    
        #region vdEllipse.Constructors
        /// <summary>
        /// Constructs a vdEllipse. With a specific document
        /// </summary>
        /// <param name="doc">The document the vdEllipse need to register</param>
        public vdEllipse(vdDocument doc): this()
        {
            SetUnRegisterDocument(doc);
            setDocumentDefaults();
        }
        /// <summary>
        /// Constructs a vdEllipse.
        /// </summary>
        public vdEllipse()
        {
            if (mHatchProperties != null)
            {
                mHatchProperties.InternalSetOwner(this);
            }
        }
        /// <summary>
        /// Constructs a vdEllipse. With a specific start point and radius.
        /// </summary>
        /// <param name="doc">The document the vdEllipse registers in draw time.</param>
        /// <param name="center">The center of the ellipse.</param>
        /// <param name="majorlength">The major length of the ellipse.</param>
        /// <param name="minorlength">The minor length the ellipse.</param>
        /// <param name="majorangle">Defines the angle one of the two axes of the ellipse deviates from the positive x axis.</param>
        /// <param name="startangle">Start angle of ellipse (in radians). This must be less than end angle.</param>
        /// <param name="endangle" >End angle of ellipse (in radians). This must be greater than start angle.</param>
        public vdEllipse(vdDocument doc, gPoint center, double majorlength, double minorlength, double majorangle, double startangle, double endangle)
            : this(doc)
        {
            Center = center;
            MajorLength = majorlength;
            MinorLength = minorlength;
            MajorAngle = majorangle;
            StartAngle = startangle;
            EndAngle = endangle;
        }



       
        #endregion

        #region vdEllipse.Properties
        /// <summary>
        /// Gets the Bounding Box or max and min coordinates in UCS of the vdEllipse entity.
        /// </summary>
        public override MiviTro.Geometry.Box BoundingBox
        {
            get
            {
                if (mBoundBox.IsEmpty)
                {
                    lock (this)
                    {
                        if (mBoundBox.IsEmpty)
                        {
                            // The sample points are only borrowed here. mSamplePoints is set back
                            // to null straight away, so the box does not leave a stale copy of the
                            // draw samples behind.
                            mSamplePoints = GetSamplePointsThis(128, 0);
                            gPoints pts = new gPoints();
                            pts.AddRange(mSamplePoints);
                            mSamplePoints = null;
                            Matrix mat = new Matrix();
                            mat.RotateZMatrix(this.MajorAngle);
                            mat.Transform(pts);
                            mBoundBox.AddPoints(pts);
                            // A filled shape is a sector that reaches the centre, so the origin is
                            // added. Without it, a partial filled ellipse would get a box that
                            // cuts through its fill.
                            if (this.mHatchProperties != null && this.mHatchProperties.FillMode != VdConstFill.VdFillModeNone)
                            {
                                mBoundBox.AddPoint((new gPoint()));
                            }
                            // Half the wider of pen width and linetype height is added, so a thick
                            // or patterned outline stays inside the box.
                            mBoundBox.AddWidth(Math.Max(PenWidth, CurrentLinetypeHeight()) / 2);
                            mBoundBox.ExpandBy(this.Thickness);
                            mat.Invert();
                            mat.Multiply(ECSMatrix);
                            mBoundBox.TransformBy(mat);
                        }
                        return mBoundBox;
                    }
                }
                else
                {
                    return mBoundBox;
                }
            }
        }
        /// <summary>
        /// Get/Set the Center of the vdEllipse object.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [MiviTro.Serialize.GlobalizedDisplayName("Center")]
        [MiviTro.Serialize.GlobalizedDescription("Get/Set the Center of the vdEllipse object.")]
        [MiviTro.Serialize.ScriptSerialize()]
        [System.ComponentModel.Editor(typeof(MiviTro.Professional.PropertyList.vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor))]
        public gPoint Center
        {
            get
            {
                if (mCenter == null)
                {
                    mCenter = new gPoint();
                }
                return mCenter;
            }
            set
            {
                // An equal point leaves the centre untouched and raises no events. Otherwise the
                // value is copied into the existing point, not kept by reference.
                if (Center.AreEqual(value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("Center", value))
                {
                    return;
                }
                AddHistory("Center", value);
                Center.CopyFrom(value);
                RaiseOnAfterModify("Center");
            }
        }
        /// <summary>
        /// Get/Set the end angle of the vdEllipse object.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [MiviTro.Serialize.GlobalizedDisplayName("EndAngle")]
        [MiviTro.Serialize.GlobalizedDescription("Get/Set the end angle of the vdEllipse object.")]
        [MiviTro.Serialize.ScriptSerialize()]
        [TypeConverterAttribute(typeof(MiviTro.Geometry.DoubleAngularConverter))]
        [System.ComponentModel.Editor(typeof(getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public double EndAngle
        {
            get
            {
                return mEndAngle;
            }
            set
            {
                if (Globals.AreEqual(this.EndAngle, value, Globals.DefaultAngularEquality))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("EndAngle", value))
                {
                    return;
                }
                AddHistory("EndAngle", value);
                mEndAngle = value;
                RaiseOnAfterModify("EndAngle");
            }
        }
        /// <summary>
        /// Get/Set the start angle of the vdEllipse object.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [MiviTro.Serialize.GlobalizedDisplayName("StartAngle")]
        [MiviTro.Serialize.GlobalizedDescription("Get/Set the start angle of the vdEllipse object.")]
        [MiviTro.Serialize.ScriptSerialize()]
        [TypeConverterAttribute(typeof(MiviTro.Geometry.DoubleAngularConverter))]
        [System.ComponentModel.Editor(typeof(getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public double StartAngle
        {
            get
            {
                return mStartAngle;
            }
            set
            {
                if (Globals.AreEqual(this.StartAngle, value, Globals.DefaultAngularEquality))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("StartAngle", value))
                {
                    return;
                }
                AddHistory("StartAngle", value);
                mStartAngle = value;
                RaiseOnAfterModify("StartAngle");
            }
        }
        /// <summary>
        /// Get/Set the Major Length of a vdEllipse object.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [MiviTro.Serialize.GlobalizedDisplayName("MajorLength")]
        [MiviTro.Serialize.GlobalizedDescription("Get/Set the Major Length of a vdEllipse object.")]
        [MiviTro.Serialize.ScriptSerialize()]
        [TypeConverterAttribute(typeof(MiviTro.Geometry.DoubleLinearConverter))]
        [System.ComponentModel.Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public double MajorLength
        {
            get
            {
                return mMajorAxis;
            }
            set
            {
                if (Globals.AreEqualLength(MajorLength, value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("MajorLength", value))
                {
                    return;
                }
                // This check comes after the before-modify event, so a handler sees the value
                // before a negative length is rejected. Zero is accepted.
                if (value < 0.0)
                {
                    throw new System.ArgumentException("value must be > 0.0.", "MajorLength");
                }

                AddHistory("MajorLength", value);
                mMajorAxis = value;
                RaiseOnAfterModify("MajorLength");
            }
        }
        /// <summary>
        /// Get/Set the Minor Length of the vdEllipse object.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [MiviTro.Serialize.GlobalizedDisplayName("MinorLength")]
        [MiviTro.Serialize.GlobalizedDescription("Get/Set the Minor Length of the vdEllipse object.")]
        [MiviTro.Serialize.ScriptSerialize()]
        [TypeConverterAttribute(typeof(MiviTro.Geometry.DoubleLinearConverter))]
        [System.ComponentModel.Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public double MinorLength
        {
            get
            {
                return mMinorAxis;
            }
            set
            {
                if (Globals.AreEqualLength(MinorLength, value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("MinorLength", value))
                {
                    return;
                }
                // Zero is accepted here too. The check runs after the before-modify event.
                if (value < 0.0)
                {
                    throw new System.ArgumentException("value must be > 0.0.", "MinorLength");
                }
                AddHistory("MinorLength", value);
                mMinorAxis = value;
                RaiseOnAfterModify("MinorLength");
            }
        }
        /// <summary>
        /// Get/Set the MajorAngle of the vdEllipse object.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [MiviTro.Serialize.GlobalizedDisplayName("MajorAngle")]
        [MiviTro.Serialize.GlobalizedDescription("Get/Set the MajorAngle of the vdEllipse object.")]
        [MiviTro.Serialize.ScriptSerialize(0.0)]
        [TypeConverterAttribute(typeof(MiviTro.Geometry.DoubleAngularConverter))]
        [System.ComponentModel.Editor(typeof(getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public double MajorAngle
        {
            get
            {
                return mMajorAngle;
            }
            set
            {
                if (Globals.AreEqualAngle(MajorAngle, value))
                {
                    return;
                }
                if (!RaiseOnBeforeModify("MajorAngle", value))
                {
                    return;
                }
                AddHistory("MajorAngle", value);
                mMajorAngle = value;
                RaiseOnAfterModify("MajorAngle");
            }
        }
        [MiviTro.Serialize.GlobalizedDisplayName("HatchProperties")]
        [MiviTro.Serialize.GlobalizedDescription("Get/Set the hatch properties of the vdEllipse object.")]
        [MiviTro.Serialize.ScriptSerialize()]
        public vdHatchProperties HatchProperties
        {
            get 
            {
                return mHatchProperties;
            }
            set 
            {
                if (!RaiseOnBeforeModify("HatchProperties", value))
                {
                    return;
                }
                AddHistory("HatchProperties", value);
                // The given hatch is copied into an owned instance, which is registered with this
                // document and owner. Null removes the fill.
                if (value != null)
                {
                    if (mHatchProperties == null)
                    {
                        mHatchProperties = new vdHatchProperties();
                    }
                    mHatchProperties.SetDocument(this.Document, !IsDocumentRegister);
                    mHatchProperties.InternalSetOwner(null);
                    mHatchProperties.InternalSetOwner(this);
                    mHatchProperties.CopyFrom(value);
                }
                else
                {
                    mHatchProperties = null;
                }
                RaiseOnAfterModify("HatchProperties");
            }
        }
        #endregion

        #region vdEllipse.Methods
        /// <summary>
        /// Explodes the vdEllipse to other entities. this method is valid if the object have hatch properties active.
        /// </summary>
        /// <returns>The result</returns>
        public override vdEntities Explode()
        {
            vdEntities EntsColl = new vdEntities();
            EntsColl.SetUnRegisterDocument(this.Document);
            // Only a filled ellipse produces entities. An unfilled one returns an empty
            // collection.
            if (this.HatchProperties == null || this.HatchProperties.FillMode == VdConstFill.VdFillModeNone)
            {
                return EntsColl;
            }
            // Undo recording is suspended while the temporary entities are built, and it is
            // restored at the end.
            if (this.Document != null)
            {
                this.Document.UndoHistory.PushEnable(false);
            }
            if (HatchProperties.DrawBoundary)
            {
                //draw countour
                vdPolyhatch pPolyHatch = new vdPolyhatch();
                pPolyHatch.MatchProperties(this, null);
                // The region is the arc closed by two lines through the centre, so a partial
                // ellipse fills as a sector. The curves are brought into ECS and the hatch is then
                // placed back with ECSMatrix.
                vdCurves curves = new vdCurves();
                curves.Operation = ClippingOperation.XOr;
                pPolyHatch.PolyCurves.AddItem(curves);
                curves.AddItem(Clone(this.Document));
                curves.AddItem(new vdLine(getEndPoint(), this.Center));
                curves.AddItem(new vdLine(this.Center, getStartPoint()));
                pPolyHatch.HatchProperties = this.HatchProperties;
                foreach (vdCurve curve in curves)
                {
                    curve.Transformby(this.ECSMatrix.GetInvertion());
                } //foreach
                pPolyHatch.Transformby(this.ECSMatrix);
                if (pPolyHatch.HatchProperties != null)
                {
                    pPolyHatch.HatchProperties.HatchOrigin = this.ECSMatrix.GetInvertion().Transform(pPolyHatch.HatchProperties.HatchOrigin);
                }
                EntsColl.AddItem(pPolyHatch);
            }
            else
            {
                // Without a drawn boundary, the hatch properties explode into the collection
                // themselves.
                HatchProperties.Explode(this.ECSMatrix, EntsColl);
            }
            if (this.Document != null)
            {
                this.Document.UndoHistory.PopEnable();
            }
            return EntsColl;
        }
        /// <summary>
        /// Gets the side that the vdEllipse is curved through a point.
        /// </summary>
        /// <param name="pt">The point.</param>
        /// <returns>1 the right side else -1 to left side else -2 == and -3 on bound.</returns>
        public override double TestOffsetSide(gPoint pt)
        {
            // A point farther from the centre than both axis lengths is outside, so the answer is
            // 1. Otherwise, a line from the centre to the point that crosses the arc means the
            // point is outside (1), and no crossing means inside (-1). The other documented return
            // codes are never produced here.
            double dist = Center.Distance3D(pt);
            if (dist > System.Math.Abs(MajorLength) && dist > System.Math.Abs(MinorLength))
            {
                return 1.0;
            }
            vdLine line = new vdLine();
            line.StartPoint = Center;
            line.EndPoint = pt;
            gPoints pts = new gPoints();
            if (!this.IntersectWith(line, VdConstInters.VdIntOnBothOperands, pts))
            {
                return -1.0;
            }
            return 1.0;
        }
        public override vdCurves getOffsetCurve(double offsetDist)
        {
            // The offset adds the distance to both axis lengths, and a negative distance shrinks
            // them. The result is dropped when either axis falls to zero or below. The collection
            // is then empty.
            vdCurves crves = new vdCurves();
            if (this.MajorLength + offsetDist <= 0 || this.MinorLength + offsetDist <= 0)
                return crves;
            vdEllipse ellipse = new vdEllipse();
            ellipse.SetUnRegisterDocument(this.Document);
            ellipse.MatchProperties(this, null);
            ellipse.MajorLength += offsetDist;
            ellipse.MinorLength += offsetDist;
            if (ellipse.MinorLength > 0 && ellipse.MajorLength > 0)
            {
                crves.AddItem(ellipse);
            }
            return crves;
        }
        /// <summary>
        /// Splits the Ellipse into two parts from a pick point..
        /// </summary>
        /// <param name="point">The pick point</param>
        /// <param name="newEntities">The collection that receives the new ellipses that are created.</param>
        /// <returns>True if it succeed.</returns>
        public override bool Split(gPoint point, vdSelection newEntities)
        {
            // The pick point is first pulled onto the curve. No closest point means the split
            // fails and nothing is added.
            gPoint pt = getClosestPointTo(point);
            if (pt == null)
            {
                return false;
            }
            bool isCl = isClosed();
            double param = getParamAtPoint(pt);
            double f1 = getStartParam();
            double f2=getEndParam();
            // A closed ellipse is cut into two halves of π each, starting at the pick. Angles are
            // absolute, so StartAngle is added back to the parameter.
            if (isCl)
            {
                vdEllipse clone1 = this.Clone((vdDocument)null) as vdEllipse;
                clone1.StartAngle = Globals.FixAngle(getFirstOffsetParam() + param);
                clone1.EndAngle = Globals.FixAngle(getFirstOffsetParam() + param + Math.PI);
                newEntities.AddItem(clone1);

                vdEllipse clone2 = this.Clone((vdDocument)null) as vdEllipse;
                clone2.StartAngle=Globals.FixAngle(getFirstOffsetParam()+param + Math.PI);
                clone2.EndAngle=Globals.FixAngle(getFirstOffsetParam()+param);
                newEntities.AddItem(clone2);

            }
            else
            {
                // An open arc becomes start→pick and pick→end. A piece with zero span is replaced
                // by null before it is added.
                vdEllipse clone1 = this.Clone((vdDocument)null) as vdEllipse;
                clone1.StartAngle=Globals.FixAngle(getFirstOffsetParam()+f1);
                clone1.EndAngle=Globals.FixAngle(getFirstOffsetParam()+param);
                if (Globals.AreEqual(Globals.FixAngle(clone1.EndAngle - clone1.StartAngle), 0.0, Globals.DefaultLinearEquality))
                {
                    clone1 = null;
                }
                newEntities.AddItem(clone1);

                vdEllipse clone2 = this.Clone((vdDocument)null) as vdEllipse;
                clone2.StartAngle=Globals.FixAngle(getFirstOffsetParam()+param);
                clone2.EndAngle=Globals.FixAngle(getFirstOffsetParam()+f2);
                if (Globals.AreEqual(Globals.FixAngle(clone2.EndAngle - clone2.StartAngle), 0.0, Globals.DefaultLinearEquality))
                {
                    clone2 = null;
                }
                newEntities.AddItem(clone2);
            }
            return true;
        }

        /// <summary>
        /// Breaks the Ellipse at two points and returns the new ellipse if any.
        /// </summary>
        /// <param name="p1">The first point.</param>
        /// <param name="p2">The second point.</param>
        /// <param name="newEntity">On return holds the new ellipse if any, </param>
        /// <returns>True if it succeed.</returns>
        public override bool Break(gPoint p1, gPoint p2, out vdFigure newEntity)
        {
            newEntity = null;

            gPoint pt1 = getClosestPointTo(p1);
            gPoint pt2 = getClosestPointTo(p2);
            if (pt1 == null || pt2 == null)
            {
                return false;
            }
            // The whole break is stored as one undo group, so the angle changes and any new entity
            // undo together.
            if (Document != null)
            {
                Document.UndoHistory.StoreUndoGroup(true);
            }
            double totalAngle = Globals.FixAngle(this.EndAngle - this.StartAngle);
            bool isClosed = this.isClosed();
            double param1 = getParamAtPoint(pt1);
            double param2 = getParamAtPoint(pt2);
            double f1 = getStartParam();
            double f2=getEndParam();
            // On an open arc the two picks are ordered by parameter, so the removed gap runs from
            // the first pick to the second. A second pick at parameter 0 stops the swap.
            if (!isClosed && param1 > param2 && !Globals.AreEqual(param2, 0.0, Globals.DefaultLinearEquality))
            {
                double d = param1;
                param1 = param2;
                param2 = d;
                gPoint p = pt1;
                pt1 = pt2;
                pt2 = p;
            }
            // Every angle below is a polar angle measured in ECS about the local centre, so all
            // points are taken into ECS first.
            Matrix ecsInv = ECSMatrix.GetInvertion();
            gPoint c = ecsInv.Transform(this.Center);
            gPoint lp1 = ecsInv.Transform(getPointAtParam(f1));
            gPoint p11 = ecsInv.Transform(pt1);
            gPoint p22 = ecsInv.Transform(pt2);
            gPoint lp2 = ecsInv.Transform(getPointAtParam(f2));
            // Two picks at the same parameter break an open arc at one point, even when the
            // ellipse was closed.
            if (Globals.AreEqualLength(param1, param2))
            {
                isClosed = false;
            }
            // On a closed ellipse this entity keeps the part from the second pick round to the
            // first, and no second entity is made. On an open arc it keeps start→first pick, and a
            // clone takes second pick→end.
            if (isClosed)
            {
                StartAngle = Globals.GetAngle(c, p22);
                EndAngle = Globals.GetAngle(c, p11);
            }
            else
            {
                StartAngle = Globals.GetAngle(c, lp1);
                EndAngle = Globals.GetAngle(c, p11);
            }
            this.Update();
            double totalAngle1 = Globals.FixAngle(this.EndAngle - this.StartAngle);
            if (!isClosed)
            {
                vdEntities newEnts = Owner as vdEntities;
                vdEllipse other = this.Clone((vdDocument)null) as vdEllipse;
                other.StartAngle = Globals.GetAngle(c, p22);
                other.EndAngle = Globals.GetAngle(c, lp2);
                other.Update();
                newEntity = other;
                double totalAngle2 = Globals.FixAngle(other.EndAngle - other.StartAngle);
                // A clone with no length, or a span of 0 or a full turn, is discarded. A kept
                // clone is added to the owner's collection only when the owner is a vdEntities.
                if(Globals.AreEqual(other.Length(),0.0,Globals.DefaultLinearEquality))
                {
                    newEntity = null;
                }
                if (Globals.AreEqual(totalAngle2,0.0,Globals.DefaultLinearEquality))
                {
                    newEntity = null;
                }
                if (Globals.AreEqual(totalAngle2, 2 * Math.PI,Globals.DefaultLinearEquality))
                {
                    newEntity = null;
                }
                if (newEnts != null )
                {
                    if (newEntity != null)
                    {
                        newEnts.AddItem(newEntity);
                    }
                }
            }
            // The same rules mark this entity as deleted when the part it keeps has become empty.
            if (Globals.AreEqual(this.Length(), 0.0, Globals.DefaultLinearEquality))
            {
                this.Deleted = true;
            }
            if (Globals.AreEqual(totalAngle1, 0.0, Globals.DefaultLinearEquality))
            {
                this.Deleted = true;
            }
            if (Globals.AreEqual(totalAngle1, 2 * Math.PI, Globals.DefaultLinearEquality))
            {
                this.Deleted = true;
            }
            if (Document != null)
            {
                Document.UndoHistory.StoreUndoGroup(false);
            }
            return true;
        }
        /// <summary>
		/// Calculates the area of the ellipse.
		/// </summary>
		/// <returns>The calculated ellipse area in proper units.</returns>
		public override double Area()
		{
            // A full ellipse uses π·a·b. Note that MajorLength and MinorLength are the half-axes
            // here. A partial one takes the area of its 512-segment sampled polyline.
            if (isClosed())
            {
                return MajorLength * MinorLength * Math.PI;
            }
            else
            {
                return GetSamplePoints(EllipseCalcSegments, 0).Area();
            }
		}
        /// <summary>
        /// This sums the series for the complete elliptic integral of the second kind, E(m) =
        /// π/2·(1 − Σ ((2n−1)!!/(2n)!!)²·mⁿ/(2n−1)). The argument is m, the squared modulus, and
        /// 100 terms are always summed. With m = 0 the result is π/2.
        /// </summary>
        internal static double CompleteEllipticIntegralSecondKind(double k)
        {
            double sum;
            double nth;
            double nth2;
            double n2;
            // calculation of complete elliptic integral of second kind
            // see http://mathworld.wolfram.com/CompleteEllipticIntegraloftheSecondKind.html

            // initial values
            sum = 1;
            nth = 1;
            nth2 = 1;
            n2 = 2;
            // approximate E to at least 7 digits of accuracy (5 places is enough probably)
            for (int i = 1; i <= 100; i++)
            {
                // nth holds (2n−1)!!/(2n)!! after this step: 1/2, then 3/8, then 15/48. nth2 is
                // the odd divisor 2n−1.
                nth *= nth2 / n2;
                sum -= System.Math.Pow(k, i) * System.Math.Pow(nth, 2) / nth2;
                nth2 += 2;
                n2 += 2;
            }
            sum *= Math.PI / 2;
            return sum;
        }
        /// <summary>
        /// This returns a quarter of the ellipse perimeter, a·E(e²), where e is the eccentricity.
        /// The axes are ordered first so b/a ≤ 1. For a circle, a = b = 2, e = 0, so the result is
        /// 2·π/2 = π, which is a quarter of 4π.
        /// </summary>
        internal static double elipticalLenQuarter(double a, double b)
        {
            if (b > a)
            {
                double temp = a;
                a = b;
                b = temp;
            }
            double k;

            k = System.Math.Sqrt(1 - System.Math.Pow((b / a), 2));

            return a * CompleteEllipticIntegralSecondKind(System.Math.Pow(k, 2));
        }
        /// <summary>
        /// Determines whether the ellipse is closed or not, that is the two arguments is the same.
        /// </summary>
        /// <returns>True closed else false </returns>
        public bool isClosed()
        {
            // The span is taken modulo 2π. Equal start and end angles, or a span of a full turn,
            // both count as a whole ellipse.
            double totalAngle = Globals.FixAngle(this.EndAngle - this.StartAngle);
            return (Globals.AreEqual(totalAngle, 0.0, Globals.DefaultAngularEquality) || Globals.AreEqual(totalAngle, 2 * Math.PI, Globals.DefaultAngularEquality));
        }
        /// <summary>
		/// Calculates the length of the ellipse.
		/// </summary>
		/// <returns>The calculated ellipse length in proper units.</returns>
		public override double Length()
        {
            // A closed ellipse uses the closed-form perimeter. A partial one is measured as a
            // polyline of 512 sampled segments, so its length is a chord approximation.
            if (isClosed())
            {
                return elipticalLenQuarter(MajorLength, MinorLength) * 4;
            }
            else
            {
                return GetSamplePoints(EllipseCalcSegments, 0).Length();
            }
        }
        /// <summary>
        /// Gets the first parameter that the calcalations use.
        /// The value is in radians.
        /// </summary>
        /// <returns>The first parameter the calculations are using.</returns>
        public override double getFirstOffsetParam()
        {
            return StartAngle;
        }
        /// <summary>
        /// Gets the start parameter of the curve.
        /// The start parameter and the end paramater are granted that are the shorter.
        /// It can be cuccessfully used in getPointAtParam and getTangentAtPoint functions.
        /// The actual start param for ellipse is StartAngle-getFirstOffsetParam()
        /// The value is in radians.
        /// </summary>
        /// <returns>The start parameter.</returns>
        public override double getStartParam()
        {
            // Parameters are measured from StartAngle, because getFirstOffsetParam is StartAngle.
            // So the start parameter is always 0 after FixAngle.
            return Globals.FixAngle(StartAngle - getFirstOffsetParam());
        }
        /// <summary>
        /// Gets the end parameter.
        /// The start parameter and the end paramater are granted that are the shorter.
        /// It can be successfully used in getPointAtParam and getTangentAtPoint functions.
        /// The actual end param for ellipse is EndAngle-getFirstOffsetParam()
        /// The value is in radians.
        /// </summary>
        /// <returns>The end parameter.</returns>
        public override double getEndParam()
        {
            // An end parameter that wraps to 0 is reported as 2π. This lets a closed ellipse run
            // over the whole range 0..2π instead of an empty one.
            double r = Globals.FixAngle(this.EndAngle - getFirstOffsetParam());
            if (Globals.AreEqual(r, 0.0, Globals.DefaultLinearEquality))
            {
                return 2*Math.PI;
            }
            return r;
        }
        /// <summary>
        /// Gets the start point of the ellipse.
        /// This is calculated in world coordinate system.
        /// </summary>
        /// <returns>The start point calculated in world coordinates.</returns>
        public override gPoint getStartPoint()
        {
            gPoint q = Globals.getEllipsePointOnAngle(mStartAngle, MajorLength, MinorLength);
            return ECSMatrix.Transform(q);
        }
        /// <summary>
        /// Gets the end point of the ellipse.
        /// This is calculated in world coordinate system.
        /// </summary>
        /// <returns>The end point calculated in world coordinates.</returns>
        public override gPoint getEndPoint()
        {
            gPoint q = Globals.getEllipsePointOnAngle(mEndAngle, MajorLength, MinorLength);
            return ECSMatrix.Transform(q);
        }
        /// <summary>
        /// Gets the distance from start at given param.
        /// Uses the plane Z=0.
        /// </summary>
        /// <param name="param">The given param of the ellipse.</param>
        /// <returns>The Distance.</returns>
        public override double getDistAtParam(double param)
        {
            // Exact matches at the start and end, and at the quarter points of a closed ellipse,
            // are answered from Length() directly. This keeps them consistent with the closed-form
            // perimeter rather than the sampled sum.
            if (!IsParamValid(param))
            {
                throw new vdGeneralException("Wrong input param.");
            }
            if (Globals.AreEqual(param, this.getStartParam(), Globals.DefaultLinearEquality))
            {
                return 0.0;
            }
            if (Globals.AreEqual(param, this.getEndParam(), Globals.DefaultLinearEquality))
            {
                return Length();
            }
            if (isClosed())
            {
                double len = Length();
                if (Globals.AreEqual(param, Math.PI / 2.0, Globals.DefaultAngularEquality))
                {
                    return len / 4;
                }
                if (Globals.AreEqual(param, Math.PI, Globals.DefaultAngularEquality))
                {
                    return len / 2;
                }
                if (Globals.AreEqual(param, Math.PI * 1.5, Globals.DefaultAngularEquality))
                {
                    return len * 3 / 4;
                }
            }
            // The samples are reversed back into their generated order, because GetSamplePoints
            // returns them reversed. Chord lengths are summed until the segment whose angular
            // range brackets the target angle, then the last partial chord to the point is added.
            // If no segment brackets it, the result is -1.
            gPoints flatPts = GetSamplePoints(EllipseCalcSegments, 0);
            flatPts.Reverse();
            gPoint pt = getPointAtParam(param);
            pt = ECSMatrix.GetInvertion().Transform(pt);
            gPoint C = new gPoint();
            double a = Globals.GetAngle(C, pt);
            double Dist = 0;
            int i = 0;
            double a11 = Globals.GetAngle(C, flatPts[0]);
            i = 1;
            for (; i < flatPts.Count; i++)
            {
                double a12 = Globals.GetAngle(C, flatPts[i]);
                if (a >= a11 && a <= a12)
                {
                    Dist += flatPts[i - 1].Distance2D(pt);
                    return Dist;
                }
                Dist += flatPts[i - 1].Distance2D(flatPts[i]);
            }
            return -1;
        }
        /// <summary>
        /// Gets the param at a given distance from start. 
        /// Uses the plane Z=0.
        /// </summary>
        /// <param name="dist">The distance from start.</param>
        /// <returns>The parameter.</returns>
        public override double getParamAtDist(double dist)
        {
            // Distance 0, full length and, on a closed ellipse, the quarter lengths map straight
            // to 0, the end param, π/2, π and 3π/2. Other distances are found on the sampled
            // polyline. When the polyline cannot place the distance, the result is 0.
            if (Globals.AreEqual(dist, 0, Globals.DefaultLinearEquality))
            {
                return getStartParam();
            }
            if (Globals.AreEqual(dist, Length(), Globals.DefaultLinearEquality))
            {
                return getEndParam();
            }
            if (isClosed())
            {
                double len = Length();
                if (Globals.AreEqual(dist, len / 4, Globals.DefaultLinearEquality))
                {
                    return Math.PI / 2.0;
                }
                if (Globals.AreEqual(dist, len * 2 / 4, Globals.DefaultLinearEquality))
                {
                    return Math.PI;
                }
                if (Globals.AreEqual(dist, len * 3 / 4, Globals.DefaultLinearEquality))
                {
                    return (Math.PI * 1.5);
                }
            }
            gPoints flatPts = GetSamplePoints(EllipseCalcSegments, 0);
            flatPts.Reverse();
            gPoint pt = flatPts.getPointAtDist2d(dist);
            if (pt == null)
            {
                return 0;
            }
            // The angle of the sampled point about the ECS origin is made relative to StartAngle,
            // which matches the parameter convention of getParamAtPoint.
            return Globals.FixAngle(Globals.GetAngle(new gPoint(), pt) - getFirstOffsetParam());
        }
        /// <summary>
        /// Gets the distance from start that a point lies.
        /// Uses the plane Z=0.
        /// </summary>
        /// <param name="pt">The point.</param>
        /// <returns>The distance.</returns>
        public override double getDistAtPoint(gPoint pt)
        {
            return getDistAtParam(getParamAtPoint(pt));
        }
        /// <summary>
		/// Gets the point that lies at a given distance from start.
		/// </summary>
		/// <param name="dist">The given distance from start.</param>
		/// <returns>The point in world coordinate system.</returns>
		public override gPoint getPointAtDist(double dist)
        {
            return getPointAtParam(getParamAtDist(dist));
        }
        /// <summary>
        /// Gets the point at a given parameter.
        /// The parameter value have to be in the start param - end param range.
        /// </summary>
        /// <param name="param">The given parameter.</param>
        /// <returns>The point in world coordinate system.</returns>
        public override gPoint getPointAtParam(double param)
        {
            if (!IsParamValid(param))
            {
                throw new vdGeneralException("Wrong input param.");
            }

            // The start and end are returned from their own getters. This avoids rounding
            // differences where the parameter sits on an end of the arc.
            if (Globals.AreEqual(param, this.getStartParam(), Globals.DefaultLinearEquality))
            {
                return getStartPoint();
            }

            if (Globals.AreEqual(param, this.getEndParam(), Globals.DefaultLinearEquality))
            {
                return getEndPoint();
            }

            // A parameter is an angle relative to StartAngle, so StartAngle is added back before
            // the point is evaluated in ECS.
            gPoint pt1 = Globals.getEllipsePointOnAngle(param + getFirstOffsetParam(), MajorLength, MinorLength);
            return ECSMatrix.Transform(pt1);
        }
        /// <summary>
        /// Gets the tangent vector that belongs to the closer point of a given point.
        /// </summary>
        /// <param name="pickPoint">The given point.</param>
        /// <param name="pointOnCurve">On return contains the point that belongs to the curve.</param>
        /// <returns>The vector in world coordinate system.</returns>
        public override Vector getTangentAtPoint(gPoint pickPoint, out gPoint pointOnCurve)
        {
            pointOnCurve = getClosestPointTo(pickPoint);
            if (pointOnCurve == null)
            {
                return null;
            }
            Matrix ecsMat = ECSMatrix;
            gPoint lp = ecsMat.GetInvertion().Transform(pointOnCurve);

            Vector tng = Globals.getEllipseTangentDirection(lp, MajorLength, MinorLength);
            // The tangent direction is reversed for points on the y ≥ 0 side in ECS. The vector is
            // then turned into world space as a direction only.
            if (lp.y >= 0)
            {
                tng *= -1;
            }
            ecsMat.TransformVector(tng, true);
            return tng;
        }
        /// <summary>
        /// Gets the curve param where a point belongs.
        /// The point must be on the curve and to be able to query the param for.
        /// </summary>
        /// <param name="pt">The point corresponding to the parameter.</param>
        /// <returns>The parameter.</returns>
        public override double getParamAtPoint(gPoint pt)
        {
            // The end points are matched first, by point equality. Every other point must lie on
            // the arc, or an exception is thrown.
            if (pt.AreEqual(getStartPoint(), Globals.DefaultPointEquality))
            {
                return getStartParam();
            }

            if (pt.AreEqual(getEndPoint(), Globals.DefaultPointEquality))
            {
                return getEndParam();
            }

            gPoint pt1 = ECSMatrix.GetInvertion().Transform(pt);
            if (!this.PointOnCurve(pt1, true))
            {
                throw new vdGeneralException("Wrong input param.");
            }

            // The parameter is the polar angle about the ECS origin, relative to StartAngle,
            // wrapped into 0..2π.
            double r = Globals.FixAngle(Globals.GetAngle(new gPoint(), pt1) - getFirstOffsetParam());
            if (!IsParamValid(r))
            {
                throw new vdGeneralException("Wrong input param.");
            }

            return r;
        }

        /// <summary>
        /// Determines if a point lies on curve in world coordinate system or not.
        /// </summary>
        /// <param name="pt">The point to verify.</param>
        /// <param name="IsInECS">inform the funcion that the point is int he ECS coords or in the WCS coords, default is false.</param>
        /// <returns>True if it lies onto the curve else false.</returns>
        public override bool PointOnCurve(gPoint pt, bool IsInECS)
        {
            if(IsInECS)
                return Globals.PointOnEllipticArc(MajorLength, MinorLength, StartAngle, EndAngle, pt);
            gPoint pt1 = ECSMatrix.GetInvertion().Transform(pt);
            return PointOnCurve(pt1, true);
        }
        #region vdFigure.MatchProperties
        /// <summary>
        /// Matches vdEllipse properties from other primary.
        /// This method is used from other commands to match vdEllipse properties for entities that have vdEllipse
        /// as a base class, eg vdCircle, vdArc
        /// </summary>
        /// <param name="_from">The primary the method will try to match its properties</param>
        /// <param name="thisdocument">The vdEllipse that want to have properties</param>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            // Hatch properties come from any hatch figure. The geometry is copied only from
            // another vdEllipse.
            if (this == _from)
            {
                return;
            }
            base.MatchProperties(_from, thisdocument);

            IvdHatchFigure ellipse1=_from as IvdHatchFigure;
            if(ellipse1!=null)
            {
                this.HatchProperties=ellipse1.HatchProperties;
            }

            vdEllipse pLe = _from as vdEllipse;
            if (pLe == null)
            {
                return;
            }

            this.Center = pLe.Center;
            this.EndAngle = pLe.EndAngle;
            this.StartAngle = pLe.StartAngle;
            this.MajorLength = pLe.MajorLength;
            this.MinorLength = pLe.MinorLength;
            this.MajorAngle = pLe.MajorAngle;
        
        }
        #endregion
        /// <summary>
        /// Moves grip points specified at indexes collection by an offset.
        /// </summary>
        /// <param name="Indexes">The collection of the indexes that needs to be moved.</param>
        /// <param name="dx">Amount to be moved in X axis.</param>
        /// <param name="dy">Amount to be moved in Y axis.</param>
        /// <param name="dz">Amount to be moved in Z axis.</param>
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            if (Indexes == null || Indexes.Count == 0 || (dx == 0.0 && dy == 0.0 && dz == 0.0))
                return;
            // A handler that takes over the grip move ends the method here.
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz))
            {
                return;
            }
            // The grip cache is dropped when its count no longer matches the expected grip count,
            // so the indexes below refer to a fresh set.
            if (this.mGipPoints != null)
            {
                if (this.mGipPoints.Count != this.GetValidGripPointsItems())
                {
                    this.mGipPoints = null;
                }
            }
            gPoints pts = GetGripPoints();
            Matrix mat = new Matrix();
            mat.TranslateMatrix(dx, dy, dz);
            gPoint c;
            gPoint cw;
            Matrix ecs2wcs;
            ECSMatrix.GetInvertion().Transform(pts);
            // Moving every grip is a plain translation.
            if (Indexes.Count == pts.Count)
            {
                Transformby(mat);
            }
            else
            {
                foreach (int i in Indexes)
                {
                    if (i >= pts.Count)
                    {
                        break;
                    }
                    // Each grip is moved in world space and then taken back into ECS, so the new
                    // axis lengths are distances from the local centre.
                    c = new gPoint(pts[i]);
                    c = ECSMatrix.Transform(c);
                    c = c + new gPoint(dx, dy, dz);
                    ecs2wcs = ECSMatrix.GetInvertion();
                    c = ecs2wcs.Transform(c);
                    cw = ecs2wcs.Transform(this.Center);
                    // Grip 0 is the centre. Grips 1 and 3 are the major axis tips, 2 and 4 the
                    // minor ones, and 5 turns the ellipse. Grips 6 to 9 are the corners of the
                    // axis rectangle, and their local x and y become the two lengths.
                    switch (i)
                    {
                        case 0:
                            Transformby(mat);
                            break;
                        case 1:
                        case 3:
                            double param1 = gPoint.Distance2D(c, cw);
                            this.MajorLength = param1;
                            break;
                        case 2:
                        case 4:
                            double param2 = gPoint.Distance2D(c, cw);
                            this.MinorLength = param2;
                            break;
                        case 5:
                            // The angle of grip 5 about the centre is added on top of the current
                            // MajorAngle.
                            this.MajorAngle += Globals.GetAngle(cw, c);
                            break;
                        case 6:
                            this.MinorLength = Math.Abs(c.y);
                            this.MajorLength = Math.Abs(c.x);
                            break;
                        case 7:
                            this.MinorLength = Math.Abs(c.y);
                            this.MajorLength = Math.Abs(c.x);
                            break;
                        case 8:
                            this.MinorLength = Math.Abs(c.y);
                            this.MajorLength = Math.Abs(c.x);
                            break;
                        case 9:
                            this.MinorLength = Math.Abs(c.y);
                            this.MajorLength = Math.Abs(c.x);
                            break;
                    }
                }
            }


            this.Update();
        }
        /// <summary>
        /// Gets the grip points of the vdEllipse in UCS.
        /// </summary>
        /// <returns>All the grip points corresponding to each sample,.</returns>
        public override gPoints GetGripPoints()
        {
            // Grips are cached in world space. A handler may fill the list itself, and then the
            // default grips are not added.
            if (this.mGipPoints != null)
            {
                return this.mGipPoints;
            }
            this.mGipPoints = new gPoints();
            if (RaiseOnGetGripPoints(this.mGipPoints))
            {
                return this.mGipPoints;
            }
            gPoint pt0 = new gPoint();
            this.mGipPoints.Add(pt0);
            // These are the four axis tips at 0, π/2, π and 3π/2, in that order, which matches the
            // indexes in MoveGripPointsAt.
            this.mGipPoints.Add(Globals.getEllipsePointOnAngle(0.0, MajorLength, MinorLength));
            // The bounding box is built in a frame turned by MajorAngle. The rotation is then
            // inverted and combined with ECSMatrix, so the finished box ends up in the entity's
            // frame. Only the first build, taken under the lock, does this work. After that the
            // cached box is returned until it is emptied again.
            this.mGipPoints.Add(Globals.getEllipsePointOnAngle(Math.PI / 2, MajorLength, MinorLength));
            this.mGipPoints.Add(Globals.getEllipsePointOnAngle(Math.PI, MajorLength, MinorLength));
            this.mGipPoints.Add(Globals.getEllipsePointOnAngle((Math.PI / 2) * 3, MajorLength, MinorLength));
            if (this.Document != null && (this.Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraEllipseGrips) == vdDocument.ExtraGripsEnum.ExtraEllipseGrips)
            {
                // The extra grips are the rotation handle at 4/5 of the major length, then the
                // four rectangle corners. With axes 4 and 3, each corner lies at angle atan(3/4)
                // and distance 5.
                this.mGipPoints.Add(new gPoint(pt0.x +MajorLength * 4 / 5, pt0.y, pt0.z));
                this.mGipPoints.Add(pt0.Polar(Math.Atan(MinorLength / MajorLength), Math.Sqrt(MajorLength * MajorLength + MinorLength * MinorLength)));
                this.mGipPoints.Add(pt0.Polar(Math.PI - Math.Atan(MinorLength / MajorLength), Math.Sqrt(MajorLength * MajorLength + MinorLength * MinorLength)));
                this.mGipPoints.Add(pt0.Polar(Math.PI + Math.Atan(MinorLength / MajorLength), Math.Sqrt(MajorLength * MajorLength + MinorLength * MinorLength)));
                this.mGipPoints.Add(pt0.Polar((2 * Math.PI) - Math.Atan(MinorLength / MajorLength), Math.Sqrt(MajorLength * MajorLength + MinorLength * MinorLength)));
            }
            this.ECSMatrix.Transform(this.mGipPoints);
            return this.mGipPoints;
        }
        /// <summary>
        /// Draws a grip of the primary.
        /// </summary>
        /// <param name="index">Index of grip to be drawn</param>
        /// <param name="GripBox">The Box that each grip is drawn.</param>
        /// <param name="render">The render to perform the draw</param>
        protected override void DrawGrip(int index, Box GripBox, vdRender render)
        {
            // The centre grip and the rotation grip have their own look. Grip 5 uses the
            // document's rotation colour, so it needs a document.
            if (index == 0)
            {
                Point pt = render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint);
                if (!render.Contains(pt))
                {
                    return;
                }
                render.PushToViewMatrix();
                render.DrawSolidBoundBox(this,GripBox);
                render.PopMatrix();
            }
            else if (index == 5)
            {
                if (Document == null)
                {
                    return;
                }
                Point pt = render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint);
                if (!render.Contains(pt))
                {
                    return;
                }
                render.PushToViewMatrix();
                render.PushPenstyle(Document.GlobalRenderProperties.GripRotationColor, true);
                render.DrawSolidBoundBox(this,GripBox);
                render.PopPenstyle();
                render.PopMatrix();
                
            }
            else
            {
                base.DrawGrip(index, GripBox, render);
            }
        }
        /// <summary>
        /// Gets the valid grip points .
        /// </summary>
        /// <returns>If the vdEllipse have all the grip points the return value must be  <see cref="GetGripPoints"/> .</returns>
        internal override int GetValidGripPointsItems()
        {
            if (this.Document != null && (this.Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraEllipseGrips) == vdDocument.ExtraGripsEnum.ExtraEllipseGrips)
            {
                return 5;
            }
            return 10;
        }
        #region vdEnitityName.DocumentProperties
        /// <summary>
        /// Sets the document property to an Entity.
        /// This function is called internally by the dll's  commands
        /// </summary>
        /// <param name="document">The document to be set. If its NULL the entity unregisters itself from any document.</param>
        /// <param name="isDocumentUnregister">Signals the that the entity is registering to the vdDocument from an vdEntities 
        /// collection, so the entity must do no action</param>
        /// <returns>True if the document is the same False if not.</returns>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            // A failed base call stops here, before the hatch is moved to the document.
            if (!base.SetDocument(document, isDocumentUnregister))
            {
                return false;
            }
            if (mHatchProperties != null)
            {
                mHatchProperties.SetDocument(document, isDocumentUnregister);
            }
            return true;
        }
        #endregion
        /// <summary>
        /// Basic Initializations the object properties.
        /// </summary>
        public override void InitializeProperties()
        {
            Center.CopyFrom(new gPoint());
            mMajorAxis = 1.0;
            mMinorAxis = 1.0;
            mMajorAngle = 0.0;
            mStartAngle = 0.0;
            mEndAngle = 0.0;
            mHatchProperties = null;
            base.InitializeProperties();
        }
        internal override bool InternalsetDocumentDefaults()
        {
            if (!base.InternalsetDocumentDefaults())
            {
                return false;
            }
            // New ellipses take the document's active fill, but only when that fill is not NORMAL.
            if (Document.ActiveHatchProperties.FillMode != VdConstFill.VdFillModeNone)
            {
                HatchProperties = Document.ActiveHatchProperties;
            }
            return true;
        }
        /// <summary>
        /// Sets the owner of the primary
        /// </summary>
        /// <param name="owner">The owner.</param>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // The hatch stays owned by this ellipse. When the ellipse loses its owner, the hatch
            // is detached as well.
            vdBaseObject pBaseObj = (owner == null)?null:this;
            if (this.mHatchProperties != null)
            {
                this.mHatchProperties.InternalSetOwner(pBaseObj);
            }
        }
        /// <summary>
        /// Returns a value indicating the type of primary this method is used for debugging reasons
        /// </summary>
        /// <returns>A string value indicating the type of primary</returns>
        public override string ToString()
        {
            return MiviTro.Serialize.GlobalizedDictionary.Dictionary[this.GetType().Name];
        }
        /// <summary>
        /// Gets the sample points of the object with a given Curve Resolution and a pixel size.
        /// If the provided pixelSize is 0 it will create points until it reaches the curveResolution.
        /// If the provided curveResolution is 0 it will create points with a 1 pixel size.
        /// If both are available it will exit by the first condition it finds.
        /// The first sample point is not included in the points.
        /// </summary>
        /// <param name="curveResolution">The curveResolution</param>
        /// <param name="pixelSize">The pixel size.</param>
        /// <returns>The sample points</returns>
        public override gPoints GetSamplePoints(int curveResolution, double pixelSize)
        {
            gPoints ptCol = new gPoints();
            int segs;
            // Pixel size 0 with a positive resolution gives exactly that many segments. Otherwise
            // the segment count comes from the resolution and pixel size, with fallbacks of 500
            // and 1.0, or the document's settings when there is a document.
            if (pixelSize == 0 && curveResolution > 0)
            {
                segs = curveResolution;
            }
            else
            {
                if (curveResolution == 0 || pixelSize == 0.0)
                {
                    curveResolution = 500;
                    pixelSize = 1.0;
                    if (Document != null)
                    {
                        curveResolution = Document.ActiveLayOut.CurveResolution;
                        pixelSize = Document.ActivePureDrawEntities.CurveResPixelSize;
                    }
                }
                segs = Globals.getEllipseNumSegments(curveResolution, pixelSize, MajorLength, Globals.FixAngle(this.EndAngle) - Globals.FixAngle(this.StartAngle));
            }
            ptCol = Globals.GetEllipseSamplePoints(segs, MajorLength, MinorLength, this.StartAngle, this.EndAngle);
            // The points are reversed. Callers that walk them in generation order reverse them
            // back.
            ptCol.Reverse();
            return ptCol;
        }

        public override void Update()
        {
            base.Update();
            if (this.HatchProperties != null)
                HatchProperties.InternalUpdate();
            
        }
        /// <summary>
        /// fixes invalid Major minor length.
        /// </summary>
        public void fixMajorMinorLength()
        {
            // When the minor axis is longer, the axes are swapped and the frame is turned a
            // quarter turn. Start and end are moved back by the same quarter turn, so every point
            // stays where it was. For example, axes 2 and 5 at MajorAngle 0 become 5 and 2 at
            // MajorAngle π/2.
            if (mMinorAxis > mMajorAxis)
            {
                double v = this.MajorLength;
                this.MajorLength = this.MinorLength;
                this.MinorLength = v;
                this.MajorAngle = this.MajorAngle + (Math.PI / 2);
                this.StartAngle = this.StartAngle - (Math.PI / 2);
                this.EndAngle = this.EndAngle - (Math.PI / 2);
                this.MajorAngle = Globals.FixAngle(this.MajorAngle);
                this.StartAngle = Globals.FixAngle(this.StartAngle);
                this.EndAngle = Globals.FixAngle(this.EndAngle);
                this.Update();
            }
        }



      
        #endregion

        #region vdEllipse.Internal properties
        /// <summary>
        /// Gets the matrix of transformation that the vdEllipse object have for its object space . ( check <see cref="vdPolyline"/> for further info on ECS).
        /// </summary>
        public override Matrix ECSMatrix
        {
            // The matrix is built in this order: rotate by MajorAngle, apply the extrusion, then
            // move to Center. It is cached until mEcsMatrix is cleared.
            get
            {
                if (mEcsMatrix == null)
                {
                    mEcsMatrix = new Matrix();
                    mEcsMatrix.RotateZMatrix(this.MajorAngle);
                    mEcsMatrix.ApplyECS2WCS(this.ExtrusionVector);
                    mEcsMatrix.TranslateMatrix(Center.x,Center.y,Center.z);
                }
                 return mEcsMatrix;
          
            }
        }

        /// <summary>
        /// Transforms the entity by a matrix.
        /// </summary>
        /// <param name="mat">The Transformation matrix. From <see cref = "MiviTro.Geometry"/></param>
        public override void Transformby(gGeom.Matrix mat)
        {
            // The end points and axis tips are taken in world space before Center, MajorAngle and
            // the base transform change anything. They are then brought back into the new ECS, so
            // lengths and angles can be read off from the result.
            if (mat.IsUnitMatrix())
            {
                return;
            }

            gGeom.Matrix mat1 = ECSMatrix * mat;
            gGeom.MatrixProperties pr1 = mat1.Properties;

            // These are the tips of the major and minor axes in ECS. Their distance from the new
            // origin becomes the new MajorLength and MinorLength. For example, a uniform scale by
            // 2 turns the tips (3,0) and (0,1) into axes of 6 and 2.
            gGeom.gPoint pp1 = new gGeom.gPoint(MajorLength, 0, 0);
            gGeom.gPoint pp2 = new gGeom.gPoint(0, MinorLength, 0);
            gGeom.gPoint p1 = Globals.getEllipsePointOnAngle(StartAngle, MajorLength, MinorLength);
            gGeom.gPoint p2 = Globals.getEllipsePointOnAngle(EndAngle, MajorLength, MinorLength);

            pp1 = this.ECSMatrix.Transform(pp1);
            pp2 = this.ECSMatrix.Transform(pp2);
            p1 = this.ECSMatrix.Transform(p1);
            p2 = this.ECSMatrix.Transform(p2);

            pp1 = mat.Transform(pp1);
            pp2 = mat.Transform(pp2);
            p1 = mat.Transform(p1);
            p2 = mat.Transform(p2);
            this.Center = mat.Transform(Center);

            // The Z rotation of the combined ECS-and-transform matrix becomes the new major axis
            // direction.
            this.MajorAngle = pr1.Zangle;

            // This must come after Center and MajorAngle are set, so the ECSMatrix inverted below
            // is the new one.
            base.Transformby(mat);

            if (HatchProperties != null)
            {
                // The hatch gets only the change of frame, old ECS times mat taken back through
                // the new ECS. Its origin is moved separately in world space.
                gGeom.Matrix mat2 = mat1 * this.ECSMatrix.GetInvertion();
                HatchProperties.Transformby(mat2);
                HatchProperties.HatchOrigin = mat.Transform(HatchProperties.HatchOrigin);
            }
            gGeom.gPoint vv1 = new gGeom.gPoint();
            double majorx, majory;

            gGeom.Matrix m1=this.ECSMatrix.GetInvertion();

            pp1 = m1.Transform(pp1);
            pp2 = m1.Transform(pp2);
            p1 = m1.Transform(p1);
            p2 = m1.Transform(p2);
            
            majorx = pp1.Distance2D(vv1);
            majory = pp2.Distance2D(vv1);
            this.MajorLength = majorx;
            this.MinorLength = majory;
            double stu = Globals.FixAngle(Globals.GetAngle(vv1, p1));
            double endu = Globals.FixAngle(Globals.GetAngle(vv1, p2));
            // A mirror reverses the direction of travel. Start and end are swapped so the arc
            // keeps covering the same points.
            if(mat.Properties.isMirrorAngles())
            {
                double temp=stu;
                stu=endu;
                endu=temp;
            }
            this.StartAngle = stu;
            this.EndAngle = endu;
            // A non-uniform scale can leave the minor axis longer than the major one. That is
            // normalised before the final Update.
            fixMajorMinorLength();
            Update();
        }
        /// <summary>
        /// Draws the object in 2D or 3D space.
        /// Render argument must have render options set for drawing.( check <see cref = "vdRender"/>). 
        /// </summary>
        /// <param name="render">The render argument in which the vdEllipse draws itself .</param>
        /// <returns>The result of the draw.</returns>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            // Drawing holds the same lock as the bounding box, because both use mSamplePoints.
            lock (this)
            {
               
                double cpSize = render.CurveResPixelSize;
                if (ListStart(render))
                {
                    return render.StatusDraw;
                }
                vdRender.DrawStatus drawStatus = base.Draw(render);
                if (drawStatus == vdRender.DrawStatus.Successed)
                {
                    mSamplePoints = GetSamplePointsThis(render.CurveResolution, cpSize);
                    render.PushMatrix(ECSMatrix);
                    bool bDrawBoundary = true;
                    if (HatchProperties != null)
                    {
                        bDrawBoundary = HatchProperties.DrawBoundary;
                    }
                    if (render.Display == vdRender.DisplayMode.BOUNDINGBOX)
                    {
                        bDrawBoundary = true;
                    }
                    // With thickness, the fill is drawn twice: once at the base and once raised by
                    // Thickness. Bounding-box display skips the fill and always draws the outline.
                    if (render.Display != vdRender.DisplayMode.BOUNDINGBOX && HatchProperties != null)
                    {
                        drawStatus = HatchProperties.FillRegion(render);
                        if (drawStatus != vdRender.DrawStatus.Break && Thickness!=0.0)
                        {
                            Matrix m = new Matrix();
                            m.TranslateMatrix(0, 0, this.Thickness);
                            render.PushMatrix(m);
                            drawStatus = HatchProperties.FillRegion(render);
                            render.PopMatrix();
                        }
                    }
                    if (Thickness!=0.0 || bDrawBoundary)
                    {
                        render.SetLineJoinRound();
                        // When a fill is present and the boundary is drawn, the polyline ends are
                        // skipped.
                        render.DrawPLine(this, mSamplePoints, Thickness, bDrawBoundary && HatchProperties != null && HatchProperties.FillMode != VdConstFill.VdFillModeNone ? vdRender.PolylineFlag.SKIPPOLYLINEENDS : vdRender.PolylineFlag.None);
                        render.SetLineJoinDefault();
                        drawStatus = render.StatusDraw;
                     }
                    render.PopMatrix();
                }
                AfterDraw(render);
                if (ListEnd(render))
                    drawStatus = render.StatusDraw;
                return drawStatus;
            }
        }

        /// <summary>
        /// Computes intersection points of a specific entity with the vdEllipse.
        /// </summary>
        /// <param name="pEntity">The entity to intersect with.</param>
        /// <param name="intersectOption">The type of intention. The following are available:</br> 
        /// VdIntBoth - Intersections are calculated extending both entity's geometries..</br> 
        /// VdIntArg - Intersections are calculated extending the CalledEnitity's path.</br>
        /// VdIntThis - Intersections are calculated extending primary's path..</br>
        /// VdIntNothing - Intersections are calculated on the actual entities path.</br></param>
        /// <param name="intPoints">The type gPoints that represent intersection points.</param>
        /// <returns>True if one or more intersections found else False.</returns>
        public override bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints)
        {
            if (pEntity == null)
            {
                return false;
            }
            // Conic pairs are solved analytically on the full curves. The points are then kept or
            // dropped by whether they lie on the actual arcs, as the option requires.
            if (pEntity is vdEllipse || pEntity is vdCircle || pEntity is vdArc)
            {
                gPoints pts = new gPoints();
                if (pEntity is vdEllipse)
                {
                    vdEllipse e = pEntity as vdEllipse;
                    if (Globals.IntersectionEE2D(this.Center, this.MajorLength, this.MinorLength, this.MajorAngle, e.Center, e.MajorLength, e.MinorLength, e.MajorAngle, ref pts)==0)
                    {
                        return false;
                    }
                    pts.RemoveEqualPoints();
                }
                else
                if (pEntity is vdArc)
                {
                    vdArc e = pEntity as vdArc;
                    if (Globals.IntersectionCE2D(e.Center, e.Radius, this.Center, this.MajorLength, this.MinorLength, this.MajorAngle, ref pts) == 0)
                    {
                        return false;
                    }
                    pts.RemoveEqualPoints();
                }
                else
                if (pEntity is vdCircle)
                {
                    vdCircle e = pEntity as vdCircle;
                    if (Globals.IntersectionCE2D(e.Center, e.Radius, this.Center, this.MajorLength, this.MinorLength, this.MajorAngle, ref pts) == 0)
                    {
                        return false;
                    }
                    pts.RemoveEqualPoints();
                }
                int k = 0;
                vdCurve curve = pEntity as vdCurve;
                foreach (gPoint pt in pts)
                {
                    switch (intersectOption)
                    {
                        case VdConstInters.VdIntExtendArg:
                            if (curve.PointOnCurve(pt, false))
                            {
                                intPoints.Add(pt);
                                k++;
                            }
                            break;
                        case VdConstInters.VdIntExtendBoth:
                            intPoints.Add(pt);
                            k++;
                            break;
                        case VdConstInters.VdIntExtendThis:
                            if (PointOnCurve(pt, false))
                            {
                                intPoints.Add(pt);
                                k++;
                            }
                            break;
                        case VdConstInters.VdIntOnBothOperands:
                            if (PointOnCurve(pt, false) && curve.PointOnCurve(pt, false))
                            {
                                intPoints.Add(pt);
                                k++;
                            }
                            break;
                    }
                }
                return k > 0;
            }
            else
            {
                // The call is passed to the other entity, so "this" and "argument" swap roles, and
                // the extend options are swapped to match. Hatches are ignored during that call
                // through a flag that is toggled back afterwards.
                if (intersectOption == VdConstInters.VdIntExtendThis)
                {
                    intersectOption = VdConstInters.VdIntExtendArg;
                }
                else 
                if (intersectOption == VdConstInters.VdIntExtendArg)
                {
                    intersectOption = VdConstInters.VdIntExtendThis;
                }
                vdOsnapPoints.globalFlags = vdOsnapPoints.globalFlags | 2;
                bool r = pEntity.IntersectWith(this, intersectOption, intPoints);
                vdOsnapPoints.globalFlags = vdOsnapPoints.globalFlags ^ 2;
                return r;
            }
        }

        /// <summary>
        /// Gets the Osnap Points of the vdEllipse depending on a given osnap mode.
        /// </summary>
        /// <param name="object2viewcs">The matrix that displays the primary. Use Render.<see cref = "vdRender.ActiveRenderViewProperties.world2ScreenMat">ActiveRenderViewProperties.world2ScreenMat</see> property to get it.</param>
        /// <param name="mode">The Modes supported are The following:</br>
        /// - PER : Perpendicular to the vdEllipse. Gets the osnap points from the First Point and the Last Point arguments.</br>
        /// - CEN : Center of the vdEllipse. Gets the center of the object.</br>
        /// - QUA : The quadrants of the vdEllipse.</br>
        /// - END : The End Points.</br>
        /// - MID : The Mid Point of the starting point and ending point arguments.</br>
        /// - TANG: Tangent of the vdEllipse.</br>
        /// - NEA : Nearest to the pick point.</br>
        /// - APINT: Apparent intersection.</br>
        /// </param>
        /// <param name="pickPoi">The last picked point.</param>
        /// <param name="LastPoi">The Fisrt Point picked</param>
        /// <param name="osnaps">Collection to be filled by the new osnap points.</param>
        /// <returns>True if at least one osnap point fills the cooresponding argument.</returns>
        /// <param name="SegCount">This parameter is used for primaries having  multiple line segments, eg vdPolyline <see cref="vdPolyline"/>.</param>
        public override bool getOsnapPoints(gGeom.Matrix object2viewcs, gGeom.OsnapMode mode, gGeom.gPoint pickPoi, gGeom.gPoint LastPoi, int SegCount, gGeom.OsnapPoints osnaps)
        {
            if (mode == gGeom.OsnapMode.NONE)
            {
                return false;
            }
            int count = osnaps.Count;
            switch (mode)
            {
                case gGeom.OsnapMode.PER:
                    {
                        if (LastPoi != null)
                        {
                            gGeom.gPoint pt = new gGeom.gPoint();
                            gGeom.gPoint fp;

                            fp = Globals.getPlaneZatXY(object2viewcs, LastPoi);
                            fp = object2viewcs.GetInvertion().Transform(fp);
                            gPoints pts = Globals.GetEllipsePerpendicularPoints(fp, MajorLength, MinorLength);
                            if (pts != null)
                            {
                                foreach (gPoint fp1 in pts)
                                {
                                    osnaps.AddItem(new gGeom.OsnapPoint(fp1, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                                }
                            }
                        }
                        break;
                    }
                case gGeom.OsnapMode.NEA:
                case gGeom.OsnapMode.APPARENTINT:
                    {
                        gGeom.gPoint p1 = new gGeom.gPoint();
                        gGeom.gPoint p2 = Globals.getPlaneZatXY(object2viewcs, pickPoi);
                        p2 = object2viewcs.GetInvertion().Transform(p2);
                        // The nearest point is taken on the ray from the centre through the pick.
                        // When that angle falls outside the arc, the closer of the two end points
                        // is used instead.
                        double A = Globals.GetAngle(p1, p2);
                        p2 = Globals.getEllipsePointOnAngle(A, MajorLength, MinorLength);

                        if (Globals.AreEqual(StartAngle, EndAngle, Globals.DefaultAngularEquality)
                            ||Globals.FixAngle(EndAngle-StartAngle)>=Globals.FixAngle(EndAngle-A))
                        {
                            osnaps.AddItem(new gGeom.OsnapPoint(p2, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        }
                        else
                        {
                            gGeom.gPoint ps = Globals.getEllipsePointOnAngle(StartAngle, MajorLength, MinorLength);
                            gGeom.gPoint pe = Globals.getEllipsePointOnAngle(EndAngle, MajorLength, MinorLength);
                            if (p2.Distance2D(ps) < p2.Distance2D(pe))
                            {
                                osnaps.AddItem(new gGeom.OsnapPoint(ps, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                            }
                            else
                            {
                                osnaps.AddItem(new gGeom.OsnapPoint(pe, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                            }
                        }

                        break;
                    }
                case gGeom.OsnapMode.END:
                    {
                        osnaps.AddItem(new gGeom.OsnapPoint(Globals.getEllipsePointOnAngle(StartAngle, MajorLength, MinorLength), mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        osnaps.AddItem(new gGeom.OsnapPoint(Globals.getEllipsePointOnAngle(EndAngle, MajorLength, MinorLength), mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        break;
                    }
                case gGeom.OsnapMode.MID:
                    {
                        // The mid point is taken at the average angle. Both osnap points use ECS
                        // coordinates with ECSMatrix.
                        osnaps.AddItem(new gGeom.OsnapPoint(Globals.getEllipsePointOnAngle(StartAngle + ((EndAngle - StartAngle) / 2), MajorLength, MinorLength), mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        break;
                    }
                case gGeom.OsnapMode.CEN:
                    {
                        osnaps.AddItem(new gGeom.OsnapPoint(new gGeom.gPoint(), mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        break;
                    }
                case gGeom.OsnapMode.QUA:
                    {
                        gGeom.gPoint p1 = Globals.getEllipsePointOnAngle(0.0, MajorLength, MinorLength);
                        gGeom.gPoint p2 = Globals.getEllipsePointOnAngle(Math.PI / 2, MajorLength, MinorLength);
                        gGeom.gPoint p3 = Globals.getEllipsePointOnAngle(Math.PI, MajorLength, MinorLength);
                        gGeom.gPoint p4 = Globals.getEllipsePointOnAngle((Math.PI / 2) * 3, MajorLength, MinorLength);
                        gGeom.gPoint fp = new gGeom.gPoint();
                        // Only the quadrant points that lie on the arc are offered.
                        if (Globals.PointOnEllipticArc(MajorLength, MinorLength,StartAngle, EndAngle, p1))
                        {
                            osnaps.AddItem(new gGeom.OsnapPoint(p1, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        }
                        if (Globals.PointOnEllipticArc(MajorLength, MinorLength, StartAngle, EndAngle, p2))
                        {
                            osnaps.AddItem(new gGeom.OsnapPoint(p2, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        }
                        if (Globals.PointOnEllipticArc(MajorLength, MinorLength, StartAngle, EndAngle, p3))
                        {
                            osnaps.AddItem(new gGeom.OsnapPoint(p3, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        }
                        if (Globals.PointOnEllipticArc(MajorLength, MinorLength, StartAngle, EndAngle, p4))
                        {
                            osnaps.AddItem(new gGeom.OsnapPoint(p4, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                        }
                        break;
                    }
                case gGeom.OsnapMode.TANG:
                    {
                        if (LastPoi != null)
                        {
                            gGeom.gPoint pt = new gGeom.gPoint();
                            gGeom.gPoint fp;

                            fp = Globals.getPlaneZatXY(object2viewcs, LastPoi);
                            fp = object2viewcs.GetInvertion().Transform(fp);

                            gPoints pts;
                            pts = Globals.GetEllipseTangents(fp, MajorLength, MinorLength);
                            foreach (gGeom.gPoint ln in pts)
                            {
                                osnaps.AddItem(new gGeom.OsnapPoint(ln, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                            }
                        }
                        break;
                    }
            }

            // The result is true only when this call added at least one osnap point.
            if (osnaps.Count != count)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Creates a Mesh Object, vdPolyface, based on vdEllipse
        /// </summary>
        /// <param name="CurveResolution">Defines the number of sides to create ie the higher the number the smoother the mesh</param>
        /// <returns>The vdPolyface object created</returns>
        public override vdPolyface ToMesh(int CurveResolution)
        {
            gPoints pts = GetSamplePoints(CurveResolution, 0.0);
            bool IsFilled = false;
            // A filled ellipse is meshed from a closed outline, so the cap faces can be built.
            if (this.HatchProperties != null && this.HatchProperties.FillMode != VdConstFill.VdFillModeNone)
            {
                IsFilled = true;
                if (!pts.IsClosed())
                {
                    pts.makeClosed();
                }
            }
            vdArray<gPoints> array = new vdArray< gPoints>();
            array.AddItem(pts);
            return vdFigure.ToMesh(this, array, this.Thickness, IsFilled, false);
        }
        /// <summary>
        /// Serializes the Object.
        /// </summary>
        /// <param name="serializer">The serializer instance that performs the serialization.</param>
        public override void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            base.Serialize(serializer);
            // Hatch properties are written only when they fill. An unfilled hatch is not saved and
            // loads back as null.
            if (mHatchProperties != null && this.mHatchProperties.FillMode != VdConstFill.VdFillModeNone)
                serializer.Serialize(this.mHatchProperties, "HatchProperties");
            serializer.Serialize(this.mCenter, "Center");
            serializer.Serialize(this.mMajorAxis, "MajorLength");
            serializer.Serialize(this.mMinorAxis, "MinorLength");
            serializer.Serialize(this.mMajorAngle, "MajorAngle");
            serializer.Serialize(this.mStartAngle, "StartAngle");
            serializer.Serialize(this.mEndAngle, "EndAngle");
        }
        /// <summary>
        /// De serializes the Object.
        /// </summary>
        /// <param name="deserializer">The serializer instance that performs the serialization.</param>
        /// <param name="fieldname">The field name to deserialize.</param>
        /// <param name="value">The value corresponding to this fieldname.</param>
        /// <returns>True if fieldname and value are identified else false.</returns>
        public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            // Loading writes the fields directly, without history, events or the length checks of
            // the setters.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            else
                if (fieldname == "HatchProperties")
                {
                    this.mHatchProperties = (vdHatchProperties)value;
                }
                else
                    if (fieldname == "Center")
                    {
                        this.mCenter = (gPoint)value;
                    }
                    else
                        if (fieldname == "StartAngle")
                        {
                            this.mStartAngle = (double)value;
                        }
                        else
                            if (fieldname == "EndAngle")
                            {
                                this.mEndAngle = (double)value;
                            }
                            else
                                if (fieldname == "MajorLength")
                                {
                                    this.mMajorAxis = (double)value;
                                }
                                else
                                    if (fieldname == "MinorLength")
                                    {
                                        this.mMinorAxis = (double)value;
                                    }
                                    else
                                        if (fieldname == "MajorAngle")
                                        {
                                            this.mMajorAngle = (double)value;
                                        }
                                        else
                                        {
                                            return false;
                                        }
            return true;
        }
        #endregion
  
        internal override bool IsCurveDepend { get {return true; } }


        public override int GetCompareHash()
        {
            // The hash is built by combining fields with 17 and 23. Lengths and angles are hashed
            // through comparison helpers, so values that count as equal can hash alike.
            int hash = 17;
            hash = hash * 23 + this.GetType().GetHashCode();
            hash = hash * 23 + Globals.GetCompareHash( Center);
            hash = hash * 23 + Globals.GetCompareHash(MajorLength, -1);
            hash = hash * 23 + Globals.GetCompareHash(MinorLength, -1);
            hash = hash * 23 + Globals.GetCompareHashAngle(MajorAngle, -1);
            hash = hash * 23 + Globals.GetCompareHashAngle(StartAngle, -1);
            hash = hash * 23 + Globals.GetCompareHashAngle(EndAngle, -1);
            if (HatchProperties != null)
                hash = hash * 23 + HatchProperties.GetCompareHashCode();
            return hash;
        }
    }

}
