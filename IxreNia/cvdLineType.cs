/*
 * Exposes a line type to COM, with the dash pattern reached by index. Most per-dash getters and
 * setters go to the segment list returned by GetgrLineType() on the wrapped vdLineType. NumDashes
 * can only grow that list, so callers raise it first and then fill each new segment with the
 * Set...At methods. SegmentLength recomputes the pattern length before returning it. Index and
 * CopyFrom work at the document level, through the owning document's line-type collection and
 * MatchProperties.
 */
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Professional.vdObjects;

namespace IxreNia {
	[
		ComVisible(true),
		Guid("44BE92EB-2088-439a-98E2-F089B9B0556E"),
		ClassInterface(ClassInterfaceType.None),
		ComDefaultInterfaceAttribute(typeof(IxveVo.vdLineType))
	]
	public class cvdLineType : cvdObject, IxveVo.vdLineType
	{
		internal vdLineType Wrapper => (vdLineType)mObj;
		internal cvdLineType(vdLineType wrapObj)
		{
			mObj = wrapObj;
		}

		public string Name
		{
			get
			{
				return Wrapper.Name;
			}
			set
			{
				Wrapper.Name = value;
			}
		}

		public string Comments
		{
			get
			{
				return Wrapper.Comment;
			}
			set
			{
				Wrapper.Comment = value;
			}
		}

		public int NumDashes
		{
			get
			{
				return Wrapper.GetgrLineType().Segments.Count;
			}
			set
			{
				// The setter only appends default segments: with 2 dashes, setting 5 adds 3, while
				// setting a value at or below the current count changes nothing.
				for (int i = NumDashes; i < value; i++)
				{
					Wrapper.GetgrLineType().Segments.AddItem(new LineTypeSegment());
				}
			}
		}
		public void SetDashAt(int Index,double nvalue)
		{
			Wrapper.GetgrLineType().Segments[Index].DashLen = nvalue;
		}
		public double GetDashAt(int Index)
		{
			return Wrapper.GetgrLineType().Segments[Index].DashLen;
		}
		public double SegmentLength
		{
			get
			{
				// UpdateLength runs first so that OverAllLength reflects dash lengths changed
				// through SetDashAt.
				Wrapper.GetgrLineType().Segments.UpdateLength();
				return Wrapper.GetgrLineType().Segments.OverAllLength;
			}
		}

		public int Index
		{
			get
			{
				int n = 0;
				// Gives the position of the first line type in the document whose name matches
				// case-insensitively, or -1 when none matches.
				foreach (var item in Wrapper.Document.LineTypes)
				{
					if (string.Compare(((vdLineType)item).Name, Name, true) == 0)
						return n;
					++n;
				}
				return -1;
			}
		}

		public bool CopyFrom(IxveVo.vdLineType from)
		{
			if (from == null)
				return false;
			// The argument must be a cvdLineType, since its wrapped object is read directly; any
			// other implementation of the interface throws InvalidCastException here.
			Wrapper.MatchProperties(((cvdLineType)from).Wrapper, Wrapper.Document);
			return true;
		}

		public short GetFlagAt(int Index)
		{
			return (short)Wrapper.GetgrLineType().Segments[Index].Flag;
		}
		public void SetFlagAt(int Index,short nvalue)
		{
			// The short is cast straight to LineTypeElementType, so the caller must pass a numeric
			// value of that enum.
			Wrapper.GetgrLineType().Segments[Index].Flag = (LineTypeSegment.LineTypeElementType)nvalue;
		}
		public string GetShapeStyleAt(int Index)
		{
			return Wrapper.GetgrLineType().Segments[Index].shapefontfilename;
		}
		public void SetShapeStyleAt(int Index,string nvalue)
		{
			Wrapper.GetgrLineType().Segments[Index].shapefontfilename = nvalue;
		}
		public short GetShapeNumberAt(int Index)
		{
			return (short)Wrapper.GetgrLineType().Segments[Index].Shapenumber;
		}
		public void SetShapeNumberAt(int Index,short nvalue)
		{
			// Under the default unchecked context a negative short wraps around, so -1 is stored
			// as 65535, and GetShapeNumberAt casts it back to -1.
			Wrapper.GetgrLineType().Segments[Index].Shapenumber = (ushort)nvalue;
		}
		public void GetShapeOffsetAt(int Index, ref double x, ref double y)
		{
			x = Wrapper.GetgrLineType().Segments[Index].ShapeOffsetX;
			y = Wrapper.GetgrLineType().Segments[Index].ShapeOffsetY;
		}
		public void SetShapeOffsetAt(int Index, double x, double y)
		{
			Wrapper.GetgrLineType().Segments[Index].ShapeOffsetX = x;
			Wrapper.GetgrLineType().Segments[Index].ShapeOffsetY = y;
		}
		public double GetShapeScaleAt(int Index)
		{
			return Wrapper.GetgrLineType().Segments[Index].ShapeScale;
		}
		public void SetShapeScaleAt(int Index, double nvalue)
		{
			Wrapper.GetgrLineType().Segments[Index].ShapeScale = nvalue;
		}
		public double GetShapeRotationAt(int Index)
		{
			return Wrapper.GetgrLineType().Segments[Index].ShapeRotation;
		}
		public void SetShapeRotationAt(int Index, double nvalue)
		{
			Wrapper.GetgrLineType().Segments[Index].ShapeRotation = nvalue;
		}

		public string GetTextAt(int Index)
		{
			return Wrapper.GetgrLineType().Segments[Index].ShapeText;
		}
		public void SetTextAt(int Index, string nvalue)
		{
			Wrapper.GetgrLineType().Segments[Index].ShapeText = nvalue;
		}
		public void Update()
		{
			Wrapper.Update();
		}


	}
}
