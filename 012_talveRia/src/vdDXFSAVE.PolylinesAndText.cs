/*
 * Converts drawing entities (plain and 3D polylines, multilines, attribute definitions, attributes
 * and single-line text) into DXF group-code records, one AddRecord call per code/value pair, so
 * the order of the calls is the order written. AddPolyline routes spline-like and non-planar
 * polylines to other writers and writes flat ones as LWPOLYLINE, while AddText writes its
 * background and border polylines through AddPolyline before the TEXT itself. Each writer starts
 * with the group 0 type record and addcommonproperties, writes its own codes, and then calls
 * Addxproperties and AddURLTool. Shared state read here includes MainDoc for new handles and text
 * styles, version for version-dependent codes, and the tolerance equality.
 */
#region Using directives

using System;

using MiviTro.Geometry;
using MiviTro.Professional.dSuport;
using MiviTro.Professional.vdCommandLine;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdBase;
using MiviTro.Professional.ActionUtilities;
using Microsoft.VisualBasic.FileIO;
using MiviTro.Professional.vdSelections;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;

#endregion using

namespace talveRia
{
	/// <summary>
	/// a class to implement the DXFSAVE command
	/// </summary>
	public partial class vdDXFSAVE
	{
		/// <summary>
		/// Writes a heavy POLYLINE header with a zero base point, then one VERTEX per vertex in
		/// world coordinates, then SEQEND. AddPolyline falls back to it when the vertices do not
		/// share one elevation.
		/// </summary>
		private void Add3DPolyline(vdFigure entity, string owner, bool add67)
		{
			vdPolyline Ent = entity as vdPolyline;
			AddRecord(0, "POLYLINE");
			addcommonproperties(Ent, owner, "AcDb3dPolyline", add67, "");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);

			// DXF flag 8 marks a 3D polyline and adding 1 marks it closed, so a closed one gets 9.
			// Only a Flag exactly equal to PlFlagCLOSE counts as closed.
			if (Ent.Flag == VdConstPlineFlag.PlFlagCLOSE)
			{
				AddRecord(70, "9");
			}
			else
			{
				AddRecord(70, "8");
			}
			Addxproperties(entity);
			AddURLTool(entity);
			Vertexes vl = Ent.VertexList;
			string ownerHandle = "";
			// VERTEX and SEQEND records name an owner through code 330. When the entity has no
			// handle yet, a freshly created one is used as that owner value.
			if (Ent.Handle.ToStringValue() == "")
			{
				ownerHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
			}
			else
			{
				ownerHandle = Ent.Handle.ToStringValue();
			}
			// Each VERTEX gets its own new handle and repeats the layer, linetype and color of the
			// parent polyline.
			foreach (Vertex V1 in vl)
			{

				AddRecord(0, "VERTEX");
				AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
				AddRecord(330, ownerHandle);
				AddRecord(100, "AcDbEntity");
				AddRecord(8, StringToDXF(ValidateTableName(Ent.Layer.Name)));
				AddRecord(6, GetLineTypeName(entity.LineType));
				AddRecord(62, fixColor(Ent.PenColor));
				AddRecord(100, "AcDbVertex");
				AddRecord(100, "AcDb3dPolylineVertex");
				AddRecord(10,V1.x);
				AddRecord(20,V1.y);
				AddRecord(30,V1.z);
				// Vertex flag 32 marks a 3D polyline vertex.
				AddRecord(70, "32");

			}
			AddRecord(0, "SEQEND");
			AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
			AddRecord(330, ownerHandle);
			AddRecord(100, "AcDbEntity");
			AddRecord(8, StringToDXF(ValidateTableName(Ent.Layer.Name)));
			if (!entity.LineType.IsByLayer())
			{
				AddRecord(6, GetLineTypeName(entity.LineType));
			}
			// The extra-parameter block is written only for entities with hatch properties that
			// also have a fill, a label or a nonzero pen width.
			if (Ent.HatchProperties != null)
			{
				if (Ent.HatchProperties.FillMode != VdConstFill.VdFillModeNone ||
                    Ent.Label != "" || !entity.PenWidth.Equals(0.0))
				{
					AddVDEXTRAPARAM(entity, owner, add67);
				}
			}

		}

