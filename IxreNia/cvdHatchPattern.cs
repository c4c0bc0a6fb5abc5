/*
 * Exposes an engine hatch pattern to COM. Pattern lines can be read and replaced as strings
 * through PatternLines, or added and read one at a time as numeric definitions. Transformby builds
 * a scale-and-rotate matrix and applies it to every line. The Name setter keeps names unique
 * within the owning document's hatch pattern list.
 */
using System;
using System.Runtime.InteropServices;
using IxveVo;
using MiviTro.Professional.vdObjects;

namespace IxreNia
{
	/// <summary>
	/// Summary description for vdHatchPattern.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("04CF7094-92CE-4bb1-B73F-B9318D9C0562")]
	[ComDefaultInterface(typeof(vdHatchPattern))]
	[ComVisible(true)]
	public class cvdHatchPattern : cvdObject, vdHatchPattern
	{
        internal MiviTro.Professional.vdPrimaries.vdHatchPattern Wrapper
        { get { return ((MiviTro.Professional.vdPrimaries.vdHatchPattern)mObj); } }

        internal cvdHatchPattern(MiviTro.Professional.vdPrimaries.vdHatchPattern wrapObj)
        {
            mObj = wrapObj;
        }
		#region vdHatchPattern Members

		public string Name
		{
			get
			{
				return Wrapper.Name;
			}
			set
			{
				// The comparison ignores case, so a rename that only changes case, such as
				// "ANSI31" to "ansi31", returns early and is not applied.
				if (String.Compare(value,Wrapper.Name,true)==0) return;
				// Any other pattern in the document that already has the name makes the rename
				// throw, and the old name is kept.
				if (Wrapper.Document.HatchPatterns.FindName(value)!=null) throw new MiviTro.Professional.Exceptions.vdGeneralException("Name already exists.");
				Wrapper.Name=value;
			}
		}
		public object PatternLines
		{
			get
			{
				// Each line is returned through its ToString form, in list order.
				System.Array li = System.Array.CreateInstance(typeof(string),Wrapper.PatternLines.Count);
				for (int i=0;i<Wrapper.PatternLines.Count;i++) li.SetValue(Wrapper.PatternLines[i].ToString(),i);
				return (li);
			}
			set
			{
				// The value must be a string[]; any other array type throws InvalidCastException
				// before the list is touched. After the cast, all lines are removed and each
				// string is parsed into a new line.
				string[] str = (string[])value;
				Wrapper.PatternLines.RemoveAll();
				for (int i=0;i<str.Length;i++)
				{
					MiviTro.DrawElements.grPatternLine pattLine = new MiviTro.DrawElements.grPatternLine();
					pattLine.FromString(str[i]);
					Wrapper.PatternLines.AddItem(pattLine);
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

		public void AddLineDefinition(double angle, double basex, double basey, double offsetx, double offsety, object dashes)
		{
			// The angle is taken in radians and converted to degrees before the line is built. The
			// dashes argument must be a double[].
			MiviTro.DrawElements.grPatternLine pattline = new MiviTro.DrawElements.grPatternLine(MiviTro.Geometry.Globals.RadiansToDegrees(angle), basex, basey, offsetx, offsety, (double[])dashes, true);
			Wrapper.PatternLines.AddItem(pattline);
		}

		public bool GetLineDefinitionAt(int LineIndex, ref double angle, ref double basex, ref double basey, ref double offsetx, ref double offsety, ref object dashes)
		{
			// LineIndex indexes the list directly. The method returns true whenever it does not
			// throw, and dashes is set to null when the line has no dash entries.
			MiviTro.DrawElements.grPatternLine pattline = Wrapper.PatternLines[LineIndex];
			angle = pattline.Angle;
			basex = pattline.Origin.x;
			basey = pattline.Origin.y;
			offsetx = pattline.Offset.x;
			offsety = pattline.Offset.y;
			if (pattline.Dashes.Count == 0)
			{
				dashes = null;
			}
			else
			{
				System.Array li = System.Array.CreateInstance(typeof(double), pattline.Dashes.Count);
				for (int i = 0; i < pattline.Dashes.Count; i++) li.SetValue(pattline.Dashes[i], i);
				dashes = li;
			}
			return (true);
		}

		public void RemoveAllLines()
		{
			Wrapper.PatternLines.RemoveAll();
		}


		public void Transformby(double RotationAngle, double ScaleFactor)
		{
			// Scales x and y by ScaleFactor, leaves z unchanged, and then adds a rotation about Z
			// by RotationAngle as given, with no unit conversion.
			MiviTro.Geometry.Matrix GT=new MiviTro.Geometry.Matrix();
			GT.ScaleMatrix(ScaleFactor,ScaleFactor,1);
			GT.RotateZMatrix(RotationAngle);
			this.Wrapper.PatternLines.Transform(GT);
		}

		#endregion
	}
}
