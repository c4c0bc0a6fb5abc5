/*
 * Plain data holders used while reading DXF: a polyline vertex with bulge, widths, layer and
 * colour, block or layout table entries with a lookup over them, and entries tying a handle to a
 * style name and segment.
 */
using System;
using MiviTro.Professional.Interfaces;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro.Generics;

namespace talveRia
{
	#region vdDXFvertex class
	public class vdDXFvertex
	{
		public double m_vertex1;
		public double m_vertex2 ;
		public double m_vertex3 ;
		public double m_vertex4 ;
		public double m_bulge ;
		public double m_startwidth ;
		public double m_endwidth ;
		public string m_layer ;
		public int m_colorindex;
		/// <summary>
		/// Not set by the constructor, so it starts false.
		/// </summary>
		public bool SetStandardFlag;

		public vdDXFvertex (double vertex1 , double vertex2,double vertex3,double vertex4,
			double bulge,double startwidth,double endwidth,string layer,int colorindex)
		{
			m_vertex1=vertex1;
			m_vertex2 =vertex2;
			m_vertex3 =vertex3;
			m_vertex4 =vertex4;
			m_bulge   =bulge;
			m_startwidth = startwidth;
			m_endwidth = endwidth;
			m_layer = layer;
			m_colorindex = colorindex;
		}

	}
	#endregion

	#region BlocksTable class	  IN DXF PART
	
	internal class BlocksTable
	{
		public checkBlocksorLayout m_flag;
		public string m_handle;
		public string m_handle1;
		public string m_name;
		public BlocksTable(checkBlocksorLayout flag , string handle, string handle1,string name)
		{
			m_flag	  = flag;
			m_handle  = handle;
			m_handle1 = handle1;
			m_name	  = name;
		}
	}
	#endregion

	#region BlocksTableList class IN DXF PART
	internal class BlocksTableList : vdArray<BlocksTable>
	{
		/// <summary>
		/// Returns the fieldToReturn value of the first entry with the given flag whose
		/// fieldToSearch equals strSearch, or null if none; both names are looked up by reflection,
		/// so they must be public string fields of BlocksTable such as m_handle or m_name.
		/// </summary>
		public string SearchList(checkBlocksorLayout flag, string strSearch ,string fieldToSearch ,string fieldToReturn)
		{
			System.Type myType;
			foreach (BlocksTable tmpBlTable in this)
			{
				if (tmpBlTable.m_flag==flag)
				{
					myType				 = tmpBlTable.GetType();
					if ((string)(myType.GetField(fieldToSearch).GetValue(tmpBlTable))==strSearch)
					{
						return ((string)(myType.GetField(fieldToReturn).GetValue(tmpBlTable)));
					}
				}
			}
			return 	null;
		}
	}
	#endregion

	#region DXFResolve class	IN DXF PART
	internal class DXFResolve
	{
		internal checkResolve m_flag;
		internal int m_segment;
		internal string m_handle;
		internal string m_stylename;

		public DXFResolve(checkResolve flag,string handle,string name,int segment)
		{
			this.m_flag = flag;
			this.m_handle = handle;
			this.m_stylename = name;
			this.m_segment = segment;
		}
	}
	#endregion



}
