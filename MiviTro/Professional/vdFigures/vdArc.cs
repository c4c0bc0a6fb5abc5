using System;
using System.Collections.Generic;
using System.ComponentModel;
using MiviTro.Geometry;
using MiviTro.Render;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Serialize;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.PropertyList;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
namespace MiviTro.Professional.vdFigures
{
   /// <summary>
   /// vdArc object creates a vdArc Figure used to show vdArc Figures on the screen.
   /// </summary>
   /// <remarks>
   /// The vdArc object also supported all vdObject transformations (scaling,mirroring...) , 
   /// hatching, grip editing and OSNAP points to be displayed on the vdArc curve.
   /// <para>Call the Update of the parent vdDocument after the creation of a vdArc from code.</para> 
   /// </remarks>
   /// <see cref="MiviTro.Professional.vdObjects.vdDocument"/>
   [ComVisible(true), ClassInterface(ClassInterfaceType.None)]
   [Guid("8379AA07-1BA3-44AF-930F-2623B2F60DC9")]
   [ComDefaultInterface(typeof(MiviTro.Professional.vdFigures.IvdArc))]
   public class vdArc:
      vdCurve, 
      MiviTro.Professional.vdObjects.IvdHatchFigure,
      IvdArc,
      MiviTro.Serialize.IBaseObject,
      IvdFillet,
      MiviTro.Geometry.IArcSegment,
      IvdAsPolyline
   {
       public const string classname = "vdArc";
      [IgnoreFromObjectWalker]
      private vdHatchProperties mHatchProperties=null;
      private gPoint mCenter = null;
      double mRadius = 0;
      double mEndAngle = 0;
      double mStartAngle = 0;
      /// <summary>
      /// Initialize a new vdArc object with the specified document to its parent vdDocument.
      /// </summary>
      /// <param name="doc"> vdDocument parent</param>
      public vdArc(vdDocument doc)
         : this()
		{
         SetUnRegisterDocument(doc);
         this.setDocumentDefaults();
      }
      public vdArc(vdDocument doc,gPoint center,double radius,double startAngle,double endAngle )
         : this( doc)
		{
         this.Center=center;
         this.Radius=radius;
         this.StartAngle=startAngle;
         this.EndAngle=endAngle;
      }
      /// <summary>
      /// Initialize a new vdArc object.
      /// </summary>
      public vdArc()
         : base()
		{
         if(mHatchProperties != null)
            mHatchProperties.InternalSetOwner(this);
      }

      [
#if (netDebug)		
		System.Diagnostics.DebuggerStepThroughAttribute,System.Diagnostics.DebuggerStepperBoundaryAttribute,
#endif
      GlobalizedDisplayName("Center"),
      GlobalizedDescription("Get/Set the Center of the vdArc object in World Coordinate System."),
      Editor(typeof(vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor)),
      GlobalizedCategory("Geometry")]
      [ScriptSerialize()]
		public gPoint Center
		{
			get
			{
            if(this.mCenter==null)
               mCenter=new gPoint();
				return mCenter;
			}
			set
			{
            if(this.Center.AreEqual(value))
               return;
				if(!RaiseOnBeforeModify("Center",value)) 
                    return;
                AddHistory("Center", value);
				this.Center.CopyFrom(value);
				RaiseOnAfterModify("Center");
			}
		}
      [
#if (netDebug)		
		System.Diagnostics.DebuggerStepThroughAttribute,System.Diagnostics.DebuggerStepperBoundaryAttribute,
#endif
      Editor(typeof(getDistUITypeEditor),typeof(System.Drawing.Design.UITypeEditor)),
      GlobalizedDisplayName("Radius"),
      GlobalizedDescription("Get/Set the radius of the vdArc object."),
      TypeConverter(typeof(DoubleLinearConverter)),
      GlobalizedCategory("Geometry"),
      ScriptSerialize()]
      public double Radius
      {
         get{return mRadius;}
         set
         {
            if(Globals.AreEqualLength(this.Radius, value)) return;
            if(!RaiseOnBeforeModify("Radius",value)) return;
                AddHistory("Radius", value);
                this.mRadius=value;
            RaiseOnAfterModify("Radius");
         }
      }
      [
#if (netDebug)		
		System.Diagnostics.DebuggerStepThroughAttribute,System.Diagnostics.DebuggerStepperBoundaryAttribute,
#endif
      Editor(typeof(getAngleUITypeEditor),typeof(System.Drawing.Design.UITypeEditor)),
      GlobalizedDisplayName("EndAngle"),
      GlobalizedDescription("Get/Set the end angle of the vdArc object."),     
      TypeConverter(typeof(DoubleAngularConverter)),
      GlobalizedCategory("Geometry"),
      ScriptSerialize()]
      public double EndAngle
      {
         get{return Globals.FixAngle(this.mEndAngle);}
         set
         {
            if(Globals.AreEqual(this.EndAngle, value, Globals.DefaultAngularEquality))
               return;
            if(!RaiseOnBeforeModify("EndAngle",value)) 
                return;
                AddHistory("EndAngle", value);
                this.mEndAngle=value;
            RaiseOnAfterModify("EndAngle");
         }
      }
      [
#if (netDebug)		
		System.Diagnostics.DebuggerStepThroughAttribute,System.Diagnostics.DebuggerStepperBoundaryAttribute,
#endif
      Editor(typeof(getAngleUITypeEditor),typeof(System.Drawing.Design.UITypeEditor)),
      GlobalizedDisplayName("StartAngle"),
      GlobalizedDescription("Get/Set the start angle of the vdArc object."),
      TypeConverter(typeof(DoubleAngularConverter)),
      GlobalizedCategory("Geometry"),
      ScriptSerialize()]
      public double StartAngle
      {
         get{return Globals.FixAngle(this.mStartAngle);}
         set
         {
            if(Globals.AreEqual(this.StartAngle, value, Globals.DefaultAngularEquality)) 
                return;
            if(!RaiseOnBeforeModify("StartAngle",value)) 
                return;
                AddHistory("StartAngle", value);
                this.mStartAngle=value;
            RaiseOnAfterModify("StartAngle");
         }
      }

      /// <summary>
      /// Get/Set the hatch properties of the vdArc object
      /// </summary>
      [
#if (netDebug)		
		System.Diagnostics.DebuggerStepThroughAttribute,System.Diagnostics.DebuggerStepperBoundaryAttribute,
#endif
      GlobalizedDisplayName("HatchProperties"),
      GlobalizedDescription("Get/Set the hatch properties of the vdArc object."),
      ScriptSerialize()]
      public vdHatchProperties HatchProperties
      {
         get{return mHatchProperties;}
         set
         {
            if (!RaiseOnBeforeModify("HatchProperties", value))
                return;
            AddHistory("HatchProperties", value);
            if (value != null)
            {
                if (mHatchProperties == null)
                    mHatchProperties = new vdHatchProperties();
                this.mHatchProperties.SetDocument(this.Document, !this.IsDocumentRegister);
                this.mHatchProperties.InternalSetOwner(null);
                this.mHatchProperties.InternalSetOwner(this);
                this.mHatchProperties.CopyFrom(value);
            }
            else
            {
                this.mHatchProperties = null;
            }
            RaiseOnAfterModify("HatchProperties");
         }
      }
     
		public bool AreSegmentEqual(object obj)
		{
			if (obj == null)
				return false;
			vdArc arc = obj as vdArc;
			if (arc == null)
				return false;
			if(this.Center.AreEqual(arc.Center,Globals.DefaultPointEquality) && 
				Globals.AreEqualLength(this.Radius, arc.Radius) &&
				Globals.AreEqualAngle(this.StartAngle , arc.StartAngle)==true  &&
				Globals.AreEqualAngle(this.EndAngle,arc.EndAngle)==true )
				return true;
			return false;
		}

      #region IvdAsPolyline Members
      public vdPolyline AsPolyline()
      {
         vdPolyline pline=new vdPolyline();
         pline.MatchProperties(this,null);
         pline.ExtrusionVector = new Vector();
         pline.VertexList = new Vertexes();
         gPoint center = new gPoint();
         double bulge = Globals.Arc2Bulge(center,Radius,StartAngle,EndAngle);
         pline.VertexList.Add(new Vertex(gPoint.Polar(center, StartAngle, Radius), bulge));
         pline.VertexList.Add(new Vertex(gPoint.Polar(center, EndAngle, Radius), 0));
         if (HatchProperties != null && HatchProperties.FillMode != VdConstFill.VdFillModeNone)
         {
            pline.VertexList.Add(new Vertex(center));
            pline.Flag=VdConstPlineFlag.PlFlagCLOSE;
         }
         pline.Transformby(ECSMatrix);
         pline.HatchProperties=HatchProperties;
         return pline;
      }

      #endregion
      #region vdObject Members

      /// <summary>
      /// Explode the vdArc to vdEntities created from its primitives.
      /// Surface areas are exploded as figures.
      /// If the object has no surface area, the method returns an empty collection.
      /// </summary>
      /// <see cref="vdEntities"/>
      /// <returns></returns>
      public override vdEntities Explode()
      {
         vdEntities entities = new vdEntities();
         entities.SetUnRegisterDocument(this.Document);
         if (HatchProperties == null || HatchProperties.FillMode == VdConstFill.VdFillModeNone)
            return entities;
         if(Document!=null)
            Document.UndoHistory.PushEnable(false);
         if (HatchProperties.DrawBoundary)
         {
            vdPolyhatch polyhatch = new vdPolyhatch();
            polyhatch.MatchProperties(this, null);
            vdCurves curves = new vdCurves();
            curves.Operation = MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr;
            polyhatch.PolyCurves.AddItem(curves);
            curves.AddItem(this.Clone(this.Document));
            curves.AddItem(new vdLine(this.getEndPoint(), this.Center));
            curves.AddItem(new vdLine(this.Center, this.getStartPoint()));
            polyhatch.HatchProperties = HatchProperties;
            foreach (vdCurve curve in curves)
               curve.Transformby(this.ECSMatrix.GetInvertion());
            polyhatch.Transformby(this.ECSMatrix);
            if(polyhatch.HatchProperties!=null)
               polyhatch.HatchProperties.HatchOrigin = this.ECSMatrix.GetInvertion().Transform(polyhatch.HatchProperties.HatchOrigin);
            entities.AddItem(polyhatch);
         }
         else
         {
            HatchProperties.Explode(this.ECSMatrix , entities);
         }
         if(Document!=null)
            Document.UndoHistory.PopEnable();
         return entities;
      }

      public override double TestOffsetSide(gPoint pt)
		{
			if(pt.Distance3D(this.Center)<this.Radius)
				return -1;
			return 1;
		}

      public override vdCurves getOffsetCurve(double offsetDist)
      {
         vdCurves curves = new vdCurves();
         
         vdArc arc=new vdArc();
         arc.SetUnRegisterDocument(this.Document);
         arc.MatchProperties(this,null);
         arc.Radius = arc.Radius +offsetDist;
         if(arc.Radius>0)
            curves.AddItem(arc);
         return curves;
      }

      public bool Fillet(double Radius, ref vdCurve withObject,gPoint pointOnThis,gPoint pointOnWithObject, out vdArc arc)
      {
         bool interect = false;
         arc = null;
         if (withObject is vdLine)
         {
            // has to be changed line with arc to give the line
            // as the basic coordinate system to avoid line translation underselection
            vdCurve thisTmp = this;
            interect = ((IvdFillet)withObject).Fillet(Radius, ref thisTmp, pointOnWithObject, pointOnThis, out arc);
            return interect;
         }
         double oldEq = Globals.DefaultPointEquality;
         double oldEq2 = Globals.DefaultLinearEquality;
         Globals.DefaultPointEquality = 1e-4;
         Globals.DefaultLinearEquality = 1e-4;
         if (withObject is vdArc)
         {
            vdArc vdarc = (vdArc)withObject;
            if(vdarc.ExtrusionVector.AreEqual(ExtrusionVector, 1e-7) &&
               Globals.AreEqual(vdarc.ECSMatrix.GetInvertion().Transform(Center).z, 0, Globals.DefaultPointEquality))
            {
               gPoint thispoint = this.getClosestPointTo(pointOnThis);
               gPoint vdarcpoint = withObject.getClosestPointTo(pointOnWithObject);
               if (thispoint != null && vdarcpoint != null)
               {
                  if (pointOnThis.AreEqual(this.getEndPoint(), Globals.DefaultPointEquality))
                  {
                     pointOnThis = this.getPointAtDist(this.Length() - 2e-6);
                  }
                  else if (pointOnThis.AreEqual(this.getStartPoint(), Globals.DefaultPointEquality))
                  {
                     pointOnThis =this.getPointAtDist(2e-6);
                  }
                  if (pointOnWithObject.AreEqual(withObject.getEndPoint(), Globals.DefaultPointEquality))
                  {
                     pointOnWithObject = withObject.getPointAtDist(withObject.Length() - 2e-6);
                  }
                  else if (pointOnWithObject.AreEqual(withObject.getStartPoint(), Globals.DefaultPointEquality))
                  {
                     pointOnWithObject=withObject.getPointAtDist(2e-6);
                  }

                  //find point intersections
                  gPoint thiscenter = this.Center;
                  double thisradius = this.Radius;
                  double thisstartangle = this.StartAngle;
                  double thisendangle = this.EndAngle;
                  gPoint vdarccenter = vdarc.Center;
                  double vdarcradius = vdarc.Radius;
                  double vdarcstartangle = vdarc.StartAngle;
                  double vdarcendangle = vdarc.EndAngle;
                  gPoint arcXC; double arcXR, arcXSA, arcXEA;
                  interect = MiviTro.Geometry.Fillet.FilletArcArc(Radius, thiscenter, thisradius, ref thisstartangle, ref thisendangle,
                                                         vdarccenter, vdarcradius, ref vdarcstartangle, ref vdarcendangle,thispoint,vdarcpoint,
                                          out arcXC,out arcXR,out arcXSA, out arcXEA);
                  if (interect)
                  {
                     vdarc.StartAngle = vdarcstartangle;
                     vdarc.EndAngle = vdarcendangle;
                     this.StartAngle = thisstartangle;
                     this.EndAngle = thisendangle;
                     this.Update();
                     withObject.Update();
                     if (Radius != 0)
                     {
                        arc = new vdArc();
                        arc.SetUnRegisterDocument(this.Document);
                        arc.MatchProperties(withObject,null);
                        arc.Center = arcXC;
                        arc.Radius = arcXR;
                        arc.StartAngle = arcXSA;
                        arc.EndAngle = arcXEA;
                        arc.Update();
                     }
                  }
               }
            }
         }
         Globals.DefaultPointEquality = oldEq;
         Globals.DefaultLinearEquality = oldEq2;
         return interect;
      }
      public override bool Split(gPoint point, vdSelection newEntities)
      {
         if (Globals.AreEqualPoint(this.getStartPoint(), point))
            return false;
         if (Globals.AreEqualPoint(this.getEndPoint(), point))
            return false;
         if (!this.PointOnCurve(point, false))
            return false;
         gPoint closestPoint = this.getClosestPointTo(point);
         if (closestPoint == null)
            return false;
         
         
         double StartParam = getStartParam();
         double EndParam = getEndParam();
         double param = getParamAtPoint(closestPoint);
         
         vdArc arc = new vdArc();
         arc.SetUnRegisterDocument(Document);
         arc.MatchProperties(this,null);
         arc.Center = Center;
         arc.Radius = Radius;
         arc.StartAngle = StartParam + getFirstOffsetParam();
         arc.EndAngle = param + getFirstOffsetParam();
         
         vdArc arc2 = new vdArc();
         arc2.SetUnRegisterDocument(Document);
         arc2.MatchProperties(this,null);
         arc2.Center = Center;
         arc2.Radius = Radius;
         arc2.StartAngle = param + getFirstOffsetParam();
         arc2.EndAngle = EndParam + getFirstOffsetParam();
         
         if (!Globals.AreEqual(arc.Length(), 0.0, Globals.DefaultLinearEquality))
         {
            newEntities.AddItem(arc);
         }
         if (!Globals.AreEqual(arc2.Length(), 0.0, Globals.DefaultLinearEquality))
         {
            newEntities.AddItem(arc2);
         }
         
         return newEntities.Count > 0;
      }
      
     public override bool Break(gPoint p1, gPoint p2, out vdFigure newEntity)
      {
         newEntity = null;
         gPoint point = getClosestPointTo(p1);
         gPoint point2 = getClosestPointTo(p2);
         if (point == null || point2 == null)
            return false;
         if(Document!=null)
            Document.UndoHistory.StoreUndoGroup(true);

         double param = getParamAtPoint(point);
         double param2 = getParamAtPoint(point2);
         double StartParam = getStartParam();
         double EndParam = getEndParam();
         
         double tmp;
         if (param > param2)
         {
            tmp = param;
            param = param2;
            param2 = tmp;
         }

         
         StartAngle = StartParam + getFirstOffsetParam();
         EndAngle = param + getFirstOffsetParam();
         Update();
         
         vdEntities entities = this.Owner as vdEntities;
         vdArc arc2 = new vdArc();
         arc2.SetUnRegisterDocument(Document);
         arc2.MatchProperties(this,null);
         arc2.Center = Center;
         arc2.Radius = Radius;
         arc2.StartAngle = param2 + getFirstOffsetParam();
         arc2.EndAngle = EndParam + getFirstOffsetParam();
         
         newEntity = arc2;
         if (Globals.AreEqual(arc2.Length(), 0.0, Globals.DefaultLinearEquality))
            newEntity = null;
         
         if(entities != null && newEntity != null)
         entities.AddItem(newEntity);
         
         if (Globals.AreEqual(Length(), 0.0, Globals.DefaultLinearEquality))
            Deleted = true;
         if(Document!=null)
            Document.UndoHistory.StoreUndoGroup(false);
         return true;
      }      

      /// <summary>
      /// converts the arc to an ellipse with equals radii
      /// </summary>
      /// <returns></returns>
      public vdEllipse AsEllipse()
      {
         vdEllipse ellipse = new vdEllipse();
         ellipse.MatchProperties(this, null);
         ellipse.Center = Center;
         ellipse.MajorLength = Radius;
         ellipse.MinorLength = Radius;
         ellipse.StartAngle = StartAngle;
         ellipse.EndAngle = EndAngle;
         return ellipse;
      }
      public override double Area()
      {
         return Globals.FixAngle(EndAngle - StartAngle) / 2 * Radius * Radius; 
      }
      public override double Length()
      {
         return Radius * Globals.FixAngle(EndAngle-StartAngle);
      }
      
      public override double getParamAtDist(double dist)
      {
         return Globals.FixAngle(base.getParamAtDist(dist));
      }
      public override double getFirstOffsetParam()
      {
         return this.StartAngle;
      }
      public override double getStartParam()
      {
         return Globals.FixAngle(StartAngle - getFirstOffsetParam());
      }
      public override double getEndParam()
      {
         return Globals.FixAngle(EndAngle - getFirstOffsetParam());
      }
      public override gPoint getPointAtParam(double param)
      {
         if (!IsParamValid(param))
            throw new vdGeneralException("Wrong input param.");
         gPoint pt = gPoint.Polar(new gPoint(), param + getFirstOffsetParam(), Radius);
         return this.ECSMatrix.Transform(pt);
      }

      /// <summary>
      /// returns the gTangent to the vdArc at the pickPointassuming that the pickPoint lies on the vdArc
      /// </summary>
      /// <param name="pickPoint"></param>
      /// <returns></returns>
      public override Vector getTangentAtPoint(gPoint pickPoint,out gPoint pointOnCurve)
      {
         pointOnCurve = getClosestPointTo(pickPoint);
         if (pointOnCurve ==null)
            return null;
         Matrix ecs = ECSMatrix;
         Matrix invecs = ecs.GetInvertion();
         gPoint start = invecs.Transform(pointOnCurve);
         gPoint center = invecs.Transform(Center);
         Vector tangent = new Vector(start, gPoint.Polar(start, start.GetAngle(center) - Globals.HALF_PI, 1.0));
         ecs.TransformVector(tangent,true);
         return tangent;
      }

      /// <summary>
      /// Get the param of the curve at the specified point
      /// </summary>
      /// <param name="pt"></param>
      /// <returns></returns>
		public override double getParamAtPoint(gPoint pt)
		{
         gPoint ecsPoint = ECSMatrix.GetInvertion().Transform(pt);
         if(!PointOnCurve(ecsPoint, true))
            throw new vdGeneralException("Wrong input param.");
			double param = Globals.FixAngle(Globals.GetAngle(new gPoint(), ecsPoint) - getFirstOffsetParam());
         if (Globals.IsCircle(StartAngle, EndAngle))
            return param;
         if (!IsParamValid(param))
            throw new vdGeneralException("Wrong input param.");
			return param;
		}

      /// <summary>
      /// Returns true if the point lies on the vdArc otherwise it returns false.
      /// </summary>
      /// <param name="pt">test point</param>
      /// <returns></returns>
      public override bool PointOnCurve(gPoint pt,bool IsInECS)
      {
         if (IsInECS)
            return Globals.PointOnArc(new gPoint(), this.Radius, this.StartAngle, this.EndAngle, pt);
         gPoint ecsPoint = ECSMatrix.GetInvertion().Transform(pt);
         return PointOnCurve(ecsPoint, true);
      }

      /// <summary>
      /// Check if the specified vdProperties "_from" can be matched to the current vdProperties.
      /// If they match it copies the properties from "_from" to the this vdProperties.
      /// </summary>
      /// <param name="_from"></param>
      public override void MatchProperties(vdPrimary _from,vdDocument thisdocument)
      {
         if (((object)this) == ((object)_from))
            return;
         base.MatchProperties (_from,thisdocument);
         IvdHatchFigure vh = _from as IvdHatchFigure;
         if (vh != null)
            this.HatchProperties = vh.HatchProperties;
         vdArc psource = _from as vdArc;
         if (psource == null)
            return;
         this.Center = psource.Center;
         this.Radius = psource.Radius;
         this.EndAngle = psource.EndAngle;
         this.StartAngle = psource.StartAngle;
      }

      /// <summary>
      /// Move the vdProperties's sub grip points specified with index to dx,dy,dz
      /// </summary>
      /// <param name="Indexes">Array of index to move.</param>
      /// <param name="dx">Movement in x.</param>
      /// <param name="dy">Movement in y.</param>
      /// <param name="dz">Movement in z.</param>
      public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
      {
         if (Indexes == null || Indexes.Count == 0 || (dx == 0 && dy == 0 && dz == 0))
         return;

         if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz))
            return;

