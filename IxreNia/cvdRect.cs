using System;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Render;
using MiviTro.Professional.vdFigures;

namespace IxreNia
{
	/// <summary>
	/// vdRect Wrapper Object
	/// </summary>
	[System.Runtime.InteropServices.ComVisibleAttribute(true)]
    [System.Runtime.InteropServices.GuidAttribute("AF32C297-D72D-4414-A8DC-10930E9A0A61")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdRect))]
	public class cvdRect : cvdFillFigure, IxveVo.vdRect
	{
		internal MiviTro.Professional.vdFigures.vdRect Wrapper
		{
			get { return (MiviTro.Professional.vdFigures.vdRect) this.mObj; }
		}
		/// <summary>
		/// This parameterless constructor leaves mObj unset. Every member goes through Wrapper, so
		/// each one fails until mObj is assigned.
		/// </summary>
		internal cvdRect()
		{
		}
        internal cvdRect(vdRect wrapObj)
		{
			this.mObj = wrapObj;
		}
        /// <summary>
        /// Gets/Sets the Insertion Point of the rect.
        /// </summary>
        public object InsertionPoint 
        {
            get { return Variants.GPoint2Variant(Wrapper.InsertionPoint); }
            set { Wrapper.InsertionPoint = Variants.Variant2GPoint(value);} 
        }
        /// <summary>
        /// Get/Set the width of the rect
        /// </summary>
        public double Width 
        {
            get { return Wrapper.Width; }
            set { Wrapper.Width = value; }
        }
        /// <summary>
        /// Get/Sets the height of the rect
        /// </summary>
        public double Height
        {
            get { return Wrapper.Height; }
            set { Wrapper.Height = value; }
        }
        /// <summary>
        /// The rotation of the rect around its insertion point
        /// </summary>
        public double Rotation
        {
            get { return Wrapper.Rotation; }
            set { Wrapper.Rotation = value; }
        }
        /// <summary>
        /// Gets the area of the rect.
        /// </summary>
        public override double Area 
        {
            // Abs is applied so the area is never negative, whichever sign Area() returns.
            get { return Math.Abs(Wrapper.Area()); }
        }
        /// <summary>
        /// Gets the lenght of the rect.
        /// </summary>
        public override double Length
        {
            get { return Wrapper.Length(); }
        }
        /// <summary>
        /// Gets or sets the thickness of a figure.
        /// </summary>
        /// <value>The thickness.</value>
        public override double Thickness
        {
            get { return Wrapper.Thickness; }
            set { Wrapper.Thickness = value; }
        }
        /// <summary>
        /// Gets or sets the extrusion vector.
        /// </summary>
        /// <value>The extrusion vector.</value>
        public override object ExtrusionVector
        {
            get { return Variants.GPoint2Variant(Wrapper.ExtrusionVector); }
            set { Wrapper.ExtrusionVector = new Vector(Variants.Variant2GPoint(value)); }
        }
        /// <summary>
        /// Gets the sample points.
        /// </summary>
        /// <param name="CurveResolution">The curve resolution.</param>
        /// <param name="PixelSize">Size of the pixel.</param>
        /// <returns>object</returns>
        public override object GetSamplePoints(int CurveResolution, double PixelSize)
        {
            // GetSamplePoints returns points in the object's coordinate system. They are
            // transformed in place to world coordinates before conversion.
            gPoints points = Wrapper.GetSamplePoints(CurveResolution, PixelSize);
            Wrapper.ECSMatrix.Transform(points);
            return Variants.GPoints2Variant(points);
        }
	}
}
