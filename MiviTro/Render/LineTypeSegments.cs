using System;
using System.Collections;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Serialize;

namespace MiviTro.Render
{
    /// <summary>
    /// The segments (dashes, gaps, dots, shapes) of a line type, with the length of one repeat
    /// of the pattern.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(ILineTypeSegments))]
    public class LineTypeSegments : MiviTro.Serialize.BaseObject, ILineTypeSegments, IEnumerable, IVDSerialise, ICloneable
    {
        public const string classname = "LineTypeSegments";
        vdArray<LineTypeSegment> mList = new vdArray<LineTypeSegment>();
        double mOverAllLength = 0.0;

        public LineTypeSegments()
        {
        }

        /// <summary>
        /// Segments from dash lengths: a positive value draws that length, a negative value leaves
        /// that length blank, 0 draws a dot.
        /// </summary>
        public LineTypeSegments(double[] dashes)
        {
            if (dashes != null)
                foreach (double d in dashes)
                    mList.AddItem(new LineTypeSegment(d));
            UpdateLength();
        }

        /// <summary>A copy of other segments (each segment is cloned).</summary>
        public LineTypeSegments(LineTypeSegments from)
        {
            if (from != null)
                foreach (LineTypeSegment s in from)
                    mList.AddItem((LineTypeSegment)s.Clone());
            UpdateLength();
        }

        public int Count { get { return mList.Count; } }

        public LineTypeSegment this[int index]
        {
            get { return mList[index]; }
            set { mList[index] = value; UpdateLength(); }
        }

        /// <summary>The length of one repeat of the pattern (as last computed by UpdateLength).</summary>
        public double OverAllLength { get { return mOverAllLength; } }

        /// <summary>Computes the length of one repeat: the sum of the segment lengths.</summary>
        public void UpdateLength()
        {
            double len = 0.0;
            foreach (LineTypeSegment s in mList)
                len += Math.Abs(s.DashLen);
            mOverAllLength = len;
        }

        public IEnumerator GetEnumerator() { return mList.GetEnumerator(); }

        public void AddItem(LineTypeSegment value)
        {
            if (ReferenceEquals(value, null)) return;
            mList.AddItem(value);
            UpdateLength();
        }

        public void AddRange(LineTypeSegments c)
        {
            if (c == null) return;
            foreach (LineTypeSegment s in c)
                mList.AddItem(s);
            UpdateLength();
        }

        /// <summary>Adds an item that is a LineTypeSegment (others are ignored).</summary>
        public void Add(object item)
        {
            AddItem(item as LineTypeSegment);
        }

        /// <summary>The greatest text height of the text and shape segments (0 when there is none).</summary>
        public double MaxTextHeight()
        {
            double h = 0.0;
            foreach (LineTypeSegment s in mList)
                h = Math.Max(h, Math.Abs(s.mShapeTextHeight));
            return h;
        }

        public void ChangeOrder(LineTypeSegment Object, bool ToBack) { mList.ChangeOrder(Object, ToBack); }
        public void InsertAt(int index, LineTypeSegment Object) { mList.InsertAt(index, Object); UpdateLength(); }
        public void RemoveAll() { mList.RemoveAll(); UpdateLength(); }
        public void RemoveAt(int index) { mList.RemoveAt(index); UpdateLength(); }
        public bool RemoveItem(LineTypeSegment Object) { bool r = mList.RemoveItem(Object); UpdateLength(); return r; }
        public void Reverse() { mList.Reverse(); }

        public object Clone()
        {
            return new LineTypeSegments(this);
        }

        public override int GetHashCode()
        {
            unchecked
            {
                int h = 17;
                foreach (LineTypeSegment s in mList)
                    h = h * 31 + s.DashLen.GetHashCode();
                return h;
            }
        }

        public override bool Equals(object obj)
        {
            return base.Equals(obj);
        }

        public override string ToString()
        {
            return Count.ToString() + " Items";
        }

        public void Serialize(Serializer serializer)
        {
            serializer.Serialize(mList.Count, "_Count");
            foreach (LineTypeSegment s in mList)
                serializer.Serialize(s, "_Item");
        }

        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "_Item")
            {
                AddItem(value as LineTypeSegment);
                return true;
            }
            return fieldname == "_Count";
        }
    }

    /// <summary>Colours given by elevation (of a polyface), as the render reads them.</summary>
    public interface IElevatedColors : IElevatedGradientColors
    {
    }

    /// <summary>COM interface of grTextStyle.</summary>
    [ComVisible(true)]
    public interface IgrTextStyle
    {
    }

    /// <summary>COM interface of grTextStyleExtra.</summary>
    [ComVisible(true)]
    public interface IgrTextStyleExtra
    {
    }

    /// <summary>COM interface of vdRenderGlobalProperties.</summary>
    [ComVisible(true)]
    public interface IvdRenderGlobalProperties
    {
    }
}
