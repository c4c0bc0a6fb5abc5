/*
 * Reads the DXF records of hatches, multiline text, proxy entities and ACIS solids, and turns each
 * into drawing objects that are added to a layout or to the given entity list. Each reader starts
 * on the entity's type record and calls ReadCurrentRecord until a group code 0 record starts the
 * next entity. Records that IsCommonProperty accepts skip the reader's own switch. The local
 * record variable is never reassigned yet is re-read after each ReadCurrentRecord call, so the
 * loops rely on CurrentRecord being one object that is updated in place. Owner handles (330) and
 * the paper-space flag (67) pick the layout, found by name, and addto is the fallback.
 */
using System;
using System.Globalization;
using System.Security.Permissions;
using MiviTro.Serialize;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Render;
using talveRia;
namespace talveRia
{
    public partial class vdDXFopen
    {
        /// <summary>
        /// Builds a vdPolyhatch from the records that follow. It either merges the hatch settings
        /// into an associated figure, drops the hatch, or adds it as a new entity. hatchedfig is an
        /// optional target figure, and a boundary's associated handle can replace it.
        /// </summary>
        private void AddHatch(vdEntities addto, vdFigure hatchedfig)
        {
            DxfRecord currentrec = CurrentRecord;
            // When a target figure is passed, this only goes ahead if the current record is the
            // HATCH type record. Otherwise it returns before reading anything.
            if (hatchedfig != null && currentrec.ValueStr != "HATCH") return;
            
            // Filled by AddBoundaryPath through its ref parameter. A non-empty value later decides
            // which figure receives the hatch settings.
            string associatedhandle = "";
            vdPolyhatch myhatch = new vdPolyhatch();

            myhatch.SetUnRegisterDocument(MainDoc);
            myhatch.setDocumentDefaults();
            myhatch.HatchProperties = new vdHatchProperties();
            myhatch.HatchProperties.SetUnRegisterDocument(MainDoc);

            InitFigureValues(myhatch, addto);

            // Defaults before any record is read: colors by block, a pattern fill and no boundary
            // drawing. The fill mode may still be changed to solid or to a user hatch style after
            // the loop.
            myhatch.HatchProperties.FillBkColor.ByBlock = true;
            myhatch.HatchProperties.FillColor.ByBlock = true;
            myhatch.HatchProperties.FillMode = VdConstFill.VdFillModePattern;
            myhatch.HatchProperties.DrawBoundary = false;
            
            // Stays +Z unless codes 210/220/230 set components. It is applied as the extrusion
            // once the loop ends.
            Vector hatchnormal = new Vector(0.0, 0.0, 1.0);
            string currentOwner = "";
            string patname = "";
            // Holds the code 77 value. It is only read for a _USER pattern with no pattern lines,
            // where 1 picks one of the double-hatch modes.
            int solidfill = 0;
            double hatchelevation = 0.0;
            bool gradypatern = false;
            // Code 97 count; the figure merge below needs it to equal 1. AddBoundaryPath can also
            // change it through its ref parameter.
            int kindhatched = 0;
            do
            {
                ReadCurrentRecord();
                // Records taken as common figure properties (layer, color and so on by
                // IsCommonProperty) skip the switch. The loop condition still tests them for code
                // 0.
                if (IsCommonProperty(myhatch, currentrec, true)) continue;
                switch (currentrec.CodeStr)
                {                   
                    // Keeps the owner as a string. It is looked up as a layout name when the hatch
                    // is placed.
                    case 330:
                        currentOwner = currentrec.ValueStr;
                        break;
                    case 30:
                        // Not applied at once. After the loop the hatch is moved along Z by this
                        // amount.
                        hatchelevation = ReadDouble(currentrec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 210:
                        hatchnormal.x = ReadDouble(currentrec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 220:
                        hatchnormal.y = ReadDouble(currentrec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 230:
                        hatchnormal.z = ReadDouble(currentrec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 2:
                        patname = currentrec.ValueStr;
                        break;
                    case 52:
                        // The file gives degrees and the property holds radians, so for example 45
                        // becomes 45 × π/180 ≈ 0.7854.
                        myhatch.HatchProperties.HatchAngle = ReadDouble(currentrec.ValueStr, Activator.GetNumberFormat()) * (Math.PI / 180.0);
                        break;
                    case 41:
                        myhatch.HatchProperties.HatchScale = ReadDouble(currentrec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 77:
                        // Parsed with NumberStyles.Any, so a value that is not numeric throws and
                        // ends the whole read.
                        solidfill = int.Parse(currentrec.ValueStr, NumberStyles.Any);
                        break;
                    case 1001:
                        // HasXprops consumes the extended-data records. The loop repeats while the
                        // current record is still a 1001 application name.
                        do
                        {
                            double[] values = new double[4]; gPoint pt = new gPoint();
                            HasXprops(myhatch, values, currentrec, pt);
                            // A non-zero fourth value from the extended data is taken as a 32-bit
                            // color and becomes the fill background color.
                            if (values[3] != 0)
                            {
                                Int32 mycoloritem = (Int32)values[3];
                                myhatch.HatchProperties.FillBkColor.FromInt32(mycoloritem);
                            }
                        } while (currentrec.CodeStr == 1001);
                        break;
                    case 67:
                        // Value 1 marks paper space. With no owner seen yet, the hatch goes to the
                        // first layout, by name.
                        if (currentrec.ValueStr.Trim() == "1" && currentOwner == "")
                            currentOwner = MainDoc.LayOuts[0].Name;
                        break;
                    case 78:
                        // A false return from AddPatternData drops the hatch: nothing is added and
                        // any target figure is left unchanged.
                        if (!AddPatternData(myhatch, patname))
                            return;                        
                        break;
                    case 91:
                        // Reads the boundary paths. It may update kindhatched and the associated
                        // handle, and on a false return the hatch is dropped as above.
                        if(!AddBoundaryPath(myhatch, ref kindhatched, ref associatedhandle))
                            return;                        
                        break;
                    case 75:
                        // The parsed value is not kept. The call only makes a value that is not
                        // numeric throw.
                        int.Parse(currentrec.ValueStr, NumberStyles.Any);
                        break;
                    //Gradient support
                    case 450:
                        // Only value 1 starts gradient reading. AddGradientData then reads on from
                        // this record up to and including the 470 gradient name.
                        gradypatern = int.Parse(currentrec.ValueStr, NumberStyles.Any) == 1;
                        if (!gradypatern) break;
                        AddGradientData(myhatch);
                        break;
                    case 97:
                        kindhatched = int.Parse(currentrec.ValueStr, NumberStyles.Any);
                        break;
                }
            } while (currentrec.CodeStr != 0);
            // Plain hatches fill with the pen color. Gradients keep the colors AddGradientData set
            // and are forced to a solid fill.
            if (!gradypatern)
                myhatch.HatchProperties.FillColor = myhatch.PenColor;
            else
                patname = "SOLID"; //We need to have solid fill for the hatch to display correctly
            // The comparison is culture-invariant and case-insensitive, so "solid" also selects a
            // solid fill.
            if (patname.ToUpper(System.Globalization.CultureInfo.InvariantCulture).Equals("SOLID"))
                myhatch.HatchProperties.FillMode = VdConstFill.VdFillModeSolid;
            else if (patname.ToUpper(System.Globalization.CultureInfo.InvariantCulture).Equals("_USER"))
            {
                if (myhatch.HatchProperties.HatchPattern.PatternLines.Count == 0)
                {
                    // Code 77 value 1 marks a double user hatch. The hatch angle then picks the
                    // fill, as there is no pattern line: 0° gives a cross, 45° gives a diagonal
                    // cross, and any other angle gives a double hatch, each within 0.01°.
                    if (solidfill != 1)
                        myhatch.HatchProperties.FillMode = VdConstFill.VdFillModeSingleHatch;
                    else
                    {
                        double hangle = Globals.RadiansToDegrees(myhatch.HatchProperties.HatchAngle);
                        if (Globals.AreEqualAngle(hangle, 0.0, 0.01))
                            myhatch.HatchProperties.FillMode = VdConstFill.VdFillModeHatchCross;
                        else
                        if (Globals.AreEqualAngle(hangle, 45.0, 0.01))
                            myhatch.HatchProperties.FillMode = VdConstFill.VdFillModeHatchDiagCross;
                        else
                            myhatch.HatchProperties.FillMode = VdConstFill.VdFillModeDoubleHatch;
                    }
                }
            }
            // Set after the mode choice, so a gradient hatch carries the name SOLID.
            myhatch.HatchProperties.HatchPattern.Name = patname;
      
            // The elevation is applied as a Z translation before the extrusion vector is set. For
            // example, elevation 5 moves every point up 5 units.
            Matrix m = new Matrix(); m.TranslateMatrix(0.0, 0.0, hatchelevation);
            myhatch.Transformby(m);
            myhatch.ExtrusionVector = hatchnormal;
            // An associated boundary handle overrides the hatchedfig argument. A failed lookup or
            // a non-figure object leaves it null, which skips the merge.
            if (associatedhandle != "")
                hatchedfig = MainDoc.FindFromHandle(new vdHandle(associatedhandle), typeof(vdFigure)) as vdFigure;
            // The merge is done only when exactly one source boundary is recorded (kindhatched 1).
            if (hatchedfig != null && (kindhatched == 1))
            {
                IvdHatchFigure hatchFig = hatchedfig as IvdHatchFigure;
                // The figure must also support hatch properties and share the hatch's layer and
                // linetype. Otherwise the hatch is kept as a separate entity.
                if (hatchFig != null && hatchedfig.Layer.Equals(myhatch.Layer) && hatchedfig.LineType.Equals(myhatch.LineType))
                {                                        
                    if (hatchFig.HatchProperties == null)
                        hatchFig.HatchProperties = new vdHatchProperties();
                    // The hatch's transparency is saved before CopyFrom and written back after it,
                    // so the figure ends with the hatch's value whatever CopyFrom does with that
                    // field.
                    byte currTransparency = 255;
                    if (myhatch.HatchProperties != null)
                        currTransparency = myhatch.HatchProperties.Solid2dTransparency;
                    hatchFig.HatchProperties.CopyFrom(myhatch.HatchProperties);
                    hatchFig.HatchProperties.DrawBoundary = true;
                    hatchFig.HatchProperties.Solid2dTransparency = currTransparency;
                    // Only curves take the hatch normal. Other hatch figures keep their own
                    // extrusion.
                    if (hatchedfig is vdCurve)
                        ((vdCurve)hatchedfig).ExtrusionVector = hatchnormal;
                    // After a merge the vdPolyhatch itself is never added to the drawing.
                    return;
                }                                
            }

            
            // An extended property named VD_TEMPHATCH, read through HasXprops, keeps the hatch out
            // of the drawing.
            bool isHatchAssociative = false;

            foreach (vdXProperty x in myhatch.XProperties)
            {
                if (x.Name == "VD_TEMPHATCH")
                {
                    isHatchAssociative = true;
                    break;
                }
            }

            
            if (isHatchAssociative)
                return;
            
            // A layout whose name matches the owner string takes the hatch. Otherwise it goes to
            // addto.
            vdLayout layout = MainDoc.LayOuts.FindName(currentOwner);
            if (layout != null)
                layout.Entities.AddItem(myhatch);
            else
                addto.AddItem(myhatch);            
        }

        /// <summary>
        /// Reads gradient settings into the hatch properties, starting at the record current when
        /// it is called. It returns once a 470 gradient-name record has been handled.
        /// </summary>
        private void AddGradientData(vdPolyhatch myhatch)
        {
            DxfRecord currRecord = this.CurrentRecord;
            // The value of the record current at the call. From AddHatch this is the 450 record,
            // which only calls here when that value is 1.
            int numcolors = int.Parse(currRecord.ValueStr, NumberStyles.Any);

            if (myhatch.HatchProperties == null)
                myhatch.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
            myhatch.HatchProperties.DrawBoundary = false;

            // The first color record of each kind goes to the fill color and later ones to the
            // second gradient color. Index colors (63) and true colors (421) are tracked
            // separately.
            bool firstsc = true;
            bool firstvalue = true;
            string gradientstype = "";
            do
            {
                this.ReadCurrentRecord();
                switch (currRecord.CodeStr)
                {
                    case 452:
                        // Parsed only so that a value that is not numeric throws. It is not kept.
                        int.Parse(currRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 460:
                        // Stored as read, without the degree-to-radian conversion that AddHatch
                        // applies to code 52.
                        myhatch.HatchProperties.gradientAngle = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 470:
                        gradientstype = currRecord.ValueStr.ToUpper(System.Globalization.CultureInfo.InvariantCulture);
                        // Names are compared in upper case. Cylinder and curved kinds reuse the
                        // linear and hemispherical types, and any unknown name falls back to
                        // Linear.
                        if (gradientstype == "LINEAR")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.Linear;
                        else if (gradientstype == "SPHERICAL")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.Spherical;
                        else if (gradientstype == "INVSPHERICAL")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.SphericalInverted;
                        else if (gradientstype == "HEMISPHERICAL")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.HemiSpherical;
                        else if (gradientstype == "INVHEMISPHERICAL")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.HemiSphericalInverted;
                        else if (gradientstype == "CYLINDER")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.Linear;
                        else if (gradientstype == "INVCYLINDER")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.LinearInverted;
                        else if (gradientstype == "CURVED")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.HemiSpherical;
                        else if (gradientstype == "INVCURVED")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.HemiSphericalInverted;
                        else
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.Linear;
                        // A color count of zero overrides any named type with no gradient.
                        if (numcolors == 0)
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.None;
                        break;
                    case 63:
                    case 421:
                        if (currRecord.CodeStr == 63)
                        {
                            // The index is passed through fixcolor before it is stored.
                            // short.Parse here uses the current culture, unlike the other parses.
                            short oldci = fixcolor(short.Parse(currRecord.ValueStr));
                            if (firstsc == true)
                            {
                                myhatch.HatchProperties.FillColor.OldColorIndex = oldci;
                                firstsc = false;
                            }
                            else
                                myhatch.HatchProperties.gradientColor2.OldColorIndex = oldci;
                        }
                        else
                        {
                            // Packed as 0xRRGGBB. For example, 16744448 is 0xFF8000, which gives
                            // red 255, green 128 and blue 0.
                            int truecolor = int.Parse(currRecord.ValueStr, NumberStyles.Any);
                            if (firstvalue == true)
                            {
                                myhatch.HatchProperties.FillColor.ColorFlag = vdColor.ColorType.ByColor;
                                myhatch.HatchProperties.FillColor.Red = (byte)(truecolor >> 16 & 0xff);
                                myhatch.HatchProperties.FillColor.Green = (byte)(truecolor >> 8 & 0xff);
                                myhatch.HatchProperties.FillColor.Blue = (byte)(truecolor >> 0 & 0xff);
                                firstvalue = false;
                            }
                            else
                            {
                                myhatch.HatchProperties.gradientColor2.ColorFlag = vdColor.ColorType.ByColor;
                                myhatch.HatchProperties.gradientColor2.Red = (byte)(truecolor >> 16 & 0xff);
                                myhatch.HatchProperties.gradientColor2.Green = (byte)(truecolor >> 8 & 0xff);
                                myhatch.HatchProperties.gradientColor2.Blue = (byte)(truecolor >> 0 & 0xff);
                            }
                        }
                        break;
                }
            } while (currRecord.CodeStr != 470);
        }

        /// <summary>
        /// Builds a vdMText from the records that follow. For arc-aligned text it adds the entities
        /// exploded from the embedded binary data instead of the text itself. A pending leader
        /// whose handle matches the text is linked to it.
        /// </summary>
        private void AddMtext(vdEntities addto, bool isARCALIGNEDTEXT)
        {
            vdMText mtext = new vdMText();

            mtext.SetUnRegisterDocument(MainDoc);
            mtext.setDocumentDefaults();
            InitFigureValues(mtext, addto);
        
            double mTextRotation = 0.0;
            double mTextHeight = 0.0;
            double mTextRectWidth = 0.0;
            // Defaults used when a code is missing: line spacing factor 1, style STANDARD,
            // attachment 1 (top left) and draw direction 1.
            double mTextLineFactor = 1.0;              
            string currOwner = "";
            string stylename = "STANDARD";
            int attch = 1;
            int drawdir = 1;

            gPoint mTextPos = new gPoint();
            // Holds the 11/21/31 direction. It only replaces the rotation when locationflags ends
            // at 11.
            Vector directionVector = new Vector(1, 0, 0); //<50> | <11>
            // Tracks whether the rotation comes from code 50 or from the direction vector.
            // Whichever of codes 31 and 50 is read last decides.
            int locationflags = 50;

            Vector extrusionvector = new Vector();
            string attachedbytes = "";
            string string_value = "";
            DxfRecord currRecord = CurrentRecord;
            int mtextflags = 0;

            // A value that is not positive means no offset, so this default leaves the mask offset
            // unset.
            double backgroundmaskoffset = -100;
            
            short bkscolor = 0;

            // -1 means no true color was read. The background then keeps the index color from code
            // 63.
            int directColor = -1;
            do
            {
                ReadCurrentRecord();
                if (IsCommonProperty(mtext, currRecord, false)) continue;
                short code = currRecord.CodeStr;
                switch (code)
                {
                    case 101:
                        break;
                    case 3:
                        // Codes 3 and 1 are joined in file order, so the text is the chunks in
                        // sequence followed by the final code 1 part.
                        string_value = string_value + currRecord.ValueStr;
                        break;
                    case 1:
                        string_value = string_value + currRecord.ValueStr;
                        break;
                    case 10:
                        mTextPos.x = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        mTextPos.y = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 30:
                        mTextPos.z = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 7:
                        stylename = ConvertString(currRecord.ValueStr);
                        break;
                    case 210:
                        extrusionvector.x = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 220:
                        extrusionvector.y = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 230:
                        extrusionvector.z = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 11:
                        directionVector.x = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 21:
                        directionVector.y = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 31:
                        directionVector.z = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        // Only the Z component sets the flag, so a direction given without code 31
                        // is ignored.
                        locationflags = 11;
                        break;
                    case 50:
                        mTextRotation = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        mTextRotation = Globals.DegreesToRadians(mTextRotation);
                        // A rotation read here wins over any direction seen before it.
                        locationflags = 50;
                        break;
                    case 40:
                        mTextHeight = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 42: //Scale factor-->Height
                        // Here we suppose that the mtext is the AUTOCAD_FP_TEXT
                        // and store the scale currRecord to the Height property in order to prevent the
                        // resizing of the align to arc text.
                        if (!isARCALIGNEDTEXT)
                            break;
                        mTextHeight = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 41:
                        mTextRectWidth = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 44:
                        mTextLineFactor = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 71:
                        // Valid values are 1 to 9. Any other value leaves the justification set by
                        // setDocumentDefaults.
                        attch = int.Parse(currRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 72:
                        int.Parse(currRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 73:
                        // Stored minus one. For example, a file value of 2 gives 1, and
                        // out-of-range results are reset to 0 before use.
                        drawdir = int.Parse(currRecord.ValueStr, NumberStyles.Any) - 1;
                        break;
                    case 330:
                        currOwner = currRecord.ValueStr;
                        break;
                    case 1001:
                        do
                        {
                            double[] values = new double[4]; gPoint pt = new gPoint();
                            HasXprops(mtext, values, currRecord, pt);
                        } while (currRecord.CodeStr == 1001);
                        break;
                    case 67:
                        if (currRecord.ValueStr.Trim() == "1" && currOwner == "")
                            currOwner = MainDoc.LayOuts[0].Name;
                        break;
                    case 92:
                        // The count is only parsed. The 310 records that follow are joined into
                        // one string, which is read by the arc-aligned text explosion.
                        int.Parse(currRecord.ValueStr, NumberStyles.Any);
                        ReadCurrentRecord();
                        while (currRecord.CodeStr == 310)
                        {
                            attachedbytes = attachedbytes + currRecord.ValueStr;
                            ReadCurrentRecord();
                        }
                        break;
                    case 90:
                        // Bit 1 turns on the background mask and bit 2 marks the mask color as the
                        // background color.
                        mtextflags = int.Parse(currRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 45:
                        backgroundmaskoffset = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 63:
                        bkscolor = short.Parse(currRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 421:
                        directColor = int.Parse(currRecord.ValueStr, NumberStyles.Any);
                        break;
                }
            } while (currRecord.CodeStr != 0);
            
            // Maps attachment 1–9 row by row: 1–3 top, 4–6 middle, 7–9 bottom, and within each row
            // left, center, right.
            switch (attch)
            {
                case 1:   // top - left
                    mtext.HorJustify = VdConstHorJust.VdTextHorLeft;
                    mtext.VerJustify = VdConstVerJust.VdTextVerTop;
                    break;
                case 2:   //top - center
                    mtext.HorJustify = VdConstHorJust.VdTextHorCenter;
                    mtext.VerJustify = VdConstVerJust.VdTextVerTop;
                    break;
                case 3:   //top -right
                    mtext.HorJustify = VdConstHorJust.VdTextHorRight;
                    mtext.VerJustify = VdConstVerJust.VdTextVerTop;
                    break;
                case 4:  //middle -left 
                    mtext.HorJustify = VdConstHorJust.VdTextHorLeft;
                    mtext.VerJustify = VdConstVerJust.VdTextVerCen;
                    break;
                case 5:   //middle -center
                    mtext.HorJustify = VdConstHorJust.VdTextHorCenter;
                    mtext.VerJustify = VdConstVerJust.VdTextVerCen;
                    break;
                case 6: // middle -right
                    mtext.HorJustify = VdConstHorJust.VdTextHorRight;
                    mtext.VerJustify = VdConstVerJust.VdTextVerCen;
                    break;
                case 7: // bottom - left
                    mtext.HorJustify = VdConstHorJust.VdTextHorLeft;
                    mtext.VerJustify = VdConstVerJust.VdTextVerBottom;
                    break;
                case 8://bottom -center 
                    mtext.HorJustify = VdConstHorJust.VdTextHorCenter;
                    mtext.VerJustify = VdConstVerJust.VdTextVerBottom;
                    break;
                case 9: // bottom -right
                    mtext.HorJustify = VdConstHorJust.VdTextHorRight;
                    mtext.VerJustify = VdConstVerJust.VdTextVerBottom;
                    break;
            }
            //Update mtext flags for background
            mtext.BackGroundMask = ((mtextflags & 1) == 1);
            
            // The index color is always set first. A true color from code 421 then switches the
            // color to RGB, using the same 0xRRGGBB unpacking as the gradient colors.
            vdColor bkcolor = new vdColor();
            bkcolor.SetUnRegisterDocument (MainDoc);
            bkcolor.OldColorIndex = bkscolor;
            if (directColor != -1)
            {
                bkcolor.ColorFlag = vdColor.ColorType.ByColor;
                bkcolor.Red = (byte)(directColor >> 16 & 0xff);
                bkcolor.Green = (byte)(directColor >> 8 & 0xff);
                bkcolor.Blue = (byte)(directColor >> 0 & 0xff);
            }
            if ((mtextflags & 2) == 2)
                bkcolor.IsBackGround = true;
            mtext.BackGroundMaskColor = bkcolor;
            // The file value is a factor of the text height. For example, 1.5 with height 2.5
            // gives an offset of (1.5 − 1) × 2.5 = 1.25.
            if (backgroundmaskoffset > 0)
                mtext.BackGroundMaskOffset = (backgroundmaskoffset - 1) * mTextHeight;

            // A style name that is not found leaves the style from the document defaults.
            vdTextstyle mtxti = MainDoc.TextStyles.FindName(stylename);
            if (mtxti != null)
                mtext.Style = mtxti;
            mtext.InsertionPoint = mTextPos;
            mtext.TextString = ConvertString(string_value);
            mtext.BoxWidth = mTextRectWidth;
            mtext.Height = mTextHeight;
            mtext.LineSpacingFactor = mTextLineFactor;
            // Values other than 0 and 1 fall back to 0 before the cast to LineSpaceFlag.
            if (drawdir != 0 && drawdir != 1)
                drawdir = 0;
            mtext.LineSpaceStyle = (vdMText.LineSpaceFlag)drawdir;
            mtext.ExtrusionVector = extrusionvector;
            // The direction is in world coordinates. The inverted ECS-to-WCS matrix takes it into
            // the object's own plane, and its 2D angle there becomes the rotation.
            if (locationflags == 11)
            {
                Matrix m = new Matrix();
                m.ApplyECS2WCS(extrusionvector);
                m.Invert();
                m.TransformVector(directionVector);
                mTextRotation = directionVector.Angle2DDirection();
            }
            mtext.Rotation = mTextRotation;
            vdLayout layout = MainDoc.LayOuts.FindName(currOwner);
            // The text itself is not added. It serves as the template for the exploded entities,
            // and every exploded MText gets its height, which came from code 42 for this kind of
            // text.
            if (isARCALIGNEDTEXT)
            {
                vdEntities prxents = ReadProxy.explodeProxies(attachedbytes, MainDoc, mtext);
                if (layout != null)
                {
                    foreach(vdFigure fig in prxents)
                    {
                        vdMText figmt = fig as vdMText;
                        if(figmt != null)
                            figmt.Height = mtext.Height;
                        layout.Entities.AddItem(fig);
                    }
                }
                else
                {
                    foreach (vdFigure fig in prxents)
                    {
                        vdMText figmt = fig as vdMText;
                        if (figmt != null)
                            figmt.Height = mtext.Height;
                        addto.AddItem(fig);
                    }
                }
                return;
            }
            if (layout != null)
                layout.Entities.AddItem(mtext);
            else
                addto.AddItem(mtext);
            // A pending leader is cleared whether or not the handle matches, so it only waits for
            // the next plain MText read.
            if (Leader != null)
            {
                if (LeaderMtextHandle == mtext.Handle.ToStringValue())
                {                    
                    Leader.LeaderMText = mtext;
                    Leader.Update();
                }
                Leader = null;
                LeaderMtextHandle = "";
            }
        }
        /// <summary>
        /// Reads a proxy entity's records and adds the figures exploded from its binary data, plus
        /// any MText from a CONTEXT_DATA block. With no binary data it raises the unknown-entity
        /// event with the collected records.
        /// </summary>
        private void AddProxy(vdEntities addto)
        {
            // Copies of the records read by the main loop, starting with the type record. These
            // are passed on only when the proxy has no binary data.
            vdArray<DxfRecord> records = new vdArray<DxfRecord>();
            // Never added itself. It collects the common properties, which are then copied onto
            // every exploded figure.
            vdLine acadprox = new vdLine();
            acadprox.SetUnRegisterDocument(MainDoc);
            acadprox.setDocumentDefaults();
            InitFigureValues(acadprox, addto);
            
            string currOwner = "";
            string attachedbytes = "";
            vdMText insertMText = null;
            DxfRecord currRecord = CurrentRecord;

            do
            {
                // Copied before the next read, because the shared record object is overwritten in
                // place.
                records.AddItem(new DxfRecord(currRecord));
                ReadCurrentRecord();
                if (IsCommonProperty(acadprox, currRecord, false)) continue;
                switch (currRecord.CodeStr)
                {
                    // Any of these codes starts binary data. The count is only parsed, and the
                    // following 310 chunks are joined in order.
                    case 92:
                    case 94:
                    case 160:
                        int.Parse(currRecord.ValueStr, NumberStyles.Any);
                        ReadCurrentRecord();
                        while (currRecord.CodeStr == 310)
                        {
                            attachedbytes = attachedbytes + currRecord.ValueStr;
                            ReadCurrentRecord();
                        }
                        break;
                    case 330:
                        currOwner = currRecord.ValueStr;
                        break;
                    case 300:
                        // Only the exact value CONTEXT_DATA{ starts an embedded MText. Other 300
                        // records are ignored.
                        if (currRecord.ValueStr != "CONTEXT_DATA{") break;
                        insertMText = new vdMText();
                        insertMText.SetUnRegisterDocument(MainDoc);
                        insertMText.setDocumentDefaults();
                        InitFigureValues(insertMText, addto);
                        gPoint mtextpos = new gPoint();
                        do
                        {
                            ReadCurrentRecord();
                            switch (currRecord.CodeStr)
                            {
                                case (304):
                                    insertMText.TextString = currRecord.ValueStr;
                                    break;
                                case (41):
                                    insertMText.Height = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                                    break;
                                case (43):
                                    insertMText.BoxWidth = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                                    break;
                                case (42):
                                    insertMText.Rotation = Globals.DegreesToRadians(ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat()));
                                    break;
                                case (45):
                                    insertMText.LineSpacingFactor = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                                    break;
                                case (170):
                                    // Same minus-one mapping as MText code 73, but without
                                    // clamping to 0 or 1.
                                    insertMText.LineSpaceStyle = (vdMText.LineSpaceFlag)(int.Parse(currRecord.ValueStr, NumberStyles.Any) - 1);
                                    break;
                                case (340):
                                    {
                                        string stylename = currRecord.ValueStr;
                                        // The style comes from a handle here, not a name. An
                                        // unknown handle falls back to the Standard style.
                                        vdTextstyle txt = MainDoc.FindFromHandle(new vdHandle(
                                            currRecord.ValueStr), typeof(vdTextstyle)) as vdTextstyle;
                                        if (txt != null)
                                            insertMText.Style = txt; else
                                            insertMText.Style = MainDoc.TextStyles.Standard;
                                    }
                                    break;
                                case (12):
                                    mtextpos.x = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                                    break;
                                case (22):
                                    mtextpos.y = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                                    break;
                                case (32):
                                    mtextpos.z = ReadDouble(currRecord.ValueStr, Activator.GetNumberFormat());
                                    break;
                            }
                        } while (currRecord.CodeStr != 0 && currRecord.CodeStr != 302);
                        // A copy of the gathered point is set as the insertion point.
                        insertMText.InsertionPoint = new gPoint(mtextpos);
                        break;
                    case 1001:
                        do
                        {
                            double[] values = new double[4]; gPoint pt = new gPoint();
                            HasXprops(acadprox, values, currRecord, pt);
                        } while (currRecord.CodeStr == 1001);
                        break;
                    case 67:
                        if (currRecord.ValueStr.Trim() == "1" && currOwner == "")
                            currOwner = MainDoc.LayOuts[0].Name;
                        break;
                }
            } while (currRecord.CodeStr != 0);

            // No binary data means nothing is added. The records go to the unknown-entity event so
            // other code can handle the proxy.
            if (attachedbytes == "")
            {
                RaiseEntityUnknownEvent(currRecord, records);
                return;
            }
            
            vdEntities list = null;
            try
            {
                // An exception while exploding is reported with the DXF line position. Nothing is
                // added, and neither is the CONTEXT_DATA MText.
                list = ReadProxy.explodeProxies(attachedbytes, MainDoc, acadprox);
            }
            catch (Exception Ex)
            {
                MainDoc.RaiseGenericError("vdDocument.Open", "Dxf line position = " + DxfRecord.linepos + " : " + Ex.Message);
                list = null;
            }
            if (list == null) return;
            
            // Extended properties are matched as well only when the proxy explodes to exactly one
            // figure. The push is undone by the matching pop after the loop.
            if (acadprox.Document != null && list.Count == 1)
                acadprox.Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.All);
            
            foreach (vdFigure fig in list)
            {
                fig.MatchProperties(acadprox, acadprox.Document);
            }
            if (acadprox.Document != null && list.Count == 1)
                acadprox.Document.PopMatchXproperties();
            vdLayout layout = MainDoc.LayOuts.FindName(currOwner);
            
            // The exploded figures are added before the embedded MText, in the same layout or
            // list.
            if (layout != null)
            {
                foreach (vdFigure fig in list)
                    layout.Entities.AddItem(fig);
                if (insertMText != null)
                    layout.Entities.AddItem(insertMText);
            }
            else
            {
                foreach (vdFigure fig in list)
                    addto.AddItem(fig);
                if (insertMText != null)
                    addto.AddItem(insertMText);
            }
        }

        /// <summary>
        /// Joins the ACIS text records into byte arrays, turns them into proxy records and adds the
        /// exploded figures with the common properties of the entity.
        /// </summary>
        private void AddAcis(vdEntities addto)
        {
            vdLine acisfigure = new vdLine();
            acisfigure.SetUnRegisterDocument(MainDoc);
            acisfigure.setDocumentDefaults();
            InitFigureValues(acisfigure, addto);


            string currOwner = "";
            DxfRecord currRecord = this.CurrentRecord;
            string thesestringsctring = "";
            string savedpartialtext = "";

            // One decoded byte array per code 1 record, in file order. Code 3 text is joined onto
            // the next code 1.
            vdArray<byte[]> allsats = new vdArray<byte[]>();
            do
            {
                ReadCurrentRecord();
                if (IsCommonProperty(acisfigure, currRecord, false)) continue;
                switch (currRecord.CodeStr)
                {
                    case 1:
                        {
                            thesestringsctring = currRecord.ValueStr;
                            // Each "^ " pair becomes "^" before decoding.
                            if (thesestringsctring.Contains("^ "))
                            {
                                thesestringsctring = thesestringsctring.Replace("^ ", "^");
                            }

                            // A saved code 3 part is prefixed and decoded without trimming. A lone
                            // code 1 line has trailing spaces trimmed first.
                            if (savedpartialtext != "")
                            {
                                allsats.AddItem(DecodeAcis(savedpartialtext + thesestringsctring));
                                savedpartialtext = "";
                            }
                            else
                            {
                                allsats.AddItem(DecodeAcis(thesestringsctring.TrimEnd()));
                            }
                        }
                        break;
                    case 3:
                        {
                            // Only the most recent code 3 part is kept. A second one before any
                            // code 1 replaces the first.
                            savedpartialtext = currRecord.ValueStr;
                            if (savedpartialtext.Contains("^ "))
                            {
                                savedpartialtext = savedpartialtext.Replace("^ ", "^");
                            }
                        }
                        break;
                    case 330:
                        currOwner = currRecord.ValueStr;
                        break;
                    case 1001:
                        do
                        {
                            double[] values = new double[4]; gPoint pt = new gPoint();
                            HasXprops(acisfigure, values, currRecord, pt);
                        } while (currRecord.CodeStr == 1001);
                        break;
                    case 67:
                        if (currRecord.ValueStr.Trim() == "1" && currOwner == "")
                            currOwner = MainDoc.LayOuts[0].Name;
                        break;
                }
            } while (currRecord.CodeStr != 0);
            
            // A null result adds nothing.
            vdEntities entities = ReadProxy.explodeProxies(vdxFcnv.ConversionUtilities.AcisDataToProxyRecords(allsats), MainDoc, acisfigure);
            if (entities == null) return;
            // As with proxies, extended properties are matched as well only for a single resulting
            // figure.
            if (entities.Count == 1)
                MainDoc.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.All);
            
            foreach (vdFigure fig in entities)
                fig.MatchProperties(acisfigure, MainDoc);
            if (entities.Count == 1)
                MainDoc.PopMatchXproperties();
            // Placement follows the owner layout name, with addto as the fallback.
            vdLayout layout = MainDoc.LayOuts.FindName(currOwner);
            
            if (layout != null)
            {
                foreach (vdFigure fig in entities)
                    layout.Entities.AddItem(fig);
            }

            else
            {
                foreach (vdFigure fig in entities)
                    addto.AddItem(fig);
            }

        }

    }
}
