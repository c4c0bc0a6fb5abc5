/*
 * Writes a drawing document as DXF group-code records in the older R12-style layout: symbol tables
 * (VPORT, LTYPE, LAYER, STYLE, VIEW, UCS, DIMSTYLE, APPID), a BLOCKS section and an ENTITIES
 * section. SaveDXF opens the target file and hands the writer to SaveDXFToStream, while each
 * emitter here writes through AddRecord, pairing a group code with a value. Most table, layer and
 * xproperty names pass through ValidateTableName12, then StringToDXF, then Fix31CharLimit. Entity
 * writers are picked per figure by GetFigureType and share addcommonproperties12 for their header
 * codes. The methods share MainDoc, file, generalhandle, m_plothandle and version.
 */
using System;
using System.IO;
using System.Globalization;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Dialogs.Export;
using ErrorCodeEnum = MiviTro.Professional.vdObjects.vdDatabase.LoadErrorCodeEnum;
using MiviTro.Serialize;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;

namespace talveRia
{
	public partial class vdDXFSAVE
	{
		/// <summary>
		/// Opens the file with FileMode.Create, which replaces any existing file, and returns
		/// SaveDXFToStream's result. Any exception is reported through RaiseGenericError and stops
		/// the progress meter, and the method then returns false instead of rethrowing.
		/// </summary>
		public bool SaveDXF(vdDocument input_MainDoc, string cFilename)
		{
			// Cleared first, so the catch block closes only a writer opened by this call and never
			// one left over from an earlier save.
			this.file = null;
			try
			{
				this.file = new StreamWriter(new FileStream(cFilename, FileMode.Create,
				FileAccess.Write, FileShare.Read, 4096, FileOptions.SequentialScan));
				bool retstatus = this.SaveDXFToStream(input_MainDoc, this.file);
				this.file.Close();
				// Cleared after closing, so the field never holds a closed writer.
				this.file = null;
				return retstatus;
			}
			catch (Exception loc_1)
			{
				if (this.file != null) this.file.Close();
				input_MainDoc.RaiseGenericError("vdDocument.Save", "Dxf Export =  : " + loc_1.Message);
				input_MainDoc.MeterProgress.stop();
				return false;
			}
		}


