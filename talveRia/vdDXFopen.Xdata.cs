/*
 * Reads the extended-data records that follow one application name in a DXF stream and applies
 * them to an entity or passes them back to the caller. HasXprops takes the name from the incoming
 * record and then picks a branch for it. Some branches write straight onto the entity (layer
 * description, transparency, dimension and leader overrides, hatch settings, URL, linetype,
 * generic XProperties). Others fill slots of exportvalue or the point tp for the caller to use.
 * Each branch advances the shared record cursor with ReadCurrentRecord and tests rec after each
 * read. Most branches stop on a 0 group code or on the next 1001 application name.
 */
using System;
using System.Globalization;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using vdObjects = MiviTro.Professional.vdObjects;
using vdFigures = MiviTro.Professional.vdFigures;
using vdPrimaries = MiviTro.Professional.vdPrimaries;

namespace talveRia
{
    public partial class vdDXFopen
    {

        #region Process Xdata

        /// <summary>
        /// Dispatches on the application name held in rec and consumes that application's records
        /// through ReadCurrentRecord. exportvalue must have at least four slots, because branches
        /// write indices 0 to 3. Parse calls are not guarded, so a malformed value throws out of
        /// the method. Every branch that returns gives true.
        /// </summary>
        bool HasXprops(vdObjects.vdPrimary entity, double[] exportvalue, DxfRecord rec, gPoint tp)
        {
            // retValue is never reassigned, so the fall-through return at the end also yields
            // true.
            bool retValue = true;
            // -1 means no 69 pair was seen. The fill-mask block after the DSTYLE loop acts only on
            // 1 or 2.
            int FillOn = -1;
            short FillCol = 0;

            // This is null for entities that are not figures. The linetype branch checks for null;
            // the hatch and URL branches use it directly.
            var figure = entity as vdPrimaries.vdFigure;
            string xDataName = "";
            // The name is taken from the incoming record before rec is rebound. After that, every
            // test of rec refers to the reader's current record, which the loops below check after
            // each ReadCurrentRecord.
            xDataName = rec.ValueStr;
            rec = this.CurrentRecord;
            vdObjects.vdXProperty item;

            //Layer Specific Stuff!!!
            //-----------------------------
            if (xDataName == "AcAecLayerStandard")
            {
                // Only layers use this data. Other entities return without the cursor moving.
                var layer = entity as vdPrimaries.vdLayer;
                if (layer != null)
                {
                    // The first read is skipped. The record from the second read supplies the
                    // description.
                    this.ReadCurrentRecord();
                    this.ReadCurrentRecord();
                    layer.Description = rec.ValueStr;
                }
                return true;
            }
            //MiviTro Specific Transparancy
            else if (xDataName == "AcCmTransparency")
            {
                // The value is parsed with lenient styles, and only its low 8 bits become alpha.
                // For example, 383 (256 + 127) gives 127.
                this.ReadCurrentRecord();//1071
                byte alpha = (byte)(int.Parse(rec.ValueStr, 
                    NumberStyles.Integer | NumberStyles.AllowThousands | NumberStyles.AllowDecimalPoint | NumberStyles.AllowExponent | NumberStyles.AllowCurrencySymbol | NumberStyles.AllowParentheses | NumberStyles.AllowTrailingSign) & 0xFF);
                // Alpha values of 0 and 255 add no property. The property is also added only when
                // the file version is 21 or higher.
                if (alpha != 0xFF && alpha > 0 && version >= 21)
                {
                    item = entity.XProperties.Add("vdLayerTransparency");
                    item.PropValue = alpha;
                }
                return true;
            }

            else if (xDataName == "VD_INVISIBLE_NOT_FOR_READ"
                || xDataName == "VD_EXTRASTYLE"
                || xDataName == "VD_HANDLE")
            {
                // Drains the rest of this application's data, stopping on the next 0 code or the
                // next 1001 name, so the caller resumes there.
                do
                    this.ReadCurrentRecord();
                while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                // -1001 in slot 0 tells the caller that one of these three names was skipped.
                exportvalue[0] = -1001;
                return true;
            }

            else if (xDataName == "VD_TEMPHATCH")
            {
                // Stores the name and the current record's value as one XProperty, both converted
                // through ConvertString, and then drains to the next 0 or 1001.
                item = entity.XProperties.Add(ConvertString(xDataName));
                item.PropValue = ConvertString(rec.ValueStr);
                do
                    this.ReadCurrentRecord();
                while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                return true;
            }
            //MiviTro Specific Transparancy
            else if (xDataName == "VDEXTRASOLID2D")
            {
                // Exactly one record is consumed here, whether or not the entity is a hatch.
                this.ReadCurrentRecord();
                var hatch = entity as vdObjects.IvdHatchFigure;
                if (hatch != null)
                {
                    // Parsed only for hatch figures; for other entities the value is ignored.
                    byte alpha = byte.Parse(rec.ValueStr);
                    // Missing hatch properties are created so that the transparency is not lost.
                    if (hatch.HatchProperties != null)
                    {
                        hatch.HatchProperties.Solid2dTransparency = alpha;
                    }
                    else
                    {
                        hatch.HatchProperties = new vdObjects.vdHatchProperties();
                        hatch.HatchProperties.Solid2dTransparency = alpha;
                    }
                }
                return true;
            }


            // The first record after ACAD decides which sub-block applies: DSTYLE, MVIEW,
            // OLEBEGIN, or a bare 1010 point. Once the chosen part has run, the branch returns.
            if (xDataName == "ACAD")
            {
                //Extended style Data
                this.ReadCurrentRecord();
                // Dimension-style overrides come as pairs. A 1070 record holds the override
                // number, and the next record holds its value. The list ends at a "}" control
                // string or a 0 code.
                if (rec.CodeStr == 1000 && rec.ValueStr == "DSTYLE")
                {
                    //object does support dimension extended data
                    vdFigures.vdDimension dim = entity as vdFigures.vdDimension;
                    vdFigures.vdLeader leader = entity as vdFigures.vdLeader;
                    // intType holds the override number of the pair being read.
                    int intType = 0;

                    // Steps past the record after DSTYLE. Inside the loop, records that are not
                    // 1070 are only stepped over.
                    this.ReadCurrentRecord();
                    // When set by a 173 pair, tbm makes a later 342 pair be ignored. It takes
                    // effect only if 173 came first in the list.
                    bool tbm = false;
                    do
                    {
                        // Only a 1070 record starts a pair. Its value is then read from the
                        // following record.
                        if (rec.CodeStr == 1070)
                        {
                            intType = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                            this.ReadCurrentRecord();
                            // For polylines, override 176 is not stored on the entity. It is
                            // returned to the caller in slot 0.
                            if (intType == 176 && entity is vdFigures.vdPolyline)
                            {
                                exportvalue[0] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            }
                            if (dim != null)
                            {
                                // The value record must carry one of these codes. Otherwise the
                                // override number is dropped and the loop moves on.
                                if (rec.CodeStr == 1070 ||
                                    rec.CodeStr == 1040 ||
                                    rec.CodeStr == 1000 ||
                                    rec.CodeStr == 1005 ||
                                    rec.CodeStr == 1041)
                                {
                                    // Maps each override number to a dimension property. Numbers
                                    // not listed here are ignored.
                                    switch (intType)
                                    {
                                        case 40:
                                            dim.ScaleFactor = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 41:
                                            dim.ArrowSize = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 140:
                                            dim.TextHeight = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 147:
                                            dim.TextDist = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 73:
                                            // The integer is cast straight to the enum without a
                                            // range check. The same holds for the unit,
                                            // zero-suppression and lineweight cases below.
                                            dim.TextHorRotation = (VdConstDimTextHorRot)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                                            break;
                                        case 178:
                                            // Here the existing TextColor is changed in place,
                                            // while 177 and 176 assign a new color object.
                                            dim.TextColor.OldColorIndex = short.Parse(rec.ValueStr);
                                            break;
                                        case 177:
                                            vdObjects.vdColor col = new vdObjects.vdColor();
                                            col.OldColorIndex = short.Parse(rec.ValueStr);
                                            dim.ExtLineColor = col;
                                            break;
                                        case 44:
                                            dim.ExtLineDist1 = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 42:
                                            dim.ExtLineDist2 = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 75:
                                            // The sense is inverted: a stored 0 makes the
                                            // extension lines visible, and any other value hides
                                            // them.
                                            dim.ExtLineVisible = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 0;
                                            break;
                                        case 271:
                                            dim.DecimalPrecision = short.Parse(rec.ValueStr);
                                            break;
                                        case 144:
                                            dim.LinearScaleFactor = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 282:
                                            // The dimension line is hidden only when the value is
                                            // exactly 1.
                                            dim.LineIsInvisible = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 1;
                                            break;
                                        case 276:
                                            int fType = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                                            // 1 maps to Diagonal and 2 to NotStacked. Any other
                                            // value, including 0, gives Horizontal.
                                            if (fType == 1) dim.FractionalType = FractionalTypeEnum.Diagonal;
                                            else if (fType == 2) dim.FractionalType = FractionalTypeEnum.NotStacked;
                                            else dim.FractionalType = FractionalTypeEnum.Horizontal;
                                            break;
                                        case 277:
                                            dim.DimLunit = (LUnits.LUnitType)int.Parse(rec.ValueStr, NumberStyles.Any);
                                            break;
                                        case 275:
                                            dim.DimAunit = (AUnits.AUnitType)int.Parse(rec.ValueStr, NumberStyles.Any);
                                            break;
                                        case 179:
                                            dim.DimAdec = short.Parse(rec.ValueStr);
                                            break;
                                        case 71:
                                            dim.DimTol = int.Parse(rec.ValueStr, NumberStyles.Any) == 1;
                                            break;
                                        case 47:
                                            dim.DimTp = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 48:
                                            dim.DimTm = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 49:
                                            dim.ExtLineFixedLength = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 290:
                                            dim.EnableExtLineFixedLength = int.Parse(rec.ValueStr, NumberStyles.Any) == 1;
                                            break;
                                        case 78:
                                            dim.DimZin = (LUnits.LZeroSuppression)int.Parse(rec.ValueStr, NumberStyles.Any);
                                            break;
                                        case 79:
                                            dim.DimaZin = (AUnits.AZeroSuppression)int.Parse(rec.ValueStr, NumberStyles.Any);
                                            break;
                                        case 173:
                                            // Only this flag is set here. It is read when a 342
                                            // pair arrives later.
                                            tbm = int.Parse(rec.ValueStr, NumberStyles.Any) == 1;
                                            break;
                                        case 342:
                                            {
                                                // The break leaves the switch, so the arrow block
                                                // stays as it was.
                                                if (tbm) break;
                                                // The handle is resolved to a block name through the
                                                // collected blocks list, and the name is then looked
                                                // up in the document. A miss at either step leaves
                                                // the property unchanged.
                                                string blockname = this.blockslist.SearchList(checkBlocksorLayout.DXFBlock, rec.ValueStr, "m_handle1", "m_name");
                                                if (blockname==null)
                                                {
                                                    break;
                                                }
                                                vdPrimaries.vdBlock block = MainDoc.Blocks.FindName(blockname);
                                                if (block == null)
                                                {
                                                    break;
                                                }
                                                dim.ArrowBlock = block;
                                            }
                                            break;
                                        case 343:
                                            {
                                                // 343 resolves the same way as 342 and also sets
                                                // ArrowBlock, without the tbm check.
                                                string blockname = this.blockslist.SearchList(checkBlocksorLayout.DXFBlock, rec.ValueStr, "m_handle1", "m_name");
                                                if (blockname == null)
                                                {
                                                    break;
                                                }
                                                vdPrimaries.vdBlock block = MainDoc.Blocks.FindName(blockname);
                                            if (block == null)
                                            {
                                                break;
                                            }
                                            dim.ArrowBlock = block;
                                        }
                                            break;
                                        case 344:
                                            {
                                                string blockname = this.blockslist.SearchList(checkBlocksorLayout.DXFBlock, rec.ValueStr, "m_handle1", "m_name");
                                                if (blockname == null)
                                                {
                                                    break;
                                                }
                                                vdPrimaries.vdBlock block = MainDoc.Blocks.FindName(blockname);
                                                if (block == null)
                                                {
                                                    break;
                                                }
                                                // Only 344 writes the second arrow block.
                                                dim.ArrowBlock2 = block;
                                            }
                                            break;
                                        case 176:
                                            // 176 gives the dimension line a new color object
                                            // built from the color index.
                                            vdObjects.vdColor dcol = new vdObjects.vdColor();
                                            dcol.OldColorIndex =short.Parse(rec.ValueStr);
                                            dim.DimLineColor = dcol;
                                            break;
                                        case 3:
                                            dim.PostString = rec.ValueStr;
                                            break;
                                        case 172:
                                            dim.LineForced = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 1;
                                            break;
                                        case 69:
                                            // The fill mode and color are only collected here.
                                            // They are applied after the loop, once both pairs may
                                            // have been seen.
                                            FillOn = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                                            break;
                                        case 70:
                                            FillCol = short.Parse(rec.ValueStr);
                                            break;
                                        case 345:
                                            // The handle is looked up as a linetype. If no
                                            // linetype matches, the current one is kept. 346 and
                                            // 347 do the same for the two extension lines.
                                            vdPrimaries.vdLineType dlt = this.MainDoc.FindFromHandle(new vdObjects.vdHandle(rec.ValueStr), typeof(vdPrimaries.vdLineType)) as vdPrimaries.vdLineType;
                                            if (dlt == null) break;
                                            dim.DimLineLineType = dlt;
                                            break;
                                        case 346:
                                            vdPrimaries.vdLineType flt = this.MainDoc.FindFromHandle(new vdObjects.vdHandle(rec.ValueStr), typeof(vdPrimaries.vdLineType)) as vdPrimaries.vdLineType;
                                            if (flt == null) break;
                                            dim.ExtLineLineType1 = flt;
                                            break;
                                        case 347:
                                            vdPrimaries.vdLineType slt = this.MainDoc.FindFromHandle(new vdObjects.vdHandle(rec.ValueStr), typeof(vdPrimaries.vdLineType)) as vdPrimaries.vdLineType;
                                            if (slt == null) break;
                                            dim.ExtLineLineType2 = slt;
                                            break;
                                        case 371:
                                            // 371 and 372 cast the integer directly to a
                                            // lineweight.
                                            dim.DimLineLineWeight = (VdConstLineWeight)int.Parse(rec.ValueStr, NumberStyles.Any);
                                            break;
                                        case 372:
                                            dim.ExtLineLineWeight = (VdConstLineWeight)int.Parse(rec.ValueStr, NumberStyles.Any);
                                            break;
                                        default:
                                            break;
                                    }

                                }
                            }
                            // Leaders use a smaller set of overrides. They accept the same value
                            // codes as dimensions except 1041.
                            if (leader != null)
                            {
                                if (rec.CodeStr == 1070 ||
                                    rec.CodeStr == 1040 ||
                                    rec.CodeStr == 1000 ||
                                    rec.CodeStr == 1005)
                                {
                                    switch (intType)
                                    {
                                        case 40:
                                            leader.ScaleOverall= this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 41:
                                            leader.ArrowSize = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 147:
                                            leader.TextOffset = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                            break;
                                        case 341:
                                        case 342:
                                        case 343:
                                        case 344:
                                            {
                                                string blockname = this.blockslist.SearchList(checkBlocksorLayout.DXFBlock, rec.ValueStr, "m_handle1", "m_name");

                                                // A handle that resolves to a name without a
                                                // matching block leaves ArrowBlock alone. A handle
                                                // that does not resolve at all falls back to the
                                                // VDDIM_DEFAULT block.
                                                if (blockname != null)
                                                {
                                                    vdPrimaries.vdBlock block = MainDoc.Blocks.FindName(blockname);
                                                    if (block == null)
                                                    {
                                                        break;
                                                    }
                                                    leader.ArrowBlock = block;
                                                }
                                                else
                                                {
                                                    leader.ArrowBlock= MainDoc.Blocks.FindName("VDDIM_DEFAULT");
                                                }
                                                    

                                            }
                                            break;
                                        case 176:
                                            vdObjects.vdColor col = new vdObjects.vdColor();
                                            // Unlike the dimension colors, the leader color index
                                            // is passed through fixcolor first.
                                            col.OldColorIndex = fixcolor( short.Parse(rec.ValueStr));
                                            leader.LineColor = col;
                                            break;
                                        case 77:
                                            // 0 centres the leader text. Any other value places it
                                            // above.
                                            if (int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 0)
                                            {
                                                leader.TextIsAbove = VdConstDimTextVerJust.DIMTEXT_CENTER;
                                            }
                                            else
                                            {
                                                leader.TextIsAbove = VdConstDimTextVerJust.DIMTEXT_ABOVE;
                                            }
                                            break;
                                        default:
                                            break;
                                    }
                                }
                            }
                        }
                        // Advances to the next pair. The loop ends on a "}" control string or a 0
                        // code, and the cursor stays on that record.
                        this.ReadCurrentRecord();
                    } while (rec.ValueStr != "}" && rec.CodeStr != 0);

                    // FillOn is set only inside the dimension switch, so reaching here means dim
                    // is not null.
                    if (FillOn == 1 || FillOn == 2)
                    {

                        dim.TextBackGroundMask = true;
                        vdObjects.vdColor c = new vdObjects.vdColor();
                        c.OldColorIndex = FillCol;
                        // Mode 1 marks the mask color as the background, and mode 2 keeps the
                        // plain index. In both modes the index comes from the 70 pair, or 0 if
                        // that pair was absent.
                        if (FillOn == 1)
                        {    
                            c.IsBackGround = true;                            
                        }
                        else if(FillOn == 2)
                        {
                            c.OldColorIndex = FillCol;
                        }
                        dim.TextBackGroundMaskColor = c;

                    }

                }

                // This matches only when the first record after ACAD was MVIEW. After a DSTYLE
                // list, rec sits on the closing "}" record.
                if (rec.CodeStr == 1000 && rec.ValueStr == "MVIEW")
                {

                    do
                    {
                        this.ReadCurrentRecord();
                        // A 0 code before the first 1010 ends the MVIEW data. The reader then
                        // drains and returns without setting the point.
                        if (rec.CodeStr == 0)//the file is not complete but we can go on
                        {
                            do
                                this.ReadCurrentRecord();
                            while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                            return true;
                        }
                    } while (rec.CodeStr != 1010);
                    // The 1010 record and the next two records give the x, y and z of tp.
                    tp.x = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();
                    tp.y = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();
                    tp.z = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    // Two records are skipped, and the third is the first value returned in slot
                    // 0. Slots 1 and 2 come from the next two records.
                    this.ReadCurrentRecord();
                    this.ReadCurrentRecord();//real view
                    this.ReadCurrentRecord();
                    exportvalue[0] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();
                    exportvalue[1] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();
                    exportvalue[2] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    // Skips forward to the next 1040 record. If the data ends first, the method
                    // returns.
                    do
                    {
                        this.ReadCurrentRecord();
                        if (rec.CodeStr == 0) return true; //the file is not complete but we can go on
                    }
                    while (rec.CodeStr != 1040);
                    gPoint vcenter = new gPoint();
                    vdPrimaries.vdLayout layout = entity as vdPrimaries.vdLayout;
                    // For layouts, the three records after the 1040 give the view size and the
                    // centre x and y. The value of the 1040 record itself is not used.
                    if (layout != null)
                    {
                        this.ReadCurrentRecord();
                        layout.ViewSize = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        this.ReadCurrentRecord();
                        vcenter.x = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        this.ReadCurrentRecord();
                        vcenter.y = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        // The stored view centre is always flat, with z forced to 0.
                        vcenter.z = 0;
                        layout.ViewCenter = vcenter;

                        // Stops on the next application name, or on a 0 code if the data ends
                        // first.
                        do
                        {
                            this.ReadCurrentRecord();
                            if (rec.CodeStr == 0)//the file is not complete but we can go on
                            {
                                break;
                            }
                        } while (rec.CodeStr != 1001);
                    }
                    else
                    {
                        vdFigures.vdViewport vp = entity as vdFigures.vdViewport;
                        if (vp != null)
                        {
                            // For viewports, the 1040 value goes to slot 3. The three records
                            // after it give the view size and centre, so the offsets differ from
                            // the layout case.
                            exportvalue[3] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            this.ReadCurrentRecord();
                            vp.ViewSize = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            this.ReadCurrentRecord();
                            vcenter.x = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            this.ReadCurrentRecord();
                            vcenter.y = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            vcenter.z = 0;
                            vp.ViewCenter = vcenter;
                        }
                        // Drains to the next 0 or 1001. For viewports, every 1003 string met on
                        // the way is added to the frozen-layer list; other entities are only
                        // drained.
                        do
                        {
                            this.ReadCurrentRecord();
                            if (rec.CodeStr == 1003 && vp != null)
                            {
                                vp.FrozenLayerList.AddItem(rec.ValueStr);
                            }
                        } while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    }



                }


                // if the AutoCAD XRECORD is an IMAGE
                if (rec.CodeStr == 1000 && rec.ValueStr == "OLEBEGIN")
                {
                    // Only image entities read OLE data. For any other entity the method returns
                    // without moving the cursor.
                    if (!(entity is vdFigures.vdImage))
                        return true;

                    int intType = 0;

                    // Each step reads a 1070 key and then its value record. The values of keys 41
                    // and 42 go to slots 0 and 1.
                    do
                    {
                        this.ReadCurrentRecord();
                        if (rec.CodeStr == 0) return true; //the file is not complete but we can go on
                        if (rec.CodeStr == 1070)
                        {
                            // A record that is not 1070 leaves intType as it was, so the value
                            // read next is matched against the previous key.
                            intType = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                        }

                        //if reach the end break
                        if (rec.CodeStr == 1000 && rec.ValueStr == "OLEEND")
                            break;

                        // The value record is read only after the OLEEND check, so the terminator
                        // is never mistaken for a value.
                        this.ReadCurrentRecord();
                        if (rec.CodeStr == 0) return true; //the file is not complete but we can go on
                        switch (intType)
                        {
                            case 41:
                                exportvalue[0] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case 42:
                                exportvalue[1] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                        }


                    } while (rec.ValueStr != "OLEEND");


                }


                //this xprops belongs to solid and bound
                if (rec.CodeStr == 1010)
                {
                    // A 1010 record right after ACAD gives a point: x goes to slot 0, then y and z
                    // must follow as 1020 and 1030.
                    exportvalue[0] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();
                    // If the expected code is missing, the method returns with only the slots read
                    // so far filled.
                    if (rec.CodeStr != 1020) return true;
                    exportvalue[1] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    this.ReadCurrentRecord();
                    if (rec.CodeStr != 1030) return true;
                    exportvalue[2] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());

                }

                // The ACAD data ends here whichever sub-block ran, including when none matched.
                return true;

            }