         if (mGipPoints != null && mGipPoints.Count != this.GetValidGripPointsItems() )
            mGipPoints = null;
         gPoints offsets = this.GetGripPoints();
         int cornerflags = 0;
         foreach(int i in Indexes)
         {
            switch(i)
            {
               case 0:cornerflags|=0x0001;break;
               case 1:cornerflags|=0x0002;break;
               case 2:cornerflags|=0x0004;break;
               case 3:cornerflags|=0x0008;break;
            }
         }   
         if(Indexes.Count>1)
         {
            if((cornerflags & 0x0004)!=0)
               cornerflags ^= 0x0004;
            if((cornerflags & 0x0008)!=0)
               cornerflags ^= 0x0008;
         }
         
         gPoint d = new gPoint(dx, dy, dz);
         Matrix mat;
         if(cornerflags == 0x008 || cornerflags == 0x003 )
         {
           mat=new Matrix();
           mat.TranslateMatrix(d);
           this.Transformby(mat);
         }
         else
         {
            gPoint p0 = new gPoint(offsets[0]);
            gPoint p1 = new gPoint(offsets[1]);
            gPoint p2 = new gPoint(offsets[2]);
            if(cornerflags==0x01)
               p0+=d;
            else if(cornerflags==0x02)
               p1+=d;
            else if(cornerflags==0x04)
               p2+=d;
            else
               return;
            Matrix m = ECSMatrix.GetInvertion();
            p0 = m.Transform(p0);
            p1 = m.Transform(p1);
            p2 = m.Transform(p2);
            gPoint center;
            double startangle, endangle, radius;
            if (Globals.ArcFrom3Points(p0, p1, p2, out center, out radius, out startangle, out endangle))
            {
               Radius = radius;
               StartAngle = startangle;
               EndAngle = endangle;
               Center = ECSMatrix.Transform(center); ;
               Update();
            }
            else
            {
               mat = new Matrix();
               mat.TranslateMatrix(d);
               this.Transformby(mat);
            }
         }
      }
		/// <summary>
		/// Get the grip points of the vdArc curve.
		/// </summary>
		/// <returns></returns>
      public override gPoints GetGripPoints()
      {
         if (mGipPoints != null)
            return mGipPoints;
         mGipPoints = new gPoints();
         if (RaiseOnGetGripPoints(mGipPoints))
            return mGipPoints;

         gPoint cpoint = new gPoint();
         mGipPoints.Add(gPoint.Polar(cpoint, StartAngle, Radius));
         mGipPoints.Add(gPoint.Polar(cpoint, EndAngle, Radius));
         mGipPoints.Add(gPoint.Polar(cpoint, Globals.FixAngle(StartAngle + Globals.FixAngle(EndAngle - StartAngle) / 2),Radius));
         mGipPoints.Add(new gPoint(cpoint));
         ECSMatrix.Transform(mGipPoints);
         return mGipPoints;
      }
      internal override int GetValidGripPointsItems()
      {
         return 4;
      }

      internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
      {
         if (!base.SetDocument(document, isDocumentUnregister))
            return false;
         if (this.mHatchProperties != null)
            this.mHatchProperties.SetDocument(document, isDocumentUnregister);
         return true;
      }
		/// <summary>
		/// Initializes specific data members of the vdArc object to the document's defaults.
		/// </summary>
      public override void InitializeProperties()
      {
         Center.CopyFrom(new gPoint());
         Radius = 0;
         EndAngle = 0;
         StartAngle = 0;
         mHatchProperties = null;
         base.InitializeProperties();
      }
      internal override bool InternalsetDocumentDefaults()
      {
         if (!base.InternalsetDocumentDefaults())
            return false;
         if (Document.ActiveHatchProperties.FillMode!=0)
            HatchProperties = Document.ActiveHatchProperties;
         return true;
      }

      /// <summary>
      /// Sets the Owner of the vdPrimary object to the "owner"
      /// </summary>
      public override void InternalSetOwner(vdBaseObject owner)
      {
         base.InternalSetOwner(owner);

         vdBaseObject thisObj = (owner == null) ? null : this;
         if (this.mHatchProperties != null)
            this.mHatchProperties.InternalSetOwner(thisObj);
      }
		public override string ToString()
		{
			return GlobalizedDictionary.Dictionary[GetType().Name];
		}

      #endregion

      #region vdFigure Members
      /// <summary>
      /// Get the maximum Box that can include this vdArc.Include also the line thickness
      /// </summary>
      public override MiviTro.Geometry.Box BoundingBox
      {
         get
         {
            if (!mBoundBox.IsEmpty)
               return mBoundBox;
            lock (this)
            {
               if (mBoundBox.IsEmpty)
               {
                  this.mBoundBox.AddBox(Globals.getArcBox(new gPoint(), Radius, StartAngle, EndAngle));
                  if (mHatchProperties != null && mHatchProperties.FillMode != VdConstFill.VdFillModeNone)
                     mBoundBox.AddPoint(new gPoint());
                  this.mBoundBox.AddWidth(Math.Max(this.PenWidth, CurrentLinetypeHeight()) / 2.0);
                  this.mBoundBox.ExpandBy(Thickness);
                  this.mBoundBox.TransformBy(this.ECSMatrix);
               }
               return mBoundBox; 
            }  
         }
      }

      /// <summary>
      ///Get the sample  points of the vdArc  curve.Those points are used to displayed the vdArc curve on the screen.
      /// </summary>
      /// <param name="curveResolution"></param>
      /// <param name="pixelSize"></param>
      /// <returns></returns>
      public override gPoints GetSamplePoints(int curveResolution, double pixelSize)
      {
         gPoints pts = new gPoints();
         int segments = 8;
         if (pixelSize == 0.0 && curveResolution > 0)
            segments=curveResolution;
         else
         {
            if (curveResolution == 0.0 || pixelSize == 0.0)
            {
               curveResolution = 500;
               pixelSize = 1.0;
               if (Document != null)
               {
                  curveResolution = Document.ActiveLayOut.CurveResolution;
                  pixelSize = Document.ActivePureDrawEntities.CurveResPixelSize;
               }
            }
            segments = Globals.getArcNumSegments(curveResolution, pixelSize, this.Radius, Globals.FixAngle(EndAngle) - Globals.FixAngle(StartAngle));
         }
         double startAngle = this.StartAngle;
         double endAngle = this.EndAngle;
         pts = Globals.GetArcSamplePoints(segments, Radius, startAngle, endAngle);
         pts.Add(gPoint.Polar(new gPoint(), endAngle, Radius));
         pts.Reverse();
         return pts;
      }
      /// <summary>
      /// Calculates the points that the pEntity intersects with this vdFigure,override vdFigure.IntersectWith
      /// </summary>
      /// <param name="pEntity">Other  instance of vdFigure in the same or transformed ECS.</param>
      /// <param name="intersectOption">Intersection type.</param>
      /// <param name="intPoints">Set of points on WCS that the two entities intersect.</param>
      /// <returns></returns>
      public override bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints)
      {
         if (pEntity == null)
            return false;
         if (pEntity is vdArc)
         {
            vdArc secondArc = pEntity as vdArc;
            gPoint start = new gPoint();
            gPoint end = new gPoint();
            Matrix inv = (secondArc.ECSMatrix).GetInvertion();
            //check if the secondent arc's center is on our arc's ecs,i.e. plane.
            gPoint center = inv.Transform(Center);
            if (!Globals.AreEqual(center.z, 0.0,Globals.DefaultPointOnPlaneEquality))
               return false;
            
            gPoint center2=new gPoint();
            int result = Globals.IntersectionCC2D(center, Radius, center2, secondArc.Radius, start, end);
            if (result == 0 && Globals.AreEqual(Radius, secondArc.Radius, Globals.DefaultLinearEquality) && center.AreEqual(center2, Globals.DefaultPointEquality))
            {
               if (intersectOption == VdConstInters.VdIntExtendThis)
               {
                  start = inv.Transform(secondArc.getStartPoint());
                  end = inv.Transform(secondArc.getEndPoint());
               }
               else
               {
                  start = inv.Transform(this.getStartPoint());
                  end = inv.Transform(this.getEndPoint());
               }
               result = 2;
            }
            else if (result == 0)
               return false;
            gPoint start1=secondArc.ECSMatrix.Transform(start);
            gPoint end1=secondArc.ECSMatrix.Transform(end);

            if (intersectOption == VdConstInters.VdIntExtendBoth)
            {
               intPoints.Add(start1);
               if (result > 1)
                  intPoints.Add(end1);
               intPoints.RemoveEqualPoints();
               return true;
            }
            if (intersectOption == VdConstInters.VdIntExtendThis)
            {
               bool found = false;
               if (Globals.PointOnArc(center2, secondArc.Radius, secondArc.StartAngle, secondArc.EndAngle, start))
               {
                  intPoints.Add(start1);
                  found = true;
               }
               if (result > 1 && Globals.PointOnArc(center2, secondArc.Radius, secondArc.StartAngle, secondArc.EndAngle, end))
               {
                  intPoints.Add(end1);
                  found = true;
               }
               intPoints.RemoveEqualPoints();
               return found;
            }
            if (intersectOption == VdConstInters.VdIntExtendArg)
            {
               bool found = false;
               if (Globals.PointOnArc(center, Radius, StartAngle, EndAngle, start))
               {
                  intPoints.Add(start1);
                  found = true;
               }
               if (result > 1 && Globals.PointOnArc(center, Radius, StartAngle, EndAngle, end))
               {
                  intPoints.Add(end1);
                  found = true;
               }
               intPoints.RemoveEqualPoints();
               return found;
            }
            if (intersectOption == VdConstInters.VdIntOnBothOperands)
            {
               bool found = false;
               if (Globals.PointOnArc(center, Radius, StartAngle, EndAngle, start) &&
               Globals.PointOnArc(center2, secondArc.Radius, secondArc.StartAngle, secondArc.EndAngle, start))
               {
                  intPoints.Add(start1);
                  found = true;
               }
               if (result > 1 && Globals.PointOnArc(center, Radius, StartAngle, EndAngle, end) &&
                  Globals.PointOnArc(center2, secondArc.Radius, secondArc.StartAngle, secondArc.EndAngle, end))
               {
                  intPoints.Add(end1);
                  found = true;
               }
               intPoints.RemoveEqualPoints();
               return found;
            }
            return false;
         }
         else
         {
            if (intersectOption == VdConstInters.VdIntExtendThis)//reverse it,so that this osnap will be taken into consideration
               intersectOption = VdConstInters.VdIntExtendArg;
            else
               if (intersectOption == VdConstInters.VdIntExtendArg)//reverse it,so that this osnap will be taken into consideration
                  intersectOption = VdConstInters.VdIntExtendThis;

            vdOsnapPoints.globalFlags |= 0x2;//prevent osnap 
            bool intersected = pEntity.IntersectWith(this, intersectOption, intPoints);
            vdOsnapPoints.globalFlags ^= 0x2;//allow
            return intersected;
         }
      }

      /// <summary>
      /// Retrieve the osnap points for the specified osnap mode.Override vdFigure.getOsnapPoints
      /// </summary>
      /// <param name="object2viewcs"></param>
      /// <param name="mode"></param>
      /// <param name="pickPoi"></param>
      /// <param name="LastPoi"></param>
      /// <param name="SegCount"></param>
      /// <param name="osnaps"></param>
      /// <returns></returns>
      public override bool getOsnapPoints(Matrix object2viewcs,
                                          OsnapMode mode,
                                          gPoint pickPoi,
                                          gPoint LastPoi,
                                          int SegCount,
                                          OsnapPoints osnaps)
      {
        if(mode == OsnapMode.NONE)
            return false;
       int count = osnaps.Count;
       switch(mode)
       {
          case OsnapMode.PER:
          {
              if(LastPoi== null)
                  break;
              gPoint p = Globals.getPlaneZatXY(object2viewcs, LastPoi);
              
              p = object2viewcs.GetInvertion().Transform(p);
              gPoint CENTER = new gPoint();
              p = gPoint.Polar(CENTER, Globals.GetAngle(CENTER, p), Radius);
              if (Globals.PointOnArc(CENTER, Radius, StartAngle, EndAngle, p))
              {
                 osnaps.AddItem(new OsnapPoint(p, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
              }
              p = gPoint.Polar(CENTER, Globals.GetAngle(CENTER, p), -Radius);
              if (Globals.PointOnArc(CENTER, Radius, StartAngle, EndAngle, p))
                  osnaps.AddItem(new OsnapPoint(p, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
              break;
          }
          case OsnapMode.NEA:
          case OsnapMode.APPARENTINT:
              {
                  gPoint p = Globals.getPlaneZatXY(object2viewcs, pickPoi);
                  p = object2viewcs.GetInvertion().Transform(p);
                  gPoint CENTER = new gPoint();
                  p = Globals.ArcNearestTo(CENTER, Radius, StartAngle, EndAngle, p);
                  osnaps.AddItem(new OsnapPoint(p, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                  break;
              }

          case OsnapMode.EXTENSION:
             {
                osnaps.AddItem(new OsnapPoint(gPoint.Polar(new gPoint(), StartAngle, Radius), mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                osnaps.AddItem(new OsnapPoint(gPoint.Polar(new gPoint(), EndAngle, Radius), mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                break;
             }
          case OsnapMode.END:
             {
                gPoint center=new gPoint();
                osnaps.AddItem(new OsnapPoint(gPoint.Polar(center, StartAngle, Radius), mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                osnaps.AddItem(new OsnapPoint(gPoint.Polar(center, EndAngle, Radius), mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                if (!Globals.AreEqual(Thickness, 0, Globals.DefaultLinearEquality))
                {
                   osnaps.AddItem(new OsnapPoint(gPoint.Polar(center, StartAngle, Radius), Thickness, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                   osnaps.AddItem(new OsnapPoint(gPoint.Polar(center, EndAngle, Radius), Thickness, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                }
                break;
             }
          case OsnapMode.MID:
             {
                gPoint center = new gPoint();
                osnaps.AddItem(new OsnapPoint(gPoint.Polar(center, StartAngle+ Globals.FixAngle(EndAngle - StartAngle) / 2,Radius), mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                if (!Globals.AreEqual(Thickness, 0, Globals.DefaultLinearEquality))
                {
                   osnaps.AddItem(new OsnapPoint(gPoint.Polar(center, StartAngle + Globals.FixAngle(EndAngle - StartAngle) / 2, Radius), Thickness, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                }
                break;
             }
          case OsnapMode.CEN:
             {
                gPoint center = new gPoint();
                osnaps.AddItem(new OsnapPoint(center, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                if (!Globals.AreEqual(Thickness, 0, Globals.DefaultLinearEquality))
                {
                   osnaps.AddItem(new OsnapPoint(center, Thickness, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                }
                break;
             }
          case OsnapMode.QUA:
             {
                gPoint CENTER = new gPoint();
                gPoint p = gPoint.Polar(CENTER, 0, Radius);
                gPoint p1 = gPoint.Polar(CENTER, Globals.HALF_PI, Radius);
                gPoint p2 = gPoint.Polar(CENTER, Globals.PI, Radius);
                gPoint p3 = gPoint.Polar(CENTER, Globals.VD_270PI, Radius);
                if (Globals.PointOnArc(CENTER, Radius, StartAngle, EndAngle, p))
                {
                   osnaps.AddItem(new OsnapPoint(p, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                }
                if (Globals.PointOnArc(CENTER, Radius, StartAngle, EndAngle, p1))
                   osnaps.AddItem(new OsnapPoint(p1, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                if (Globals.PointOnArc(CENTER, Radius, StartAngle, EndAngle, p2))
                   osnaps.AddItem(new OsnapPoint(p2, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                if (Globals.PointOnArc(CENTER, Radius, StartAngle, EndAngle, p3))
                   osnaps.AddItem(new OsnapPoint(p3, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                break;
             }
          case OsnapMode.TANG:
             {
                if(LastPoi==null)
                   break;
                gPoint p = Globals.getPlaneZatXY(object2viewcs, LastPoi);
                p = object2viewcs.GetInvertion().Transform(p);
                gPoint CENTER = new gPoint();
                double D = CENTER.Distance3D(p);
                double u = Globals.GetAngle(CENTER, p);
                double L = Math.Sqrt(Math.Pow(D, 2) - Math.Pow(Radius, 2));
                double v = Math.Atan(L / Radius);
                p = CENTER.Polar(u + v, Radius);
                if (Globals.PointOnArc(CENTER, Radius, StartAngle, EndAngle, p))
                    osnaps.AddItem(new OsnapPoint(p, mode, object2viewcs, ECSMatrix,
                                              OsnapPoint.PointCoordSystem.ECS,
                                             this, osnaps.RenderingObject as IvdRenderViewProperties));
                p = CENTER.Polar(u - v, Radius);
                if (Globals.PointOnArc(CENTER, Radius, StartAngle, EndAngle, p))
                    osnaps.AddItem(new OsnapPoint(p, mode, object2viewcs, ECSMatrix,
                                              OsnapPoint.PointCoordSystem.ECS,
                                             this, osnaps.RenderingObject as IvdRenderViewProperties));
                break;
             }
       }
       return osnaps.Count > count;
      }
      #endregion

      #region IvdPrimary Members
      /// <summary>
      /// Get the transformation to world coordinates matrix.
      /// </summary>
      public override Matrix ECSMatrix
      {
         get
         {
            if ((mEcsMatrix) != null)
               return mEcsMatrix;
            mEcsMatrix = new Matrix();
            mEcsMatrix.ApplyECS2WCS(ExtrusionVector);
            mEcsMatrix.TranslateMatrix(Center.x, Center.y, Center.z);
            return mEcsMatrix;
         }
      }

      /// <summary>
      /// Transforms this vdArc object with the transformation matrix "mat".
      /// </summary>
      /// <param name="mat"></param>
		
		public override void Transformby(Matrix mat)
      {
			if(mat.IsUnitMatrix())
				return;

         Matrix ecsmat = this.ECSMatrix*mat;
         MatrixProperties props = ecsmat.Properties;
         this.Center = mat.Transform(Center);
			this.Radius = this.Radius * (props.GetScaleXY());
			if(mat.Properties.isMirrorAngles())
			{
			   double c = StartAngle;
			   this.StartAngle = 2 * Math.PI - this.EndAngle;
			   this.EndAngle = 2 * Math.PI - c;
         }
         
			this.StartAngle += props.Zangle;
			this.EndAngle += props.Zangle;
			base.Transformby(mat);
            if (this.HatchProperties != null)
            {
				   Matrix cm = ecsmat * this.ECSMatrix.GetInvertion() ;
				   HatchProperties.Transformby(cm);
			      HatchProperties.HatchOrigin = mat.Transform(HatchProperties.HatchOrigin);
            }
      }
      public override void Update()
      {
         base.Update();
         if (this.HatchProperties != null)
            HatchProperties.InternalUpdate();
		}
      #endregion



      /// <summary>  
      /// Virtual method used to implement a custom draw mechanism for the vdArc  object.
      /// </summary>
      /// <see cref="MiviTro.Professional.vdCollections.vdDrawingFigures.UserDefinedEntityDrawOverride"/>
      /// <param name="render"></param>
      /// <returns></returns>
      public override vdRender.DrawStatus Draw(vdRender render)
      {
         lock (this)
         {
            double ThisCurveResPixelSize = render.CurveResPixelSize;
            if (ListStart(render))
               return render.StatusDraw;
            vdRender.DrawStatus InternalStatus;
            InternalStatus = base.Draw(render);
            if (InternalStatus == vdRender.DrawStatus.Successed)
            {
               this.mSamplePoints = this.GetSamplePointsThis(render.CurveResolution,ThisCurveResPixelSize);
               render.PushMatrix(ECSMatrix);
               
               bool drawBoundary = true;
               if (this.HatchProperties != null)
                  drawBoundary = this.HatchProperties.DrawBoundary;
               if (render.Display == vdRender.DisplayMode.BOUNDINGBOX)
                  drawBoundary = true;
               if (render.Display != vdRender.DisplayMode.BOUNDINGBOX && HatchProperties!=null)
               {
                  InternalStatus = HatchProperties.FillRegion(render);
                  if (InternalStatus != vdRender.DrawStatus.Break &&
                     this.Thickness!=0)
                  {
                     Matrix thicknessmatrix = new Matrix();
                     thicknessmatrix.TranslateMatrix(0, 0, this.Thickness);
                     render.PushMatrix(thicknessmatrix);
                     InternalStatus = HatchProperties.FillRegion(render);
                     render.PopMatrix();
                  }
               }
               if (this.Thickness != 0 || drawBoundary)
               {
                  render.SetLineJoinRound();
                  render.DrawPLine((object)this, (gPoints)mSamplePoints, this.Thickness,
                     (
                     (drawBoundary && HatchProperties!=null && HatchProperties.FillMode != VdConstFill.VdFillModeNone) ? 
                     vdRender.PolylineFlag.DRAW_SPECIAL_LINES : 
                     vdRender.PolylineFlag.None)
                     );
                  render.SetLineJoinDefault();
                  InternalStatus = render.StatusDraw;
               }
               render.PopMatrix();
            }
            this.AfterDraw(render);
            if (ListEnd(render))
               InternalStatus = render.StatusDraw;
            return (vdRender.DrawStatus)InternalStatus;
         }
      }

      public override vdPolyface ToMesh(int CurveResolution)
      {
         gPoints pts = GetSamplePoints(CurveResolution, 0);
         bool hatched;
         if (HatchProperties != null && HatchProperties.FillMode != VdConstFill.VdFillModeNone)
         {
            hatched = true;
            pts.InsertAt(0, new gPoint(0, 0, 0));
            pts.Add(new gPoint(0, 0, 0));
         }
         else
            hatched = false;
         vdArray<gPoints> outlines = new vdArray<gPoints>();
         outlines.AddItem(pts);
         return ToMesh(this, outlines, Thickness, hatched, false);
      }
		#region IVdSerializeable Members

		public override void Serialize(Serializer serializer)
		{
			base.Serialize(serializer);
			if (this.mHatchProperties != null && mHatchProperties.FillMode!=VdConstFill.VdFillModeNone)
				serializer.Serialize(this.mHatchProperties, "HatchProperties");
         serializer.Serialize(this.mCenter, "Center");
         serializer.Serialize(mRadius, "Radius");
         serializer.Serialize(mStartAngle , "StartAngle");
         serializer.Serialize(mEndAngle, "EndAngle");
		}
		public override bool DeSerialize(DeSerializer deserializer,string fieldname,object value)
		{
			if (base.DeSerialize(deserializer,fieldname,value))
				return true;
			if(fieldname == "HatchProperties")
				this.mHatchProperties=(vdHatchProperties)value;
            else if (fieldname == "Center")
				mCenter=(gPoint)value;
            else if (fieldname == "Radius")
            mRadius = (double)value;
         else if (fieldname == "StartAngle")
            mStartAngle= (double)value;
         else if (fieldname == "EndAngle")
            mEndAngle = (double)value;
			else return false;
			return true;
		}
		#endregion
		internal override bool IsCurveDepend { get { return true; } }
		bool Geometry.ISegment.PointOnThis(gPoint pt, bool IsInECS)
		{
			return this.PointOnCurve(pt, IsInECS);
		}
		public override int GetCompareHash()
		{
         int hash = 17;
         hash = hash * 23 +GetType().GetHashCode();
         hash = hash * 23 + Globals.GetCompareHash(Center);
         hash = hash * 23 + Globals.GetCompareHash(Radius, -1);
         hash = hash * 23 + Globals.GetCompareHashAngle(StartAngle, -1);
         hash = hash * 23 + Globals.GetCompareHashAngle(EndAngle, -1);
         if (HatchProperties != null)
            hash = hash * 23 + HatchProperties.GetCompareHashCode();
         return hash;
		}
	}
}
