/*
 * Exposes a 3D face to COM: its vertices as a variant, its edge-visibility bit mask, a per-edge
 * setter for that mask, and its area as a non-negative number.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace IxreNia
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("8E31CDC1-B9CE-4A7C-8300-02B14F48990D")]
	[ComDefaultInterface(typeof(IxveVo.vd3DFace))]
	[ComVisible(true)]
	public class cvd3DFace : cvdFigure, IxveVo.vd3DFace
	{
		internal MiviTro.Professional.vdFigures.vd3DFace Wrapper  { get { return mObj as MiviTro.Professional.vdFigures.vd3DFace; } }
		
		internal cvd3DFace(MiviTro.Professional.vdFigures.vd3DFace wrapObj) 
		{
			mObj = wrapObj;
		}

		/// <summary>
		/// Edge Index 0 to 3 maps to mask bit 1, 2, 4 or 8. The bit is cleared and then set again
		/// only when State is 1. With a mask of 5, SetInvisibleEdge(1, 1) gives 7 and
		/// SetInvisibleEdge(2, 0) gives 1. Any other Index leaves the mask unchanged.
		/// </summary>
		public void SetInvisibleEdge(int Index, int State)
		{
			int temp = EdgeVisibility;
			switch (Index)
			{
				case 0: if ((temp & 0x00000001)==0x00000001) temp = temp ^ 0x00000001;
					if (State==1) temp = temp | 0x00000001;
					break;
				case 1: if ((temp & 0x00000002)==0x00000002) temp = temp ^ 0x00000002;
					if (State==1) temp = temp | 0x00000002;
					break;
				case 2: if ((temp & 0x00000004)==0x00000004) temp = temp ^ 0x00000004;
					if (State==1) temp = temp | 0x00000004;
					break;
				case 3: if ((temp & 0x00000008)==0x00000008) temp = temp ^ 0x00000008;
					if (State==1) temp = temp | 0x00000008;
					break;
			}
			EdgeVisibility = temp;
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
    
		public int EdgeVisibility
		{
			get {return Wrapper.EdgeVisibility;}
			set { Wrapper.EdgeVisibility = value;}
		}

		public override double Area
		{
			get {return Math.Abs(Wrapper.Area());}
		}
	}
}
