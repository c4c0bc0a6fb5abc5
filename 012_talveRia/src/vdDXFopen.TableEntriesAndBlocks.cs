/*
 * Reads DXF table entries (dimension styles, viewports, views, named UCSs and block records) and
 * BLOCK section entries from the record stream into MainDoc. Each Add method starts at the current
 * record and calls ReadCurrentRecord in a do-while loop that switches on the group code. Reading
 * of the entry's own fields stops at the next record with code 0. References to objects that may
 * not exist yet are not resolved on the spot. They are queued in Resolvetypes, blockslist or
 * VisualStylelist, or parked in a field such as a view's Label, for later passes such as FixViews.
 * AddblockRecord fills blockslist, which Addblock then searches to name blocks and choose layouts,
 * and both also share version, tilemode and foundvport.
 */
using System;
using System.Globalization;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using vdxFcnv;
using MiviTro.Professional.vdObjects;
using MiviTro.Generics;
using Activator = MiviTro.Serialize.Activator;
using Constants = MiviTro.Professional.Constants;
namespace talveRia
{
    /// <summary>
    /// class for reading Dxf files
    /// </summary>
    public partial class vdDXFopen
    {
        /// <summary>
        /// Reads one DIMSTYLE table entry into a new vdDimstyle. The style is added to
        /// MainDoc.DimStyles only if the entry carried a name (code 2); an unnamed entry is read
        /// and dropped.
        /// </summary>
        private void AddDimStyle()
        {
            DxfRecord aRecord = this.CurrentRecord;
            // то что в таблице прочиталось
            int Flags = -1;
            String m5 = "";
            // acDimblk starts as the sentinel "VDDIM_DEFAULT", so after the loop a name actually
            // read from codes 5, 6 or 7 can be told apart from no name at all.
            String acDimblk = "VDDIM_DEFAULT";
            // VCom1 to VCom3 keep the raw values of codes 342, 343 and 344 until the loop ends,
            // because the arrow block choice is made only after every record of the entry has been
            // seen.
            String VCom1 = "";
            String VCom2 = "";
            String VCom3 = "";

            // The style is attached to the document without registering it. setDocumentDefaults
            // runs before the explicit values below so that those values win, and any code absent
            // from the file keeps them.
            vdDimstyle rt = new vdDimstyle();
            rt.SetUnRegisterDocument(this.MainDoc);
            rt.setDocumentDefaults();
            rt.DimAunit = AUnits.AUnitType.auDegrees;
            rt.DimLunit = LUnits.LUnitType.luDecimal;
            rt.DimAdec = 0;
            rt.DecimalPrecision = 2;
            rt.ArrowSize = 0.18;
            rt.TextHeight = 0.18;
            // Each pass reads the next record and dispatches on its group code; codes not listed
            // are ignored, and the loop ends at the first record with code 0.
            do
            {
                ReadCurrentRecord();
                short k = aRecord.CodeStr;
                switch (k)
                {
                    case 105:
                        // Code 105 supplies the handle under which rt is registered, so later
                        // handle lookups through MainDoc can find this style.
                        this.MainDoc.RegisterObjectHandle(rt, new vdHandle(aRecord.ValueStr));
                        break;
                    case 2:
                        m5 = aRecord.ValueStr;
                        rt.Name = m5;
                        break;
                    case 5:
                    case 6:
                    case 7:
                        // Codes 5, 6 and 7 all write the same variable, so the last of them in the
                        // entry wins.
                        acDimblk = aRecord.ValueStr;
                        break;
                    case 41:
                        rt.ArrowSize = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        // A negative arrow size is replaced by 1.0, while zero is kept as read.
                        if (rt.ArrowSize < 0.0)
                        {
                            rt.ArrowSize = 1.0;
                        }
                        break;
                    case 3:
                        rt.PostString = aRecord.ValueStr;
                        break;
                    case 177:
                        // Colour indices go through fixcolor before being stored as OldColorIndex,
                        // as for codes 176 and 178; short.Parse throws on text that is not an
                        // integer in the short range.
                        rt.ExtLineColor.OldColorIndex = this.fixcolor(short.Parse(aRecord.ValueStr));
                        break;
                    case 42:
                        rt.ExtLineDist2 = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 44:
                        rt.ExtLineDist1 = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 75:
                        // Codes 75 and 76 both set the one ExtLineVisible flag, true when the
                        // value is 0, so when both occur the later record decides.
                        rt.ExtLineVisible = (int.Parse(aRecord.ValueStr, NumberStyles.Any) == 0);
                        break;
                    case 76:
                        rt.ExtLineVisible = (int.Parse(aRecord.ValueStr, NumberStyles.Any) == 0);
                        break;
                    case 40:
                        {
                            double t = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());

                            // A zero scale factor becomes 1.0, e.g. "0.0" stores 1.0 while "2.5"
                            // stores 2.5; negative values are kept.
                            if (t.Equals(0.0))
                            {
                                t = 1.0;
                            }
                            rt.ScaleFactor = t;
                            break;
                        }
                    case 282:
                        rt.LineIsInvisible = (int.Parse(aRecord.ValueStr, NumberStyles.Any) == 1);
                        break;
                    case 275:
                        // Codes 275, 277, 78, 79, 77, 73, 371 and 372 cast the parsed integer
                        // straight to an enum, so a value outside the enum is stored unchanged.
                        rt.DimAunit = (AUnits.AUnitType)int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 277:
                        rt.DimLunit = (LUnits.LUnitType)int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 276:
                        {
                            int ii = int.Parse(aRecord.ValueStr, NumberStyles.Any);
                            // A value of 1 maps to diagonal, 2 to horizontal, and every other
                            // value, 0 included, to no fractional type.
                            switch (ii)
                            {
                                case 1:
                                    rt.FractionalType = Constants.FractionalTypeEnum.TypeDiagonal;
                                    break;

                                case 2:
                                    rt.FractionalType = Constants.FractionalTypeEnum.TypeHorizontal;
                                    break;

                                default:
                                    rt.FractionalType = Constants.FractionalTypeEnum.TypeNone;
                                    break;
                            }
                            break;
                        }
                    case 179:
                        rt.DimAdec = short.Parse(aRecord.ValueStr);
                        break;
                    case 71:

                        // Code 71 is parsed as an integer first. If that throws, e.g. for "1.0",
                        // it is read as a double and compared with 1.0, so "1.0" also turns
                        // tolerances on.
                        try
                        {
                            rt.DimTol = (int.Parse(aRecord.ValueStr, NumberStyles.Any) == 1);
                        }
                        catch
                        {
                            rt.DimTol = (this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat()) == 1.0);
                        }
                        break;
                    case 47:
                        rt.DimTp = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 48:
                        rt.DimTm = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 49:
                        rt.ExtLineFixedLength = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 290:
                        rt.EnableExtLineFixedLength = (int.Parse(aRecord.ValueStr, NumberStyles.Any) == 1);
                        break;
                    case 78:
                        rt.DimZin = (LUnits.LZeroSuppression)int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 79:
                        rt.DimaZin = (AUnits.AZeroSuppression)int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 176:
                        rt.DimLineColor.OldColorIndex = this.fixcolor(short.Parse(aRecord.ValueStr));
                        break;
                    case 178:
                        rt.TextColor.OldColorIndex = this.fixcolor(short.Parse(aRecord.ValueStr));
                        break;
                    case 140:
                        rt.TextHeight = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 77:
                        rt.TextVerJust = (Constants.VdConstDimTextVerJust)int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 73:
                        rt.TextHorRotation = (Constants.VdConstDimTextHorRot)int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 147:
                        rt.TextDist = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 144:
                        rt.LinearScaleFactor = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 271:
                        rt.DecimalPrecision = short.Parse(aRecord.ValueStr);
                        break;
                    case 340:
                        // The text style handle is queued in Resolvetypes with rt.Name as it
                        // stands at this record, since the style may not be read yet. The queued
                        // name is only the final one if code 2 came earlier in the entry.
                        this.Resolvetypes.AddItem(new DXFResolve(checkResolve.DimStyleTextStyle, aRecord.ValueStr, rt.Name, -1));
                        break;
                    case 173:
                        int sep = int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 342:
                        VCom1 = aRecord.ValueStr;
                        break;
                    case 343:
                        VCom2 = aRecord.ValueStr;
                        break;
                    case 344:
                        VCom3 = aRecord.ValueStr;
                        break;
                    case 172:
                        rt.LineForced = (int.Parse(aRecord.ValueStr, NumberStyles.Any) == 1);
                        break;
                    case 69:
                        // Code 69 is kept in Flags for a later code 70 record; if code 70 comes
                        // first, Flags is still -1 and that code 70 is ignored.
                        Flags = int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 70:
                        if (Flags != -1) // skip the rest is not needed
                        {
                            if (Flags != 0)
                            {
                                // Only files with version 18 or above and a Flags value of 1 or 2
                                // get a text background mask. With 1 the mask colour is marked as
                                // background; with 2 the colour index is this code 70 value, e.g.
                                // 69=2 then 70=5 gives index 5.
                                if (version >= 18)
                                {
                                    if (Flags == 1 || Flags == 2)
                                    {
                                        rt.TextBackGroundMask = true;
                                        vdColor clr = new vdColor();
                                        if (Flags == 1)
                                        {
                                            clr.IsBackGround = true;
                                        }
                                        else
                                        {
                                            clr.OldColorIndex = short.Parse(aRecord.ValueStr);
                                        }
                                        rt.TextBackGroundMaskColor = clr;
                                    }
                                }
                            }
                        }
                        break;
                    case 345:
                        // Line types for codes 345, 346 and 347 are looked up by handle at once,
                        // not queued, so a handle not yet registered leaves the current line type
                        // unchanged.
                        vdLineType lt = this.MainDoc.FindFromHandle(new vdHandle(aRecord.ValueStr), typeof(vdLineType)) as vdLineType;
                        if (lt != null) rt.DimLineLineType = lt;
                        break;
                    case 346:
                        vdLineType lt1 = this.MainDoc.FindFromHandle(new vdHandle(aRecord.ValueStr), typeof(vdLineType)) as vdLineType;
                        if (lt1 != null) rt.ExtLineLineType1 = lt1;
                        break;
                    case 347:
                        vdLineType lt2 = this.MainDoc.FindFromHandle(new vdHandle(aRecord.ValueStr), typeof(vdLineType)) as vdLineType;
                        if (lt2 != null) rt.ExtLineLineType2 = lt2;
                        break;
                    case 371:
                        rt.DimLineLineWeight = (Constants.VdConstLineWeight)int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 372:
                        rt.ExtLineLineWeight = (Constants.VdConstLineWeight)int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;

                    case 1001: // Application, ASCII string (up to 31 bytes long) identifying the application that owns the following XDATA records.
                        {
                            // HasXprops gets fresh scratch buffers and is called again while the
                            // record it leaves current still has code 1001, so consecutive
                            // application groups are all handled.
                            do
                            {
                                double[] doubles = new double[4];
                                gPoint tmpPt = new gPoint();
                                this.HasXprops(rt, doubles, aRecord, tmpPt);
                            }
                            while (aRecord.CodeStr == 1001);
                            break;
                        }


                }
            }
            while (aRecord.CodeStr != 0);
            // Arrow block choice: a name from codes 5 to 7 other than the sentinel is resolved by
            // name through the blocks collection. Otherwise a code 342 value starting with "*" is
            // queued once with the prefix prepended, e.g. "*U3" gives "VD_ANONYM_*U3". Otherwise
            // 342, 343 and 344 are queued with indices 1, 2 and 3, empty or not.
            if (m5 != "")
            {
                if (acDimblk.Trim() != "" && acDimblk != "VDDIM_DEFAULT" && (acDimblk != ""))
                {
                    this.MainDoc.Blocks.AddResolveProperty(rt, "ArrowBlock", this.ConvertString(acDimblk));
                }
                else if ((VCom1 != "" && VCom1.StartsWith("*")))
                {
                    Resolvetypes.AddItem(new DXFResolve(checkResolve.DimArrowBlock, "VD_ANONYM_" + VCom1, m5, -1));
                }
                else
                {
                    Resolvetypes.AddItem(new DXFResolve(checkResolve.DimArrowBlock, VCom1, m5, 1));
                    Resolvetypes.AddItem(new DXFResolve(checkResolve.DimArrowBlock, VCom2, m5, 2));
                    Resolvetypes.AddItem(new DXFResolve(checkResolve.DimArrowBlock, VCom3, m5, 3));
                }

                // The style joins DimStyles only here, after every deferred reference has been
                // queued under the name m5.
                this.MainDoc.DimStyles.AddItem(rt);
            }
        }

        /// <summary>
        /// Reads a VPORT table entry. Only the first entry named "*ACTIVE", compared
        /// case-insensitively, is applied to MainDoc.Model, and all other entries are read and
        /// discarded.
        /// </summary>
        private void AddVport()
        {
            DxfRecord aRecord = this.CurrentRecord;
            // то что в таблице прочиталось
            bool flag5 = false;
            // flag6 marks the active entry, and flag5, set from code 71, switches perspective on.
            bool flag6 = false;
            // pt and pt1 are the two limit corners (10/20, 11/21) and pt3 the view centre
            // (12/22/32). pt2 (17/27/37) is the base point of the view transform and pt4
            // (16/26/36) its direction.
            gPoint pt = new gPoint();
            gPoint pt1 = new gPoint();
            gPoint pt2 = new gPoint();
            gPoint pt3 = new gPoint();
            Vector pt4 = new Vector();
            // num38 holds code 51 in degrees, num40 code 40 as the view size, and num39 code 42,
            // used for the lens angle.
            double num38 = 0.0;
            double num39 = 0.0;
            double num40 = 0.0;
            int mode = 0;
            String visname = "";

            do
            {
                ReadCurrentRecord();

                switch (aRecord.CodeStr)
                {
                    case 2:
                        if (aRecord.ValueStr.ToUpper(CultureInfo.InvariantCulture) == "*ACTIVE")
                        {
                            flag6 = true;
                        }
                        break;
                    case 10:
                        pt.x = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        pt.y = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 11:
                        pt1.x = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 21:
                        pt1.y = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 12:
                        pt3.x = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 22:
                        pt3.y = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 32:
                        pt3.z = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 16:
                        pt4.x = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 26:
                        pt4.y = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 36:
                        pt4.z = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 17:
                        pt2.x = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 27:
                        pt2.y = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 37:
                        pt2.z = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 51:
                        num38 = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 40:
                        num40 = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 42:
                        num39 = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 71:
                        // Only bit 1 of the value counts, e.g. 3 or 1 set perspective and 2 does
                        // not.
                        flag5 = ((int.Parse(aRecord.ValueStr, NumberStyles.Any) & 1) == 1);
                        break;
                    case 281:
                        mode = int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 348:
                        visname = aRecord.ValueStr;
                        break;
                }
            }
            while (aRecord.CodeStr != 0);
            // foundvport is shared across calls, so once one *ACTIVE entry has been applied later
            // ones change nothing.
            if ((!this.foundvport && flag6))
            {
                // Limits are emptied before adding, so the box is exactly the two corners read.
                this.MainDoc.Model.Limits.Empty();
                this.MainDoc.Model.Limits.AddPoint(pt);
                this.MainDoc.Model.Limits.AddPoint(pt1);
                // Codes 3 and 4 both map to Shade, 5 and 6 to ShadeOn, and any value outside 0 to
                // 6 falls back to Wire2d; AddView uses the same mapping.
                switch (mode)
                {
                    case 0:
                        this.MainDoc.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
                        break;

                    case 1:
                        this.MainDoc.RenderMode = MiviTro.Render.vdRender.Mode.Wire3d;
                        break;
                    case 2:
                        this.MainDoc.RenderMode = MiviTro.Render.vdRender.Mode.Hide;
                        break;
                    case 3:
                        this.MainDoc.RenderMode = MiviTro.Render.vdRender.Mode.Shade;
                        break;
                    case 4:
                        this.MainDoc.RenderMode = MiviTro.Render.vdRender.Mode.Shade;
                        break;
                    case 5:
                        this.MainDoc.RenderMode = MiviTro.Render.vdRender.Mode.ShadeOn;
                        break;
                    case 6:
                        this.MainDoc.RenderMode = MiviTro.Render.vdRender.Mode.ShadeOn;
                        break;
                    default:
                        this.MainDoc.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
                        break;
                }
                // Without perspective the transform is built around pt2 alone and PerspectiveMod
                // is left as it was. With perspective pt4 is added, e.g. pt2 (0,0,0) and pt4
                // (0,0,10) give (0,0,10).
                gPoint ptt = pt2;
                if (flag5)
                {
                    this.MainDoc.Model.PerspectiveMod = MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectON;
                    ptt += pt4;
                }
                // The order is translate by the negated point, then align to pt4 with
                // ApplyWCS2ECS, then rotate about Z by the code 51 angle converted from degrees to
                // radians.
                Matrix mat = new Matrix();
                mat.TranslateMatrix(-ptt.x, -ptt.y, -ptt.z);
                mat.ApplyWCS2ECS(pt4);
                mat.RotateZMatrix(Globals.DegreesToRadians(num38));
                this.MainDoc.Model.ViewCenter = pt3;
                this.MainDoc.Model.World2ViewMatrix = mat;
                this.MainDoc.Model.ViewSize = num40;
                this.MainDoc.Model.FocalLength = 1.0;
                // LensAngle is set only for a positive code 42 and is otherwise left untouched.
                // For example, 50 gives 2·atan(36/100) ≈ 0.691 rad, about 39.6 degrees.
                if (num39 > 0.0)
                {
                    this.MainDoc.Model.LensAngle = 2.0 * Math.Atan(36.0 / (2.0 * num39)) * (180.0 / Math.PI);
                }
                if (visname != "")
                {
                    // The visual style is kept only by name, paired with the model, to be matched
                    // to a visual style object later.
                    this.VisualStylelist.AddItem(new VisualStyleDict(visname, (this.MainDoc.Model )));
                }
                this.foundvport = true;
            }  //end vport
        }

        /// <summary>
        /// Links views to layouts after reading, using the code 360 handle that AddView parked in
        /// each view's Label to find its dictionary. It can only find anything once dictionaries,
        /// xrecords and layouts have been read and registered.
        /// </summary>
        private void FixViews()
        {
            foreach (vdView view in this.MainDoc.Views)
            {
                vdDictionary dict = this.FindDictionary(view.Label);
                if (dict != null)
                {
                    // Only code 360 records of the dictionary are followed, each to an xrecord.
                    foreach (DxfRecord rec in dict.mRecords)
                    {
                        if (rec.CodeStr == 360)  //360 pointer to xrecord
                        {
                            vdXRecord xRec = this.FindXrecord(rec.ValueStr);
                            if (xRec != null)
                            {
                                if (xRec.m330handles.Count == 3)
                                { //1 is name 2 is the type and 3 the handle 
                                    // Index 2 is the third 330 handle. A layout found under it
                                    // becomes the view's layout, while an unknown handle or one of
                                    // another type leaves ViewLayout as it was.
                                    String hnd = xRec.m330handles[2];
                                    vdLayout lay = this.MainDoc.FindFromHandle(new vdHandle(hnd), typeof(vdLayout)) as vdLayout;
                                    if (lay != null)
                                    {
                                        view.ViewLayout = lay;
                                    }
                                }
                            }
                        }
                    }
                }
                // Label is cleared for every view, found or not, so the handle kept there during
                // reading does not remain as the view's label.
                view.Label = "";
            }
            this.FindDictionary(LayersStatesHandle);
        }

        /// <summary>
        /// Reads one VIEW table entry into a new vdView bound to MainDoc. Views named "Anonymous"
        /// are built but not added to MainDoc.Views.
        /// </summary>
        private void AddView()
        {
            DxfRecord aRecord = this.CurrentRecord;
            vdView vd = new vdView(this.MainDoc);
            // pt is the centre (10/20), pt2 the direction (11/21/31) and pt1 the base point
            // (12/22/32) of the view transform.
            gPoint pt = new gPoint();
            Vector pt2 = new Vector();

            gPoint pt1 = new gPoint();
            double num4 = 0.0;
            int renderMode = 0;
            bool isPerspective = false;

            do
            {
                this.ReadCurrentRecord();
                short num1 = aRecord.CodeStr;

                switch (num1)
                {
                    case 5:
                        MainDoc.RegisterObjectHandle(vd, new vdHandle(aRecord.ValueStr));
                        break;
                    case 2:
                        vd.Name = aRecord.ValueStr;
                        break;
                    case 40:
                        vd.ViewSize = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 10:
                        pt.x = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        pt.y = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 41:
                        {
                            // Code 41 is divided by the view size read so far, so code 40 must
                            // precede it, e.g. 40=10 and 41=15 give 1.5. With no positive size
                            // yet, the aspect ratio is left unset.
                            double num41 = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                            if (vd.ViewSize > 0)
                                vd.AspectRatioX = num41 / vd.ViewSize;
                            break;
                        }
                    case 11:
                        pt2.x = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 21:
                        pt2.y = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 31:
                        pt2.z = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 12:
                        pt1.x = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 22:
                        pt1.y = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 32:
                        pt1.z = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 42:
                        this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 50:
                        num4 = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 71:
                        isPerspective = ((int.Parse(aRecord.ValueStr, NumberStyles.Any) & 1) == 1);
                        break;
                    case 281:
                        renderMode = int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 1001: // Application, ASCII string (up to 31 bytes long) identifying the application that owns the following XDATA records.
                        {
                            do
                            {
                                double[] doubles = new double[4];
                                gPoint tmpPt = new gPoint();
                                this.HasXprops(vd, doubles, aRecord, tmpPt);
                            }
                            while (aRecord.CodeStr == 1001);
                            break;
                        }
                    case 360:
                        // The code 360 handle is parked in Label until FixViews resolves it to a
                        // layout and clears it.
                        vd.Label = aRecord.ValueStr;
                        break;
                    case 72:
                        break;

                }
            }
            while (aRecord.CodeStr != 0);
            // The centre is built from the 2D point pt; no z value is read for it.
            vd.ViewCenter = new gPoint(pt, 0);
            if (isPerspective)
            {
                vd.ViewPerspectiveMod = MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectON;
            }
            else
            {
                vd.ViewPerspectiveMod = MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectOFF;
            }

            switch (renderMode)
            {
                case 0:
                    vd.ViewRenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
                    break;
                case 1:
                    vd.ViewRenderMode = MiviTro.Render.vdRender.Mode.Wire3d;
                    break;
                case 2:
                    vd.ViewRenderMode = MiviTro.Render.vdRender.Mode.Hide;
                    break;
                case 3:
                    vd.ViewRenderMode = MiviTro.Render.vdRender.Mode.Shade;
                    break;
                case 4:
                    vd.ViewRenderMode = MiviTro.Render.vdRender.Mode.Shade;
                    break;
                case 5:
                    vd.ViewRenderMode = MiviTro.Render.vdRender.Mode.ShadeOn;
                    break;
                case 6:
                    vd.ViewRenderMode = MiviTro.Render.vdRender.Mode.ShadeOn;
                    break;
                default:
                    vd.ViewRenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
                    break;

            }

            // As in AddVport, the eye point is the target plus the direction only for perspective
            // views. The twist angle (code 50) is converted from degrees before RotateZMatrix.
            gPoint pt3 = pt1 + pt2;
            if (!isPerspective)
                pt3 = pt1;
            Matrix mat = new Matrix();
            mat.TranslateMatrix(-pt3.x, -pt3.y, -pt3.z);
            mat.ApplyWCS2ECS(pt2);
            mat.RotateZMatrix(Globals.DegreesToRadians(num4));
            vd.ViewWorldToViewMatrix = mat;
            // A view that is not added still keeps the handle registered from code 5.
            if (vd.Name != "Anonymous")
            {
                this.MainDoc.Views.Add(vd);
            }


        }

        /// <summary>
        /// Reads one UCS table entry. The axes default to (1,0,0) and (0,1,0), so an entry without
        /// codes 11 to 32 gets the world axes.
        /// </summary>
        private void AddUCS()
        {
            DxfRecord aRecord = this.CurrentRecord;
            vdNamedUCS vd = new vdNamedUCS(this.MainDoc);
            gPoint pt = new gPoint();
            gPoint pt1 = new gPoint(1, 0, 0);

            gPoint pt2 = new gPoint(0, 1, 0);
            do
            {
                ReadCurrentRecord();

                short num1 = aRecord.CodeStr;

                switch (num1)
                {
                    case 5:
                        this.MainDoc.RegisterObjectHandle(vd, new vdHandle(aRecord.ValueStr));
                        break;
                    case 2:
                        vd.Name = aRecord.ValueStr;
                        break;
                    case 10:
                        pt.x = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        pt.y = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 30:
                        pt.z = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 11:
                        pt1.x = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 21:
                        pt1.y = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 31:
                        pt1.z = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 12:
                        pt2.x = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 22:
                        pt2.y = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 32:
                        pt2.z = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;

                }
            }
            while
                    (aRecord.CodeStr != 0);
            if (vd.Name != "Anonymous")
            {
                // SetNamedUCS receives the origin and two points one axis vector away from it,
                // e.g. origin (5,5,0) with x axis (1,0,0) gives (6,5,0). Entries named "Anonymous"
                // are skipped, though their handle was already registered.
                vd.SetNamedUCS(pt, pt + pt1, pt + pt2);
                this.MainDoc.NamedUCSs.AddItem(vd);
            }
        }

        /// <summary>
        /// Reads one BLOCK_RECORD entry, keeping its handle, its code 340 handle, its name and its
        /// code 70 value, and sorts it into layout, block or model space. An entry without a name
        /// changes nothing.
        /// </summary>
        private void AddblockRecord()
        {
            DxfRecord aRecord = this.CurrentRecord;
            String h = "";
            String layh = "";
            String mn = "";
            String anonymname = "";
            int insUnits = 0;
            do
            {
                ReadCurrentRecord();

                short num1 = aRecord.CodeStr;

                switch (num1)
                {
                    case 5:
                        h = aRecord.ValueStr;
                        break;
                    case 340:
                        layh = aRecord.ValueStr;
                        break;
                    case 2:
                        // The name goes through ConvertString before any of the comparisons below.
                        mn = this.ConvertString(aRecord.ValueStr);
                        break;
                    case 70:
                        // The code 70 value is later cast to the block's insertion units.
                        insUnits = int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;

                }
            }
            while (
                    aRecord.CodeStr != 0);
            if (mn != "")
            {
                // While tilemode still holds "0", the first *PAPER_SPACE record, compared
                // case-insensitively, replaces it with its code 340 handle.
                if ((mn.ToUpper(CultureInfo.InvariantCulture).Equals("*PAPER_SPACE") && tilemode == "0"))
                {
                    tilemode = layh;
                }
                // Names starting with *PAPER_SPACE in any case, such as "*Paper_Space0", are
                // listed as layouts in blockslist for Addblock to look up.
                if (!mn.ToUpper(CultureInfo.InvariantCulture).StartsWith("*MODEL_SPACE") && mn.ToUpper(CultureInfo.InvariantCulture).StartsWith("*PAPER_SPACE"))
                {
                    blockslist.AddItem(new BlocksTable(checkBlocksorLayout.DXFLauout, layh, h, mn));
                }
                else
                {
                    if (!mn.ToUpper(CultureInfo.InvariantCulture).StartsWith("*MODEL_SPACE"))
                    {
                        // For a star name both forms are kept: "*U5" with handle "1A" gives
                        // anonymname "VD_ANONYM_U5" and mn "VD_ANONYM_1A". Ordinary names use the
                        // name for both.
                        if (mn.StartsWith("*"))
                        {
                            anonymname = "VD_ANONYM_" + mn.Substring(1, mn.Length - 1);
                            mn = "VD_ANONYM_" + h;
                        }
                        else
                        {
                            anonymname = mn;
                        }
                        // An empty block is created now under anonymname with the insertion units,
                        // so Addblock can later find it by name and replace or refill it.
                        this.MainDoc.Blocks.Add(anonymname).InsUnits = (vdDocument.InsUnitsEnum)insUnits;
                        blockslist.AddItem(new BlocksTable(checkBlocksorLayout.DXFBlock, anonymname, h, mn));
                    }
                    else if (mn.ToUpper(CultureInfo.InvariantCulture).StartsWith("*MODEL_SPACE"))
                    {
                        // The model space record registers its handle on MainDoc.Model instead of
                        // creating a block.
                        this.MainDoc.RegisterObjectHandle(this.MainDoc.Model, new vdHandle(h));
                    }
                }
            }
        }

        /// <summary>
        /// Reads a BLOCK section entry and its entities. They go into a layout when the name is
        /// known as one; otherwise into a new vdBlock, named from the anonymous naming set up by
        /// AddblockRecord.
        /// </summary>
        private void Addblock()
        {
            DxfRecord aRecord = this.CurrentRecord;
            // то что в таблице прочиталось
            String h1 = "";
            String m1 = "";
            String externalReferencePath = "";
            int blFlags = 0;
            bool isXref = false;
            bool isExt = false;

            // The block is attached to the document without registering it and is only added to
            // Blocks at the end.
            vdBlock bl = new vdBlock();
            bl.SetUnRegisterDocument(this.MainDoc);
            bl.setDocumentDefaults();
            do
            {
                ReadCurrentRecord();
                short num1 = aRecord.CodeStr;

                switch (num1)
                {
                    case 5:
                        this.MainDoc.RegisterObjectHandle(bl, new vdHandle(aRecord.ValueStr));
                        break;
                    case 330:
                        h1 = aRecord.ValueStr;
                        break;
                    case 2:
                        m1 = aRecord.ValueStr;
                        // A block whose name contains MODEL_SPACE is skipped: the remaining
                        // records up to the next code 0 are read and dropped, and nothing is
                        // added.
                        if ((m1.ToUpper(CultureInfo.InvariantCulture).Contains("MODEL_SPACE")))
                        {
                            while ((aRecord.CodeStr != 0))
                            {
                                ReadCurrentRecord();
                            }
                            return;
                        }
                        break;
                    case 3:
                        // Code 3 supplies the name only when code 2 has not, and is given the same
                        // model space check.
                        if (m1 == "") m1 = aRecord.ValueStr;
                        if ((m1.ToUpper(CultureInfo.InvariantCulture).Contains("MODEL_SPACE")))
                        {
                            while ((aRecord.CodeStr != 0))
                            {
                                ReadCurrentRecord();
                            }
                            return;
                        }
                        break;
                    case 10:
                        bl.Origin.x = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        bl.Origin.y = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 30:
                        bl.Origin.z = this.ReadDouble(aRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 1:
                        externalReferencePath = aRecord.ValueStr;
                        break;
                    case 70:
                        // Bit 4 of code 70 marks an external reference; for it the path from code
                        // 1 is kept instead of reading entities.
                        blFlags = int.Parse(aRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 71:
                        // isXref is true only for a code 71 value of exactly 1, and ends up in
                        // IsXrefUnloaded.
                        isXref = int.Parse(aRecord.ValueStr, NumberStyles.Any) == 1;
                        break;
                    case 1001: // Application, ASCII string (up to 31 bytes long) identifying the application that owns the following XDATA records.
                        {
                            do
                            {
                                double[] doubles = new double[4];
                                gPoint tmpPt = new gPoint();
                                this.HasXprops(bl, doubles, aRecord, tmpPt);
                            }
                            while (aRecord.CodeStr == 1001);
                            break;
                        }

                }
            }
            while
                    (aRecord.CodeStr != 0);

            // An empty or blank name is replaced by a unique name starting with "VD_EMPTY_".
            if (m1.Trim() == "") m1 = MainDoc.Blocks.getUniqueTableName("VD_EMPTY_");
            bl.Name = this.ConvertString(m1);
            if ((blFlags & 4) == 4)
            {
                isExt = true;
            }
            // The layout path applies to a name AddblockRecord listed as a layout. Before version
            // 13 it also applies to any name whose first 12 characters are *PAPER_SPACE in any
            // case.
            if ((blockslist.SearchList(checkBlocksorLayout.DXFLauout, m1, "m_name", "m_handle") != null)
                        || ((version < 13) && (m1.Length > 11) && (m1.Substring(0, 12).ToUpper(CultureInfo.InvariantCulture) == "*PAPER_SPACE")))
            {
                vdLayout layOut = null;
                // The layout name is looked up in blockslist by the converted block name; with no
                // match, the entities go into a layout added as "Layout1".
                String name = blockslist.SearchList(checkBlocksorLayout.DXFLauout, bl.Name, "m_name", "m_handle1");
                if (name == null)
                {
                    layOut = this.MainDoc.LayOuts.Add("Layout1");
                }
                else
                {
                    layOut = this.MainDoc.LayOuts.Add(name);
                }
                // activehandle is set to the layout name before ReadEntities reads the following
                // entities into that layout.
                activehandle = layOut.Name;
                this.ReadEntities(layOut.Entities);
            }
            else
            {
                // Before version 13 a star name is renamed here and an empty block of that name is
                // added, e.g. "*X1" becomes "VD_ANONYM_X1".
                if ((version < 13) && (bl.Name.StartsWith("*")))
                {
                    bl.Name = "VD_ANONYM_" + bl.Name.Substring(1, bl.Name.Length - 1);
                    this.MainDoc.Blocks.Add(bl.Name);
                }
                if (isExt)
                {
                    bl.ExternalReferencePath = externalReferencePath;
                }
                else
                {
                    // блок имеет свои сущности
                    this.ReadEntities(bl.Entities);
                }
                bl.IsXrefUnloaded = isXref;
                // ss drops the first character and adds the prefix, e.g. "*U5" gives
                // "VD_ANONYM_U5". anonymname is the entry AddblockRecord paired with ss, or null.
                String ss = "VD_ANONYM_" + bl.Name.Substring(1, bl.Name.Length - 1);
                String anonymname = blockslist.SearchList(checkBlocksorLayout.DXFBlock, ss, "m_handle", "m_name");
                // With no code 330 value, the block takes ss if a block of that name already
                // exists. Otherwise it takes "VD_ANONYM_" plus the value found for ss in
                // blockslist, if any.
                if (h1 == "")
                {
                    if (this.MainDoc.Blocks.FindName(ss) != null)
                    {
                        bl.Name = ss;
                    }
                    else
                    {
                        String cc = blockslist.SearchList(checkBlocksorLayout.DXFBlock, ss, "m_name", "m_handle1");
                        if (cc != null)
                        {
                            bl.Name = "VD_ANONYM_" + cc;
                        }
                    }
                }
                // A name still starting with "*" without a code 330 value becomes ss. If a block
                // named ss exists, it is removed and anonymname is taken when found, else ss is
                // used. Otherwise the code 330 value gives the name, e.g. "1F" yields
                // "VD_ANONYM_1F".
                if (bl.Name.StartsWith("*"))
                {
                    if (h1 == "")
                    {
                        bl.Name = ss;
                    }
                    else if (this.MainDoc.Blocks.FindName(ss) != null)
                    {
                        if (anonymname != null)
                        {
                            this.MainDoc.Blocks.RemoveItem(this.MainDoc.Blocks.FindName(ss));
                            bl.Name = anonymname;
                        }
                        else
                        {
                            bl.Name = ss;
                        }
                    }
                    else
                    {
                        bl.Name = "VD_ANONYM_" + h1;
                    }
                }
                // In a block named VDDIM_DEFAULT, compared case-insensitively, every figure gets
                // Draw3DFlag set to SVisible and SNoClip.
                if (String.Compare(bl.Name, "VDDIM_DEFAULT", true) == 0)
                {
                    foreach (MiviTro.Professional.vdPrimaries.vdFigure fig in bl.Entities)
                    {
                        fig.Draw3DFlag = MiviTro.Render.Draw3DFlagEnum.SVisible | MiviTro.Render.Draw3DFlagEnum.SNoClip;
                    }
                }
                // The block is added only after its name is final.
                this.MainDoc.Blocks.AddItem(bl, false);
            }
        }
    }
}
