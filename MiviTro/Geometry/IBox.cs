/*
 * A bounding box exposed to COM that grows by boxes, points, a width or a thickness; it can be
 * emptied, offset or transformed, and reports its extents, corners and midpoint.
 */
using System;
using System.Runtime.InteropServices;


namespace MiviTro.Geometry
{
    [Guid("F4257E7C-4ED6-4faf-A0ED-CEBBE91A045D")]
    [ComVisible(true)]
    public interface IBox
    {
        void AddBox(Box box);
        void AddPoint(gPoint pt);
        void AddPoints(gPoints pts);
        void AddWidth(double width);
        double Bottom { get; }
        void Empty();
        void ExpandBy(double thickness);
        double Height { get; }
        /// <summary>
        /// IsEmpty has a setter, so a box can be marked empty directly as well as by calling Empty.
        /// </summary>
        bool IsEmpty { get; set; }
        bool IsNaN { get; }
        double Left { get; }
        gPoint LowerRight { get; }

		gPoint Max { get; }
		gPoint MidPoint { get; }
		gPoint Min { get; }
        void Offset(double x, double y, double z);
        double Right { get; }
        double Thickness { get; }
        double Top { get; }
        string ToString();
        void TransformBy(MiviTro.Geometry.Matrix xform);
		gPoint UpperLeft { get; }		
		double Width { get; }
		bool IsNormal {get;set;}
		/// <summary>
		/// IsNormal and IsInfinity are also settable flags, alongside the read-only IsNaN test.
		/// </summary>
		bool IsInfinity {get;set;}
		double ZMax {get;}
		double ZMin {get;}
    }
}
