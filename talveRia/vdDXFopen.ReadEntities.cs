/*
 * Reads the entity records of a DXF section into drawing figures. ReadEntities looks at the type
 * name in the current code-0 record and hands control to a reader for that type. The readers in
 * this file create a figure, reset it to by-layer defaults, and read group records until the next
 * code-0 record. Each record goes through IsCommonProperty first, and then through the reader's
 * own switch. The figure is then added to the layout named by its 330 record, or to the target
 * collection. Because each reader stops on the record that starts the next entity, ReadEntities
 * can dispatch again without reading. Types that are not built here go to proxy reading or are
 * raised as unknown-object events.
 */
using System;
using System.Globalization;

using MiviTro.Geometry;
using MiviTro.Serialize;

using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;

using MiviTro.Professional.Constants;

using MiviTro.Generics;



namespace talveRia
{
	public partial class vdDXFopen
	{
		/// <summary>
		/// Applies a group code shared by all figures and returns true when it used the record, so
		/// the caller skips its own switch. It returns false when entity is not a vdFigure, or when
		/// the code is not one of 5, 8, 62, 420, 440, 370, 6, 48 or 60. Ishatch must be true only
		/// for a vdPolyhatch, because the color and transparency branches cast to it without a
		/// check.
		/// </summary>
		private bool IsCommonProperty(vdPrimary entity, DxfRecord rec, bool Ishatch)
		{
			//return true if the code for a generic entity or false if the code it is metching with entity
			vdFigure fig = entity as vdFigure;
			if (fig == null)
				return false;

			int RGB;

			switch (rec.CodeStr)
			{
				case 5:
					// Registers the entity in MainDoc under the handle text carried by code 5.
					MainDoc.RegisterObjectHandle(entity, new vdHandle(rec.ValueStr));
					break;
				case 8:
					string lname = rec.ValueStr;
					// An empty layer name is mapped to "0" before the name is converted and passed
					// to Layers.Add.
					if (lname == "")
						lname = "0";
                    vdLayer layer = MainDoc.Layers.Add(ConvertString(lname));
					fig.Layer = layer;

					// Only when version exceeds 21 can a "vdLayerTransparency" extended property
					// on the layer give the figure its own transparency, with the property value
					// cast to a byte as the pen alpha.
					if (version > 21)
					{
						vdXProperty xprop = layer.XProperties.FindName("vdLayerTransparency");
						if (xprop != null)
						{
							fig.TransparencyMethod = vdFigure.TransparencyMethodEnum.KeepOwn;
							fig.PenColor.AlphaBlending = (byte)xprop.PropValue;
						}
					}
					break;
				case 62:
					// short.Parse throws on non-numeric text. fixcolor adjusts the index before it
					// is set on the pen and, for hatches, on the fill color.
					short color = short.Parse(rec.ValueStr);
                    color = fixcolor(color);

					fig.PenColor.OldColorIndex = color;

					if (Ishatch)
						((entity as vdPolyhatch).HatchProperties.FillColor).OldColorIndex = color;
					break;
				case 420:
					// The 24-bit value is split into bytes: for example, 0xFF8040 gives Red 255,
					// Green 128 and Blue 64. Hatches get the same bytes on their fill color.
					RGB = int.Parse(rec.ValueStr, NumberStyles.Any);
					fig.PenColor.ColorFlag = vdColor.ColorType.ByColor;
					fig.PenColor.Red = (byte)((RGB >> 16) & 0xFF);
					fig.PenColor.Green = (byte)((RGB >> 8) & 0xFF);
					fig.PenColor.Blue = (byte)((RGB) & 0xFF);

					if (Ishatch)
					{
						vdPolyhatch hat = entity as vdPolyhatch;
						hat.HatchProperties.FillColor.ColorFlag = vdColor.ColorType.ByColor;
						hat.HatchProperties.FillColor.Red = (byte)((RGB >> 16) & 0xFF);
						hat.HatchProperties.FillColor.Green = (byte)((RGB >> 8) & 0xFF); ;
						hat.HatchProperties.FillColor.Blue = (byte)((RGB) & 0xFF);
					}
					break;
				case 440:
					RGB = int.Parse(rec.ValueStr, NumberStyles.Any);
					byte alpha;
					// The exact value 0x1000000 selects ByBlock transparency. Any other value
					// keeps only its low byte as alpha; for example, 0x02000080 gives 128, which
					// is set on the pen and, for hatches, as the solid fill transparency.
					if (RGB == 0x1000000)
						fig.TransparencyMethod = vdFigure.TransparencyMethodEnum.ByBlock;
					else
					{
						alpha = (byte)((RGB >> 0) & 0xFF);
						fig.TransparencyMethod = vdFigure.TransparencyMethodEnum.KeepOwn;
						fig.PenColor.AlphaBlending = alpha;

						if (Ishatch)
							(entity as vdPolyhatch).HatchProperties.Solid2dTransparency = alpha;
					}
					break;
				case 370:
					// The parsed integer is cast directly to VdConstLineWeight.
					fig.LineWeight = (VdConstLineWeight)int.Parse(rec.ValueStr, NumberStyles.Any);
					break;
				case 6:
					fig.LineType = ConvertLineType(rec.ValueStr, MainDoc.LineTypes);
					break;
				case 48:
					fig.LineTypeScale = ReadDouble(rec.ValueStr, Activator.GetNumberFormat());
					break;
				case 60:
					int visibility = int.Parse(rec.ValueStr, NumberStyles.Any);
					// Only 1 hides the figure; 0 and every other value leave it visible.
					switch (visibility)
					{
						case 0:
							fig.visibility = vdFigure.VisibilityEnum.Visible;
							break;
						case 1:
							fig.visibility = vdFigure.VisibilityEnum.Invisible;
							break;
						default:
							fig.visibility = vdFigure.VisibilityEnum.Visible;
							break;
					}
					break;
				default:
					// Codes not handled here are left for the caller's own switch.
					return false;
			}
			return true;
		}
		/// <summary>
		/// Sets pen color, line type, scale, weight and transparency to their by-layer values
		/// before any record is read. A property the DXF omits then follows the layer, and a
		/// property read later overrides it.
		/// </summary>
		private void InitFigureValues(vdFigure fig, vdEntities addto)
		{
			if (fig == null)
				return;

			fig.PenColor.ByLayer = true;
			fig.LineType = MainDoc.LineTypes.ByLayer;
			fig.LineTypeScale = 1;
			fig.LineWeight = VdConstLineWeight.LW_BYLAYER;
			fig.TransparencyMethod = vdFigure.TransparencyMethodEnum.ByLayer;
		}
		/// <summary>
		/// Dispatches on the type name in the current record, and relies on each handler leaving
		/// the current record on the next code-0 record. Only ENDBLK, ENDSEC and EOF end the loop.
		/// </summary>
		private void ReadEntities(vdEntities addto)
		{
			// Progress is the byte position divided by the stream length, updated once per entity:
			// for example, position 5000 in a 20000-byte file reports 0.25.
			double ends = (double)file.BaseStream.Length;
			double progress = 0;
			bool isEndSec = false;
			DxfRecord rec1 = CurrentRecord;
			short counter = 0;

			do
			{
				progress = file.BaseStream.Position / ends;
				MainDoc.MeterProgress.SetProgressBarPercent(progress);

				string val = rec1.ValueStr;

				switch (val)
				{
					case "LINE":
						AddLine(addto);
						break;
					case "CIRCLE":
						AddCircle(addto);
						break;
					case "POLYLINE":
						Add2D3DPolyline(addto);
						break;
					case "LWPOLYLINE":
						Addlwpolyline(addto);
						break;
					case "ARC":
						AddArc(addto);
						break;
					case "TEXT":
						AddText(addto);
						break;
					case "INSERT":
						AddInsert(addto);
						break;
					case "ELLIPSE":
						AddEllipse(addto);
						break;
					case "DIMENSION":
						AddDim(addto, false);
						break;
                    case "ARC_DIMENSION":
                        AddDim(addto, true);
                        break;
					case "HATCH":
						AddHatch(addto, null);
						break;
					case "MTEXT":
						AddMtext(addto, false);
						break;
					case "ENDBLK":
						isEndSec = true;
						break;
					case "VIEWPORT":
						{
                            // The first viewport (counter 0) is added with the flag true, and
                            // later ones with false. For versions up to 14 it goes into the first
                            // layout, which is created as "PaperSpace" if none exists. For
                            // versions below 14, when entities were already read, addto switches
                            // to that layout, so the rest of the section lands there. When
                            // AddViewport returns false, the decrement cancels the increment
                            // below, so the next viewport is again treated as the first.
                            bool skip = true;
							vdLayout lay = new vdLayout();
							if (counter == 0)
							{
								if (version <= 14)
								{
									if (MainDoc.LayOuts.Count == 0)
										lay = MainDoc.LayOuts.Add("PaperSpace");
									else
										lay = MainDoc.LayOuts[0];

									skip = AddViewport(lay.Entities, true);

									if ((addto.Count != 0) && (version != 14))
										addto = lay.Entities;
								}
								else
									skip = AddViewport(addto, true);

								if (!skip)
									counter--;
							}
							else
								skip = AddViewport(addto, false);

							counter++;
						}
						break;
					case "SPLINE":
						AddSPline(addto);
						break;
					case "3DFACE":
						Add3dface(addto);
						break;
					case "SOLID":
						AddSolid(addto);
						break;
					case "ATTDEF":
						Addattribute(null, addto, -1);
						break;
					case "TRACE":
						AddTrace(addto);
						break;
					case "ACAD_PROXY_ENTITY":
						AddProxy(addto);
						break;
					case "POINT":
						AddPoint(addto);
						break;
					case "LEADER":
						AddLeader(addto);
						break;
					case "IMAGE":
						AddImage(addto, false);
						break;
					case "TOLERANCE":
						AddTolerance(addto);
						break;
					case "RAY":
						AddInfinityLine(addto, true);
						break;
					case "XLINE":
						AddInfinityLine(addto, false);
						break;
					case "MLINE":
						AddMultiline(addto);
						break;
					case "MESH":
						AddMesh(addto);
						break;
                    case "BODY":
                    case "REGION":
                    case "3DSOLID":
                    case "SURFACE":
						AddAcis(addto);
						break;
					case "OLEFRAME":
                    case "OLE2FRAME":
						AddOLE(addto);
						break;
                    // MLEADER and SHAPE are not built; their records are collected and raised as
                    // unknown objects.
                    case "MLEADER":
                        RaiseEntityUnknownEvent(rec1);
						break;
					case "ACAD_TABLE":
                    case "TABLE":
						AddTable(addto);
						break;
					case "SHAPE":
                        RaiseEntityUnknownEvent(rec1);
						break;
					case "WIPEOUT":
						AddImage(addto, true);
						break;
					case "HELIX":
						AddHelix(addto);
						break;
					case "SECTIONOBJECT":
						AddSection(addto);
						break;
					case "ENDSEC":
						isEndSec = true;
						break;
                    case "SEQEND":
                        // After SEQEND, any further records are skipped until the next code-0
                        // record, so the loop resumes on a type name.
                        ReadCurrentRecord();
					    if (rec1.CodeStr == 0)
						    break;

						do
						{
						    ReadCurrentRecord();
						} while (rec1.CodeStr != 0);
						break;
                    case "EOF":
						isEndSec = true;
						break;
                    case "MULTILEADER":
                        AddProxy(addto);
                        break;
					case "ARCALIGNEDTEXT":
						AddArcText(addto);
						break;
					case "PDFREFERENCE":
						AddUnderlayPDF(addto);
						break;
					// Any type not listed is passed to AddProxy, as MULTILEADER is above.
					default:
                        AddProxy(addto);
						break;
				}
			} while (!isEndSec);
		}
        /// <summary>
        /// Collects the records after the type name until a code-0 record is read, and raises them
        /// through RaiseEvent. That code-0 record stays current for ReadEntities to dispatch. Each
        /// stored item is a new DxfRecord built from rec, since rec is what each ReadCurrentRecord
        /// call changes, as the loop test on rec shows.
        /// </summary>
        private void RaiseEntityUnknownEvent(DxfRecord rec)
        {
            vdArray<DxfRecord> recs = new vdArray<DxfRecord>();
            ReadCurrentRecord();
            do
            {
                recs.AddItem(new DxfRecord(rec));
                ReadCurrentRecord();
            } while (rec.CodeStr != 0);

            RaiseEvent(recs);
        }
        /// <summary>
        /// Ignores rec and raises the given records as they are.
        /// </summary>
        private void RaiseEntityUnknownEvent(DxfRecord rec, vdArray<DxfRecord> recs)
        {
            RaiseEvent(recs);
        }
        private void RaiseEvent(vdArray<DxfRecord> recs)
        {
            // Wraps the records in DxfRecords and raises MainDoc's load-unknown-objects event, so
            // handlers can deal with entities this reader does not build.
            MainDoc.RaiseLoadUnknownObjects(new MiviTro.Professional.vdObjects.LoadUnknownObjectsEventArgs(new DxfRecords(recs)));
        }
		/// <summary>
		/// Reads a RAY or an XLINE. The isray argument, not any record, decides the InfinityType,
		/// which is set after the loop. The base point and direction are stored as read, with no
		/// coordinate transform.
		/// </summary>
		private void AddInfinityLine(vdEntities addto, bool isray)
		{
			vdInfinityLine inline = new vdInfinityLine();
			inline.SetUnRegisterDocument(MainDoc);
			inline.setDocumentDefaults();
			InitFigureValues(inline, addto);

			string layoutname = "";

			// rec1 refers to CurrentRecord, so each ReadCurrentRecord call changes what rec1
			// holds. The loop stops on the code-0 record that starts the next entity.
			DxfRecord rec1 = CurrentRecord;
			do
			{
                ReadCurrentRecord();
				// Shared codes are handled first, so a code such as 8 never reaches the switch
				// below.
				if (IsCommonProperty(inline, rec1, false))
					continue;

				switch (rec1.CodeStr)
				{
					case 10:
						inline.BasePoint.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 20:
						inline.BasePoint.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 30:
						inline.BasePoint.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 11:
						inline.Direction.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 21:
						inline.Direction.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 31:
						inline.Direction.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 330:
						layoutname = rec1.ValueStr;
						break;
					case 1001:
						// HasXprops is called again while the record it leaves is still code 1001,
						// so consecutive extended-data groups are read in turn.
						do
						{
							HasXprops(inline, new double[4], rec1, new gPoint());
                            
						} while (rec1.CodeStr == 1001);
						break;
					case 67:
						// Code 67 with value "1" places the figure in the first layout unless a
						// 330 record already named one. A 330 record read later still replaces the
						// name.
						if (rec1.ValueStr.Trim() == "1")
						{
							if (layoutname == "")
								layoutname = MainDoc.LayOuts[0].Name;
						}
						break;
				}
			} while (rec1.CodeStr != 0);

			if (isray)
				inline.InfinityType = vdInfinityLine.InfinityTypes.Ray;
			else
				inline.InfinityType = vdInfinityLine.InfinityTypes.XLine;

			// When no layout matches the collected name, including an empty one, the figure goes
			// to addto instead.
			vdLayout lout = MainDoc.LayOuts.FindName(layoutname);
			if (lout != null)
				lout.Entities.AddItem(inline);
			else
				addto.AddItem(inline);
		}
        /// <summary>
        /// Reads a PDF underlay into a vdImage: the insertion point, a rotation given in degrees
        /// and converted to radians, and a width and height that stay 1 when codes 41 and 42 are
        /// absent.
        /// </summary>
        private void AddUnderlayPDF(vdEntities addto)
        {
            vdImage image = new vdImage();
            image.SetUnRegisterDocument(MainDoc);
            image.setDocumentDefaults();
            InitFigureValues(image, addto);

            string layoutname = "";
            double width = 1;
            double height = 1;
            DxfRecord rec1 = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (IsCommonProperty(image, rec1, false))
                    continue;

                switch (rec1.CodeStr)
                {
                    case 10:
                        image.InsertionPoint.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        image.InsertionPoint.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 30:
                        image.InsertionPoint.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 50:
                        image.Rotation = Globals.DegreesToRadians(ReadDouble(rec1.ValueStr, Activator.GetNumberFormat()));
                        break;
                    case 41:
                        width = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 42:
                        height = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
                        break;  
                    case 330:
                        layoutname = rec1.ValueStr;
                        break;
                    case 1001:
                        do
                        {
                            HasXprops(image, new double[4], rec1, new gPoint());
                        } while (rec1.CodeStr == 1001);
                        break;
                    case 67:
                        if (rec1.ValueStr.Trim() == "1")
                        {
                            if (layoutname == "")
                                layoutname = MainDoc.LayOuts[0].Name;
                        }
                        break;
                }
            } while (rec1.CodeStr != 0);

