using MiviTro.Geometry;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;

namespace MiviTro.Geometry
{
    /// <summary>
    /// Represents a list of OsnapPoints.
    /// </summary>
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IOsnapPoints))]
    [Guid("F4DA3CCC-1FB2-4D22-A4AE-345A66BABA13")]
    public class OsnapPoints : IOsnapPoints, IEnumerable
    {
        public const string classname = "OsnapPoints";
        /// <summary>
        /// This is the sort order for the snap list. Points come nearest first by their 2D distance
        /// from the origin, with ties broken by mode priority.
        /// </summary>
        private class OriginComparer2d : IComparer<OsnapPoint>
        {
            private gPoint mOrigin;
            private double mPixelSize;
            private double mEquality = Globals.DefaultLinearEquality;
            public OriginComparer2d(gPoint Origin, double equality, double pixelSize)
            {
                this.mOrigin = Origin;
                this.mEquality = equality;
                this.mPixelSize = pixelSize;
                // The tolerance is never smaller than the default linear equality. The pixel size
                // is limited to that tolerance, and a non-positive pixel size falls back to it.
                this.mEquality = Math.Max(this.mEquality, Globals.DefaultLinearEquality);
                if (mPixelSize <= 0) this.mPixelSize = mEquality;
                this.mPixelSize = Math.Min(this.mPixelSize, mEquality);
            }

            private static int SortOsnapMode(OsnapMode mode)
            {
                // A lower number sorts first. Modes that are not listed get 0, so they come before
                // END when the distances tie.
                switch (mode)
                {
                    case OsnapMode.END:
                        return 1;
                    case OsnapMode.MID:
                        return 2;
                    case OsnapMode.CEN:
                        return 3;
                    case OsnapMode.NODE:
                        return 4;
                    case OsnapMode.QUA:
                        return 5;
                    case OsnapMode.TANG:
                        return 6;
                    case OsnapMode.INS:
                        return 7;
                    case OsnapMode.PER:
                        return 8;
                    case OsnapMode.INTERS:
                        return 9;
                    case OsnapMode.NEA:
                        return 10;
                    case OsnapMode.NEA_3D:
                        return 11;
                    case OsnapMode.APPARENTINT:
                        return 12;
                    case OsnapMode.EXTENSION:
                        return 13;
                    case OsnapMode.GEOCENTER:
                        return 14;
                    default:
                        return 0;
                }
            }

            /// <summary>
            /// Implements 2d real distance algorithm
            /// </summary>
            public int Compare(OsnapPoint x, OsnapPoint y)
            {
                if (ReferenceEquals(x, y))
                    return 0;

                // Nearest and 3D-nearest snaps sort by mode alone, whatever their distance, so NEA
                // always comes before NEA_3D.
                if (x.Mode == OsnapMode.NEA && y.Mode == OsnapMode.NEA_3D || (x.Mode == OsnapMode.NEA_3D && y.Mode == OsnapMode.NEA))
                    return SortOsnapMode(x.Mode).CompareTo(SortOsnapMode(y.Mode));

                double dist1 = x.Distance2D(mOrigin);
                double dist2 = y.Distance2D(mOrigin);
                double a = dist1 - dist2;
                // Distances inside the tolerance count as a tie. For example, with a tolerance of
                // 0.5, distances 3.2 and 3.5 fall back to mode priority.
                if (Globals.AreEqual(a, 0d, mEquality))
                {
                    int cmp = SortOsnapMode(x.Mode).CompareTo(SortOsnapMode(y.Mode));
                    if (cmp == 0)
                    {
                        // Returning 0 makes the SortedList treat two extensions on the same object
                        // as one key, so AddItem drops the second one. Different objects never
                        // compare as 0, whatever their order.
                        if (x.Mode == OsnapMode.EXTENSION)
                            return x.ObjectSnap == y.ObjectSnap ? 0 : 1;

                        // When the distances are within two pixels, the higher Z comes first, so
                        // the point nearer the viewer wins.
                        if (Globals.AreEqual(a, 0d, mPixelSize * 2))
                            return y.z.CompareTo(x.z);
                        if (a > 0)
                            return 1;
                        return -1;
                    }
                    return cmp;
                }

                if (a > 0)
                    return 1;
                return -1;
            }
        }

        /// <summary>
        /// Enum used for some osnap global settings
        /// </summary>
        [Flags, ComVisible(true)]
        public enum OsnapCrossPointsAddenum
        {
            NONE = 0,
            CENTER = 4,
            PERPEDICULAR = 16,
            INSERT = 8,
            INTERSECTION = 64,
            GEOMETRICCENTER = 16384,
            DEFAULT_ALL = (CENTER | PERPEDICULAR | INSERT | INTERSECTION | GEOMETRICCENTER),
        }
        /// <summary>
        /// Each point is both key and value. The comparer decides ordering and duplicates alike, so
        /// points the comparer treats as equal cannot coexist.
        /// </summary>
        private SortedList<OsnapPoint, OsnapPoint> mList;
        private int mMaximumItems;
        private object mRender;
        private bool mIsAllOsnapsFind = false;
        private Point location;
        private gPoint mOrigin;

        /// <summary>
        /// The no parameter constructor.
        /// </summary>
        public OsnapPoints() : this(null) { }
        /// <summary>
        /// The constructor that specifies the origin to use to compare this is usually the snap pick point.
        /// </summary>
        /// <param name="origin">The origin of the OsnapPoints.</param>
        public OsnapPoints(gPoint origin) : this(origin, 0, 0d, 0d) { }
        /// <summary>
        /// The constructor that specifies the origin to use to compare this is usually the snap pick point.
        /// </summary>
        /// <param name="origin">The origin of the OsnapPoints.</param>
        /// <param name="maximumItems">Te maximum count of item to store if 0 infinite.</param>
        public OsnapPoints(gPoint origin, int maximumItems, double pickSize, double pixelSize)
        {
            this.mOrigin = origin;
            if (mOrigin == null)
                mOrigin = new gPoint();
            this.mMaximumItems = maximumItems;
            // The pick size becomes the comparer's distance tolerance.
            OriginComparer2d comp = new OriginComparer2d(this.mOrigin, pickSize, pixelSize);
            this.mList = new SortedList<OsnapPoint, OsnapPoint>(comp);
        }

        /// <summary>
        /// Gets or sets the rendering object that is used to make the osnaps
        /// </summary>
        public object RenderingObject
        {
            get { return mRender; }
            set { this.mRender = value; }
        }

        public static int DefaultMaximumOsnaps = 200;
        public bool IsAllOsnapsFind
        {
            get
            {
                if (mIsAllOsnapsFind)
                    return true;
                // A capped list reports itself complete once it holds exactly the maximum number
                // of items.
                if (mMaximumItems > 0 && this.Count == mMaximumItems)
                    return true;
                return false;
            }
            set
            {
                mIsAllOsnapsFind = value;
            }
        }

        public gPoint Origin
        {
            get { return mOrigin; }
        }
        /// <summary>
        /// Gets or Sets the location that osnaps are calculated. Usually the snap Pick point.
        /// </summary>
        public Point Location
        {
            get { return location; }
            set { location = value; }
        }

        public void Transform(Matrix mat)
        {
            if (mat.IsUnitMatrix())
                return;
            gPoint pt = new gPoint();
            foreach (OsnapPoint p in this)
            {
                pt.CopyFrom(p);
                mat.TransformPt(pt, p);
            }
        }
        #region IEnumerable Members

        public IEnumerator GetEnumerator()
        {
            return mList.Values.GetEnumerator();
        }
        /// <summary>
        /// Removes all OsnapPoints from the list.
        /// </summary>
        public virtual void RemoveAll()
        {
            mList.Clear();
        }
        #endregion
        /// <summary>
        /// Overloads the array indexer. this[0] returns the first osnap from the list
        /// </summary>
        public OsnapPoint this[int index]
        {
            get
            {
                return (OsnapPoint)mList.Values[index];
            }
        }
        /// <summary>
        /// Gets the current count of items that this list holds.
        /// </summary>
        public int Count
        {
            get { return mList.Count; }
        }
        /// <summary>
        /// Adds an OsnapPoint to the List/
        /// </summary>
        /// <param name="value">The OsnapPoint to add.</param>
        /// <returns>True if succeed.</returns>
        public virtual bool AddItem(OsnapPoint value)
        {
            // A point the comparer calls equal to an existing key is silently skipped and still
            // reports success.
            if (mList.ContainsKey(value))
                return true;
            mList.Add(value, value);
            if (mMaximumItems > 0)
            {
                // Once the list exceeds the cap, the farthest item is removed (it may be the new
                // one) and false is returned. For example, with a cap of 200 the list keeps 200
                // items.
                if (mList.Count > mMaximumItems)
                {
                    mList.RemoveAt(mList.Count - 1);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Overloads ToString to return the count of OsnapPoint this list stores
        /// </summary>
        /// <returns>the count of OsnapPoint this list stores as string</returns>
        public override string ToString()
        {
            return Count.ToString() + " Items";
        }
    }
}
