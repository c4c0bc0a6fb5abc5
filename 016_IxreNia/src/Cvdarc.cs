/*
 * Exposes an arc to COM with its center, radius, start and end angles, thickness and extrusion,
 * plus the fill members inherited from cvdFillFigure. Points cross the COM boundary as variants
 * through the Variants helpers.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace IxreNia
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("F78D3410-A5C8-4609-B8A3-E2A62492C7A9")]
	[ComDefaultInterface(typeof(IxveVo.vdArc))]
	[ComVisible(true)]
	public class cvdArc : cvdFillFigure, IxveVo.vdArc
	{
		internal MiviTro.Professional.vdFigures.vdArc Wrapper  { get { return mObj as MiviTro.Professional.vdFigures.vdArc; } }

		internal cvdArc(MiviTro.Professional.vdFigures.vdArc wrapObj) 
		{
			mObj = wrapObj;
		}

		public object CenterPoint
		{
			get {return Variants.GPoint2Variant(Wrapper.Center);} 
			set {Wrapper.Center = Variants.Variant2GPoint(value);}
		}
    
		public double Radius
		{
			get { return Wrapper.Radius; }
			set { Wrapper.Radius = value;}
		}
		public double EndAngle
		{
			get{return Wrapper.EndAngle;}
			set {Wrapper.EndAngle=value;}
		}

		public double StartAngle
		{
			get{return Wrapper.StartAngle;}
			set {Wrapper.StartAngle=value;}
		}

		public override double Area
		{
			// Math.Abs keeps the reported area non-negative whatever sign the underlying Area
			// returns.
			get {return Math.Abs(Wrapper.Area());}
		}
        
		public override double Length
		{
			get {return Wrapper.Length();}
		}

		public override double Thickness
		{
			get { return Wrapper.Thickness; }
			set { Wrapper.Thickness = value; }
		}
        
		public override object ExtrusionVector
		{
			get { return Variants.GPoint2Variant(Wrapper.ExtrusionVector); }
			// The variant is read as a point and wrapped in a Vector before assignment.
			set { Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value)); }
		}
        
		public override object GetSamplePoints(int CurveResolution, double PixelSize)
		{
			MiviTro.Geometry.gPoints points = Wrapper.GetSamplePoints(CurveResolution,PixelSize);
			// The sample points are transformed in place by the arc's ECS matrix before
			// conversion. Callers therefore get them in the coordinates that matrix maps to, not
			// in the arc's own ECS.
			Wrapper.ECSMatrix.Transform(points);
			return Variants.GPoints2Variant(points);
		}

    }

}