		/// <summary>
		/// Writes one MLINE record set. Its vertices come from GetSamplePoints, and each element of
		/// the style gets its own parameter list at every vertex.
		/// </summary>
		private void AddMultiline(vdFigure entity, string owner, bool add67)
		{
			vdMultiline Ent = entity as vdMultiline;
			// An MLINE is written only when the entity, at least two vertices and a style all exist.
			// Otherwise nothing is written.
			if (Ent == null)
			{
				return;
			}
			if (Ent.VertexList.Count < 2)
			{
				return;
			}
			vdMultilineStyle style = Ent.MultilineStyle;
			if (style == null)
			{
				return;
			}
			AddRecord(0,"MLINE");
			addcommonproperties(Ent, owner, "AcDbMline", add67, "");
			AddRecord(2,style.Name);
			AddRecord(340,style.Handle.ToStringValue());
			AddRecord(40,Ent.ScaleFactor);
			AddRecord(70,Ent.Justification.GetHashCode().ToString());
			// The flags value is written one higher than the entity's Flags hash code, so a hash
			// code of 0 is written as 1.
			AddRecord(71,(Ent.Flags.GetHashCode()+1).ToString());
			// Group 72 holds the vertex count and group 73 holds the style element count. The
			// start point in group 10 is the first sample point.
			gPoints points = Ent.GetSamplePoints(0, 0.0);
			AddRecord(72,points.Count.ToString());
			AddRecord(73,style.Elements.Count.ToString());
			AddRecord(10,points[0].x);
			AddRecord(20,points[0].y);
			AddRecord(30,points[0].z);
			Vector ex=Ent.ExtrusionVector;
			AddRecord(210,ex.x);
			AddRecord(220,ex.y);
			AddRecord(230,ex.z);
			int i=0;
			foreach(gPoint p in points)
			{
				AddRecord(11,p.x);
				AddRecord(21,p.y);
				AddRecord(31,p.z);
				Vector dir;
				// The segment direction (group 12) points to the next vertex. At the last vertex
				// it reuses the direction of the previous segment: for points (0,0) and (10,0),
				// Vector((10,0),(0,0)) is (-10,0), and times -1 gives (10,0), which normalizes to
				// (1,0).
				if(points.Count>(i+1))
				{
					gPoint p2=points[i+1];
					dir=new Vector(p,p2);
				}
				else
				{
					gPoint p2=points[i-1];
					dir=new Vector(p,p2)*-1;
				}
				dir.Normalize();
				AddRecord(12,dir.x);
				AddRecord(22,dir.y);
				AddRecord(32,dir.z);
				Vector dir2=new Vector();
				gPoints segPoints=new gPoints();
				// Group 13 comes from the segment points at vertex i. The first of them that does
				// not coincide with p sets the direction. Later code indexes segPoints by element
				// number, so it must have at least as many points as the style has elements, and
				// at least two.
				segPoints=Ent.GetSegmentPoints(i);
				if(Globals.AreEqualPoint(p,segPoints[0]))
				{
					dir2=new Vector(p,segPoints[1]);
				}
				else
				{
					dir2=new Vector(p,segPoints[0]);
				}
				dir2.Normalize();
				AddRecord(13,dir2.x);
				AddRecord(23,dir2.y);
				AddRecord(33,dir2.z);
				int j=0;
				foreach(vdMultilineStyleElement el in style.Elements)
				{
					// For each style element, group 74 is the parameter count. The first group 41
					// value is the distance from p to that element's segment point, and any joint
					// lengths from GetJoints follow. Without joints it writes two parameters, the
					// distance and 0.
					DoubleArray segs=Ent.GetJoints(el.Offset,p,segPoints[j]);
					if(segs != null)
					{
						AddRecord(74,(double)(segs.Count+1));
						// The distance is negated only when the vector from p to the segment point
						// plus the unit vector dir2 has near-zero length.
						if(Globals.AreEqualLength((new Vector(p,segPoints[j])+dir2).Length, 0))
						{
							AddRecord(41,-1*p.Distance2D(segPoints[j]));
						}
						else
						{
							AddRecord(41,p.Distance2D(segPoints[j]));
						}
						foreach(double len in segs)
						{
							AddRecord(41, len);
						}
					}
					else
					{
						AddRecord(74,2.0);
						if(Globals.AreEqualLength((new Vector(p,segPoints[j])+dir2).Length, 0))
						{
							AddRecord(41,-1*p.Distance2D(segPoints[j]));
						}
						else
						{
							AddRecord(41,p.Distance2D(segPoints[j]));
						}
						AddRecord(41,0.0);
					}
					// Each element gets a zero in group 75, written as a double.
					AddRecord(75,0.0);
					j++;
				}
				i++;
			}
			Addxproperties(entity);
			AddURLTool(entity);
		}

