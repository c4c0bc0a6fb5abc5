using System;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Professional.vdFigures;

namespace IxreNia
{
	/// <summary>
	/// vd3DFace Wrapper Object
	/// </summary>
	[System.Runtime.InteropServices.ComVisibleAttribute(true)]
    [System.Runtime.InteropServices.GuidAttribute("8E31CDC1-B9CE-4a7c-8300-02B14F48990D")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vd3DFace))]
	public class cvd3DFace : cvdFigure, IxveVo.vd3DFace
	{		
		internal MiviTro.Professional.vdFigures.vd3DFace Wrapper
		{
			get { return (MiviTro.Professional.vdFigures.vd3DFace) this.mObj; }
		}
        internal cvd3DFace(vd3DFace wrapObj)
		{
			this.mObj = wrapObj;
		}
        /// <summary>
        /// Indicates if a segment of the face is invisible.<para></para>
        /// The value of Index is 0 (Or 1,2,3) and state 1 means Invisible.
        /// </summary>
        /// <param name="Index"> The index of segment</param>
        /// <param name="State"> Visible = 0 Invisible = 1</param>
        public void SetInvisibleEdge(int Index, int State)
        {
            // EdgeVisibility is a bitmask with bit values 1, 2, 4 and 8 for edges 0 to 3, and a
            // set bit means the edge is invisible. The edge's bit is cleared first and then set
            // only when State is 1, so any State other than 1 makes the edge visible. For example,
            // nowVis 5 with Index 2 and State 0 gives 1.
            int nowVis = EdgeVisibility;
            // An Index outside 0 to 3 matches no case, so the mask is written back unchanged.
            switch (Index)
            {
                case 0:
                    if ((nowVis & 1) == 1) nowVis = nowVis ^ 1;
                    if (State == 1) nowVis = nowVis | 1;
                    break;
                case 1:
                    if ((nowVis & 2) == 2) nowVis = nowVis ^ 2;
                    if (State == 1) nowVis = nowVis | 2;
                    break;
                case 2:
                    if ((nowVis & 4) == 4) nowVis = nowVis ^ 4;
                    if (State == 1) nowVis = nowVis | 4;
                    break;
                case 3:
                    if ((nowVis & 8) == 8) nowVis = nowVis ^ 8;
                    if (State == 1) nowVis = nowVis | 8;
                    break;
            }
            EdgeVisibility = nowVis;
        }
        /// <summary>
        /// Gets or sets the Vertices of the face.
        /// </summary>
        public object VertexList
        {
            get { return Variants.GPoints2Variant(Wrapper.VertexList); }
            set { Wrapper.VertexList = Variants.Variant2GPoints(value); }
        }
        /// <summary>
        /// Gets or sets the face's visibility state
        /// </summary>
        public int EdgeVisibility
        {
            get { return Wrapper.EdgeVisibility; }
            set { Wrapper.EdgeVisibility = value; }
        }
        /// <summary>
        /// Computes the area of the face
        /// </summary>
        /// <returns>The area of the face</returns>
        public override double Area
        {
            get { return Math.Abs(Wrapper.Area()); }
        }
	}
}
