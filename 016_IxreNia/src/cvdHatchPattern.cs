/*
 * Exposes a hatch pattern to COM callers as an ordered list of pattern lines kept by the wrapped
 * vdHatchPattern. Lines can be replaced all at once as strings through PatternLines, added one at
 * a time with AddLineDefinition, read back with GetLineDefinitionAt, cleared, or transformed
 * together. Renaming is checked against the document's hatch pattern table, so two patterns there
 * cannot share a name through this setter.
 */
using System;
using MiviTro.Professional.vdPrimaries;
using MiviTro.DrawElements;

namespace IxreNia
{
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.Guid("04CF7094-92CE-4bb1-B73F-B9318D9C0562")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdHatchPattern))]

    /// <summary>
    /// Represents an implementation of IxveVo.vdHatchPattern
    /// </summary>
    public class cvdHatchPattern : cvdObject, IxveVo.vdHatchPattern
    {
        #region Constructors
        internal vdHatchPattern Wrapper
        {
            get
            {
                return (vdHatchPattern)mObj;
            }
        }
        internal cvdHatchPattern(vdHatchPattern wrapObj)
        {
            this.mObj = wrapObj;
        }
        #endregion

        #region vdHatchPattern Members

        public string Name
        {
            get
            {
                return Wrapper.Name;
            }
            set
            {
                // The comparison ignores case, so renaming "abc" to "ABC" returns early and the
                // case change is not applied.
                if (string.Compare(value, Wrapper.Name, true) == 0)
                    return;
                // Throws when another pattern in the document already has the name.
                if (Wrapper.Document.HatchPatterns.FindName(value) != null)
                    throw new MiviTro.Professional.Exceptions.vdGeneralException("Name already exists.");
                this.Wrapper.Name = value;
            }
        }

        public Object PatternLines
        {
            get
            {
                Array tr = Array.CreateInstance(typeof(string),Wrapper.PatternLines.Count);
                for (int i = 0; i < Wrapper.PatternLines.Count; i++)
                    tr.SetValue(Wrapper.PatternLines[i].ToString(), i);
                return tr;
            }
            set
            {
                // The value must be a string array, or the cast throws. Old lines are removed
                // before parsing, so if one string fails to parse, the lines before it are already
                // added and the old ones are gone.
                string[] tr = (string[])value;
                this.Wrapper.PatternLines.RemoveAll();
                for (int i = 0; i < tr.Length; i++)
                {
                    grPatternLine  pl = new grPatternLine();
                    pl.FromString(tr[i]);
                    this.Wrapper.PatternLines.AddItem(pl);
                }
            }
        }

        public int NumLines
        {
            get
            {
                return Wrapper.PatternLines.Count;
            }
        }

        public void AddLineDefinition(double angle, double basex, double basey, double offsetx, double offsety, Object dashes)
        {
            
            // The angle argument goes through RadiansToDegrees before the line is built; dashes
            // must be a double array, or the cast throws.
            grPatternLine pl = new grPatternLine(MiviTro.Geometry.Globals.RadiansToDegrees(angle), basex, basey, offsetx, offsety, (double[])dashes, true);
            this.Wrapper.PatternLines.AddItem(pl);
        }

        public bool GetLineDefinitionAt(int LineIndex, ref double angle, ref double basex, ref double basey, ref double offsetx, ref double offsety, ref Object dashes)
        {
            grPatternLine pl = this.Wrapper.PatternLines[LineIndex];
            angle=pl.Angle;
            basex=pl.Origin.x;
            basey=pl.Origin.y;
            offsetx=pl.Offset.x;
            offsety=pl.Offset.y;
            // An empty dash list comes back as null rather than an empty array; the method returns
            // true in both branches.
            if (pl.Dashes.Count == 0)
            {
                dashes = null;
                return true;
            }
            Array tr = Array.CreateInstance(typeof(double), pl.Dashes.Count);
            for (int i = 0; i < pl.Dashes.Count; i++)
                tr.SetValue(pl.Dashes[i], i);
            dashes = tr;
            return true;
        }

        public void RemoveAllLines()
        {
            this.Wrapper.PatternLines.RemoveAll();
        }

        public void Transformby(double RotationAngle, double ScaleFactor)
        {
            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
            // Scaling affects X and Y only, with Z kept at 1.0, and is followed by a rotation
            // about Z; the one matrix is applied to every pattern line.
            mat.ScaleMatrix(ScaleFactor, ScaleFactor, 1.0);
            mat.RotateZMatrix(RotationAngle);
            this.Wrapper.PatternLines.Transform(mat);
        }
        #endregion
    }

}
