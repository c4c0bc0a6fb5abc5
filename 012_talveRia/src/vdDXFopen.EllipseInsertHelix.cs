/*
 * Reads DXF entity records for ellipses, attributes, inserts and helixes, turns each into a figure
 * bound to MainDoc, and builds a solid-filled polygon for a wide polyline segment. Each Add method
 * creates its figure, applies defaults, then repeatedly calls ReadCurrentRecord and switches on
 * the group code until a record with code 0 starts the next entity. Codes claimed by
 * IsCommonProperty skip the switch. After the loop, points are moved between the entity's
 * extrusion-based coordinate system and world coordinates. The figure goes to the layout found
 * under the code 330 string, or to the supplied collection. AddInsert calls Addattribute for each
 * ATTRIB record that follows an insert whose code 66 is 1, stopping at SEQEND.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
using Activator = MiviTro.Serialize.Activator;

namespace talveRia
{
	public partial class vdDXFopen
	{
		/// <summary>
		/// Reads one ellipse entity from the current record onward, adds the resulting vdEllipse,
		/// and calls AddHatch with it when a reactor handle was read.
		/// </summary>
		private void AddEllipse(vdEntities addto)
		{
			vdEllipse obj = new vdEllipse();
			obj.SetUnRegisterDocument(MainDoc);
			obj.setDocumentDefaults(); 
			InitFigureValues( obj, addto );
             
			// axis collects codes 11/21/31 as a vector from the center, ratio is code 40, and
			// start/end are the parameters from codes 41/42; they are turned into lengths and
			// angles after the loop.
			gPoint axis = new gPoint();
			double start = 0, end = 0, ratio = 0; 
			double axislen = 0;
			String layoutname="";
			String reactorhandle="";

			// DxfRec aliases CurrentRecord, and the loop condition rereads it after each
			// ReadCurrentRecord, so the loop depends on that call refreshing this same record.
			DxfRecord DxfRec = CurrentRecord;
			do
			{
				// The record is advanced before it is examined, so the code 0 record that opened
				// the entity is not processed again.
				ReadCurrentRecord();
				if (!IsCommonProperty(obj , DxfRec, false)) 
				{
					switch (DxfRec.CodeStr)
					{
						case 10:
							obj.Center.x = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 20:
							obj.Center.y = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 30:
							obj.Center.z = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 11:
							axis.x = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break; 
						case 21:
							axis.y = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 31:
							axis.z = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 40:
							ratio = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 41:
							start = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 42:
							end = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 210:
							obj.ExtrusionVector.x = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 220:
							obj.ExtrusionVector.y = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 230:
							obj.ExtrusionVector.z = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 39:
							obj.Thickness = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 330:
							layoutname=DxfRec.ValueStr;
							break;
						// HasXprops consumes extended data; the inner loop repeats while the
						// current record is still 1001, so consecutive application groups are each
						// handed over.
						case 1001:
							do 
							{
								HasXprops(obj , new double[4] , DxfRec , new gPoint());
							} while (DxfRec.CodeStr == 1001);
							break;
						// A code 67 value of "1" only takes effect when no owner string is set
						// yet; it then uses the first layout's name. A later code 330 still
						// overwrites it.
						case 67:
							if ((DxfRec.ValueStr.Trim() == "1") && (layoutname == ""))
							{
								layoutname = MainDoc.LayOuts[0].Name;
							}
							break;
						// Only the record directly after "{ACAD_REACTORS" is checked. If its code
						// is 330, its value is kept, and any non-empty handle later triggers
						// AddHatch.
						case 102:
							if (DxfRec.ValueStr == "{ACAD_REACTORS")
							{
								ReadCurrentRecord();
								if (DxfRec.CodeStr == 330)
								{
									reactorhandle = DxfRec.ValueStr;
								}
							}
							break;

					}
				}
			} while (DxfRec.CodeStr != 0 );

			// The inverted ECS-to-WCS matrix maps the axis vector into the ellipse's own plane, so
			// MajorAngle is measured in that plane rather than in world space.
			Matrix matrix = new Matrix();
			matrix.ApplyECS2WCS(obj.ExtrusionVector);
			matrix.Invert();
			axis = matrix.Transform(axis);

			// MajorLength is the length of the axis vector. For example, an axis of (3,4,0) gives
			// 5, and a ratio of 0.5 then gives a MinorLength of 2.5 on the next assignment.
			axislen = axis.Distance3D(new gPoint(0,0,0));
 
			obj.MinorLength = 0;
			obj.MajorLength =axislen;
			obj.MajorAngle =Globals.GetAngle(new gPoint(0,0,0),axis);

			obj.MinorLength = ratio * obj.MajorLength;

			// Parameters are not angles. Each is turned into a point on the ellipse (cos·major,
			// sin·minor), and the direction to that point becomes the angle. With major 5, minor
			// 2.5 and start π/4, the point is about (3.536, 1.768), whose direction is about 0.464
			// rad, not π/4.
			gPoint pt = new gPoint(0,0,0);
			gPoint pt1 = new gPoint(0,0,0);

			pt.x = Math.Cos(start) * obj.MajorLength;
			pt.y = Math.Sin(start) * obj.MinorLength;

			pt1.x = Math.Cos(end) * obj.MajorLength;
			pt1.y = Math.Sin(end) * obj.MinorLength;

            obj.StartAngle = Globals.FixAngle(Globals.GetAngle(new gPoint(0,0,0),pt));
			obj.EndAngle = Globals.FixAngle(Globals.GetAngle(new gPoint(0,0,0),pt1));

			// The owner string from code 330 or 67 is looked up as a layout name. If nothing
			// matches, including an empty string that finds no layout, the ellipse goes to addto.
			vdLayout lay= MainDoc.LayOuts.FindName(layoutname);
			if (lay!=null)
				lay.Entities.AddItem( obj );
			else
				addto.AddItem( obj );

			if (reactorhandle!="")
			{
				AddHatch(addto , obj);
			}
		}

		/// <summary>
		/// Reads an ATTRIB or ATTDEF entity. An isdef of -1 builds a vdAttribDef and adds it to
		/// addtoblk; any other value builds a vdAttrib and adds it to addto. addtoblk is also
		/// passed to InitFigureValues, and AddInsert passes null for it.
		/// </summary>
		private void Addattribute(MiviTro.Professional.vdCollections.vdAttribs addto,vdEntities addtoblk,int isdef)
		{
			MiviTro.Professional.vdFigures.vdText attb;
			if (isdef == -1) 
				attb = new vdAttribDef();
			else
				attb = new vdAttrib();

            attb.SetUnRegisterDocument(MainDoc );
			attb.setDocumentDefaults(); 
			InitFigureValues( attb , addtoblk);
             
			// These defaults stay in effect when the justification, width factor or rotation codes
			// are absent.
			attb.VerJustify = VdConstVerJust.VdTextVBaseLine;
			attb.HorJustify = VdConstHorJust.VdTextHLeft;
			attb.WidthFactor = 1.0;
			attb.Rotation = 0;
			 
			// horjust keeps the code 72 value so that a later code 74 with value 0 can tell the
			// center/middle case (4) apart.
			int horjust =0;
			gPoint pt = new gPoint();
			gPoint firstpt = new gPoint();
			// Despite its name, layoutname receives code 2 and becomes TagString, while attname
			// receives code 1 and becomes ValueString.
			string layoutname="";
			string attname = "";
			String style = "Standard";
			bool visible = false;
			// isembedded is set once code 101 names an embedded object, which changes how codes
			// 71, 72 and 280 are handled. lockread marks that a lock value was accepted. tagread
			// marks that code 2 has been seen.
			bool isconstant= false ,isembedded=false , islocked=false, lockread=false, tagread=false;
			String className="";
			 
			DxfRecord DxfRec = CurrentRecord;
			do
			{
				ReadCurrentRecord(true);
				if (!IsCommonProperty(attb , DxfRec, false)) 
				{
					switch (DxfRec.CodeStr)
					{
						// className keeps the last subclass marker read, which decides whether a
						// later code 280 sets the lock.
						case 100:
							className = DxfRec.ValueStr;
							break;
						case 39:
							attb.Thickness = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 11:
							pt.x = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break; 
						case 21:
							pt.y = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 31:
							pt.z = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 10:
							firstpt.x = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break; 
						case 20:
							firstpt.y = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 30:
							firstpt.z = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 40:
							attb.Height = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 1:
							attname = ConvertString(DxfRec.ValueStr);
							break;
						case 2:
							layoutname = ConvertString(DxfRec.ValueStr);
							tagread = true;
							break; 
						case 3:
							attb.TextString = ConvertString(DxfRec.ValueStr);
							break;
						case 41:
							attb.WidthFactor = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat() );
							break;
						case 50:
							// Code 50 is in degrees; the factor is π/180, so 90 becomes about
							// 1.5708 radians.
							attb.Rotation = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat()) * 0.017453292519943334;
							break;
						case 7:
							style = ConvertString(DxfRec.ValueStr);
							break;
						// Before an embedded object and before any lock is read, code 71 is cast
						// to the text flag. Otherwise values 1 to 9 map onto a 3×3 grid of
						// top/middle/bottom by left/center/right; for example, 5 gives
						// center/middle. Other values leave justification unchanged.
						case 71:
							if (!isembedded && !lockread)
							{
								attb.Flag = (VdConstTextstyleFlag)int.Parse(DxfRec.ValueStr, NumberStyles.Any);
								break;
							}
							switch (int.Parse(DxfRec.ValueStr, NumberStyles.Any))
							{
								case 1:attb.HorJustify = VdConstHorJust.VdTextHLeft;
									attb.VerJustify = VdConstVerJust.VdTextVTop;
									break;
								case 2:attb.HorJustify = VdConstHorJust.VdTextHCenter;
									attb.VerJustify = VdConstVerJust.VdTextVTop;
									break;
								case 3:attb.HorJustify = VdConstHorJust.VdTextHRight;
									attb.VerJustify = VdConstVerJust.VdTextVTop;
									break;
								case 4:attb.HorJustify = VdConstHorJust.VdTextHLeft;
									attb.VerJustify = VdConstVerJust.VdTextVMid;
									break;
								case 5:attb.HorJustify = VdConstHorJust.VdTextHCenter;
									attb.VerJustify = VdConstVerJust.VdTextVMid;
									break;
								case 6:attb.HorJustify = VdConstHorJust.VdTextHRight;
									attb.VerJustify = VdConstVerJust.VdTextVMid;
									break;
								case 7:attb.HorJustify = VdConstHorJust.VdTextHLeft;
									attb.VerJustify = VdConstVerJust.VdTextVBottom;
									break;
								case 8:attb.HorJustify = VdConstHorJust.VdTextHCenter;
									attb.VerJustify = VdConstVerJust.VdTextVBottom;
									break;
								case 9:attb.HorJustify = VdConstHorJust.VdTextHRight;
									attb.VerJustify = VdConstVerJust.VdTextVBottom;
									break;
							}
							break;
						case 70:
							// Bit 1 feeds visible, which becomes InVisibleMode, and bit 2 feeds
							// isconstant. For example, 3 sets both.
							int fl = int.Parse( DxfRec.ValueStr, NumberStyles.Any );
							isconstant = (fl & 2 ) == 2;
							visible = (fl & 1) == 1;
							break;
						case 72:
							// Outside an embedded object, code 72 maps 0 to left, 1 to center, 2
							// to right, 3 to aligned, 4 to center plus middle, and 5 to fit.
							// Inside one, the value is only parsed, so a malformed number still
							// throws.
							if (!isembedded)
							{
								horjust = int.Parse(DxfRec.ValueStr,NumberStyles.Any);
								switch (int.Parse(DxfRec.ValueStr,NumberStyles.Any))
								{
									case 1:attb.HorJustify  = VdConstHorJust.VdTextHCenter;
										break;
									case 0:attb.HorJustify  = VdConstHorJust.VdTextHLeft;
										break;
									case 2:attb.HorJustify  = VdConstHorJust.VdTextHRight;
										break;
									case 5:attb.HorJustify  = VdConstHorJust.VdTextHFit;
										break;
									case 4:attb.HorJustify = VdConstHorJust.VdTextHCenter;
										attb.VerJustify = VdConstVerJust.VdTextVMid;
										break;
									case 3:attb.HorJustify  = VdConstHorJust.VdTextHAligned;
										break;
								}
							}
							else
								int.Parse(DxfRec.ValueStr, NumberStyles.Any);
							break;
						case 74:
                            // Code 74 resets to baseline first. Value 0 becomes middle only when
                            // code 72 was 4, so this check relies on code 72 having been read
                            // earlier; values outside 0 to 3 leave baseline.
                            attb.VerJustify  = VdConstVerJust.VdTextVBaseLine;
							switch ( int.Parse(DxfRec.ValueStr,NumberStyles.Any))
							{
								case 0:attb.VerJustify  = VdConstVerJust.VdTextVBaseLine;
									if (horjust == 4) attb.VerJustify  = VdConstVerJust.VdTextVMid;
									break;
								case 1:attb.VerJustify  = VdConstVerJust.VdTextVBottom;
									break;
								case 2:attb.VerJustify  = VdConstVerJust.VdTextVMid;
									break;
								case 3:attb.VerJustify  = VdConstVerJust.VdTextVTop;
									break;
							}
							break;
						case 280:
							// Only the first code 280 after the tag and outside an embedded object
							// sets the lock. Later 280 records are ignored because lockread stays true.
							if (isembedded || lockread || !tagread)
								break;

							// Any other subclass leaves islocked false, but lockread is still set,
							// so later 280 records are ignored either way.
							if (className == "AcDbAttributeDefinition")
							{
								islocked = int.Parse(DxfRec.ValueStr,System.Globalization.NumberStyles.Any) == 1;		
							}
							if (className == "AcDbAttribute")
							{
								islocked = int.Parse(DxfRec.ValueStr,System.Globalization.NumberStyles.Any) == 1;
							}
							lockread = true;
							break;
						case 101:
							// From here on, codes 71, 72 and 280 take their embedded-object
							// branches.
							if (DxfRec.ValueStr.Contains("Embedded Object")) 
								isembedded = true;
							break;
						case 210:
							attb.ExtrusionVector.x = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 220:
							attb.ExtrusionVector.y = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 230:
							attb.ExtrusionVector.z = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 1001:
							do 
							{
								HasXprops(attb , new double[4] , DxfRec , new gPoint());
							} while (DxfRec.CodeStr == 1001);
							break;
					}
				}
			} while (DxfRec.CodeStr != 0 );

			// Both stored points are converted from the attribute's ECS to world coordinates
			// before their roles are assigned.
			Matrix matrix = new Matrix();
			matrix.ApplyECS2WCS(attb.ExtrusionVector);
			firstpt = matrix.Transform(firstpt);
			pt = matrix.Transform(pt);
			 
			// For baseline-left, aligned or fit text, the code 10 point is the insertion point.
			// For every other justification, such as center/middle, the code 11 point becomes the
			// insertion point and the code 10 point the alignment point.
			if(((attb.VerJustify == VdConstVerJust.VdTextVBaseLine) && (attb.HorJustify == VdConstHorJust.VdTextHLeft))||
				(attb.HorJustify == VdConstHorJust.VdTextHAligned) || 
				(attb.HorJustify == VdConstHorJust.VdTextHFit))
			{
				attb.InsertionPoint = firstpt;
				attb.AlignmentPoint = pt;
			}
			else
			{
				attb.InsertionPoint = pt;
				attb.AlignmentPoint = firstpt;
			}
			 
			// A vdAttrib gets its style through AddResolveProperty with the style name. A
			// vdAttribDef gets whatever FindName returns for that name at this moment.
			if (isdef != -1)
			{
				vdAttrib attr = attb as vdAttrib;
				MainDoc.TextStyles.AddResolveProperty(attr , "Style" , style);
				attr.ValueString = attname;
				attr.TagString = layoutname;
				attr.InVisibleMode = visible;
				attr.IsConstant = isconstant;
				attr.IsLockedPosition = islocked;
				addto.AddItem(attr);
			}
			else
			{
				vdAttribDef attr = attb as vdAttribDef;
				attr.Style = MainDoc.TextStyles.FindName(style);
				attr.ValueString = attname;
				attr.TagString = layoutname;
				attr.InVisibleMode = visible;
				attr.IsConstant = isconstant;
				attr.IsLockedPosition = islocked;
				addtoblk.AddItem(attr);           
			}
		}
		/// <summary>
		/// Reads an INSERT entity, resolves or creates its block, sets array rows and columns, and
		/// then reads trailing ATTRIB records when code 66 is 1.
		/// </summary>
		private void AddInsert(vdEntities addto)
		{
			int hcounts=0, vcounts=0;
			double vspacing = 0,hspacing = 0;
			int flag=0 ;
			string layoutname="";
			string blockname="";
			gPoint ptInsert=new gPoint();
			 
			vdInsert ins = new vdInsert();
			ins.SetUnRegisterDocument(MainDoc);
			ins.setDocumentDefaults(); 
			InitFigureValues(ins,addto);
             
			DxfRecord DxfRec = CurrentRecord;
			vdBlock blk;
			Matrix matrix;
			vdLayout lay; 
			do
			{
				ReadCurrentRecord();
				if (!IsCommonProperty(ins , DxfRec, false)) 
				{
					switch (DxfRec.CodeStr)
					{
						case 2:
							blockname = ConvertString(DxfRec.ValueStr);
							// Names starting with "*" are looked up in blockslist as "VD_ANONYM_"
							// plus the rest of the name. A found handle replaces the name.
							// Otherwise, for versions below 13 the stripped name is used, for
							// example "*U5" becomes "VD_ANONYM_U5", and for later versions the "*"
							// name is kept.
							if (blockname.StartsWith("*"))
							{
								string dxfhandle = blockslist.SearchList(checkBlocksorLayout.DXFBlock, "VD_ANONYM_" + blockname.Substring(1, blockname.Length - 1), "m_handle", "m_handle1");
								if (dxfhandle != null)
								{
									blockname = "VD_ANONYM_" + dxfhandle; 
								}
								else if (version < 13)
								{
									blockname = "VD_ANONYM_" + blockname.Substring(1, blockname.Length - 1);
								}
							}
							// Fallback chain: the computed name, then "VD_ANONYM_" plus the raw
							// value with its first character removed whether or not it was "*",
							// then Blocks.Add, and finally a block created by hand and added to
							// MainDoc.Blocks.
							blk = (vdBlock)MainDoc.Blocks.FindName(blockname);
							if (blk == null)
								blk = (vdBlock)MainDoc.Blocks.FindName("VD_ANONYM_" + DxfRec.ValueStr.Remove(0,1));

							if (blk == null)
								blk = (vdBlock)MainDoc.Blocks.Add(blockname);
							if (blk == null)
							{
								blk = new vdBlock();
								blk.SetUnRegisterDocument(MainDoc);
								blk.setDocumentDefaults(); 
								blk.Name = blockname;
								MainDoc.Blocks.AddItem(blk);
							}
							// if the blocks not finished track the relation
							if (!FinishedBlocks)
							{
								// While block definitions are still being read, the insert handle
								// and block name are queued in Resolvetypes so the link can be
								// completed later.
								Resolvetypes.AddItem(new DXFResolve(checkResolve.InvInsert , ins.Handle.ToStringValue() , blk.Name , -1));
							}
							ins.Block =(vdBlock) blk;
							break;
						case 10:
							ptInsert.x = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break; 
						case 20:
							ptInsert.y = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 30:
							ptInsert.z = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 41:
							ins.Xscale = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 42:
							ins.Yscale = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 43:
							ins.Zscale = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 50:
							ins.Rotation = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat()) * 0.017453292519943334;
							break;
						// Code 70 is the column count and code 71 the row count; codes 44 and 45
						// are the column and row spacing, assigned after the loop.
						case 70:
							hcounts = int.Parse(DxfRec.ValueStr,NumberStyles.Any);
							break;
						case 71: 
							vcounts = int.Parse(DxfRec.ValueStr,NumberStyles.Any);
							break;
						case 44:
							hspacing = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 45:
							vspacing = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 210:
							ins.ExtrusionVector.x = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 220:
							ins.ExtrusionVector.y = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 230:
							ins.ExtrusionVector.z = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 330:
							layoutname = DxfRec.ValueStr;
							break;
						case 66:
							// A flag of 1 means attribute records follow; the loop after the
							// entity handles them.
							flag = int.Parse ( DxfRec.ValueStr , NumberStyles.Any);
							break;
						case 1001:
							do 
							{
								HasXprops(ins , new double[4] , DxfRec , new gPoint());
							} while (DxfRec.CodeStr == 1001);
							break;
						case 67:
							if ((DxfRec.ValueStr.Trim() == "1") && (layoutname == ""))
							{
								layoutname = MainDoc.LayOuts[0].Name;
							}
							break;

					}
				}
			} while (DxfRec.CodeStr != 0 );

			// Only the insertion point goes from ECS to world coordinates; scales and rotation are
			// kept as read.
			matrix = new Matrix();
			matrix.ApplyECS2WCS(ins.ExtrusionVector);
			ins.InsertionPoint =matrix.Transform(ptInsert);
			ins.Rows = vcounts;
			ins.Columns = hcounts;
			ins.RowDist = vspacing;
			ins.ColumnDist = hspacing; 
 
			lay = MainDoc.LayOuts.FindName(layoutname);
			if (lay!=null)
				lay.Entities.AddItem(ins);
			else
				addto.AddItem(ins);
             
			// The current record here is the code 0 that ended the insert. ATTRIB records go to
			// Addattribute, which reads up to its own code 0; any other record is skipped by one
			// read. fl starts at 0 and only grows, so every attribute here is built as a vdAttrib,
			// never a definition.
			if (flag == 1)
			{
				int fl=0;
				while (DxfRec.ValueStr != "SEQEND")
				{
					string valuestr = DxfRec.ValueStr;

					switch (valuestr)
					{
						case "ATTRIB":
							Addattribute(ins.Attributes,null,fl);
                            break;
						default:
							ReadCurrentRecord();
							break;
					}
					fl++;

				}
			}
		}
		
		/// <summary>
		/// Reads a HELIX entity. Code 10 is the base center, code 11 the start point and code 12
		/// the axis normal; the radius and start angle are derived from them after the loop.
		/// </summary>
		private void AddHelix(vdEntities addto)
		{
			gPoint center= new gPoint();
			gPoint firstpt= new gPoint();
			Vector normal= new Vector();
			string layoutname="";
 
			vdHelix obj = new vdHelix();
			obj.SetUnRegisterDocument(MainDoc);
			obj.setDocumentDefaults(); 
 
			InitFigureValues(obj,addto);
             
			DxfRecord DxfRec = CurrentRecord;

			do
			{
				ReadCurrentRecord();
				if (!IsCommonProperty(obj , DxfRec, false)) 
				{
					switch (DxfRec.CodeStr)
					{
						case 10:
							center.x = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 20:
							center.y = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 30:
							center.z = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 11:
							firstpt.x = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 21:
							firstpt.y = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 31:
							firstpt.z = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 12:
							normal.x = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break; 
						case 22:
							normal.y = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 32:
							normal.z = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 40:
							obj.TopRadius = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 41:
							obj.Turns = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 42:
							obj.TurnHeight = ReadDouble( DxfRec.ValueStr , Activator.GetNumberFormat());
							break;
						case 290:
							// A value of 1 selects counterclockwise twist, and any other value
							// selects clockwise.
							if (int.Parse(DxfRec.ValueStr, NumberStyles.Any) == 1)
								obj.Twist = VdConstHelixTwist.VdHelixCounterClockWise;
							else
								obj.Twist = VdConstHelixTwist.VdHelixClockWise;
							break;
						case 280:
							int i = int.Parse(DxfRec.ValueStr, NumberStyles.Any);
							// 0 constrains both, 1 constrains turns, and any other value
							// constrains height.
							if (i == 0)
								obj.Constrain = VdConstHelixConstrain.VdHelixConstrainBoth;
							else if (i == 1)
								obj.Constrain = VdConstHelixConstrain.VdHelixConstrainTurns;
							else
								obj.Constrain = VdConstHelixConstrain.VdHelixConstrainHeight;
							break;
						case 330:
							layoutname=DxfRec.ValueStr;
							break;
						case 1001:
							do 
							{
								HasXprops(obj , new double[4] , DxfRec , new gPoint());
							} while (DxfRec.CodeStr == 1001);
							break;
						case 67:
							if ((DxfRec.ValueStr.Trim() == "1") && (layoutname == ""))
							{
								layoutname = MainDoc.LayOuts[0].Name;
							}
							break;

					}
				}
			} while (DxfRec.CodeStr != 0 );

			obj.BaseCenter = center;
			// The base radius is the 3D distance from center to start point; for example, (0,0,0)
			// and (2,0,0) give 2.
			obj.BaseRadius =  center.Distance3D(firstpt);

			// Both points are mapped into the plane defined by the normal, so the start angle is
			// measured around the helix axis. BaseCenter itself stays in the coordinates as read.
			Matrix matrix = new Matrix();
			matrix.ApplyWCS2ECS(normal);
			gPoint pt  = matrix.Transform(center);
            gPoint pt1 = matrix.Transform(firstpt);

            obj.StartAngle = Globals.FixAngle(pt.GetAngle(pt1));
			obj.ExtrusionVector =normal;

			vdLayout lay = MainDoc.LayOuts.FindName(layoutname);
			if (lay!=null)
				lay.Entities.AddItem( obj );
			else
				addto.AddItem( obj );
		}

		/// <summary>
		/// Builds a solid-filled polygon that draws the segment vertex1→vertex2 with widths
		/// tapering from startwidth to endwidth. Corner points are offset by half the width on each
		/// side of the segment direction, and the polygon inherits poly's properties.
		/// </summary>
		private void addextrapol(double startwidth , double endwidth, MiviTro.Geometry.Vertex vertex1 , MiviTro.Geometry.Vertex vertex2, vdPolyline poly , string hand , vdEntities addto)
		{
			double angle = 0;
			vdPolyline poly1 = new vdPolyline();
			poly1.SetUnRegisterDocument(MainDoc);
			poly1.setDocumentDefaults(); 
			poly1.MatchProperties(poly , null);

			angle = Globals.GetAngle(vertex1,vertex2);
			// pt1 and pt3 lie on the left of the direction, pt2 and pt4 on the right. For
			// (0,0)→(10,0) with widths 2 and 0: pt1 (0,1), pt2 (0,-1), and pt3 = pt4 = (10,0).
			gPoint pt1 = gPoint.Polar(vertex1 , angle + Math.PI /2 , startwidth/2);
			gPoint pt2 = gPoint.Polar((gPoint)vertex1 , angle - Math.PI / 2 , startwidth/2);
             
			gPoint pt3 = gPoint.Polar((gPoint)vertex2 , angle + Math.PI /2 , endwidth/2);
			gPoint pt4 = gPoint.Polar((gPoint)vertex2 , angle - Math.PI / 2 , endwidth/2);

			// A width equal to zero within equality adds only one corner, giving a triangle; in
			// the example above, the vertices are (0,1), (0,-1), (10,0). The order pt1, pt2, pt4,
			// pt3 walks the quadrilateral without crossing.
			if (!Globals.AreEqual(startwidth , 0 , equality))
			{
				poly1.VertexList.Add(pt1);
				poly1.VertexList.Add(pt2);
			}
			else
			{
				poly1.VertexList.Add(pt1);
			}

			if (!Globals.AreEqual(endwidth , 0 , equality))
			{
				poly1.VertexList.Add(pt4);
				poly1.VertexList.Add(pt3);
			}
			else
			{
				poly1.VertexList.Add(pt3);
			}


			// Only the fill mode and the color index, taken from poly's pen, are set here; other
			// properties come from MatchProperties above.
			poly1.HatchProperties = new vdHatchProperties();
			poly1.HatchProperties.FillMode = VdConstFill.VdFillModeSolid;
			poly1.HatchProperties.FillColor.OldColorIndex = poly.PenColor.OldColorIndex;

			// hand is looked up as a layout name, and the polygon falls back to addto when no
			// layout matches.
			vdLayout lay = MainDoc.LayOuts.FindName(hand);
			if (lay != null)
				lay.Entities.AddItem(poly1);
			else
				addto.AddItem(poly1);
		}
	}
}
