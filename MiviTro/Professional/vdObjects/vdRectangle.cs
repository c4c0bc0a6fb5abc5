/*
 * Holds a rectangle as four doubles (left, top, width, height), with Right and Bottom derived from
 * them, and saves and reads those values by name through the serializer. DeSerialize sets one
 * field per call and returns false for a name it does not know, so the caller can handle that name
 * instead.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// A rectangle in image pixels (the part of an image that a mapped image uses); empty means
    /// the whole image.
    /// </summary>
    [ComVisible(true)]
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class vdRectangle : IVDSerialise, ICloneable
    {
        public const string classname = "vdRectangle";

        double mLeft, mTop, mWidth, mHeight;

        public vdRectangle()
        {
        }

        public vdRectangle(double left, double top, double width, double height)
        {
            mLeft = left;
            mTop = top;
            mWidth = width;
            mHeight = height;
        }

        /// <summary>A new empty rectangle.</summary>
        public static vdRectangle Empty
        {
            // Each read builds a new instance, so changing the returned rectangle never alters a
            // shared one; all four values start at 0, which IsEmpty reports as empty.
            get { return new vdRectangle(); }
        }

        public double Left { get { return mLeft; } set { mLeft = value; } }
        public double Top { get { return mTop; } set { mTop = value; } }
        public double Width { get { return mWidth; } set { mWidth = value; } }
        public double Height { get { return mHeight; } set { mHeight = value; } }
        /// <summary>
        /// Right is Left plus Width, e.g. left 10 and width 30 give 40; Bottom adds Height to Top
        /// the same way.
        /// </summary>
        public double Right { get { return mLeft + mWidth; } }
        public double Bottom { get { return mTop + mHeight; } }

        /// <summary>True when the rectangle covers no area.</summary>
        [Browsable(false)]
        public bool IsEmpty
        {
            // A zero or negative width or height counts as empty, e.g. width 5 with height 0.
            get { return mWidth <= 0.0 || mHeight <= 0.0; }
        }

        public object Clone()
        {
            return new vdRectangle(mLeft, mTop, mWidth, mHeight);
        }

        public override string ToString()
        {
            // The invariant culture keeps the decimal point independent of the machine's locale,
            // e.g. "1.5,2,10,20".
            return string.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2},{3}", mLeft, mTop, mWidth, mHeight);
        }

        public void Serialize(Serializer serializer)
        {
            serializer.Serialize(mLeft, "Left");
            serializer.Serialize(mTop, "Top");
            serializer.Serialize(mWidth, "Width");
            serializer.Serialize(mHeight, "Height");
        }

        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            switch (fieldname)
            {
                // The unboxing cast needs a boxed double; a value boxed as another numeric type
                // throws InvalidCastException.
                case "Left": mLeft = (double)value; return true;
                case "Top": mTop = (double)value; return true;
                case "Width": mWidth = (double)value; return true;
                case "Height": mHeight = (double)value; return true;
            }
            return false;
        }
    }
}