            // A 1071 record on a figure sets its linetype through ConvertLineType and leaves the
            // cursor on that record. Anything else drains to the next 0 or 1001.
            if (xDataName == "VDEXTRALINETYPE")
            {
                this.ReadCurrentRecord();
                // A linetype from a 1071 record is applied only to figures; in that case, the
                // cursor stays on that record.
                if (rec.CodeStr == 1071 && figure != null)
                {
                    figure.LineType = this.ConvertLineType(rec.ValueStr, this.MainDoc.LineTypes);
                }
                else
                {
                    do
                        this.ReadCurrentRecord();
                    while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    return true;
                }
                return true;
            }
            // A 1071 value goes to the caller in slot 3, and the method then falls through to the
            // final return.
            if (xDataName == "HATCHBACKGROUNDCOLOR")
            {
                this.ReadCurrentRecord();
                if (rec.CodeStr == 1071)
                {
                    exportvalue[3] = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    //backround
                }
                else
                {
                    do
                        this.ReadCurrentRecord();
                    while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    return true;
                }
            }
            else if (xDataName == "VDEXTRAPARAM")
            {
                // Polyhatches skip this data entirely.
                if (entity is vdFigures.vdPolyhatch)
                {
                    do
                        this.ReadCurrentRecord();
                    while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    return true;
                }

                vdObjects.IvdHatchFigure hatch = entity as vdObjects.IvdHatchFigure;
                if (hatch == null)
                {
                    do
                        this.ReadCurrentRecord();
                    while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    return true;
                }
                // Any existing hatch properties are replaced by a fresh set here, before any value
                // is checked.
                hatch.HatchProperties = new vdObjects.vdHatchProperties();
                hatch.HatchProperties.SetUnRegisterDocument(this.MainDoc);
                this.ReadCurrentRecord();
                // A 0 code right after the name means this application has no values.
                if (rec.CodeStr == 0)
                {
                    do
                        this.ReadCurrentRecord();
                    while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    return true;
                }
                // The values are positional. Each step reads one record and applies it only if the
                // code matches, and it returns as soon as a 0 code appears.
                if (rec.CodeStr == 1071)
                {
                    int fillMode = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                    // Values of 64 and above have 64 removed. For example, 65 becomes fill mode 1.
                    if (fillMode > 63) fillMode -= 64;

                    // The boundary is drawn whenever a fill mode record is present.
                    hatch.HatchProperties.DrawBoundary = true;

                    if (rec.CodeStr == 1071 && hatch != null)
                    {
                        hatch.HatchProperties.FillMode = (VdConstFill)fillMode;
                    }
                    this.ReadCurrentRecord();
                    ///FIILL COLOR
                    if (rec.CodeStr == 0) return true;
                    if (rec.CodeStr == 1071 && hatch != null)
                    {
                        // The fill color and background color indexes are passed through fixcolor.
                        hatch.HatchProperties.FillColor.OldColorIndex = fixcolor( short.Parse(rec.ValueStr));
                    }
                    this.ReadCurrentRecord();
                    ///FILL BACKROUND COLOR
                    if (rec.CodeStr == 0) return true;
                    if (rec.CodeStr == 1071 && hatch != null)
                    {
                        hatch.HatchProperties.FillBkColor.OldColorIndex = fixcolor( short.Parse(rec.ValueStr));
                    }
                    this.ReadCurrentRecord();
                    //HATCH SCALE
                    if (rec.CodeStr == 0) return true;
                    if (rec.CodeStr == 1040 && hatch != null)
                    {
                        hatch.HatchProperties.HatchScale = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                    }
                    // The record after the hatch scale is read and then skipped.
                    this.ReadCurrentRecord();
                    if (rec.CodeStr == 0) return true;

                    this.ReadCurrentRecord();

                }
                // If the first record was not 1071, the fill block above is skipped. That same
                // record is then tried as the label.
                if (rec.CodeStr == 0) return true;

                // The label is a 1000 string, and the next 1040 is the pen width. Both are set on
                // figure.
                if (rec.CodeStr == 1000)
                    figure.Label = rec.ValueStr;
                this.ReadCurrentRecord();
                if (rec.CodeStr == 0) return true;

                if (rec.CodeStr == 1040)
                    figure.PenWidth = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());//HatchPenWidth
                this.ReadCurrentRecord();
                if (rec.CodeStr == 0) return true;


