/*
 * Turns DXF entity records for dimensions, OLE frames and raster images or wipeouts into document
 * figures. Each reader creates a figure, ties it to MainDoc and the target collection, then reads
 * records until group code 0. IsCommonProperty takes the shared properties first, and a switch
 * takes the rest. After the loop, each reader fixes up the geometry and adds the figure to the
 * layout named by the owner record, or to addto when no such layout is found. AddDim may also link
 * a block or queue one in Resolvetypes, AddOLE turns hex bytes into an image definition, and
 * AddImage records each image in Imagelist.
 */
namespace talveRia
{
	using System;
	using MiviTro.Geometry;
	using MiviTro.Professional.Constants;
	using MiviTro.Professional.Exceptions;
	using MiviTro.Professional.Interfaces;
	using MiviTro.Professional.vdCollections;
	using MiviTro.Professional.vdFigures;
	using MiviTro.Professional.vdObjects;
	using MiviTro.Professional.vdPrimaries;
	using MiviTro.Render;
	using MiviTro.Serialize;

	public partial class vdDXFopen
	{
		/// <summary>
		/// Reads one dimension entity starting at the current record. Group codes go into local
		/// points and values, and the dimension kind is chosen only after the loop, since the
		/// points mean different things for each kind. For one kind (base value 6) a text and a
		/// polyline are added in place of the dimension, unless a populated block is later found
		/// for it.
		/// </summary>
		void AddDim(vdEntities addto, bool isArcLength)
		{
			vdPolyline vline = null;
			vdText vtext = null;
			gPoint p1 = new gPoint();
			// Left null until group code 12 is read, because codes 22 and 32 write into the object
			// that code 12 creates; those codes therefore depend on 12 coming first.
			gPoint p2 = null;
			gPoint p3 = new gPoint();
			gPoint p4 = new gPoint();
			gPoint p5 = new gPoint();
			gPoint p6 = new gPoint();
			gPoint p7 = new gPoint();
			// Defaults to +Z, so when no 210/220/230 records appear the ECS transform below leaves
			// points unchanged.
			Vector VecExtr = new Vector(0d, 0d, 1d);

			MiviTro.Professional.vdFigures.vdDimension NewDim = new MiviTro.Professional.vdFigures.vdDimension();
			NewDim.SetUnRegisterDocument(MainDoc);
			NewDim.setDocumentDefaults();
			this.InitFigureValues(NewDim, addto);
			NewDim.DimTm = 1;
			NewDim.DimTp = 1;
			// When true, the text and polyline are added instead of the dimension; linking a block
			// with entities sets it back to false.
			bool isLayColId = false;
			double Measurement = 0;
			double angle = 0;
			double dangle = 0;
			string layoutName = "";
			string nameString = "";
			int dimType = 0;
			// The loop tests rec after each ReadCurrentRecord, so it relies on rec showing the
			// record just read; code 0 starts the next entity and ends the loop.
			DxfRecord rec = this.CurrentRecord;
			// Marks that the first code 70 has been taken; later 70 records are ignored, but the
			// loop still runs on until code 0.
			var exit = false;
			do
			{
				this.ReadCurrentRecord();
				// Records that IsCommonProperty takes are not given to the switch below.
				if (this.IsCommonProperty(NewDim, rec, false) == false)
				{
					switch (rec.CodeStr)
					{
						case 42:
							Measurement = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							NewDim.Measurement = Measurement;
							break;
						case 330:
							layoutName = rec.ValueStr;
							break;
						case 2:
							nameString = ConvertString(rec.ValueStr);
							break;
						case 3://dimension style
							// An unknown style name falls back to the Standard dimension style, so
							// Style is never left null by this case.
							NewDim.Style = MainDoc.DimStyles.FindName(ConvertString(rec.ValueStr));
							if (NewDim.Style == null)
								NewDim.Style = MainDoc.DimStyles.Standard;
							break;
						case 10:
							p1.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 20:
							p1.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 30:
							p1.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 11:						//text position
							p7.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 21:
							p7.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 31:
							p7.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 12:
							p2 = new gPoint();
							p2.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 22:
							p2.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 32:
							p2.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 13:
							p3.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 23:
							p3.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 33:
							p3.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 14:
							p4.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 24:
							p4.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 34:
							p4.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 15:
							p5.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 25:
							p5.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 35:
							p5.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 16:
							p6.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 26:
							p6.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 36:
							p6.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 210:
							VecExtr.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 220:
							VecExtr.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 230:
							VecExtr.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						// Only the first type value is kept, e.g. records 70=33 then 70=1 leave
						// dimType at 33.
						case 70:
							if (exit == false)
							{
								dimType = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
								exit = true;
							}
							break;
						case 1://explicit dimension test
							NewDim.dimText = ConvertString(rec.ValueStr);
							break;
						case 50:
							dangle = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 1001:
							// Keeps calling HasXprops while the current record is still a 1001
							// extended-data start.
							do
							{
								this.HasXprops(NewDim, new double[4], rec, new gPoint());
							} while (rec.CodeStr == 1001);
							break;
						case 67:
							// Code 67 with value 1 sends the entity to the first layout, but only
							// if no owner record (330) has already set layoutName.
							if (rec.ValueStr.Trim() == "1" && layoutName == "")
								layoutName = this.MainDoc.LayOuts[0].Name;
							break;
						case 54:
							this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 51://textrotationAngle
							angle = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
					}
				}
			}
			while (rec.CodeStr != 0);

			// Only the text point p7 and p6 are moved from ECS to world space; the other points
			// are used as read.
			var ecs = new Matrix();
			ecs.ApplyECS2WCS(VecExtr);
			p7 = ecs.Transform(p7);
			p6 = ecs.Transform(p6);

			NewDim.TextPosition = p7;
			NewDim.ExtrusionVector = VecExtr;
			// Degrees to radians: 90 becomes about 1.5708.
			NewDim.HorizontalRotation = angle * 0.017453292519943334;
			// The base kind is the value without the flags 32 and 128, so 1, 33, 129 and 161 all
			// give an aligned dimension. The 64 flag appears only in the base-6 group, where it
			// picks a vertical layout.
			switch (dimType)
			{
				case 0:
				case 32:
				case 128:
				case 160:
					NewDim.dimType = VdConstDimType.dimRotated;
					NewDim.DefPoint1 = p3;
					NewDim.DefPoint2 = p4;
					NewDim.LinePosition = p1;
					// Only rotated dimensions use the code 50 angle; aligned ones take their
					// direction from DefPoint1 and DefPoint2.
					NewDim.Rotation = dangle * 0.017453292519943334;
					break;
				case 1:
				case 33:
				case 129:
				case 161:
					NewDim.dimType = VdConstDimType.dimAligned;
					NewDim.DefPoint1 = p3;
					NewDim.DefPoint2 = p4;
					NewDim.LinePosition = p1;
					break;
				case 2:
				case 34:
				case 130:
				case 162:
					// Two-line angular setup uses p3, p4, p1, p5 and p6; the arc-length flag from
					// the caller switches it to arc-length display.
					NewDim.SetAngularFrom2Lines(p3, p4, p1, p5, p6);
					if (p2 == null)
						p2 = new gPoint();
					if (isArcLength)
						NewDim.AngularType = VdConstDimAngularType.AngularFromArcLengthDimension;
					break;
				case 3:
				case 35:
				case 131:
				case 163:
					NewDim.dimType = VdConstDimType.dimDiameter;
					NewDim.DefPoint1 = p1;
					NewDim.LinePosition = p5;
					break;
				case 4:
				case 36:
				case 132:
				case 164:
					NewDim.dimType = VdConstDimType.dimRadial;
					NewDim.DefPoint1 = p5;
					NewDim.LinePosition = p1;
					break;
				case 5:
				case 37:
				case 133:
				case 165:
					NewDim.dimType = VdConstDimType.dimAngular3P;
					NewDim.DefPoint1 = p5;
					NewDim.DefPoint3 = p3;
					NewDim.DefPoint4 = p4;
					NewDim.LinePosition = p1;
					if (isArcLength)
						NewDim.AngularType = VdConstDimAngularType.AngularFromArcLengthDimension;
					break;
				case 6:
				case 38:
				case 70:
				case 102:
				case 134:
				case 166:
					{
						// Builds a plain text and a three-segment leader from the dimension's
						// style, text height, colors and layer, in place of a dimension object.
						isLayColId = true;
						vdDimstyle stl = NewDim.Style;
						double arrowsize = stl.ArrowSize;
						short prec = stl.DecimalPrecision;
						vline = new vdPolyline();
						vline.SetUnRegisterDocument(MainDoc);
						vline.setDocumentDefaults();
						vtext = new vdText();
						vtext.SetUnRegisterDocument(MainDoc);
						vtext.setDocumentDefaults();
						vtext.Style = MainDoc.TextStyles.FindName(NewDim.TextStyle.Name);
						// Without an explicit dimension text, the measurement string is produced
						// by ToString in the current culture and then rewritten below.
						vtext.TextString = Measurement.ToString();
						vtext.InsertionPoint = p7;
						vtext.Height = NewDim.TextHeight;
						vtext.PenColor.OldColorIndex = NewDim.TextColor.OldColorIndex;
						Matrix aRotScale = new Matrix();
						aRotScale.ScaleMatrix(NewDim.ScaleFactor, NewDim.ScaleFactor, 1);
						vtext.Transformby(aRotScale);
						string tt = NewDim.dimText;
						if (tt != "")
							vtext.TextString = tt;
						else
						{
							// Forces a comma separator and cuts to the style's decimals:
							// Measurement 12.34567 with precision 2 gives "12,34567", the comma is
							// at index 2, and 2+1+2=5 < 8, so the text becomes "12,34". Shorter
							// strings are left whole.
							vtext.TextString = vtext.TextString.Replace(".", ",");
							int num = vtext.TextString.IndexOf(',');
							if (num != -1 && num + 1 + prec < vtext.TextString.Length)
								vtext.TextString = vtext.TextString.Substring(0, num + 1 + prec);
						}
						vtext.Layer = MainDoc.Layers.FindName(NewDim.Layer.Name);
						vtext.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHCenter;
						vtext.VerJustify = VdConstVerJust.VdTextVDistFromBottomLine;

						gPoint origin = new gPoint();
						gPoint corner = new gPoint();

						// wid is the distance between the first two text-box corners in world
						// space, measured before the 90-degree rotation below is applied.
						var tempArrList = new gPoints();
						tempArrList.AddRange(vtext.TextBox);
						vtext.ECSMatrix.Transform(tempArrList);
						double wid = tempArrList[0].Distance2D(tempArrList[1]);
						// Flag 64 rotates the text 90 degrees and bends the leader along Y;
						// otherwise the leader bends along X. In both layouts p4 is pushed past
						// the text width, away from p3.
						if ((dimType & 64) == 64)
						{
							vtext.Rotation = 1.5707963267949;
							if (p3.y < p4.y)
							{
								origin.x = p3.x;
								origin.y = p4.y - arrowsize * 4;
								corner.x = p4.x;
								corner.y = p4.y - arrowsize * 2;
								p4.y = p4.y + wid;
							}
							else
							{
								origin.x = p3.x;
								origin.y = p4.y + arrowsize * 4;
								corner.x = p4.x;
								corner.y = p4.y + arrowsize * 2;
								p4.y = p4.y - wid;
							}
						}
						else
						{
							// Example with arrowsize 1, p3=(0,0), p4=(10,5) and wid 3:
							// origin=(6,0), corner=(8,5), and p4 becomes (13,5).
							if (p3.y < p4.y)
							{
								origin.x = p4.x - arrowsize * 4;
								origin.y = p3.y;
								corner.x = p4.x - arrowsize * 2;
								corner.y = p4.y;
								p4.x = p4.x + wid;
							}
							else
							{
								origin.x = p4.x + arrowsize * 4;
								origin.y = p3.y;
								corner.x = p4.x + arrowsize * 2;
								corner.y = p4.y;
								p4.x = p4.x - wid;
							}
						}

						vline.Layer = MainDoc.Layers.FindName(NewDim.Layer.Name);
						// The polyline runs p3, origin, corner, p4; p4 has already been moved by
						// the text width above.
						vline.VertexList.Add(p3);
						vline.VertexList.Add(origin);
						vline.VertexList.Add(corner);
						vline.VertexList.Add(p4);
						vline.PenColor.OldColorIndex = NewDim.ExtLineColor.OldColorIndex;
						isLayColId = true;
						break;
					}
			}
			// Any value above 127 has the 128 flag set, and then the read text position is kept
			// rather than recomputed.
			if (dimType > 127) //dimBlockId
				NewDim.UsingDefaultTextPosition = false;
			if (nameString != "")
			{
				string reName = "";
				// Names starting with '*' are renamed, e.g. "*D12" becomes "VD_ANONYM_D12".
				if (nameString.StartsWith("*"))
					reName = "VD_ANONYM_" + nameString.Substring(1, nameString.Length - 1);
				else
					reName = nameString;
				if (reName == null)
					reName = "";
				// Tries three names in turn: the renamed name, the name blockslist maps it to,
				// then the raw name. The first block found wins.
				string reName1 = this.blockslist.SearchList(checkBlocksorLayout.DXFBlock, reName, "m_handle", "m_name");
				MiviTro.Professional.vdPrimaries.vdBlock newBlk = null;
				if (reName != null)
					newBlk = this.MainDoc.Blocks.FindName(reName);
				if (reName1 != null && newBlk == null)
					newBlk = this.MainDoc.Blocks.FindName(reName1);
				if (nameString != null && newBlk == null)
					newBlk = this.MainDoc.Blocks.FindName(nameString);
				if (newBlk != null)
				{
					// A populated block is taken out of the document's block collection and owned
					// by this dimension as its UserBlock. Its entities are moved along Z by the
					// text position's elevation in the dimension's ECS; the translation is built
					// with the negated elevation and then inverted.
					if (newBlk.Entities.Count > 0)
					{
						this.MainDoc.Blocks.RemoveItem(newBlk);
						Matrix ecs1 = new Matrix();
						ecs1.TranslateMatrix(0, 0, -NewDim.ECSMatrix.GetInvertion().Transform(NewDim.TextPosition).z);
						ecs1.Invert();
						foreach (vdFigure fg in newBlk.Entities)
							fg.Transformby(ecs1);
						NewDim.UserBlock = newBlk;
						isLayColId = false;
					}
					else if (!this.FinishedBlocks)
					{
						// This path runs only while blocks are not yet finished. It queues a
						// DimensionBlock resolve entry keyed by the dimension's handle, so the
						// block can be linked once it is filled.
						Matrix ecs2 = new Matrix();
						ecs2.ApplyWCS2ECS(VecExtr);
						gPoint pins = ecs2.Transform(p1);
						ecs2.IdentityMatrix();
						ecs2.TranslateMatrix(0, 0, pins.z);
						foreach (vdFigure fg in newBlk.Entities)
						{
							fg.Transformby(ecs2);
							fg.PenColor.ByBlock = true;
						}

						this.Resolvetypes.AddItem(new DXFResolve(checkResolve.DimensionBlock, NewDim.Handle.ToStringValue(), newBlk.Name, -1));
					}
				}
				else
					this.Resolvetypes.AddItem(new DXFResolve(checkResolve.DimensionBlock, NewDim.Handle.ToStringValue(), reName, -1));
			}
			// Layout lookup is by the stored owner or layout name; if none matches, the figures go
			// into addto.
			if (isLayColId == false)
			{
				MiviTro.Professional.vdPrimaries.vdLayout ll = MainDoc.LayOuts.FindName(layoutName);
				if (ll != null)
					ll.Entities.AddItem(NewDim);
				else
					addto.AddItem(NewDim);
			}
			else
			{
				MiviTro.Professional.vdPrimaries.vdLayout ll = MainDoc.LayOuts.FindName(layoutName);
				if (ll != null)
				{
					ll.Entities.AddItem(vtext);
					ll.Entities.AddItem(vline);
				}
				else
				{
					addto.AddItem(vtext);
					addto.AddItem(vline);
				}
			}
		}
		/// <summary>
		/// Reads an OLE frame, converts its embedded bytes into an image definition, and adds a
		/// vdImage that spans the frame's two corners. If the conversion returns null, nothing is
		/// added.
		/// </summary>
		void AddOLE(vdEntities addto)
		{
			var FirstIm = new vdImage();
			FirstIm.SetUnRegisterDocument(MainDoc);
			FirstIm.setDocumentDefaults();
			this.InitFigureValues(FirstIm, addto);
			// Defaults describe a 1-by-1 frame when no corner records are present.
			gPoint pmin = new gPoint(0d, 1d);
			gPoint pmax = new gPoint(1d, 0d);
			string layname = "";
			double[] Xprop = new double[4];
			ByteArray bytearr = new ByteArray();
			DxfRecord rec = this.CurrentRecord;
			do
			{
				this.ReadCurrentRecord();
				if (this.IsCommonProperty(FirstIm, rec, false) == false)
				{
					short code = rec.CodeStr;
					switch (code)
					{
						case 10:
							pmin.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 20:
							{
								pmin.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							}
							break;
						case 30:
							pmin.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 11:
							pmax.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 21:
							pmax.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 31:
							pmax.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 330:
							layname = rec.ValueStr;
							break;
						case 1001:
							do
							{
								this.HasXprops(FirstIm, Xprop, rec, new gPoint());
							} while (rec.CodeStr == 1001);
							break;
						case 67:
							if (rec.ValueStr.Trim() == "1" && layname == "")
								layname = this.MainDoc.LayOuts[0].Name;
							break;
						case 70:
							var t1 = rec.ValueStr;
							break;
						case 71:
							var t2 = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
							break;
						case 90:
							long num = long.Parse(rec.ValueStr);
							this.ReadCurrentRecord();
							// If the byte-count record is not followed by a 310 data record, the
							// method returns and adds no figure.
							if (rec.CodeStr != 310)
								return;
							int num2 = 0;
							// Collects 310 hex chunks until a code 1 record. The first four chunks
							// read are skipped, and from the fifth on each chunk is appended to
							// bytearr.
							while (rec.CodeStr != 1)
							{
								num2++;
								if (num2 > 4)
									bytearr.AddHexString(rec.ValueStr);

								this.ReadCurrentRecord();
							}
							break;
					}
				}
			}
			while (rec.CodeStr != 0);

			Box box = new Box(pmin, pmax);
			var wi = 1024d;
			// The bitmap is 1024 units wide, and its height keeps the frame's aspect: a frame 4
			// wide and 2 high gives he = 512.
			var he = wi * box.Height / box.Width;
			var imgdef = vdxFcnv.ConversionUtilities.OleBytesToImageBytes(this.MainDoc, bytearr, wi, he);
			if (imgdef != null)
			{
				// When extended data named an image definition, an existing definition with that
				// name is reused; otherwise the new one is registered under that name. The helper
				// property is removed in both cases.
				vdXProperty propadr = FirstIm.XProperties.FindName("VD_IMAGEDEF_NAME");
				if (propadr != null)
				{
					string imagename = propadr.PropValue as string;
					var idef = this.MainDoc.Images.FindName(imagename);
					if (idef == null)
					{
						imgdef.Name = imagename;
						this.MainDoc.Images.AddItem(imgdef);
						FirstIm.ImageDefinition = imgdef;
					}
					else
						FirstIm.ImageDefinition = idef;
					FirstIm.XProperties.RemoveItem(propadr);
				}
				else
				{
					this.MainDoc.Images.AddItem(imgdef);
					FirstIm.ImageDefinition = imgdef;
				}
				// The insertion point is taken as (pmin.x, pmax.y); width and height are absolute
				// corner differences, so corner order does not change the size.
				FirstIm.InsertionPoint = new gPoint(pmin.x, pmax.y, 0);
				FirstIm.Width = Math.Abs(pmin.x - pmax.x);
				FirstIm.Height = Math.Abs(pmin.y - pmax.y);
				MiviTro.Professional.vdPrimaries.vdLayout ll = MainDoc.LayOuts.FindName(layname);
				if (ll != null)
					ll.Entities.AddItem(FirstIm);
				else
					addto.AddItem(FirstIm);
			}
		}
		/// <summary>
		/// Reads an IMAGE entity, or a wipeout when isWipeout is set. It builds size, extrusion and
		/// rotation from the pixel-scaled U and V vectors, and records the image with its
		/// definition handle so the file name can be resolved later.
		/// </summary>
		void AddImage(vdEntities addto, bool isWipeout)
		{
			vdImage FirstIm = new vdImage();

			FirstIm.SetUnRegisterDocument(MainDoc);
			FirstIm.setDocumentDefaults();
			this.InitFigureValues(FirstIm, addto);
			gPoint p1 = new gPoint();
			gPoint p2 = new gPoint();
			gPoint p3 = new gPoint();
			double width = 0;
			double height = 0;
			double x1 = 0, y1 = 0, x2 = 0, y2 = 0;
			string imageName = "";
			string layoutname = "";
			int numpixels = 0;
			DxfRecord rec = this.CurrentRecord;
			do
			{
				this.ReadCurrentRecord();
				if (this.IsCommonProperty(FirstIm, rec, false) == false)
				{
					switch (rec.CodeStr)
					{
						case 10:
							p1.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 20:
							p1.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 30:
							p1.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 70:
							// Display is rebuilt from the flags: bit 1 shows the image and bit 8
							// makes it transparent, e.g. 9 sets both.
							FirstIm.Display = VdConstImg.VdImgNone;
							if ((int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) & 1) == 1)
								FirstIm.Display |= VdConstImg.VdImgShow;
							if ((int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) & 8) == 8)
								FirstIm.Display |= VdConstImg.VdImgTransp;
							break;
						case 11:
							p2.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 21:
							p2.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 31:
							p2.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 12:
							p3.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 22:
							p3.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 32:
							p3.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 13:
							width = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 23:
							height = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
							break;
						case 340:
							imageName = rec.ValueStr;
							break;
						case 71:
							numpixels = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
							break;
						case 91:						//aria clipboundary
							// The clip branch depends on code 71 having been read first. Type 1
							// reads two corners into a closed five-point rectangle; otherwise
							// numpp vertices are read, but only if no boundary exists yet.
							int numpp = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
							if (numpixels == 1)
							{
								// The following records are consumed in fixed order as x1, y1, x2,
								// y2, without checking their group codes.
								this.ReadCurrentRecord();
								x1 = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
								this.ReadCurrentRecord();
								y1 = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
								this.ReadCurrentRecord();
								x2 = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
								this.ReadCurrentRecord();
								y2 = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
								FirstIm.ClipBoundary.Add(new gPoint(x1, y1));
								FirstIm.ClipBoundary.Add(new gPoint(x2, y1));
								FirstIm.ClipBoundary.Add(new gPoint(x2, y2));
								FirstIm.ClipBoundary.Add(new gPoint(x1, y2));
								FirstIm.ClipBoundary.Add(new gPoint(x1, y1));
							}
							else
								if (FirstIm.ClipBoundary.Count < 2)
									for (int i = 0; i < numpp; i++)
									{
										this.ReadCurrentRecord();
										x1 = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
										this.ReadCurrentRecord();
										y1 = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
										FirstIm.ClipBoundary.Add(new gPoint(x1, y1));
									}
							// A boundary of three or more points turns clipping on; an empty or
							// one-point boundary leaves it off.
							if (FirstIm.ClipBoundary.Count > 2)
								FirstIm.Display |= VdConstImg.VdImgShowClip;
							break;
						case 330:
							layoutname = rec.ValueStr;
							break;
						case 1001:
							do
							{
								this.HasXprops(FirstIm, new double[4], rec, new gPoint());
							} while (rec.CodeStr == 1001);
							break;
						case 67:
							if (rec.ValueStr.Trim() == "1" && layoutname == "")
								layoutname = this.MainDoc.LayOuts[0].Name;
							break;
					}
				}
			}
			while (rec.CodeStr != 0);
			// When neither pixel size is given, both become 1, so the image size equals the plain
			// vector lengths.
			if (width == 0 && height == 0)
				width = height = 1;
			// World size is the per-pixel vector times the pixel count: p2=(0.01,0,0) with width
			// 800 gives Width 8.
			Vector v1 = new Vector(p2);
			Vector v2 = new Vector(p3);
			v1 *= width;
			v2 *= height;
			FirstIm.Width = v1.Length;
			FirstIm.Height = v2.Length;
			// The normal is U cross V, normalized, so a V vector that is parallel to U or zero
			// leaves no usable direction.
			Vector v3 = Vector.CrossProduct(v1, v2);
			v3.Normalize();
			FirstIm.ExtrusionVector = v3;

