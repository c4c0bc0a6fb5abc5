/*
 * Reads one extended-data group attached to a DXF entity or table object and applies it to the
 * matching drawing object. The branch is chosen by the application name taken from the record
 * passed in. Known names set typed properties on layers, dimensions, leaders, viewports, layouts,
 * hatches and figures, and any other name becomes generic XProperties. Values the caller must
 * apply itself come back through exportvalue slots 0 to 3 and the tp point. Every branch moves the
 * shared current record forward with ReadCurrentRecord, and most stop on a group code 0 or 1001,
 * leaving that record for the caller to handle next.
 */
using System;
using System.Drawing.Imaging;

using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Constants;
using MiviTro.Professional.EventArguments;
using MiviTro.Professional.Interfaces;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;

namespace talveRia
{
    public partial class vdDXFopen
    {
        /// <summary>
        /// Returns true on every path, because flag is never changed and every other return is a
        /// literal true. exportvalue needs at least four slots, since the viewport and
        /// HATCHBACKGROUNDCOLOR paths write index 3. Slots a branch does not touch keep whatever
        /// the caller put there.
        /// </summary>
        bool HasXprops(vdPrimary entity, double[] exportvalue, DxfRecord rec, gPoint tp)
        {
            bool flag = true;
            // maskMode stays -1 unless the DSTYLE list carries pair 69. Only the values 1 and 2
            // turn the text mask on after the loop, and maskColorIndex comes from pair 70.
            int maskMode = -1;
            short maskColorIndex = 0;
            string value = "";
            // This is null for entities that are not figures, such as layers and layouts. Only the
            // branches that set figure properties (linetype, label, pen width, URL) read it.
            vdFigure vdFigure = entity as MiviTro.Professional.vdPrimaries.vdFigure;
            // value is taken from the record passed in before rec is rebound to CurrentRecord.
            // From here on each loop tests rec after ReadCurrentRecord without reassigning it, so
            // the code depends on rec and the reader's current record being the same object.
            value = rec.ValueStr;
            rec = this.CurrentRecord;
            vdXProperty xp;
            if (value == "AcAecLayerStandard")
            {
                vdLayer l = entity as MiviTro.Professional.vdPrimaries.vdLayer;
                if ((object)l != null)
                {
                    // The first record read is dropped, and the value of the second becomes the
                    // layer description. For a non-layer nothing is read, so rec stays on the
                    // record it was on at entry.
                    this.ReadCurrentRecord();
                    this.ReadCurrentRecord();
                    l.Description = rec.ValueStr;
                }
                return true;
            }
            else if (value == "AcCmTransparency")
            {
                this.ReadCurrentRecord();
                // Only the low byte of the integer is kept. For example, 33554560 (0x02000080)
                // gives 128, and 33554687 (0x020000FF) gives 255, which the next test rejects.
                byte tran = (byte)((int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) & 0xff));
                // A transparency is stored only for values 1 to 254 and only when version is 21 or
                // higher. Otherwise the record is consumed and nothing is added.
                if ((tran != 255) && (tran > 0) && version >= 21)
                {
                    xp = entity.XProperties.Add("vdLayerTransparency");
                    xp.PropValue = tran;
                }
                return true;
            }
            else if (value == "VD_INVISIBLE_NOT_FOR_READ" || value == "VD_EXTRASTYLE" || value == "VD_HANDLE")
            {
                // Skips every record up to the next entity (code 0) or the next application name
                // (code 1001), leaving rec on that record. The -1001 in exportvalue[0] tells the
                // caller that the group was skipped.
                do
                {
                    this.ReadCurrentRecord();

                } while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                exportvalue[0] = -1001;
                return true;

            }
            else if (value == "VD_TEMPHATCH")
            {
                // The property value comes from rec before any read in this branch, so it is the
                // record that was current on entry. The rest of the group is then skipped.
                xp = entity.XProperties.Add(ConvertString(value));
                xp.PropValue = ConvertString(rec.ValueStr);
                do
                {
                    this.ReadCurrentRecord();
                } while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                return true;
            }
            else if (value == "VDEXTRASOLID2D")
            {
                this.ReadCurrentRecord();
                IvdHatchFigure hatch = entity as IvdHatchFigure;
                if ((object)hatch != null)
                {
                    // byte.Parse accepts only 0 to 255. The value goes into existing
                    // HatchProperties when present, or into a new set created for the hatch.
                    byte tran = byte.Parse(rec.ValueStr);
                    if (hatch.HatchProperties != null)
                        hatch.HatchProperties.Solid2dTransparency = tran;
                    else
                    {
                        hatch.HatchProperties = new MiviTro.Professional.vdObjects.vdHatchProperties();
                        hatch.HatchProperties.Solid2dTransparency = tran;
                    }
                }
                return true;
            }
            // This is a separate if rather than an else-if; the VDEXTRASOLID2D branch returns
            // with rec already advanced one record before reaching these checks.
            if (value == "ACAD")
            {
                // The first record after the name decides which of the ACAD sub-blocks below
                // applies. The checks are sequential, so each later check tests wherever the
                // earlier one left rec.
                this.ReadCurrentRecord();
                if (rec.CodeStr == 1000 && rec.ValueStr == "DSTYLE")
                {
                    vdDimension dim = entity as MiviTro.Professional.vdFigures.vdDimension;
                    vdLeader lead = entity as vdLeader;
                    // n holds the number from the last 1070 pair seen. calloutBlkel is set by pair
                    // 173 and suppresses pair 342 only when 173 appears before it in the stream.
                    int n = 0;
                    this.ReadCurrentRecord();
                    bool calloutBlkel = false;
                    do
                    {
                        // Overrides come as pairs: a 1070 record naming the setting, then a value
                        // record, which the next read makes current. Records that are not 1070 are
                        // stepped over one at a time by the read at the end of the loop.
                        if (rec.CodeStr == 1070)
                        {
                            n = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                            this.ReadCurrentRecord();
                            // Pair 176 on a polyline is returned through exportvalue[0] for the
                            // caller. On a dimension the same pair also sets the dimension line
                            // colour below.
                            if (n == 176)
                            {
                                if (entity is vdPolyline)
                                    exportvalue[0] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            }

                            if ((object)dim != null)
                            {
                                // The dimension accepts 1041 value records in addition to the
                                // codes the leader accepts.
                                if (rec.CodeStr == 1070 || rec.CodeStr == 1040 || rec.CodeStr == 1000 || rec.CodeStr == 1005 || rec.CodeStr == 1041)
                                {
                                    switch (n)
                                    {
                                        case 147: dim.TextDist = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        case 3: dim.PostString = rec.ValueStr; break;
                                        case 40: dim.ScaleFactor = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        case 41: dim.ArrowSize = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        case 140: dim.TextHeight = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        // Only the value 1 turns LineForced on; any other number
                                        // turns it off.
                                        case 172: dim.LineForced = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 1; break;
                                        case 73: dim.TextHorRotation = (VdConstDimTextHorRot)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any); break;
                                        case 178:
                                            dim.TextColor.OldColorIndex = short.Parse(rec.ValueStr);
                                            break;
                                        case 177:
                                            MiviTro.Professional.vdObjects.vdColor c = new MiviTro.Professional.vdObjects.vdColor();
                                            c.OldColorIndex = short.Parse(rec.ValueStr);
                                            dim.ExtLineColor = c;
                                            break;
                                        case 44: dim.ExtLineDist1 = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        case 42: dim.ExtLineDist2 = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        // The sense is inverted: 0 means the extension lines are
                                        // visible, and any other value hides them.
                                        case 75: dim.ExtLineVisible = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 0; break;
                                        // Pairs 271 and 272 both set DecimalPrecision, so
                                        // whichever comes later in the list wins.
                                        case 271: dim.DecimalPrecision = short.Parse(rec.ValueStr); break;
                                        case 272: dim.DecimalPrecision = short.Parse(rec.ValueStr); break;
                                        case 144: dim.LinearScaleFactor = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        case 282: dim.LineIsInvisible = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 1; break;
                                        case 276:
                                            int type = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                                            // A value of 1 gives a horizontal stack, 2 a diagonal
                                            // stack, and any other value, including 0, disables
                                            // stacking.
                                            if (type == 1) dim.FractionalType = FractionalTypeEnum.HorizontalStack;
                                            else if (type == 2) dim.FractionalType = FractionalTypeEnum.DiagonalStack;
                                            else dim.FractionalType = FractionalTypeEnum.Disable;
                                            break;
                                        // The raw integer is cast straight to the enum, so the
                                        // stored unit is whatever number the file holds. The same
                                        // holds for the other enum casts in this switch.
                                        case 277: dim.DimLunit = (MiviTro.Geometry.LUnits.LUnitType)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any); break;
                                        case 275: dim.DimAunit = (MiviTro.Geometry.AUnits.AUnitType)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any); break;
                                        case 179: dim.DimAdec = short.Parse(rec.ValueStr); break;
                                        case 71: dim.DimTol = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 1; break;
                                        case 47: dim.DimTp = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        case 48: dim.DimTm = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        case 49: dim.ExtLineFixedLength = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        case 290: dim.EnableExtLineFixedLength = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 1; break;
                                        case 78: dim.DimZin = (MiviTro.Geometry.LUnits.LZeroSuppression)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any); break;
                                        case 79: dim.DimaZin = (MiviTro.Geometry.AUnits.AZeroSuppression)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any); break;
                                        case 69: maskMode = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any); break;
                                        case 70: maskColorIndex = short.Parse(rec.ValueStr); break;
                                        case 173: calloutBlkel = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 1; break;
                                        case 342:
                                            if (calloutBlkel == true) break;
                                            // The arrow block is found in two steps. SearchList
                                            // turns the handle into a block name, then
                                            // Blocks.FindName fetches the block. If either step
                                            // yields null, the arrow is left as it was.
                                            string t342 = this.blockslist.SearchList(checkBlocksorLayout.DXFBlock, rec.ValueStr, "m_handle1", "m_name");
                                            if (t342 == null) break;
                                            vdBlock bl342 = this.MainDoc.Blocks.FindName(t342);
                                            if (bl342 == null) break;
                                            dim.ArrowBlock = bl342;
                                            break;
                                        case 343:
                                            // This writes the same ArrowBlock as 342 but ignores
                                            // calloutBlkel, so when both pairs are present the
                                            // later one in the stream wins.
                                            string t343 = this.blockslist.SearchList(checkBlocksorLayout.DXFBlock, rec.ValueStr, "m_handle1", "m_name");
                                            if (t343 == null) break;
                                            vdBlock bl343 = this.MainDoc.Blocks.FindName(t343);
                                            if (bl343 == null) break;
                                            dim.ArrowBlock = bl343;
                                            break;
                                        case 344:
                                            string t344 = this.blockslist.SearchList(checkBlocksorLayout.DXFBlock, rec.ValueStr, "m_handle1", "m_name");
                                            if (t344 == null) break;
                                            vdBlock bl344 = this.MainDoc.Blocks.FindName(t344);
                                            if (bl344 == null) break;
                                            dim.ArrowBlock2 = bl344;
                                            break;
                                        case 176:
                                            MiviTro.Professional.vdObjects.vdColor c1 = new MiviTro.Professional.vdObjects.vdColor();
                                            c1.OldColorIndex = short.Parse(rec.ValueStr);
                                            dim.DimLineColor = c1; break;
                                        case 345: // link dimline to linetype
                                            // Linetypes are found directly by handle, restricted
                                            // to vdLineType. A handle that resolves to nothing
                                            // leaves the dimension's current linetype in place.
                                            vdLineType l345 = MainDoc.FindFromHandle(new vdHandle(rec.ValueStr), typeof(vdLineType)) as vdLineType;
                                            if (l345 == null) break;
                                            dim.DimLineLineType = l345; break;
                                        case 346: // link extline to linetype
                                            vdLineType l346 = MainDoc.FindFromHandle(new vdHandle(rec.ValueStr), typeof(vdLineType)) as vdLineType;
                                            if (l346 == null) break;
                                            dim.ExtLineLineType1 = l346; break;
                                        case 347: // link extline to linetype
                                            vdLineType l347 = MainDoc.FindFromHandle(new vdHandle(rec.ValueStr), typeof(vdLineType)) as vdLineType;
                                            if (l347 == null) break;
                                            dim.ExtLineLineType2 = l347; break;
                                        case 371:
                                            dim.DimLineLineWeight = (VdConstLineWeight)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                                            break;
                                        case 372:
                                            dim.ExtLineLineWeight = (VdConstLineWeight)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                                            break;
                                        default:
                                            break;
                                    }
                                }
                            }

                            if ((object)lead != null)
                            {
                                // The leader shares the pair numbers with the dimension but maps
                                // them to its own properties. An entity that is neither a
                                // dimension nor a leader just has its pairs consumed.
                                if (rec.CodeStr == 1070 || rec.CodeStr == 1040 || rec.CodeStr == 1000 || rec.CodeStr == 1005)
                                {
                                    switch (n)
                                    {
                                        case 40: lead.ScaleOverall = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        case 41: lead.ArrowSize = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        case 147: lead.TextOffset = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                                        
                                        case 341:
                                        case 342:
                                        case 343:
                                        case 344:
                                            // All four arrow pairs set the single leader arrow, so
                                            // the last one read wins. If the handle is not in
                                            // blockslist, the VDDIM_DEFAULT block is used. If the
                                            // name is found but no block has it, the arrow is left
                                            // unchanged.
                                            string s = this.blockslist.SearchList(checkBlocksorLayout.DXFBlock, rec.ValueStr, "m_handle1", "m_name");
                                            if (s != null)
                                            {
                                                vdBlock bl = this.MainDoc.Blocks.FindName(s);
                                                if (bl == null) break;
                                                lead.ArrowBlock = bl;
                                                break;
                                            }
                                            lead.ArrowBlock = this.MainDoc.Blocks.FindName("VDDIM_DEFAULT");
                                            break;
                                        case 176:
                                            vdColor c = new vdColor();
                                            // Unlike the dimension colours above, the leader line
                                            // colour index is passed through fixcolor before it is
                                            // stored.
                                            c.OldColorIndex = fixcolor(short.Parse(rec.ValueStr));
                                            lead.LineColor = c;
                                            break;
                                        case 77:
                                            // A value of 0 puts the text below the line, and any
                                            // other value puts it above.
                                            if (int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 0)
                                                lead.TextIsAbove = VdConstDimTextVerJust.Below;
                                            else
                                                lead.TextIsAbove = VdConstDimTextVerJust.Above;
                                            break;

                                        default:
                                            break;
                                    }
                                }
                            }
                        }
                        // The list ends at the closing "}" string or at a code 0, and rec is left
                        // on that record.
                        this.ReadCurrentRecord();
                    } while (rec.ValueStr != "}" && rec.CodeStr != 0);

                    // The mask is applied once after the loop, so pairs 69 and 70 may come in
                    // either order. For example, 69 = 2 with 70 = 5 turns the mask on with colour
                    // index 5, while mode 1 marks the colour as background instead.
                    if (maskMode == 1 || maskMode == 2)
                    {
                        dim.TextBackGroundMask = true;
                        vdColor clr = new vdColor();
                        clr.OldColorIndex = maskColorIndex;
                        if (maskMode == 1)
                            clr.IsBackGround = true;
                        else
                            clr.OldColorIndex = maskColorIndex;
                        dim.TextBackGroundMaskColor = clr;
                    }
                }
                if (rec.CodeStr == 1000 && rec.ValueStr == "MVIEW")
                {
                    // Scans forward to the first 1010. Meeting a code 0 first means the group has
                    // no view data, and the method returns.
                    do
                    {
                        this.ReadCurrentRecord();
                        if (rec.CodeStr == 0)
                        {
                            do
                            {
                                this.ReadCurrentRecord();
                            } while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                            return true;
                        }
                        if (rec.CodeStr == 1010) break;
                    } while (true);
                    // From here the layout is read by position, not by code. The three 1010, 1020
                    // and 1030 values go into tp, three direction records are skipped, and three
                    // values go into exportvalue 0 to 2. The records must come in exactly this
                    // order.
                    tp.x = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();
                    tp.y = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();
                    tp.z = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();//1011
                    this.ReadCurrentRecord();//1021
                    this.ReadCurrentRecord();//1031

                    this.ReadCurrentRecord();//40
                    exportvalue[0] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();//41
                    exportvalue[1] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();//42
                    exportvalue[2] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    // Skips forward to the first 1040 record.
                    do
                    {
                        this.ReadCurrentRecord();
                    } while (rec.CodeStr != 1040);
                    MiviTro.Geometry.gPoint p = new gPoint();
                    vdLayout li = entity as vdLayout;
                    if ((object)li != null)
                    {
                        // For a layout the first 1040 is passed over, and the record after it
                        // supplies the view size, followed by the x and y of the view centre. The
                        // centre's z is forced to 0.
                        this.ReadCurrentRecord();//1040  viewsize
                        li.ViewSize = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        this.ReadCurrentRecord();//1010
                        p.x = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        this.ReadCurrentRecord();//1020
                        p.y = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        p.z = 0;
                        li.ViewCenter = p;
                        // Stops at code 1001 or code 0, leaving rec on that record.
                        do
                        {
                            this.ReadCurrentRecord();
                            if (rec.CodeStr == 0) break;
                        } while (rec.CodeStr != 1001);
                    }
                    else
                    {
                        vdViewport vp = entity as vdViewport;
                        if ((object)vp != null)
                        {
                            // For a viewport the first 1040 value is handed back in
                            // exportvalue[3], and the following records give the view size and
                            // centre, in the same layout as above.
                            exportvalue[3] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            this.ReadCurrentRecord();//1040  viewsize
                            vp.ViewSize = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            this.ReadCurrentRecord();//1010
                            p.x = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            this.ReadCurrentRecord();//1020
                            p.y = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            p.z = 0;
                            vp.ViewCenter = p;
                        }
                        do
                        {
                            this.ReadCurrentRecord();
                            // Every 1003 record up to the end of the group is added to the
                            // viewport's frozen layer list.
                            if (rec.CodeStr == 1003)
                            {
                                vp.FrozenLayerList.AddItem(rec.ValueStr);
                            }
                        } while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    }
                }
                if (rec.CodeStr == 1000 && rec.ValueStr == "OLEBEGIN")
                {
                    // Entities that are not images return with rec still on the OLEBEGIN record.
                    if (!(entity is vdImage)) return true;
                    int n = 0;
                    do
                    {
                        this.ReadCurrentRecord();
                        // Records come in pairs: a 1070 number, then its value. n keeps its
                        // previous number when a record is not a 1070, so only values paired with
                        // 41 or 42 are exported.
                        if (rec.CodeStr == 1070)
                            n = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                        if (rec.CodeStr == 1000 && rec.ValueStr == "OLEEND")
                            break;
                        this.ReadCurrentRecord();
                        switch (n)
                        {
                            case 41:
                                exportvalue[0] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case 42:
                                exportvalue[1] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            default:
                                break;
                        }

                    } while (rec.ValueStr != "OLEEND");

                }
                // This runs whenever rec is on a 1010 at this point, such as a bare point right
                // after the ACAD name. x, y and z go to exportvalue 0 to 2. Reading stops early,
                // leaving later slots untouched, if the next record is not 1020 or 1030.
                if (rec.CodeStr == 1010)
                {
                    exportvalue[0] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();
                    if (rec.CodeStr != 1020) return true;
                    exportvalue[1] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();
                    if (rec.CodeStr != 1030) return true;
                    exportvalue[2] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                }
                return true;
            }
            else if (value == "VDEXTRALINETYPE")
            {
                this.ReadCurrentRecord();
                // A 1071 record on a figure gives the linetype, resolved by ConvertLineType
                // against the document's linetypes. Any other record causes the group to be
                // skipped.
                if (rec.CodeStr == 1071 && (object)vdFigure != null)
                    vdFigure.LineType = this.ConvertLineType(rec.ValueStr, this.MainDoc.LineTypes);
                else
                {
                    do
                    {
                        this.ReadCurrentRecord();
                    } while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    return true;
                }
                return true;
            }
            // A separate if; after the VDEXTRALINETYPE branch sets a linetype, it returns with rec
            // advanced.
            if (value == "HATCHBACKGROUNDCOLOR")
            {
                this.ReadCurrentRecord();
                // A 1071 value is returned as a double in exportvalue[3] for the caller to apply.
                // Any other code causes the rest of the group to be skipped.
                if (rec.CodeStr == 1071)
                    exportvalue[3] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                else
                {
                    do
                    {
                        this.ReadCurrentRecord();
                    } while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    return true;
                }
            }
            else if (value == "VDEXTRAPARAM")
            {
                // Polyhatches and entities without hatch support have the whole group skipped.
                if (entity is vdPolyhatch)
                {
                    do
                    {
                        this.ReadCurrentRecord();
                    } while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    return true;
                }
                IvdHatchFigure hh = entity as IvdHatchFigure;
                if (hh == null)
                {
                    do
                    {
                        this.ReadCurrentRecord();
                    } while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    return true;
                }
                // Existing hatch properties are replaced with a fresh set. Anything put on the old
                // set, such as a VDEXTRASOLID2D transparency read earlier, is not carried over.
                hh.HatchProperties = new vdHatchProperties();
                hh.HatchProperties.SetUnRegisterDocument(this.MainDoc); 
                // The rest of the group is read by position. Each step returns as soon as a code 0
                // appears, so a short group leaves the remaining properties at their defaults.
                this.ReadCurrentRecord();
                if (rec.CodeStr == 0)
                {
                    do
                    {
                        this.ReadCurrentRecord();
                    } while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    return true;
                }
                if (rec.CodeStr == 1071)
                {
                    int tfillMode = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                    // Only one 64 is removed. For example, 64 gives 0, 70 gives 6, and 130 gives
                    // 66.
                    if (tfillMode > 63) tfillMode -= 64;
                    hh.HatchProperties.DrawBoundary = true;
                    if (rec.CodeStr == 1071 && (object)hh != null)
                        hh.HatchProperties.FillMode = (VdConstFill)tfillMode;
                    this.ReadCurrentRecord();
                    if (rec.CodeStr == 0)
                    {
                        return true;
                    }
                    if (rec.CodeStr == 1071 && (object)hh != null)
                        hh.HatchProperties.FillColor.OldColorIndex = fixcolor(short.Parse(rec.ValueStr));
                    this.ReadCurrentRecord();
                    if (rec.CodeStr == 0)
                    {
                        return true;
                    }
                    if (rec.CodeStr == 1071 && (object)hh != null)
                        hh.HatchProperties.FillBkColor.OldColorIndex = fixcolor(short.Parse(rec.ValueStr));

                    this.ReadCurrentRecord();
                    if (rec.CodeStr == 0)
                    {
                        return true;
                    }
                    // After the fill mode come, in order, the fill colour index, the background
                    // colour index and the hatch scale. Each is applied only when the record has
                    // the expected code.
                    if (rec.CodeStr == 1040 && (object)hh != null)
                        hh.HatchProperties.HatchScale = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());

                    // The record after the scale is read and discarded. The next read supplies the
                    // record tested as the label.
                    this.ReadCurrentRecord();
                    if (rec.CodeStr == 0)
                    {
                        return true;
                    }
                    this.ReadCurrentRecord();
                }
                // If the first record was not a 1071, the fill block above is skipped entirely,
                // and that same record is tested here as the label.
                if (rec.CodeStr == 0)
                {
                    return true;
                }
                if (rec.CodeStr == 1000)
                {
                    vdFigure.Label = rec.ValueStr;
                }
                this.ReadCurrentRecord();
                if (rec.CodeStr == 0)
                {
                    return true;
                }

                // The order continues with pen width (1040), hatch angle (1040), then RGB fill and
                // background colours (1071).
                if (rec.CodeStr == 1040)
                    vdFigure.PenWidth = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                this.ReadCurrentRecord();
                if (rec.CodeStr == 0)
                {
                    return true;
                }
                if (rec.CodeStr == 1040 && (object)hh != null)
                    hh.HatchProperties.HatchAngle = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                this.ReadCurrentRecord();
                if (rec.CodeStr == 0)
                {
                    return true;
                }
                if (rec.CodeStr == 1071 && (object)hh != null)
                {
                    // Switching the colour to a constant RGB value replaces the colour index that
                    // may have been set from the earlier 1071 records.
                    hh.HatchProperties.FillColor.ColorFlag = MiviTro.Professional.vdObjects.vdColor.ColorType.ConstRGB;
                    hh.HatchProperties.FillColor.FromInt32(int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any));
                }
                this.ReadCurrentRecord();
                if (rec.CodeStr == 0)
                {
                    return true;
                }
                if (rec.CodeStr == 1071 && (object)hh != null)
                {
                    hh.HatchProperties.FillBkColor.ColorFlag = MiviTro.Professional.vdObjects.vdColor.ColorType.ConstRGB;
                    hh.HatchProperties.FillBkColor.FromInt32(int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any));
                }
            }
            else if (value == "PE_URL")
            {
                // A 1000 string before any 1002 sets the URL, and one after a 1002 sets the
                // tooltip. Several 1000 strings on the same side overwrite each other, so the last
                // one is kept.
                bool getNextStr = false;
                this.ReadCurrentRecord();
                do
                {
                    switch (rec.CodeStr)
                    {
                        case 1000:
                            if (getNextStr)
                                vdFigure.ToolTip = rec.ValueStr;
                            else
                                vdFigure.URL = rec.ValueStr;
                            break;
                        case 1002:
                            getNextStr = true;
                            break;
                    }
                    this.ReadCurrentRecord();
                    // A code 0 means the next entity has started, so the method returns with rec
                    // on it. Otherwise the loop ends at a "}" string or at code 1001.
                    if (rec.CodeStr == 0)
                    {
                        return true;
                    }
                } while (rec.ValueStr != "}" && rec.CodeStr != 1001);
            }
            else
            {
                //special import state to ignore xprops
                if (((int)MainDoc.FileProperties.ImportDWGFlags & 2) == 2)
                {
                    // Only the bit with value 2 is tested. For example, flags 2, 3 or 6 skip the
                    // group, while 1 or 4 do not.
                    do
                    {
                        this.ReadCurrentRecord();

                    } while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    return true;
                }
                bool retr = false;
                // In the generic path every record of the group becomes an XProperty named after
                // the application. Codes not listed in the switch are read past without being
                // stored.
                this.ReadCurrentRecord();
                // tmp is shared by all point records in the group, and each record sets only one
                // coordinate. A coordinate that is not set again keeps its value from the previous
                // point.
                MiviTro.Geometry.gPoint tmp = new gPoint();
                do
                {
                    switch (rec.CodeStr)
                    {
                        case 1000:
                            // Only 1000 strings pass both the name and the value through
                            // ConvertString. The other codes use the raw application name.
                            xp = entity.XProperties.Add(ConvertString(value));
                            xp.PropValue = ConvertString(rec.ValueStr);
                            break;
                        case 1004:
                            string val = rec.ValueStr;
                            // The 1004 record holds binary data as a hex string, which is stored
                            // as a ByteArray.
                            MiviTro.Geometry.ByteArray b = new ByteArray();
                            b.AddHexString(val);
                            xp = entity.XProperties.Add(value);
                            xp.PropValue = b;
                            break;
                        case 1005:
                            xp = entity.XProperties.Add(value);
                            vdHandle h = new vdHandle(rec.ValueStr);
                            xp.PropValue = h;
                            break;

                        // x and y are only staged. The z record (103x) completes the point and
                        // adds the property, so 1011, 1021 and 1031 give one point tagged for
                        // translation.
                        case 1010:
                        case 1011:
                        case 1012:
                        case 1013:
                            tmp.x = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 1020:
                        case 1021:
                        case 1022:
                        case 1023:
                            tmp.y = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 1030:
                            tmp.z = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            // Each z record stores a new gPoint built from tmp, and the 1031, 1032
                            // and 1033 variants also set the transform type.
                            xp = entity.XProperties.Add(value);
                            xp.PropValue = new MiviTro.Geometry.gPoint(tmp);
                            break;

                        case 1031:
                            tmp.z = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            xp = entity.XProperties.Add(value);
                            xp.PropValue = new MiviTro.Geometry.gPoint(tmp);
                            xp.TransformID = vdXProperty.TransformationType.TranslateID;
                            break;
                        case 1032:
                            tmp.z = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            xp = entity.XProperties.Add(value);
                            xp.PropValue = new MiviTro.Geometry.gPoint(tmp);
                            xp.TransformID = vdXProperty.TransformationType.RotationID;
                            break;
                        case 1033:
                            tmp.z = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            xp = entity.XProperties.Add(value);
                            xp.PropValue = new MiviTro.Geometry.gPoint(tmp);
                            xp.TransformID = vdXProperty.TransformationType.ScaleID;
                            break;

                        case 1040:
                            xp = entity.XProperties.Add(value);
                            xp.PropValue = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 1041:
                            xp = entity.XProperties.Add(value);
                            xp.PropValue = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            // 1041 and 1042 store a plain double, like 1040, but tag it for
                            // resizing in x or y.
                            xp.TransformID = vdXProperty.TransformationType.ResizeXID;
                            break;
                        case 1042:
                            xp = entity.XProperties.Add(value);
                            xp.PropValue = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            xp.TransformID = vdXProperty.TransformationType.ResizeYID;
                            break;

                        case 1070:
                            xp = entity.XProperties.Add(value);
                            xp.PropValue = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                            break;
                        case 1071:
                            xp = entity.XProperties.Add(value);
                            // If the value cannot be parsed as a long, 0 is stored instead of
                            // failing the import.
                            try
                            {
                                xp.PropValue = long.Parse(rec.ValueStr);
                            }
                            catch
                            {
                                xp.PropValue = 0;
                            }
                            break;
                        // A code 0 ends the loop without another read, so rec is left on the start
                        // of the next entity for the caller.
                        case 0:
                            retr = true;
                            break;
                    }
                    if (retr) break;
                    // The loop otherwise ends on a 1001 record, which begins the next
                    // application's group.
                    this.ReadCurrentRecord();
                } while (rec.CodeStr != 1001);

            }
            // Reached by the HATCHBACKGROUNDCOLOR, VDEXTRAPARAM, PE_URL and generic paths when
            // none of their early returns applies.
            return flag;
        }
    }

}
