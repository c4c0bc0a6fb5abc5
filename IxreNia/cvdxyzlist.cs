/*
 * Gives COM callers a list of 3D points backed by a native gPoints collection, either created
 * empty or wrapping one passed in. Points are handed out wrapped in cvdxyz, and Add, AddItem and
 * the indexer setter put native points into the list. Assigning Count grows the list with origin
 * points or shrinks it from the end, and assigning Value replaces the whole contents from a
 * variant array.
 */
using System;
using System.Collections.Generic;


using MiviTro.Geometry;
using MiviTro.Professional;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Components;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Exceptions;

namespace IxreNia
{
    /// <summary>
    /// Represents a list of vdxyz objects.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.Guid("26AE8BA0-8197-403d-87D3-860AE5C9B838")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdxyzlist))]
    public class cvdxyzlist : IxveVo.vdObject, IxveVo.vdxyzlist, System.Collections.IEnumerable
    {
        #region "your private methods here"
        /// <summary>
        /// Holds the native point list: the parameterless constructor makes an empty one, and the
        /// other constructor stores the caller's list.
        /// </summary>
        protected gPoints mObj;
        public cvdxyzlist()
        {
            mObj = new gPoints();
        }
        internal MiviTro.Geometry.gPoints Wrapper
        {
            get { return mObj; }
        }

        public cvdxyzlist(MiviTro.Geometry.gPoints wrapObj)
        {
            mObj = wrapObj;
        }
        public System.Object WrapperObject
        {
            get
            {
                return Wrapper;
            }
        }
        public Int32 objectptr
        {
            get
            {
                // The pointer is truncated to 32 bits in a 64-bit process. The AddRef taken by
                // GetIUnknownForObject is never released here.
                return unchecked((int)System.Runtime.InteropServices.Marshal.GetIUnknownForObject(Wrapper).ToInt64());
            }
        }

        #endregion "your private methods here"


        /// <summary>
        /// Get wraps the point at Index; set requires a cvdxyz and stores its native point at that
        /// position.
        /// </summary>
        public IxveVo.vdxyz this[int Index]
        {
            get
            {
                return new cvdxyz(Wrapper[Index]);

            }
            set
            {
                Wrapper[Index] = ((cvdxyz)value).Wrapper;

            }
        }

        /// <summary>
        /// A larger value appends origin points and a smaller one removes from the end: with 5
        /// points, Count = 7 adds two new gPoint() and Count = 2 calls RemoveLast three times.
        /// </summary>
        public int Count
        {
            set
            {
                int oldCount = Wrapper.Count;
                if (value == oldCount)
                    return;
                if (value > oldCount)
                {
                    int addCount = (value - oldCount);
                    for (int i = 0; i < addCount; i++)
                    {
                        Wrapper.Add(new gPoint());
                    }
                }
                else
                {
                    int delCount = (oldCount - value);
                    for (int i = 0; i < delCount; i++)
                    {
                        Wrapper.RemoveLast();
                    }
                }
            }
            get
            {
                return Wrapper.Count;
            }
        }
        /// <summary>
        /// Builds the point from the three coordinates, appends it, and returns a wrapper built
        /// from the point just added.
        /// </summary>
        public IxveVo.vdxyz Add(double x, double y, double z)
        {
            MiviTro.Geometry.gPoint reNewPt = new gPoint(x, y, z);
            Wrapper.Add(reNewPt);
            return new cvdxyz(reNewPt);

        }
        /// <summary>
        /// Returns true without consulting the native list; the argument must be a cvdxyz, or the
        /// cast throws.
        /// </summary>
        public bool AddItem(IxveVo.vdxyz Object)
        {
            Wrapper.Add(((cvdxyz)Object).Wrapper);
            return true;
        }

        public void RemoveAll()
        {
            Wrapper.RemoveAll();
        }

        /// <summary>
        /// Setting clears the list before the converted points are added, so an assignment replaces
        /// the contents rather than appending; if the conversion throws, the list has already been
        /// emptied.
        /// </summary>
        public System.Object Value
        {
            set
            {
                Wrapper.RemoveAll();
                Wrapper.AddRange(Variants.Variant2GPoints(value));
            }
            get
            {
                return Variants.GPoints2Variant(Wrapper);
            }
        }

        /// <summary>
        /// Applies the matrix to this list's points through the native Transform call; mat must be
        /// a cvdmatrix, or the cast throws.
        /// </summary>
        public void Transformby(IxveVo.vdmatrix mat)
        {
            ((cvdmatrix)mat).Wrapper.Transform(Wrapper);
        }
         /// <summary>
         /// Wraps each point in a new cvdxyz inside an array sized from the current count, then
         /// enumerates that array.
         /// </summary>
         public System.Collections.IEnumerator GetEnumerator()
        {
            int i = 0;
            System.Array ret = System.Array.CreateInstance(typeof(object), Wrapper.Count);

            foreach (object vd in Wrapper)
            {
                object obj = new cvdxyz((gPoint)vd);
                ret.SetValue(obj, i);
                i++;

            }
            return ret.GetEnumerator();

        }

        
        /// <summary>
        /// Reports the native list's runtime type name upper-cased with the invariant culture, so
        /// the result does not vary with the user's locale.
        /// </summary>
        public  string ObjectType
        {
            get
            {
                return Wrapper.GetType().Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture);
            }
        }
    }
}