			/// <summary>
			/// Writes the header codes shared by R12 entities: handle 5, paper-space flag 67, layer
			/// 8, then linetype 6 and colour 62 only when they are not ByLayer, scale 48 only when
			/// it differs from 1.0, and 60 = 1 only for invisible figures.
			/// </summary>
			private void addcommonproperties12(vdFigure entity, string owner, bool add67)
			{
				// An empty handle still gets a group 5, taken from a new document handle; the
				// entity itself is not given that handle here, so each call draws a fresh one.
				if (entity.Handle.ToStringValue() == "") AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
				else AddRecord(5, entity.Handle.ToStringValue());

				// 67 = 1 marks paper space and is written only when add67 is set and the owner
				// differs from generalhandle. The single & evaluates both sides, which has no
				// effect here because neither side has side effects.
				if (generalhandle != owner & add67) AddRecord(67, "1");

				AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(entity.Layer.Name))));
				if (!entity.LineType.IsByLayer()) AddRecord(6, entity.LineType.Name);
				if (entity.PenColor.ByLayer == false) AddRecord(62, fixColor(entity.PenColor));

				if (entity.LineTypeScale != 1.0) AddRecord(48, entity.LineTypeScale);
				if (entity.visibility == vdFigure.VisibilityEnum.Invisible) AddRecord(60, "1");
			}

			/// <summary>
			/// Hatch variant of the header: the handle is written as is, even when empty, and there
			/// are no 48 or 60 codes. Colour 62 is written only for IvdHatchFigure: the pen colour
			/// when the fill colour is ByBlock, otherwise the fill colour.
			/// </summary>
			private void addhatchcommonproperties12(vdFigure entity, string owner, bool add67)
			{
				IvdHatchFigure hatch = (entity) as IvdHatchFigure;

				AddRecord(5, entity.Handle.ToStringValue()); 
				if (generalhandle != owner & add67) AddRecord(67, "1");
				AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(entity.Layer.Name)))); 

				if (entity.LineType != null && !entity.LineType.IsByLayer()) AddRecord(6, entity.LineType.Name);
                if (hatch != null)
                {
					if (hatch.HatchProperties.FillColor.ByBlock == true) AddRecord(62, fixColor(entity.PenColor));
					else  AddRecord(62, fixColor(hatch.HatchProperties.FillColor));
                }   
			}


		/// <summary>
		/// Works on a clone, so sanitising xproperty names for the file leaves the document's own
		/// names unchanged. Nothing is written when there are no xproperties.
		/// </summary>
		private void FixAddXproperties(vdPrimary primary)
		{
			
			if (primary.XProperties.Count > 0)
			{
				vdPrimary primary2 = primary.Clone(MainDoc);
				foreach (vdXProperty item in primary2.XProperties)
				{
					item.Name = Fix31CharLimit(StringToDXF(ValidateTableName12(item.Name)));
				}
				Addxproperties(primary2);
			}
		}
		/// <summary>
		/// Trims the name, then replaces each of the 21 listed characters with '_'. For example, "
		/// Wall-1 (A) " becomes "Wall_1__A_". Because Trim runs first, outer spaces are dropped
		/// rather than turned into underscores. '|' is among the replaced characters, so callers
		/// must test for '|' on the raw name.
		/// </summary>
		private string ValidateTableName12(string name)
		{
			name = name.Trim();
			if (name.IndexOfAny(new char[]
			{
				'<',
				'>',
				'/',
				'\\',
				'"',
				':',
				',',
				'?',
				'*',
				'|',
				';',
				'=',
				'`',
				'.',
				'[',
				']',
				'-',
				' ',
				'(',
				')',
				'^'
			})!=-1)
			{
				name = name.Replace('<', '_');
				name = name.Replace('>', '_');
				name = name.Replace('/', '_');
				name = name.Replace('\\', '_');
				name = name.Replace('"', '_');
				name = name.Replace(':', '_');
				name = name.Replace(',', '_');
				name = name.Replace('?', '_');
				name = name.Replace('*', '_');
				name = name.Replace('|', '_');
				name = name.Replace(';', '_');
				name = name.Replace('=', '_');
				name = name.Replace('`', '_');
				name = name.Replace('.', '_');
				name = name.Replace('[', '_');
				name = name.Replace(']', '_');
				name = name.Replace('-', '_');
				name = name.Replace(' ', '_');
				name = name.Replace('(', '_');
				name = name.Replace(')', '_');
				name = name.Replace('^', '_');
			}
			return name;
		}


		/// <summary>
		/// Emits a single *Active VPORT entry built from the model layout. Codes 10/20 and 11/21
		/// span the normalised screen from 0,0 to 1,1. View centre, direction, target, height, lens
		/// length and twist come from the model layout and from MatrixViewProperties.
		/// </summary>
		private void Addvport12()
		{
			vdLayout layoutForBlocks = MainDoc.Model;

			gPoint origin;
			Vector converts;
			double twist;
			// Derives the target point (origin), the view direction (converts) and the twist angle
			// from the world-to-view matrix; these feed codes 17/27/37, 16/26/36 and 51.
			MatrixViewProperties(layoutForBlocks.World2ViewMatrix, layoutForBlocks.ViewCenter, out origin, out converts, out twist);

			AddRecord(0, "TABLE");
			AddRecord(2, "VPORT");
			AddRecord(70, "2");
			AddRecord(0, "VPORT");
			AddRecord(2, "*Active");//name
			AddRecord(70, "0");//flags

			AddRecord(10, 0.0);
			AddRecord(20, 0.0);

			AddRecord(11, 1.0);
			AddRecord(21, 1.0);

			AddRecord(12, layoutForBlocks.ViewCenter.x);
			AddRecord(22, layoutForBlocks.ViewCenter.y);

			AddRecord(13, 0.0);
			AddRecord(23, 0.0);

			AddRecord(14, 1.0);
			AddRecord(24, 1.0);

			AddRecord(15, 1.0);
			AddRecord(25, 1.0);

			AddRecord(16, converts.x);
			AddRecord(26, converts.y);
			AddRecord(36, converts.z);
			AddRecord(17, origin.x);
			AddRecord(27, origin.y);
			AddRecord(37, origin.z);
			AddRecord(40, layoutForBlocks.ViewSize);
			AddRecord(41, 1.0);
			AddRecord(42, layoutForBlocks.FocalLength);
			AddRecord(43, 0.0);
			AddRecord(44, 0.0);
			AddRecord(50, 0.0);
			AddRecord(51, twist);
			AddRecord(71, "0");//flags
			AddRecord(72, "100");
			AddRecord(73, "1");
			AddRecord(74, "3");//icon visibility
			AddRecord(75, "0");
			AddRecord(76, "0");
			AddRecord(77, "0");
			AddRecord(78, "0");

			AddRecord(0, "ENDTAB");
		}

		/// <summary>
		/// The 70 count is taken from the whole collection before deleted styles are skipped.
		/// </summary>
		private void AddDimStyles12()
		{
		    AddRecord(0,"TABLE");
		    AddRecord(2,"DIMSTYLE");
		    AddRecord(70,MainDoc.DimStyles.Count.ToString());
		    foreach (vdDimstyle dp in MainDoc.DimStyles)
		    {
		        if (dp.Deleted) continue;
		        AddRecord(0,"DIMSTYLE");
		        AddRecord(2,Fix31CharLimit(StringToDXF(ValidateTableName12(dp.Name))));
		        // Tests the raw name because ValidateTableName12 has already turned '|' into '_'
		        // in the written name. A '|' yields flag 16, which DXF uses for xref-dependent
		        // entries.
		        if (dp.Name.Contains("|"))
		        {
		            AddRecord(70, "16");
		        }
		        else
		        {
		            AddRecord(70,"0");
		        }
		        AddRecord(3,dp.PostString);
		        AddRecord(4,dp.PostString);
		        // The same arrow block name fills codes 5, 6 and 7. An empty string is written for
		        // each when there is no arrow block.
		        if (dp.ArrowBlock != null) AddRecord(5,dp.ArrowBlock.Name);
		        else AddRecord(5,"");
		        if (dp.ArrowBlock != null) AddRecord(6,dp.ArrowBlock.Name);
		        else AddRecord(6,"");
		        if (dp.ArrowBlock != null) AddRecord(7,dp.ArrowBlock.Name);
		        else AddRecord(7,"");

		        AddRecord(40,dp.ScaleFactor);
		        AddRecord(41,dp.ArrowSize);
		        AddRecord(42,dp.ExtLineDist2);
		        AddRecord(43,3.75);
		        AddRecord(44,dp.ExtLineDist1);
		        AddRecord(45,0.0);
		        AddRecord(46,0.0);
				
		        AddRecord(47,dp.DimTp);
		        AddRecord(48,dp.DimTm);

		        AddRecord(140,dp.TextHeight); //---> dimtxt
		        AddRecord(141,0.09);
		        AddRecord(142,0.0);
		        AddRecord(143,25.4);
		        AddRecord(144,dp.LinearScaleFactor);
		        AddRecord(145,0.0);
		        AddRecord(146,1.0);
		        AddRecord(147,dp.TextDist);



		        // GetHashCode on an int-based enum returns its numeric value, so these records
		        // carry the enum's integer value.
		        AddRecord(71,dp.DimTol.GetHashCode().ToString());
		        AddRecord(72,"0");
		        AddRecord(73,dp.TextHorRotation.GetHashCode().ToString());
		        AddRecord(74,"1");

		        // Codes 75/76 are suppression flags for the two extension lines: visible writes 0
		        // and 0, hidden suppresses both with 1 and 1.
		        if (dp.ExtLineVisible)
		        {
		            AddRecord(75,"0");
		            AddRecord(76,"0");
		        }
		        else
		        {
		            AddRecord(75,"1");
		            AddRecord(76,"1");
		        }

		        AddRecord(77,dp.TextVerJust.GetHashCode().ToString());
		        AddRecord(78,dp.DimZin.GetHashCode().ToString());

		        AddRecord(176,fixColor(dp.DimLineColor));
		        AddRecord(177,fixColor(dp.ExtLineColor));
		        AddRecord(178,fixColor(dp.TextColor));

		        AddRecord(170,"0");
		        AddRecord(171,"2");
		        AddRecord(172,"0");
		        AddRecord(173,"0");
		        AddRecord(174,"0");
		        AddRecord(175,"0");
		    }
		    AddRecord(0,"ENDTAB");
		}
		
		/// <summary>
		/// Each linetype is written with its raw, unsanitised name and handle, then 73 = segment
		/// count, 40 = total pattern length and one 49 per dash length. The number of 49 records
		/// therefore always equals the 73 value.
		/// </summary>
		private void AddLinetypes12()
		{
			AddRecord(0, "TABLE");
			AddRecord(2, "LTYPE");
			AddRecord(70, MainDoc.LineTypes.Count.ToString());
			foreach (vdLineType dp in MainDoc.LineTypes)
			{
				if (dp.Deleted) continue;
				AddRecord(0,"LTYPE");
				AddRecord(5, dp.Handle.ToStringValue());
				AddRecord(2, dp.Name);
				if (dp.Name.Contains("|"))
				{
				    AddRecord(70, "16");
				}
				else
				{
				    AddRecord(70,"0");
				}

				AddRecord(3, dp.Comment);

				AddRecord(72,"65");

				AddRecord(73,dp.Segments.Count.ToString());

				AddRecord(40,dp.Segments.OverAllLength);
				for (int i = 0; i < dp.Segments.Count; i++)
				{
					AddRecord(49, dp.Segments[i].DashLen); 
				}

			}
			AddRecord(0, "ENDTAB");
		}
		
		/// <summary>
		/// Four fixed application names are always written, followed by one entry per xproperty
		/// name, sanitised. The header count is 4 plus the number of names.
		/// </summary>
		private void AddAPPID12()
		{
			int count = 4;

			StringArray names = MainDoc.GetAllXpropertiesNames();

			count = count + names.Count;

			AddRecord(0, "TABLE");
			AddRecord(2, "APPID");
			AddRecord(70, count.ToString());

			AddRecord(0, "APPID");
			AddRecord(2, "VDEXTRAPARAM");
			AddRecord(70, "0");

			AddRecord(0, "APPID");
			AddRecord(2, "VD_TEMPHATCH");
			AddRecord(70, "0");

			AddRecord(0, "APPID");
			AddRecord(2, "ACAD");
			AddRecord(70, "0");

			AddRecord(0, "APPID");
			AddRecord(2, "PE_URL");
			AddRecord(70, "0");


			foreach (string nam in names)
			{
				// Exact, case-sensitive match: "ACAD" is already among the fixed entries, so it is
				// not written twice.
				if (nam.Equals("ACAD")) continue;
				AddRecord(0, "APPID");
				AddRecord(2, Fix31CharLimit(StringToDXF(ValidateTableName12(nam))));
				AddRecord(70, "0");
			}

			AddRecord(0, "ENDTAB");
		}
		/// <summary>
		/// Keeps names of up to 31 characters unchanged and cuts longer ones to their first 31. For
		/// example, a 40-character name keeps characters 0 to 30.
		/// </summary>
		private string Fix31CharLimit(string name)
		{
			if (name.Length < 32)
				return name;
			return name.Substring(0, 31);
		}
		private void AddLayers12()
		{
			int layerFlag = 0;
			// Every call stores a freshly created handle in m_plothandle as a side effect, before
			// the table is written.
			m_plothandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
			AddRecord(0, "TABLE");
			AddRecord(2, "LAYER");
			AddRecord(70, MainDoc.Layers.Count.ToString());
			foreach (vdLayer vecDrawLayer in MainDoc.Layers)
			{
				if (vecDrawLayer.Deleted) continue;
				AddRecord(0, "LAYER");

				string name = Fix31CharLimit(StringToDXF(ValidateTableName12(vecDrawLayer.Name)));
				AddRecord(2, name);
				// Flag bits: frozen adds 1, but the active layer is never written frozen because
				// the decrement cancels it; locked adds 4; a '|' in the raw name adds 16. For
				// example, a frozen, locked, non-active layer "A|B" gets 1 + 4 + 16 = 21.
				layerFlag = 0;
				if (vecDrawLayer.Frozen) layerFlag++;
				// The active layer is matched by its sanitised, truncated name, in the same form
				// as the name being written.
				if (Fix31CharLimit(StringToDXF(ValidateTableName12(MainDoc.ActiveLayer.Name))) == name && vecDrawLayer.Frozen) layerFlag--;
				if (vecDrawLayer.Lock) layerFlag += 4;

				if (vecDrawLayer.Name.Contains("|"))
				{
				    AddRecord(70, (layerFlag + 16).ToString());
				}
				else
				{
				    AddRecord(70, layerFlag.ToString());
				}

				AddRecord(62, vecDrawLayer.PenColor.OldColorIndex.ToString());

				// The 420 true-colour record is added only for RGB colours when version is above
				// 2003; the 62 index colour is always written.
				if (vecDrawLayer.PenColor.ColorFlag == vdColor.Flags.RGB && version > 2003)
				{
					AddRecord(420, GetRGB(vecDrawLayer.PenColor));
				}


				AddRecord(6, vecDrawLayer.LineType.Name);
			}
			AddRecord(0, "ENDTAB");
		}

		/// <summary>
		/// Writes each live text style with height 40, width factor 41, obliquing angle 50, the
		/// style flag as an integer in 71, a fixed 42 of 0.2, and font and big-font files in 3 and
		/// 4 through StringToDXF.
		/// </summary>
		private void AddTextStyles12()
		{
		    AddRecord(0,"TABLE");
		    AddRecord(2,"STYLE");
		    AddRecord(70,MainDoc.TextStyles.Count.ToString());
		    foreach (vdTextstyle dp in MainDoc.TextStyles)
		    {
		        if (dp.Deleted) continue;

		        AddRecord(0,"STYLE");
		        AddRecord(2,Fix31CharLimit(StringToDXF(ValidateTableName12(dp.Name))));
		        if (dp.Name.Contains("|"))
		        {
		            AddRecord(70,"16");
		        }
		        else
		        {
		            AddRecord(70,"0");
		        }
		        AddRecord(40,dp.Height);
		        AddRecord(41,dp.WidthFactor);
		        AddRecord(50,dp.Extra.ObliquingAngle);
		        AddRecord(71,dp.Flag.GetHashCode().ToString());
		        AddRecord(42,0.2);

		        if (MiviTro.Serialize.Activator.IsExtensionOf(dp.FontFile, ".shx"))
		        {
		            AddRecord(3, StringToDXF(dp.FontFile));
		            AddRecord(4, StringToDXF(dp.BigFontFile));
		        }
		        else
		        {
		            AddRecord(3,StringToDXF(dp.FontFile));
		            AddRecord(4,StringToDXF(dp.BigFontFile));
		        }
		    }
		    AddRecord(0,"ENDTAB");
		}
		
		/// <summary>
		/// VIEW and UCS are written as empty tables with a count of 0.
		/// </summary>
		private void AddView_UCS12()
		{
		    AddRecord(0,"TABLE");
		    AddRecord(2,"VIEW");
		    AddRecord(70,"0");
		    AddRecord(0,"ENDTAB");
		    
		    AddRecord(0,"TABLE");
		    AddRecord(2,"UCS");
		    AddRecord(70,"0");
		    AddRecord(0,"ENDTAB");
		}
		
		/// <summary>
		/// Dispatcher for block contents. Unlike addentities12, it does not tick the progress
		/// meter, throws for unknown figures, and has no attrib or Proxy case, so those figures are
		/// skipped. Viewport numbering restarts at 1 on each call.
		/// </summary>
		private void addblkentities12(vdEntities FromWhere, string owner, bool add67)
		{
			int vportcount = 1;
			foreach (vdFigure fig in FromWhere)
			{
				if (fig.Deleted) continue;
				switch (GetFigureType(fig))
				{
					case figuretype.line:
						AddLine12(fig, owner, add67);
						break;
					case figuretype.circle:
						AddCircle12(fig, owner, add67);
						break;
					case figuretype.arc:
						AddArc12(fig, owner, add67);
						break;
					case figuretype.ellipse:
						AddEllipse12(fig, owner, add67);                        
						break;
					case figuretype.polyline:
						AddPolyline12(fig, owner, add67);
						break;
					case figuretype.attdef:
						AddAttrib12(fig, owner, add67);
						break;
					case figuretype.text:
						AddText12(fig, owner, add67);
						break;
					case figuretype.dimension:
						AddDimension12(fig, owner, add67);
						break;
					case figuretype.insert:
						AddInsert12(fig, owner, add67);
						break;
					case figuretype.rect:
						AddRect12(fig, owner, add67);
						break;
					case figuretype.point:
						AddPoint12(fig, owner, add67);
						break;
					case figuretype.vd3dface:
						Add3DFace12(fig, owner, add67);
						break;
					case figuretype.polyface:
						AddPolyface12(fig, owner, add67);
						break;
					case figuretype.Mtext:
						AddMtext12(fig, owner, add67);
						break;
					case figuretype.viewport:
						AddEntityViewport12(fig, owner, vportcount, add67);
						vportcount++;
						break;
					case figuretype.unknown:
						throw new Exception("uknown entity in read blocks entities");
				}
				
			}
		}
		
		/// <summary>
		/// Writes empty $Model_Space and $Paper_Space block definitions on the active layer first;
		/// the paper-space one is marked 67 = 1. Each ENDBLK gets a new handle. Then every other
		/// live block follows on layer 0.
		/// </summary>
		private void AddBlocks12()
		{
			AddRecord(0, "SECTION");
			AddRecord(2, "BLOCKS");
			AddRecord(0, "BLOCK");
			AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(MainDoc.ActiveLayer.Name))));
			AddRecord(2, "$Model_Space");
			AddRecord(70, "0");
			AddRecord(10, 0.0);
			AddRecord(20, 0.0);
			AddRecord(30, 0.0);
			AddRecord(3, "$Model_Space");
			AddRecord(1, "");
			AddRecord(0, "ENDBLK");
			AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
			AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(MainDoc.ActiveLayer.Name))));

			string name = "$Paper_Space";
			AddRecord(0, "BLOCK");
			AddRecord(67, "1");
			AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(MainDoc.ActiveLayer.Name))));
			AddRecord(2, name);
			AddRecord(70, "0");
			AddRecord(10, "0.0");
			AddRecord(20, "0.0");
			AddRecord(30, "0.0");
			AddRecord(3, name);
			AddRecord(1, "");
			AddRecord(0, "ENDBLK");
			AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
			AddRecord(67, "1");
			AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(MainDoc.ActiveLayer.Name))));
			foreach (vdBlock bl in MainDoc.Blocks)
			{
				// The invariant upper-case comparison skips both space blocks whatever their
				// casing, since they were already written above.
				if (bl.Deleted || bl.Name.ToUpper(CultureInfo.InvariantCulture) == "$MODEL_SPACE" || bl.Name.ToUpper(CultureInfo.InvariantCulture) == "$PAPER_SPACE") continue;
				
				AddRecord(0, "BLOCK");

				AddRecord(8, "0");
				AddRecord(2, Fix31CharLimit(StringToDXF(ValidateTableName12(bl.Name))));
				// An xref block gets flag 4 and its path in group 1, and its entities are not
				// written. A normal block gets an empty group 1 followed by its entities.
				if (bl.IsXref == true) AddRecord(70, "4");
				else AddRecord(70, "0");
				gPoint pt = bl.Origin;
				AddRecord(10, pt.x);
				AddRecord(20, pt.y);
				AddRecord(30, pt.z);
				AddRecord(3, Fix31CharLimit(StringToDXF(ValidateTableName12(bl.Name))));

				if (bl.IsXref == true) AddRecord(1, bl.ExternalReferencePath);
				else
				{
					AddRecord(1, "");
					//write all entities
					string owner = "";
					// The empty owner and add67 = false mean that no 67 records are written for
					// block contents.
					addblkentities12(bl.Entities, owner, false);
				}

				AddRecord(0, "ENDBLK");
				AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue()); 
				AddRecord(8, "0");
			}

			AddRecord(0, "ENDSEC");
		}
		
		/// <summary>
		/// With AddInitial set, the loop is wrapped in the ENTITIES section, and the paper-space
		/// viewport and its entities are appended before ENDSEC. AddProxyEntity12 calls this with
		/// AddInitial false, so exploded pieces land inline without a new section.
		/// </summary>
		private void addentities12(vdEntities FromWhere, string owner, bool add67, bool AddInitial)
		{
			int viewportcount = 1;
			if (AddInitial)
			{
				AddRecord(0, "SECTION");
				AddRecord(2, "ENTITIES");
			}

			foreach (vdFigure fig in FromWhere)
			{
				// Ticks for every figure, deleted ones included, before the deleted check.
				MainDoc.MeterProgress.Progress();
				if (fig.Deleted) continue;
				switch (GetFigureType(fig))
				{
					case figuretype.line:
						AddLine12(fig, owner, add67);
						break;
					case figuretype.circle:
						AddCircle12(fig, owner, add67);
						break;
					case figuretype.arc:
						AddArc12(fig, owner, add67);
						break;
					case figuretype.ellipse:
						AddEllipse12(fig, owner, add67);
						break;
					case figuretype.polyline:
						AddPolyline12(fig, owner, add67);
						break;
					case figuretype.attrib:
					case figuretype.attdef:
						AddAttrib12(fig, owner, add67);
						break;
					case figuretype.text:
					AddText12(fig, owner, add67); 
						break;
					case figuretype.Mtext:
						AddMtext12(fig, owner, add67); 
						break;
					case figuretype.dimension:
						AddDimension12(fig, owner, add67); 
						break;
					case figuretype.insert:
						AddInsert12(fig, owner, add67); 
						break;
					case figuretype.rect:
						AddRect12(fig, owner, add67);
						break;
					case figuretype.point:
						AddPoint12(fig, owner, add67);
						break;
					case figuretype.vd3dface:
						Add3DFace12(fig, owner, add67); 
						break;
					case figuretype.polyface:
						AddPolyface12(fig, owner, add67);
						break;
					case figuretype.viewport:
						AddEntityViewport12(fig, owner, viewportcount, add67);
						viewportcount++;
						break;
					// Proxy and unknown figures are not rejected; they are exploded into plain
					// entities when the document allows it.
					case figuretype.Proxy:
						AddProxyEntity12(fig, owner, viewportcount, add67);
						break;
					case figuretype.unknown:
						AddProxyEntity12(fig, owner, viewportcount, add67);
						break;
				}

			}
			if (AddInitial)
			{
				vdLayout lay = MainDoc.ActiveLayOut;
				// The lower-cased comparison matches "Model" in any casing. When the model layout
				// is active, the first layout supplies the paper space.
				if (lay.Name.ToLower(CultureInfo.InvariantCulture) == "model") lay = MainDoc.LayOuts[0];
				 
				string name1 = "*Paper_Space";
				// This owner handle is passed with add67 = true, so addcommonproperties12 writes
				// 67 = 1 for these entities when the handle differs from generalhandle.
				string belongs1 = BlockHandles.FindHandleFromBlockTable(name1);
				AddViewport12(lay, name1, 0, belongs1);
				addblkentities12(lay.Entities, belongs1, true);

				AddRecord(0, "ENDSEC");
			}

		}

		/// <summary>
		/// Writes nothing unless the explode result is non-empty and ExplodeCustomObjectsOnSave is
		/// true. Nested proxies recurse through addentities12.
		/// </summary>
		private void AddProxyEntity12(vdFigure entity, string owner, int viewportcount, bool add67)
		{
			vdEntities ents = entity.Explode();
			if (ents != null && ents.Count > 0 && MainDoc.ExplodeCustomObjectsOnSave == true)
				addentities12(ents, owner, add67, false);
		}

	

		#region Viewports

		/// <summary>
		/// Any figure that is not a vdViewport produces no output. Status 68 is count + 1 and id 69
		/// is count, so the first viewport in a collection, passed 1, gets 68 = 2 and 69 = 1.
		/// </summary>
		private void AddEntityViewport12(vdFigure entity, string owner, int count, bool add67)
		{
			vdViewport vp = entity as vdViewport;

			if (vp == null) return;

			int viewportStatus = count + 1;

			//Calculate from the Matrices
			gPoint origin;
			Vector converts;
			double twist;
			MatrixViewProperties(vp.World2ViewMatrix, vp.ViewCenter, out origin, out converts, out twist);

			AddRecord(0, "VIEWPORT");
			addcommonproperties12(vp, owner, add67);

			gPoint centerInPSpace =vp.Center;
			AddRecord(10, centerInPSpace.x);
			AddRecord(20, centerInPSpace.y);
			AddRecord(30, centerInPSpace.z);

			AddRecord(40, vp.Width);
			AddRecord(41, vp.Height);

			AddRecord(68, viewportStatus.ToString());
			AddRecord(69, count.ToString());

			#region appended data
			// The ACAD MVIEW extended data repeats the view settings: target point, twist, view
			// size and view centre, followed by fixed values.
			AddRecord(1001, "ACAD");
			AddRecord(1000, "MVIEW");
			AddRecord(1002, "{");
			AddRecord(1070, "16");

			AddRecord(1010, origin.x);
			AddRecord(1020, origin.y);
			AddRecord(1030, origin.z);
			AddRecord(1040, twist);

			AddRecord(1040, vp.ViewSize);
			AddRecord(1040, vp.ViewCenter.x);
			AddRecord(1040, vp.ViewCenter.y);
			AddRecord(1040, 0.0);
			AddRecord(1040, 0.0);
			AddRecord(1040, 0.0);

			AddRecord(1070, "0");
			AddRecord(1070, "1000");
			AddRecord(1070, "0");
			AddRecord(1070, "1");
			AddRecord(1070, "0");
			AddRecord(1070, "0");
			AddRecord(1070, "0");
			AddRecord(1070, "0");

			AddRecord(1040, 0.0);
			AddRecord(1040, 0.0);
			AddRecord(1040, 0.0);
			AddRecord(1040, 1.0);
			AddRecord(1040, 1.0);
			AddRecord(1040, 1.0);
			AddRecord(1040, 1.0);

			AddRecord(1070, "0");
			AddRecord(1002, "{");
			AddRecord(1002, "}");
			AddRecord(1002, "}");

			

			#endregion

		}

		/// <summary>
		/// Writes the layout's own paper-space viewport, with a new handle, 67 = 1, layer 0, its
		/// centre at the layout view centre, a fixed width of 24.97, height equal to the view size,
		/// and 68 = 1, 69 = 1. A null layout writes nothing.
		/// </summary>
		private void AddViewport12(vdLayout lay, string name, int count, string belongs)
		{
			vdLayout tabs = lay;

			if (tabs == null) return;

			//Calculate from the Matrices
			gPoint origin;
			Vector converts;
			double twist;
			MatrixViewProperties(tabs.World2ViewMatrix, tabs.ViewCenter, out origin, out converts, out twist);

			AddRecord(0, "VIEWPORT");
			AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
			AddRecord(67, "1");
			AddRecord(8, "0");
			gPoint centerInPSpace = tabs.ViewCenter;
			AddRecord(10, centerInPSpace.x);
			AddRecord(20, centerInPSpace.y);
			AddRecord(30, centerInPSpace.z);

			AddRecord(40, 24.97);
			AddRecord(41, tabs.ViewSize);
			AddRecord(68, "1");
			AddRecord(69, "1");

			#region appended data
			AddRecord(1001, "ACAD");
			AddRecord(1000, "MVIEW");
			AddRecord(1002, "{");
			AddRecord(1070, "16");

			AddRecord(1010, origin.x);
			AddRecord(1020, origin.y);
			AddRecord(1030, origin.z);
			AddRecord(1040, twist);

			AddRecord(1040, tabs.ViewSize);
			AddRecord(1040, tabs.ViewCenter.x);
			AddRecord(1040, tabs.ViewCenter.y);
			AddRecord(1040, 50.0);
			AddRecord(1040, 0.0);
			AddRecord(1040, 0.0);

			AddRecord(1070, "0");
			AddRecord(1070, "1000");
			AddRecord(1070, "1");
			AddRecord(1070, "1");
			AddRecord(1070, "0");
			AddRecord(1070, "0");
			AddRecord(1070, "0");
			AddRecord(1070, "0");

			AddRecord(1040, 0.0);
			AddRecord(1040, 0.0);
			AddRecord(1040, 0.0);
			AddRecord(1040, 1.0);
			AddRecord(1040, 1.0);
			AddRecord(1040, 1.0);
			AddRecord(1040, 1.0);

			AddRecord(1070, "0");
			AddRecord(1002, "{");
			AddRecord(1002, "}");
			AddRecord(1002, "}");
			#endregion

		}

		#endregion

	}
}