		/// <summary>
		/// Chooses the output form: knots or weights, or a fitting spline flag, go to AddSPline,
		/// and control-point or quadratic flags go to AddSPlinePolyline. Anything else is checked
		/// for planarity before it is written as LWPOLYLINE.
		/// </summary>
		private void AddPolyline(vdFigure entity, string owner, bool add67)
		{
			vdPolyline Ent = entity as vdPolyline;
			if (Ent.Weights.Count != 0 || Ent.Knots.Count != 0)
			{
				AddSPline(entity, owner, add67);
				return;
			}

			if (Ent.SPlineFlag == VdConstSplineFlag.SFlagFITTING)
			{
				AddSPline(entity, owner, add67);
				return;

			}
			if (Ent.SPlineFlag == VdConstSplineFlag.SFlagCONTROLPOINTS || Ent.SPlineFlag == VdConstSplineFlag.SFlagQUADRATIC)
			{
				AddSPlinePolyline(entity, owner, add67);
				return;
			}

			// The matrix maps world coordinates into the entity coordinate system of the extrusion
			// vector, so a planar polyline has the same z for every vertex there.
			Matrix m = new Matrix();
			Vertexes vl = Ent.VertexList;
			Vector ex = Ent.ExtrusionVector;
			m.ApplyWCS2ECS(ex);
			Vertex v1 = null;
			if (vl.Count > 0)
			{
				v1 = new Vertex(vl[0]);
				v1 = m.Transform(v1);
			}
			else
			{
				v1 = new Vertex();
			}
			double Z = v1.z;
			double z1 = 0;
			int counter = 0;
			// The first vertex sets the reference elevation Z. From the second vertex on, a z
			// differing beyond the tolerance equality, for example 0, 0, 5, switches to
			// Add3DPolyline, as does the ExportOnlyPOLYLINE setting. A polyline with one vertex or
			// none stays LWPOLYLINE even with that setting on.
			foreach (Vertex V1 in vl)
			{
				v1 = new Vertex(V1);
				v1 = m.Transform(v1);
				z1 = v1.z;
				if (counter > 0)
				{
					if (!Globals.AreEqual(Z, z1, equality) || vdxFiles.OpenSave.ExportOnlyPOLYLINE)
					{
						Add3DPolyline(entity, owner, add67);
						return;
					}
				}
				++counter;
			}
			
			AddRecord(0, "LWPOLYLINE");
			addcommonproperties(Ent, owner, "AcDbPolyline", add67, "");
			if (!Ent.Thickness.Equals(0.0))
			{
				AddRecord(39, Ent.Thickness);
			}
			// Group 90 is the vertex count and group 70 value 1 marks a closed polyline. The
			// constant width in group 43 is written only when there are no per-vertex widths.
			int cc = vl.Count;
			AddRecord(90, cc.ToString());
			if (Ent.Flag == VdConstPlineFlag.PlFlagCLOSE)
			{
				AddRecord(70, "1");
			}
			bool hasWidth = Ent.HasWidths();
			if (!hasWidth)
			{
				AddRecord(43, Ent.PenWidth);
			}
			v1 = null;
			if (vl.Count > 0)
			{
				v1 = new Vertex(vl[0]);
				v1 = m.Transform(v1);
			}
			else
			{
				v1 = new Vertex();
			}
			double elev = v1.z;
			double bulge = 0;
			// Every vertex has the same z here, so the first one's ECS z is written once as the
			// elevation in group 38. Only x and y are written per vertex.
			AddRecord(38, elev);
			int counterW = 0;
			foreach (Vertex V1 in vl)
			{
				v1 = new Vertex(V1);            
				v1 = m.Transform(v1);
                // The bulge is read from the untransformed vertex. It is written only when it
                // differs from 0 by more than the tolerance.
                bulge = V1.Bulge;
				AddRecord(10, v1.x);
				AddRecord(20, v1.y);
				double w1 = 0;
				if (hasWidth)
				{
					// Widths holds two entries per vertex, start then end, read in pairs. Vertex 0
					// uses Widths[0] and [1], and vertex 1 uses [2] and [3], so the list needs
					// twice as many entries as there are vertices. Negative widths are written as
					// 0.
					w1=Ent.Widths[counterW];
					if (w1 < 0)
					{
						w1 = 0;
					}
					AddRecord(40, w1);
					++counterW;
					w1=Ent.Widths[counterW];
					if (w1 < 0)
					{
						w1 = 0;
					}
					AddRecord(41, w1);
					++counterW;
				}
				if (!Globals.AreEqual(bulge, 0, equality))
				{
					AddRecord(42, bulge);
				}

			}
			// The extrusion vector is written only when it differs from the default (0,0,1).
			if (!ex.x.Equals(0.0) || !ex.y.Equals(0.0) || !ex.z.Equals(1.0))
			{
				AddRecord(210, ex.x);
				AddRecord(220, ex.y);
				AddRecord(230, ex.z);
			}
			Addxproperties(entity);
			AddURLTool(entity);
			if (Ent.HatchProperties != null)
			{
				if (Ent.HatchProperties.FillMode != VdConstFill.VdFillModeNone ||
                    Ent.Label != "" || !entity.PenWidth.Equals(0.0))
				{
					AddVDEXTRAPARAM(entity, owner, add67);
				}
			}
		}
		/// <summary>
		/// Writes an ATTDEF record set. Positions are taken in the entity coordinate system, and
		/// the justification enums are mapped to DXF codes 72 and 74.
		/// </summary>
		private void AddAttrib(vdFigure entity, string owner, bool add67)
		{
			vdAttribDef Ent = entity as vdAttribDef;
			if (Ent == null)
			{
				return;
			}
			AddRecord(0,"ATTDEF");
			addcommonproperties(Ent, owner, "AcDbText",add67,"");
			if (!Ent.Thickness.Equals(0.0))
			{
				AddRecord(39,Ent.Thickness);
			}
			Vector ex = Ent.ExtrusionVector;
			gPoint ip = Ent.InsertionPoint;
			gPoint al = Ent.AlignmentPoint;

			int HJ = 0;
			int VJ = 0;
			Matrix irm = new Matrix();
			irm.ApplyWCS2ECS(ex);
			ip = irm.Transform(ip);
			al = irm.Transform(al);

			bool isAligned;

			// Because && binds tighter than ||, isAligned is false for baseline-left, aligned or
			// fit text and true for everything else. When true, the alignment point goes into
			// group 10 and the insertion point into group 11. Otherwise the two are swapped.
			if (Ent.VerJustify == VdConstVerJust.VdTextVerBaseLine &&
				Ent.HorJustify == VdConstHorJust.VdTextHorLeft ||
				Ent.HorJustify == VdConstHorJust.VdTextHorAligned ||
				Ent.HorJustify == VdConstHorJust.VdTextHorFit)
			{
				isAligned = false;
			}
			else
			{
				isAligned = true;
			}
			// The horizontal mapping is left 0, center 1, right 2, aligned 3, middle 4 and fit 5.
			// Center combined with vertical center becomes middle (4).
			switch (Ent.HorJustify)
			{
				case VdConstHorJust.VdTextHorAligned:
					HJ = 3;
					break;
				case VdConstHorJust.VdTextHorCenter:
					HJ = 1;
					if (Ent.VerJustify == VdConstVerJust.VdTextVerCen)
					{
						HJ = 4;
					}
					break;
				case VdConstHorJust.VdTextHorFit:
					HJ = 5;
					break;
				case VdConstHorJust.VdTextHorLeft:
					HJ = 0;
					break;
				case VdConstHorJust.VdTextHorRight:
					HJ = 2;
					break;
			}
			switch (Ent.VerJustify)
			{
				case VdConstVerJust.VdTextVerBaseLine:
					VJ = 0;
					if (HJ == 4)
					{
						VJ = 2;
					}
					break;
				case VdConstVerJust.VdTextVerBottom:
					VJ = 1;
					break;
				case VdConstVerJust.VdTextVerCen:
					VJ = 2;
					break;
				case VdConstVerJust.VdTextVerTop:
					VJ = 3;
					break;
			}
			if (isAligned)
			{
				AddRecord(10, al.x);
				AddRecord(20, al.y);
				AddRecord(30, al.z);
			}
			else
			{
				AddRecord(10, ip.x);
				AddRecord(20, ip.y);
				AddRecord(30, ip.z);
			}

			AddRecord(40, Ent.Height);
            AddRecord(1, StringToDXF(Ent.ValueString));
			// The rotation is stored in radians and written in degrees, so π/2 becomes 90. It is
			// omitted when it is 0 within the tolerance.
			double ang = Ent.Rotation * 180.0 / System.Math.PI;
			if (!Globals.AreEqual(ang, 0, equality))
			{
				AddRecord(50, ang);
			}
			if (!Globals.AreEqual(Ent.WidthFactor, 1, equality))
			{
				AddRecord(41, Ent.WidthFactor);
			}
			if (Ent.Flag != VdConstTextstyleFlag.vdTextStyleFlagNormal)
			{
				AddRecord(71, Ent.Flag.GetHashCode().ToString());
			}
			if (HJ != 0)
			{
				AddRecord(72, HJ.ToString());
			}
			if (!Ent.Style.Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture).Equals("STANDARD"))
			{
                AddRecord(7, Ent.Style.Name);
			}
			if (isAligned)
			{
				AddRecord(11, ip.x);
				AddRecord(21, ip.y);
				AddRecord(31, ip.z);
			}
			else
			{
				AddRecord(11, al.x);
				AddRecord(21, al.y);
				AddRecord(31, al.z);
			}
			if (!ex.x.Equals(0.0) || !ex.y.Equals(0.0) || !ex.z.Equals(1.0))
			{
				AddRecord(210, ex.x);
				AddRecord(220, ex.y);
				AddRecord(230, ex.z);
			}
			AddRecord(100, "AcDbAttributeDefinition");
			// Versions after 2004 get extra group 280 records.
			if (version > 2004)
			{
				AddRecord(280, 0.0);
			}
            string vStr = Ent.PromptString;
            string vTag = Ent.TagString;
            // Line breaks are removed outright from the prompt and tag, not replaced by spaces, so
            // "A\nB" is written as "AB".
            vStr = vStr.Replace("\r\n", "");
            vStr = vStr.Replace("\n", "");
            vTag = vTag.Replace("\r\n", "");
            vTag = vTag.Replace("\n", "");
			AddRecord(3, StringToDXF(vStr));
			AddRecord(2, StringToDXF(vTag));
            // Invisible adds 1 and constant adds 2, so an invisible constant definition writes
            // flag 3.
            int flg = 0;
            if (Ent.InVisibleMode)
                flg = flg + 1;
            if (Ent.IsConstant)
                flg = flg + 2;
            