            // KeepAspect is turned off first, and then the width and height gathered from codes 41
            // and 42 are assigned.
            image.KeepAspect = false;
            image.Width = width;
            image.Height = height;

            vdLayout lout = MainDoc.LayOuts.FindName(layoutname);
            if (lout != null)
                lout.Entities.AddItem(image);
            else
                addto.AddItem(image);
        }
		/// <summary>
		/// The start and end points are stored as read, and the extrusion vector and thickness are
		/// kept on the line without transforming the points.
		/// </summary>
		private void AddLine(vdEntities addto)
		{
			vdLine line = new vdLine();
			line.SetUnRegisterDocument(MainDoc);
			line.setDocumentDefaults();
			InitFigureValues(line, addto);

			string layoutname = "";
			
			DxfRecord rec1 = CurrentRecord;
			do
			{
                ReadCurrentRecord();

				if (IsCommonProperty(line, rec1, false))
					continue;

				switch (rec1.CodeStr)
				{
					case 10:
						line.StartPoint.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 20:
						line.StartPoint.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 30:
						line.StartPoint.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 11:
						line.EndPoint.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 21:
						line.EndPoint.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 31:
						line.EndPoint.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 210:
						line.ExtrusionVector.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 220:
						line.ExtrusionVector.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 230:
						line.ExtrusionVector.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 39:
						line.Thickness = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 330:
						layoutname = rec1.ValueStr;
						break;
					case 1001:
						do
						{
							HasXprops(line, new double[4], rec1, new gPoint());
						} while (rec1.CodeStr == 1001);
						break;
					case 67:
						if (rec1.ValueStr.Trim() == "1")
						{
							if (layoutname == "")
								layoutname = MainDoc.LayOuts[0].Name;
						}
						break;
				}
			} while (rec1.CodeStr != 0);

			vdLayout lout = MainDoc.LayOuts.FindName(layoutname);
			if (lout != null)
				lout.Entities.AddItem(line);
			else
				addto.AddItem(line);
		}
		/// <summary>
		/// The center is gathered into tempP and converted only after the loop, because the
		/// extrusion vector that defines its coordinate system may arrive after codes 10 to 30.
		/// </summary>
		private void AddCircle(vdEntities addto)
		{	
			gPoint tempP = new gPoint();
			vdCircle circle = new vdCircle();
			circle.SetUnRegisterDocument(MainDoc);
			circle.setDocumentDefaults();
			InitFigureValues(circle, addto);

			string layoutname = "";
			string res1 = "";

			DxfRecord rec1 = CurrentRecord;

			do
			{
                ReadCurrentRecord();
				
				if (IsCommonProperty(circle, rec1, false))
					continue;

				switch (rec1.CodeStr)
				{
					case 10:
						tempP.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 20:
						tempP.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 30:
						tempP.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 40:
						circle.Radius = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 210:
						circle.ExtrusionVector.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 220:
						circle.ExtrusionVector.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 230:
						circle.ExtrusionVector.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 39:
						circle.Thickness = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 330:
						layoutname = rec1.ValueStr;
						break;
					case 1001:
						do
						{
							HasXprops(circle, new double[4], rec1, new gPoint());
						} while (rec1.CodeStr == 1001);
						break;
					case 67:
						if (rec1.ValueStr.Trim() == "1")
						{
							if (layoutname == "")
								layoutname = MainDoc.LayOuts[0].Name;
						}
						break;
					// For "{ACAD_REACTORS", only the next record is checked; if it is a 330, its
					// value is kept in res1 and later triggers AddHatch. That record is consumed
					// here, and the next pass of the loop reads past it.
					case 102:
						if (rec1.ValueStr == "{ACAD_REACTORS")
						{
							ReadCurrentRecord();
							if (rec1.CodeStr == 330)
							{
								res1 = rec1.ValueStr;
							}
						}
						break;
				}
			} while (rec1.CodeStr != 0);

			// The center, read in the extrusion's coordinate system, is mapped to world
			// coordinates by the matrix built from the extrusion vector.
			Matrix ecs2wcs = new Matrix();
			ecs2wcs.ApplyECS2WCS(circle.ExtrusionVector);
			circle.Center = ecs2wcs.Transform(tempP);

			vdLayout lout = MainDoc.LayOuts.FindName(layoutname);
			if (lout != null)
				lout.Entities.AddItem(circle);
			else
				addto.AddItem(circle);

			//add the handle of hatch
			if (res1 != "")
				AddHatch(addto, circle);
		}
		/// <summary>
		/// Reads an ARC with the same record loop as the circle; the angles arrive in degrees and
		/// the center in the extrusion's coordinate system.
		/// </summary>
		private void AddArc(vdEntities addto)
		{
			string layoutname = "";

			vdArc arc = new vdArc();
			arc.SetUnRegisterDocument(MainDoc);
			arc.setDocumentDefaults();
			InitFigureValues(arc, addto);

			DxfRecord rec1 = CurrentRecord;

			gPoint tempP = new gPoint();

			do
			{
                ReadCurrentRecord();

				if (IsCommonProperty(arc, rec1, false))
					continue;

				switch (rec1.CodeStr)
				{
					case 10:
						tempP.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 20:
						tempP.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 30:
						tempP.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 40:
						arc.Radius = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 50:
						// Degrees are multiplied by π/180, so 90 becomes about 1.5708, and the
						// result then passes through FixAngle.
						arc.StartAngle = Globals.FixAngle(ReadDouble(rec1.ValueStr, Activator.GetNumberFormat()) * 0.017453292519943334);
						break;
					case 51:
						arc.EndAngle = Globals.FixAngle(ReadDouble(rec1.ValueStr, Activator.GetNumberFormat()) * 0.017453292519943334);
						break;
					case 210:
						arc.ExtrusionVector.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 220:
						arc.ExtrusionVector.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 230:
						arc.ExtrusionVector.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 39:
						arc.Thickness = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 330:
						layoutname = rec1.ValueStr;
						break;
					case 1001:
						do
						{
							HasXprops(arc, new double[4], rec1, new gPoint());
						} while (rec1.CodeStr == 1001);
						break;
					case 67:
						if (rec1.ValueStr.Trim() == "1")
						{
							if (layoutname == "")
								layoutname = MainDoc.LayOuts[0].Name;
						}
						break;
				}
			} while (rec1.CodeStr != 0);
			// As for the circle, the center is mapped from the extrusion's coordinate system only
			// after all records are read.
			Matrix ecs2wcs = new Matrix();
			ecs2wcs.ApplyECS2WCS(arc.ExtrusionVector);
			arc.Center = ecs2wcs.Transform(tempP);

			vdLayout lout = MainDoc.LayOuts.FindName(layoutname);
			if (lout != null)
				lout.Entities.AddItem(arc);
			else
				addto.AddItem(arc);
		}
		/// <summary>
		/// Codes 11 to 31 give the major axis as a vector, which the math below measures from the
		/// origin. Code 40 is the minor-to-major ratio, and codes 41 and 42 are the start and end
		/// parameters. These are held in locals and turned into lengths and angles after the loop.
		/// </summary>
		private void AddEllipse(vdEntities addto)
		{
			vdEllipse ellipse = new vdEllipse();
			ellipse.SetUnRegisterDocument(MainDoc);
			ellipse.setDocumentDefaults();
			InitFigureValues(ellipse, addto);

			gPoint tempP = new gPoint();
			double startangle = 0, endangle = 0, ratio = 0, major = 0;
			string layoutname = "";
			string res1 = "";
			DxfRecord rec1 = CurrentRecord;
			do
			{
                ReadCurrentRecord();
				if (IsCommonProperty(ellipse, rec1, false))
					continue;

				switch (rec1.CodeStr)
				{
					case 10:
						ellipse.Center.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 20:
						ellipse.Center.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 30:
						ellipse.Center.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 11:
						tempP.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 21:
						tempP.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 31:
						tempP.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 40:
						ratio = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 41:
						startangle = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 42:
						endangle = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 210:
						ellipse.ExtrusionVector.x = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 220:
						ellipse.ExtrusionVector.y = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 230:
						ellipse.ExtrusionVector.z = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 39:
						ellipse.Thickness = ReadDouble(rec1.ValueStr, Activator.GetNumberFormat());
						break;
					case 330:
						layoutname = rec1.ValueStr;
						break;
					case 1001:
						do
						{
							HasXprops(ellipse, new double[4], rec1, new gPoint());
						} while (rec1.CodeStr == 1001);
						break;
					case 67:
						if (rec1.ValueStr.Trim() == "1")
						{
							if (layoutname == "")
								layoutname = MainDoc.LayOuts[0].Name;
						}
						break;
					case 102:
						if (rec1.ValueStr == "{ACAD_REACTORS")
						{
							ReadCurrentRecord();
							if (rec1.CodeStr == 330)
							{
								res1 = rec1.ValueStr;
							}
						}
						break;
				}
			} while (rec1.CodeStr != 0);

			// The inverted ECS-to-world matrix takes the major axis vector into the extrusion's
			// coordinate system. Its distance from the origin becomes MajorLength, and its
			// direction becomes MajorAngle; the center is kept as read.
			Matrix ecs2wcs = new Matrix();
			ecs2wcs.ApplyECS2WCS(ellipse.ExtrusionVector);
			ecs2wcs.Invert();
			tempP = ecs2wcs.Transform(tempP);

			major = tempP.Distance3D(new gPoint(0, 0, 0));
			ellipse.MinorLength = 0;
			ellipse.MajorLength = major;
			ellipse.MajorAngle = Globals.GetAngle(new gPoint(0, 0, 0), tempP);
			// MinorLength is ratio times MajorLength: for example, a ratio of 0.5 with a major
			// length of 4 gives 2.
			ellipse.MinorLength = ratio * ellipse.MajorLength;

			gPoint s = new gPoint(0, 0, 0);
			gPoint e = new gPoint(0, 0, 0);

			// Each parameter becomes an angle by taking the point at that parameter on an
			// axis-aligned ellipse and measuring its angle from the origin. For example, major 4,
			// minor 2 and parameter π/4 give the point (2.83, 1.41) and an angle of about 0.4636
			// rad rather than 0.7854.
			s.x = Math.Cos(startangle) * ellipse.MajorLength;
			s.y = Math.Sin(startangle) * ellipse.MinorLength;

			e.x = Math.Cos(endangle) * ellipse.MajorLength;
			e.y = Math.Sin(endangle) * ellipse.MinorLength;

			ellipse.StartAngle = Globals.FixAngle(Globals.GetAngle(new gPoint(0, 0, 0), s));
			ellipse.EndAngle = Globals.FixAngle(Globals.GetAngle(new gPoint(0, 0, 0), e));

			vdLayout lout = MainDoc.LayOuts.FindName(layoutname);
			if (lout != null)
				lout.Entities.AddItem(ellipse);
			else
				addto.AddItem(ellipse);

			// As for circles, a reactor handle read from code 102 makes AddHatch run with the
			// ellipse after the ellipse has been added.
			if (res1 != "")
				AddHatch(addto, ellipse);
		}
	}
}
