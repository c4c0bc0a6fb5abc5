/*
 * Exposes a polyface mesh to COM, passing the vertex list through as point variants and
 * translating the face list between two colour numbering schemes. Faces are stored as flat groups
 * of five integers, four vertex indices followed by a colour value. The getter reports each stored
 * colour shifted up by one with -1 shown as 256, and the setter reverses this, so a list read and
 * written back keeps the same stored colours. Area is reported as a nonnegative magnitude.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Serialize;


namespace IxreNia
{
    [ComVisible(true)]
    [Guid("1964D543-ADF0-4b04-9B71-62018C7C7AD3")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdPolyface))]
    public class cvdPolyface : cvdFigure, IxveVo.vdPolyface
    {
        internal new vdPolyface Wrapper
        {
            get { return (MiviTro.Professional.vdFigures.vdPolyface)mObj; }
        }

        internal cvdPolyface(vdPolyface wrapObj)
        {
            mObj = wrapObj;
        }

        public object VertexList
        {
            get
            {
                return Variants.GPoints2Variant(Wrapper.VertexList);
            }
            set
            {
                Wrapper.VertexList = Variants.Variant2GPoints(value);
            }
        }

        public object FaceList
        {
            get
            {
                vdColor col = new vdColor();
                if (Wrapper.Document != null)
                    col.Palette = Wrapper.Document.Palette;
                else
                    col.Palette = new vdPalette();
                Int32Array lst = new Int32Array();

                // Steps through the flat list five entries at a time, so Count is expected to be a
                // multiple of five.
                for (int i = 0; i < Wrapper.FaceList.Count; i += 5)
                {
                    lst.AddItem(Wrapper.FaceList[i]);
                    lst.AddItem(Wrapper.FaceList[i + 1]);
                    lst.AddItem(Wrapper.FaceList[i + 2]);
                    lst.AddItem(Wrapper.FaceList[i + 3]);
                    // Stored colour -1 is reported as 256 and any other value n as n+1; for
                    // example stored 0 becomes 1 and stored 6 becomes 7.
                    if (Wrapper.FaceList[i+4]==-1)
                        lst.AddItem(256);
                    else
                        lst.AddItem(Wrapper.FaceList[i + 4]+1);
                }
                return Variants.Int32Array2Variant(lst);
            }
            set
            {
                vdColor col = new vdColor();
                if (Wrapper.Document != null)
                    col.Palette = Wrapper.Document.Palette;
                else
                    col.Palette = new vdPalette();
                MiviTro.Geometry.Int32Array lst = Variants.Variant2Int32Array(value);
                // Rewrites the fifth entry of each group in the converted list before storing it:
                // 0 or 256 becomes -1, and any other n becomes n-1, so an incoming 7 is stored as
                // 6, the reverse of the getter.
                for (int i = 0; i<lst.Count; i += 5)
                {
                    if (lst[i + 4] == 0 || lst[i + 4] == 256)
                        lst[i + 4] = -1;
                    else
                        lst[i + 4] = (short)(lst[i + 4] - 1);
                }
                Wrapper.FaceList = lst;
            }
        }

        public override double Area
        {
            get
            {
                // Math.Abs makes the result nonnegative whatever sign the wrapped Area() returns,
                // so -12.5 is reported as 12.5.
                return Math.Abs(Wrapper.Area());
            }
        }


    }
}