			AddRecord(70,flg.ToString());
			// Attribute definitions carry their vertical justification in group 74, not in the
			// group 73 that TEXT uses.
			AddRecord(74, VJ.ToString());
            if (version > 2004)
            {
                if (Ent.IsLockedPosition)
                {
                    AddRecord(280, "1");
                }
                else
                {
                    AddRecord(280, "0");
                }
            }
			Addxproperties(entity);
			AddURLTool(entity);
            if (Ent.Label != "" || !entity.PenWidth.Equals(0.0))
			{
				AddVDEXTRAPARAM(entity, owner, add67);
			}
			
		}
		/// <summary>
		/// Writes an ATTRIB with the same coordinate, justification, rotation and flag handling as
		/// AddAttrib. It ends with the AcDbAttribute subclass and has no prompt string.
		/// </summary>
		private void AddAtribute(vdFigure entity, string owner, bool add67)
		{
			vdAttrib Ent = entity as vdAttrib;
			AddRecord(0,"ATTRIB");
			addcommonproperties(Ent, owner, "AcDbText",add67,"");
			if (!Ent.Thickness.Equals(0.0))
			{
				AddRecord(39,Ent.Thickness);
			}
			Vector ex=Ent.ExtrusionVector;
			gPoint ip=Ent.InsertionPoint;
			gPoint al=Ent.AlignmentPoint;

			int HJ = 0;
			int VJ = 0;
			Matrix irm=new Matrix();
			irm.ApplyWCS2ECS(ex);
			ip=irm.Transform(ip);
			al=irm.Transform(al);

			bool isAligned;

			if( Ent.VerJustify == VdConstVerJust.VdTextVerBaseLine &&
				Ent.HorJustify == VdConstHorJust.VdTextHorLeft ||
				Ent.HorJustify == VdConstHorJust.VdTextHorAligned ||
				Ent.HorJustify == VdConstHorJust.VdTextHorFit)
			{
				isAligned = false;
			}
			else
			{
				isAligned = true;
			}
			switch (Ent.HorJustify)
			{
				case VdConstHorJust.VdTextHorAligned:
					HJ = 3;
					break;
				case VdConstHorJust.VdTextHorCenter:
					HJ = 1;
					if(Ent.VerJustify == VdConstVerJust.VdTextVerCen)
					{
						HJ=4;
					}
					break;
				case VdConstHorJust.VdTextHorFit:
					HJ = 5;
					break;
				case VdConstHorJust.VdTextHorLeft:
					HJ = 0;
					break;
				case VdConstHorJust.VdTextHorRight:
					HJ = 2;
					break;
			}
			switch (Ent.VerJustify)
			{
				case VdConstVerJust.VdTextVerBaseLine:
					VJ = 0;
					if(HJ==4)
					{
						VJ = 2;
					}
					break;
				case VdConstVerJust.VdTextVerBottom:
					VJ = 1;
					break;
				case VdConstVerJust.VdTextVerCen:
					VJ = 2;
					break;
				case VdConstVerJust.VdTextVerTop:
					VJ = 3;
					break;
			}
			if (isAligned)
			{
				AddRecord(10, al.x);
				AddRecord(20, al.y);
				AddRecord(30, al.z);
			}
			else
			{
				AddRecord(10, ip.x);
				AddRecord(20, ip.y);
				AddRecord(30, ip.z);
			}
			AddRecord(40, Ent.Height);
            // Line breaks are turned into spaces in the written copy only; the entity's own
            // value is left as it is.
            string value = Ent.ValueString.Replace("\r\n", " ");
            value = value.Replace("\n", " ");
			AddRecord(1, StringToDXF(value));
			double ang = Ent.Rotation * 180.0 / System.Math.PI;
			if (!Globals.AreEqual(ang, 0, equality))
			{
				AddRecord(50, ang);
			}
			if (!Globals.AreEqual(Ent.WidthFactor, 1, equality))
			{
				AddRecord(41, Ent.WidthFactor);
			}
			if (Ent.Flag != VdConstTextstyleFlag.vdTextStyleFlagNormal)
			{
				AddRecord(71, Ent.Flag.GetHashCode().ToString());
            }
			if (HJ != 0)
			{
				AddRecord(72, HJ.ToString());
			}
			if (!Ent.Style.Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture).Equals("STANDARD"))
			{
				AddRecord(7, Ent.Style.Name);
			}
			if (isAligned)
			{
				AddRecord(11, ip.x);
				AddRecord(21, ip.y);
				AddRecord(31, ip.z);
			}
			else
			{
				AddRecord(11, al.x);
				AddRecord(21, al.y);
				AddRecord(31, al.z);
			}
			if (!ex.x.Equals(0.0) || !ex.y.Equals(0.0) || !ex.z.Equals(1.0))
			{
				AddRecord(210, ex.x);
				AddRecord(220, ex.y);
				AddRecord(230, ex.z);
			}
			AddRecord(100, "AcDbAttribute");
			if (version > 2004)
			{
				AddRecord(280, 0.0);
			}
            string vTag = Ent.TagString;
            // The tag gets spaces for line breaks here, unlike AddAttrib, which removes them.
            vTag = vTag.Replace("\r\n", " ");
            vTag = vTag.Replace("\n", " ");
			AddRecord(2, StringToDXF(vTag));
			int flg = 0;
			if (Ent.InVisibleMode)
				flg = flg + 1;
			if (Ent.IsConstant)
				flg = flg + 2;

			AddRecord(70,flg.ToString());
			AddRecord(74, VJ.ToString());
			
            if (version > 2004)
            {
                if (Ent.IsLockedPosition)
                {
                    AddRecord(280, "1");
                }
                else
                {
                    AddRecord(280, "0");
                }
            }
			Addxproperties(entity);
			AddURLTool(entity);
			if (Ent.Label != "" || !entity.PenWidth.Equals(0.0))
			{
				AddVDEXTRAPARAM(entity, owner, add67);
			}
			
		}
		/// <summary>
		/// The background polyline and then the border polyline go out through AddPolyline before
		/// the TEXT record, when the text has them.
		/// </summary>
		private void AddText(vdFigure entity, string owner, bool add67)
		{
			vdText Ent = entity as vdText;
			vdPolyline backgroundPoly = Ent.GetBackgroundPolyline();
			if (backgroundPoly != null)
			{
				AddPolyline(backgroundPoly, owner, add67);
			}

			vdPolyline borderPoly = Ent.GetBackgroundBorderPolyline();
			if (borderPoly != null)
			{
				AddPolyline(borderPoly, owner, add67);
			}

			AddRecord(0,"TEXT");
			addcommonproperties(Ent, owner, "AcDbText",add67,"");
			if (!Ent.Thickness.Equals(0.0))
			{
				AddRecord(39,Ent.Thickness);
			}
			Vector ex=Ent.ExtrusionVector;
			gPoint ip= Ent.InsertionPoint;
			gPoint al=Ent.AlignmentPoint;
			int HJ = 0;
			int VJ = 0;
			switch (Ent.HorJustify)
			{
				case VdConstHorJust.VdTextHorAligned:
					HJ = 3;
					break;
				case VdConstHorJust.VdTextHorCenter:
					HJ = 1;
					if(Ent.VerJustify == VdConstVerJust.VdTextVerCen)
					{
						HJ=4;
					}
					break;
				case VdConstHorJust.VdTextHorFit:
					HJ = 5;
					break;
				case VdConstHorJust.VdTextHorLeft:
					HJ = 0;
					break;
				case VdConstHorJust.VdTextHorRight:
					HJ = 2;
					break;
			}
			switch (Ent.VerJustify)
			{
				case VdConstVerJust.VdTextVerBaseLine:
					VJ = 0;
					if(HJ == 4)
					{
						VJ = 2;
					}
					break;
				case VdConstVerJust.VdTextVerBottom:
					VJ = 1;
					break;
				case VdConstVerJust.VdTextVerCen:
					VJ = 2;
					break;
				case VdConstVerJust.VdTextVerTop:
					VJ = 3;
					break;
			}
			// The justification codes are computed from the entity's own enums, and then both
			// points are mapped into the entity coordinate system.
			Matrix m=new Matrix();
			m.ApplyWCS2ECS(ex);
			ip=m.Transform(ip);
			al=m.Transform(al);
			// Baseline-left text writes only the insertion point. Aligned and fit text write the
			// insertion point in group 10 and the alignment point in group 11. Every other
			// justification writes the insertion point to both groups.
			if (Ent.VerJustify == VdConstVerJust.VdTextVerBaseLine && Ent.HorJustify == VdConstHorJust.VdTextHorLeft)
			{
				AddRecord(10, ip.x);
				AddRecord(20, ip.y);
				AddRecord(30, ip.z);
			}
			else if (Ent.HorJustify == VdConstHorJust.VdTextHorAligned || Ent.HorJustify == VdConstHorJust.VdTextHorFit)
			{
				AddRecord(10, ip.x);
				AddRecord(20, ip.y);
				AddRecord(30, ip.z);
				AddRecord(11, al.x);
				AddRecord(21, al.y);
				AddRecord(31, al.z);
			}
			else
			{
				AddRecord(10, ip.x);
				AddRecord(20, ip.y);
				AddRecord(30, ip.z);
				AddRecord(11, ip.x);
				AddRecord(21, ip.y);
				AddRecord(31, ip.z);
			}
			AddRecord(40,Ent.Height);
			string tStr = Ent.TextString;
            // The underline prefix %%u is added only when the text style exists in
            // MainDoc.TextStyles, the text is underlined and the string does not already start
            // with %%u. Line breaks then become spaces.
            if (MainDoc.TextStyles.FindName(Ent.Style.Name) != null)
            {
                if(Ent.IsUnderline() && !Ent.TextString.StartsWith("%%u"))
                {
                    tStr = "%%u" + Ent.TextString;
                }
            }
            tStr = tStr.Replace("\r\n", " ");
            tStr = tStr.Replace("\n", " ");
            AddRecord(1, StringToDXF(tStr));
			double ang=Ent.Rotation * 180.0 / System.Math.PI;
			if (!Globals.AreEqual(ang, 0, equality))
			{
				AddRecord(50, ang);
			}
			if (!Globals.AreEqual(Ent.WidthFactor, 1, equality))
			{
				AddRecord(41,Ent.WidthFactor);
			}
			
			if (Ent.Flag != VdConstTextstyleFlag.vdTextStyleFlagNormal)
			{
				AddRecord(71, Ent.Flag.GetHashCode().ToString());
			}
			if (HJ != 0)
			{
				AddRecord(72, HJ.ToString());
			}
			// The style name is written only when it is not STANDARD in any letter case. Here it
			// also passes through ValidateTableName, which the attribute writers do not call.
			if (!Ent.Style.Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture).Equals("STANDARD"))
			{
				AddRecord(7, StringToDXF(ValidateTableName(Ent.Style.Name)));
			}
			if (!ex.x.Equals(0.0) || !ex.y.Equals(0.0) || !ex.z.Equals(1.0))
			{
				AddRecord(210, ex.x);
				AddRecord(220, ex.y);
				AddRecord(230, ex.z);
			}
			AddRecord(100, "AcDbText");
			// Groups 72 and 73 are written only when nonzero, so baseline-left text writes
			// neither.
			if (VJ != 0)
			{
				AddRecord(73, VJ.ToString());
			}
			Addxproperties(entity);
			AddURLTool(entity);
			// The extra-parameter block is written only when the text has a label or a nonzero pen
			// width.
			if (Ent.Label != "" || !entity.PenWidth.Equals(0.0))
			{
				AddVDEXTRAPARAM(entity, owner, add67);
			}
			
		}
	}
}