                // The third value is the hatch angle. The last two 1071 records are full color
                // values, applied with FromInt32 after the colors are switched to ByColor.
                if (rec.CodeStr == 1040 && hatch != null)
                {
                    hatch.HatchProperties.HatchAngle = this.ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                }
                this.ReadCurrentRecord();
                if (rec.CodeStr == 0) return true;
                if (rec.CodeStr == 1071 && hatch != null) 
                {
                    hatch.HatchProperties.FillColor.ColorFlag = vdObjects.vdColor.ColorType.ByColor;
                    hatch.HatchProperties.FillColor.FromInt32(int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any));
                }
                this.ReadCurrentRecord();
                if (rec.CodeStr == 0) return true;
                if (rec.CodeStr == 1071 && hatch != null)
                {
                    hatch.HatchProperties.FillBkColor.ColorFlag = vdObjects.vdColor.ColorType.ByColor;
                    hatch.HatchProperties.FillBkColor.FromInt32(int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any));
                }
            }
            else if (xDataName == "PE_URL")
            {
                // Every 1000 string before a 1002 record sets URL, with the last one kept. Every
                // 1000 string after it sets ToolTip.
                bool isToolTip = false;
                this.ReadCurrentRecord();
                do
                {
                    switch (rec.CodeStr)
                    {
                        case 1000:
                            if (isToolTip)
                            {
                                figure.ToolTip = rec.ValueStr;
                            }
                            else
                            {
                                figure.URL = rec.ValueStr;
                            }
                            break;
                        case 1002:
                            isToolTip = true;
                            break;
                    }
                    this.ReadCurrentRecord();
                    // The loop stops on a "}" string or the next 1001. Because this check comes
                    // first, a 0 code returns before that test is made.
                    if (rec.CodeStr == 0) return true; //the file is not complete but we can go on
                } while (rec.ValueStr != "}" && rec.CodeStr != 1001);
            }
            else
            {
                // If the document's import flags ask to ignore XProperties, the data is drained
                // without being stored.
                if ((this.MainDoc.FileProperties.ImportDWGFlags & vdObjects.vdFileProperties.DWGImportFlags.IgnoreXProperties) == vdObjects.vdFileProperties.DWGImportFlags.IgnoreXProperties)
                {
                    do this.ReadCurrentRecord();
                    while (rec.CodeStr != 0 && rec.CodeStr != 1001);
                    return true;
                }

                //any other
                bool ExitLoop = false;
                // Every value record becomes its own XProperty named after the application.
                // Repeated values therefore add several items with the same name.
                this.ReadCurrentRecord();
                // One point is reused across records. An x or y that is not followed by a new
                // value carries over into the next point.
                MiviTro.Geometry.gPoint CurrentPoint = new MiviTro.Geometry.gPoint();
                do
                {
                    switch (rec.CodeStr)
                    {

                        case 1000:
                            // Only the 1000 and 1002 cases pass the name and value through
                            // ConvertString. The other cases store xDataName as it stands.
                            item = entity.XProperties.Add(ConvertString(xDataName));
                            item.PropValue = ConvertString(rec.ValueStr);
                            break;
                        case 1004:
                            // 1004 binary data arrives as hex text and is stored as a ByteArray.
                            string b = rec.ValueStr;
                            ByteArray B = new ByteArray();
                            B.AddHexString(b);
                            item = entity.XProperties.Add(xDataName);
                            item.PropValue = B;
                            break;
                        case 1005:
                            item = entity.XProperties.Add(xDataName);
                            vdObjects.vdHandle h = new vdObjects.vdHandle(rec.ValueStr);
                            item.PropValue = h;
                            break;
                        case 1010:
                        case 1011:
                        case 1012:
                        case 1013:
                            // Codes 1010 to 1013 fill x, and 1020 to 1023 fill y. A point is
                            // stored only when a z code from 1030 to 1033 arrives.
                            CurrentPoint.x = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 1020:
                        case 1021:
                        case 1022:
                        case 1023:
                            CurrentPoint.y = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 1030:
                            CurrentPoint.z = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            // A copy of CurrentPoint is stored, so later records do not change
                            // points already stored.
                            item = entity.XProperties.Add(xDataName);
                            item.PropValue = new gPoint(CurrentPoint);
                            break;
                        case 1031:
                            CurrentPoint.z = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            item = entity.XProperties.Add(xDataName);
                            item.PropValue = new gPoint(CurrentPoint);
                            // Codes 1031, 1032 and 1033 tag the point as a world position, a world
                            // displacement or a world direction.
                            item.TransformID = vdObjects.vdXProperty.TransformationType.WorldSpacePosition;
                            break;
                        case 1032:
                            CurrentPoint.z = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            item = entity.XProperties.Add(xDataName);
                            item.PropValue = new gPoint(CurrentPoint);
                            item.TransformID = vdObjects.vdXProperty.TransformationType.WorldSpaceDisplacement;
                            break;
                        case 1033:
                            CurrentPoint.z = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            item = entity.XProperties.Add(xDataName);
                            item.PropValue = new gPoint(CurrentPoint);
                            item.TransformID = vdObjects.vdXProperty.TransformationType.WorldDirection;
                            break;
                        case 1040:
                            item = entity.XProperties.Add(xDataName);
                            item.PropValue = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 1041:
                            item = entity.XProperties.Add(xDataName);
                            item.PropValue = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            // 1041 and 1042 tag the double as a world-space distance or a
                            // world-space scale.
                            item.TransformID = vdObjects.vdXProperty.TransformationType.WorldSpaceDist;
                            break;
                        case 1042: //1042
                            item = entity.XProperties.Add(xDataName);
                            item.PropValue = this.TryReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            item.TransformID = vdObjects.vdXProperty.TransformationType.WorldSpaceScale;
                            break;

                        case 1070:
                            item = entity.XProperties.Add(xDataName);
                            item.PropValue = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                            break;
                        case 1071:
                            item = entity.XProperties.Add(xDataName);
                            // Any parse failure, not just overflow, stores 0 instead.
                            try
                            {
                                item.PropValue = long.Parse(rec.ValueStr);
                            }
                            catch //Overflow
                            {
                                item.PropValue = 0;
                            }
                            break;
                        // A 0 code ends the data without reading further, so the cursor stays on
                        // that record for the caller.
                        case 0:
                            ExitLoop = true;
                            break;
                        case 1002:
                            item = entity.XProperties.Add(ConvertString(xDataName));
                            item.PropValue = ConvertString(rec.ValueStr);
                            break;

                    }
                    if (ExitLoop == true) break;

                    // The loop ends when the record just read is the next application's 1001 name.
                    // Group codes with no case, such as 1003, are skipped.
                    this.ReadCurrentRecord();
                } while (rec.CodeStr != 1001);

            }

            // This return is reached by the HATCHBACKGROUNDCOLOR, VDEXTRAPARAM, PE_URL and generic
            // branches after they finish.
            return retValue;
        }
        #endregion
    }
}
