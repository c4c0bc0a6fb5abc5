/*
 * Holds print settings as small value objects. PrinterScale keeps a ratio as two doubles, and
 * MARGINS keeps four sides as integers that are never negative; both turn into comma-separated
 * text and back through FromString and ToString. MARGINS compares by value through Equals,
 * GetHashCode and its operators. SIZE is a plain pair of integers, and vdPrintArray wraps a
 * generic list of vdPrint items behind add, count, index and clear.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using System.ComponentModel;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    #region Structures
    /// <summary>
    /// A ratio stored as two doubles, for example 1 and 50 for the text "1,50"; neither part is
    /// checked, so a zero denominator is kept as given.
    /// </summary>
    [TypeConverter(typeof(FromStringTypeConverter<PrinterScale>))]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IPrinterScale))]
    [Guid("61500C9A-BCE2-4208-89D2-BE1E5E094828")]
    public class PrinterScale : BaseObject, IPrinterScale, IFromString
    {
        public const string classname = "PrinterScale";
        private double mNumerator;
        private double mDenumerator;
        public double Numerator
        {
            get { return mNumerator; }
            set 
            {
                mNumerator = value;
            }
        }
        public double Denumerator
        {
            get { return mDenumerator; }
            set 
            {
                mDenumerator = value;
            }
        }
        public PrinterScale()
        {
            // The default ratio is 1:1.
            Numerator = 1;
            Denumerator = 1;
        }
        /// <summary>
        /// Both values are stored as passed, with no range check.
        /// </summary>
        public PrinterScale(double numerator, double denumerator)
        {
            Numerator = numerator;
            Denumerator=denumerator;
        }
        /// <summary>
        /// Copies both parts, so later changes to from do not affect this object; a null from
        /// throws NullReferenceException.
        /// </summary>
        public PrinterScale(PrinterScale from)
        { 
            Numerator = from.Numerator;
            Denumerator=from.Denumerator;
        }
        /// <summary>
        /// Text is "numerator,denominator" in the library number format, for example "1,50".
        /// Missing parts keep their current values, and parse errors throw.
        /// </summary>
        public void FromString(string str)
        {
            if (str == null) return;
            // Splits on commas: "2,3,4" sets 2 and 3 and ignores the rest, while an empty string
            // gives one empty part, which double.Parse rejects with a FormatException.
            string[] v = str.Split(new char[] { ',' });
            if (v.Length > 0)
                Numerator = double.Parse(v[0], MiviTro.Serialize.Activator.GetNumberFormat());
            if (v.Length > 1)
                Denumerator = double.Parse(v[1], MiviTro.Serialize.Activator.GetNumberFormat());
        }
        public string ToString(Serializer serializer)
        {
            return this.ToString();
        }
        public override string  ToString()
        {
            // Uses the same number format as FromString, so this text parses back to the same two
            // values.
            return Numerator.ToString(MiviTro.Serialize.Activator.GetNumberFormat()) + "," + Denumerator.ToString(MiviTro.Serialize.Activator.GetNumberFormat());
        }
    }
    /// <summary>
    /// Rectangle Margins
    /// </summary>
    [TypeConverter(typeof(FromStringTypeConverter<MARGINS>))]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IMARGINS))]
    [Guid("C83B1A6E-8B14-4A00-A341-69FA48D9B46C")]
    public class MARGINS : BaseObject , IMARGINS, IFromString
    {
        public const string classname = "MARGINS";
        private int mLeft;
        private int mTop;
        private int mRight;
        private int mBottom;
        /// <summary>
        /// All margins are clamped to zero or more: setting -5 stores 0.
        /// </summary>
        public int Left
        {
            get { return mLeft; }
            set {

                
                mLeft = Math.Max(0, value); 
            }
        }
        public int Top
        {
            get { return mTop; }
            set 
            { 
                mTop =  Math.Max(0, value); 
            }
        }
        public int Right
        {
            get { return mRight; }
            set
            {
                
                mRight = Math.Max(0, value);
            }
        }
        public int Bottom
        {
            get { return mBottom; }
            set
            {
                
                mBottom = Math.Max(0, value);
            }
        }
        public MARGINS()
        {
            Left = 0;
            Top = 0;
            Right = 0;
            Bottom = 0;
        }
        /// <summary>
        /// Each argument goes through its clamping setter, so MARGINS(-1, 2, 3, 4) stores 0, 2, 3,
        /// 4.
        /// </summary>
        public MARGINS(int left,int top,int right,int bottom)
        {
            Left = left;
            Top = top;
            Right = right;
            Bottom = bottom;
        }
        /// <summary>
        /// Copies through the setters; a null from throws NullReferenceException.
        /// </summary>
        public void SetFrom(MARGINS from)
        {
            Left=from.Left ;
            Top=from.Top;
            Right=from.Right;
            Bottom=from.Bottom;
        }
        /// <summary>
        /// Order is left,top,right,bottom, parsed with the current culture. Missing parts are kept,
        /// and a negative value is clamped.
        /// </summary>
        public void FromString(string str)
        {
            if (str == null) return;
            // Parts are read in order, so "5,10" sets Left to 5 and Top to 10 and keeps Right and
            // Bottom; parts after the fourth are ignored.
            string[] v = str.Split(new char[] { ',' });
            if (v.Length > 0)
                Left = int.Parse(v[0]);
            if (v.Length > 1)
                Top = int.Parse(v[1]);
            if (v.Length > 2)
                Right = int.Parse(v[2]);
            if (v.Length > 3)
                Bottom = int.Parse(v[3]);

        }
        public string ToString(Serializer serializer)
        {
            return this.ToString();
        }
        public override string  ToString()
        {
            // Writes the same left, top, right, bottom order that FromString reads, so the text
            // round-trips.
            return Left.ToString() + "," + Top.ToString() + "," + Right.ToString() + "," + Bottom.ToString();
        }
        /// <summary>
        /// Built only from the four values that Equals compares, so equal margins hash alike; for
        /// example Left 1 with the rest 0 gives 1, while Top 1 with the rest 0 gives 8192.
        /// </summary>
        public override int GetHashCode()
        {
            // Rotating each side by a different amount keeps equal margins on different sides from
            // cancelling out in the XOR.
            return Left ^ (((Top << 13) | (Top >> 19)) ^ ((Right << 26) | (Right >> 6)) ^ ((Bottom << 7) | (Bottom >> 25)));
        }
        public override bool Equals(object obj)
        {
            if (obj == null) return false;
            // The as cast yields null for any other type, so Equals(MARGINS) returns false for it.
            MARGINS p = obj as MARGINS;
            return Equals(p);
        }
        public bool Equals(MARGINS p)
        {
            // Casting to object avoids recursing into the overloaded == operator.
            if (p == (object)null) return false;
            return (this.Left == p.Left) && (this.Top == p.Top) && (this.Right == p.Right) && (this.Bottom == p.Bottom);
        }
        public static bool operator ==(MARGINS a, MARGINS b)
        {
            // Also returns true when both are null.
            if (object.ReferenceEquals(a, b))  return true;
            // Comparing with (object)null checks references, so this line does not call the
            // operator again.
            if ((a == (object)null) || (b == (object)null)) return false;
            return a.Equals(b);
        }
        public static bool operator !=(MARGINS obj1, MARGINS obj2)
        {
            return !(obj1 == obj2);
        }
    }
    /// <summary>
    /// Unlike MARGINS, its public fields take any value, including negatives.
    /// </summary>
    [ComVisible(true)]
    [Guid("27ADC771-EE02-4652-9785-E02694B0B956")]
    public struct SIZE
    {
        public SIZE(int width, int height)
        {
            Width=width;
            Height=height;
        }
        public int Width;
        public int Height;
        public override string ToString()
        {
            return Width.ToString() + "," + Height.ToString();
        }
    }
    #endregion
    #region vdPrintArray
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdPrintArray))]
    [Guid("CFD56834-AB8C-43ca-A6EE-42C44994A766")]
     public class vdPrintArray : IvdPrintArray
    {
         /// <summary>
         /// The list backs every member below, and RemoveAll clears it in place.
         /// </summary>
         private MiviTro.Generics.vdArray<vdPrint> mList = new MiviTro.Generics.vdArray<vdPrint>();
        public vdPrintArray()
        {
        }
        public bool Add(vdPrint printer)
        {
            return mList.AddItem(printer);
        }

        public int Count
        {
            get { return mList.Count; }
        }
        
        /// <summary>
        /// Read-only: no setter is defined, and the index is passed straight to the list.
        /// </summary>
        public vdPrint this[int index]
        {
            get { return mList[index]; }
        }

        public void RemoveAll()
        {
            mList.RemoveAll();
        }

        /// <summary>
        /// Returns a copy of the items, sized to Count, so callers cannot change the list.
        /// </summary>
        internal vdPrint[] Items
        {
            get
            {
                vdPrint[] res = new vdPrint[Count];
                // Copies only the first Count entries of the backing array, so any slots beyond
                // Count are left out of the result.
                Array.Copy(mList.ArrayItems, res, Count);
                return res;
            }
        }
    }
    #endregion
}