			v1.Normalize();
			v2.Normalize();
			Matrix mat = new Matrix();
			// The rotation is the Z angle of an ECS built from the normal and the U direction.
			mat.ApplyECS2WCS(v3, v1);
			var rot = mat.Properties.Zangle;
			// Any angle other than 0 or pi is mirrored to 2pi minus itself, e.g. pi/2 becomes
			// 3pi/2.
			if (!MiviTro.Geometry.Globals.AreEqualAngle(rot, 0d, MiviTro.Geometry.Globals.DefaultAngularEquality) &&
				!MiviTro.Geometry.Globals.AreEqualAngle(rot, Math.PI, MiviTro.Geometry.Globals.DefaultAngularEquality))
				rot = MiviTro.Geometry.Globals.FixAngle(Math.PI * 2 - rot, MiviTro.Geometry.Globals.DefaultAngularEquality);
			FirstIm.Rotation = rot;
			FirstIm.InsertionPoint = p1;
			if (isWipeout == true)
				FirstIm.Label = "wipeout";
			// Falls back to addto when the owner record named no known layout.
			var layout = MainDoc.LayOuts.FindName(layoutname);
			if (layout != null)
				layout.Entities.AddItem(FirstIm);
			else
				addto.AddItem(FirstIm);
			//do not dispose these objects because these let resolving image filenames.
			Imagelist.AddItem(new ImageTable(imageName, FirstIm));
		}
	}

}
