/*
 * Turns DXF entity records for hatches, multiline text and proxy entities into document figures,
 * as part of the partial vdDXFopen reader. Each Add method builds a figure and pulls records with
 * ReadCurrentRecord until the next group code 0, which starts the next entity. IsCommonProperty
 * gets the first chance at every record, and the switch maps the remaining group codes onto the
 * figure. The DxfRecord taken from CurrentRecord is read again after each ReadCurrentRecord, so
 * every loop depends on that reference showing the newest record. Finished figures go to the
 * layout whose name matches the code 330 value when there is one, otherwise to the caller's
 * collection; AddMtext also resolves the pending Leader fields.
 */
using System;
using System.Globalization;
using MiviTro.Actions;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.EventArguments;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using Activator = MiviTro.Serialize.Activator;

namespace talveRia
{
	//IMPLEMENTATION OF vdDXFopen
	public partial class vdDXFopen
	{
        /// <summary>
        /// Builds a vdPolyhatch from one HATCH entity. It then either copies the hatch settings
        /// onto an existing hatchable figure found by handle, or adds the polyhatch as a new
        /// entity. Pattern data, boundary paths and gradient groups are read by AddPatternData,
        /// AddBoundaryPath and AddGradientData. Each of these reads further records from the same
        /// stream before control returns to this loop.
        /// </summary>
        void AddHatch(vdEntities addto, vdFigure hatchedfig)
        {
            DxfRecord dxfCurrent = CurrentRecord;
            // When a figure to hatch is passed in, the current record must be the HATCH entity
            // name; otherwise nothing is read or added.
            if (hatchedfig != null && dxfCurrent.ValueStr != "HATCH")
                return;
            // Filled through a ref argument by AddBoundaryPath; a non-empty value later replaces
            // hatchedfig with the figure found under that handle.
            string boundaryHandle = "";
            vdPolyhatch polyhatch = new vdPolyhatch();
            polyhatch.SetUnRegisterDocument(MainDoc);
            polyhatch.setDocumentDefaults();
            polyhatch.HatchProperties = new vdHatchProperties();
            polyhatch.HatchProperties.SetUnRegisterDocument(MainDoc);
            this.InitFigureValues(polyhatch, addto);
            // These are defaults before parsing: fill colours by block, a user-defined fill mode
            // and no boundary drawing. Later records and the post-loop checks may overwrite them.
            polyhatch.HatchProperties.FillBkColor.ByBlock = true;
            polyhatch.HatchProperties.FillColor.ByBlock = true;
            polyhatch.HatchProperties.FillMode = VdConstFill.VdFillModeUserDefined;
            polyhatch.HatchProperties.DrawBoundary = false;
            // Extrusion defaults to +Z, so a hatch without 210/220/230 records keeps an unrotated
            // coordinate system.
            Vector Vxtrusion = new Vector(0, 0, 1);
            string layoutName = "";
            string patternName = "";
            int isAssociative = 0;
            double elevation = 0;
            bool isGradient = false;
            // Set either from a code 97 record or by AddBoundaryPath through its ref argument;
            // only the value 1 allows merging into an existing figure.
            int boundaryPathTypeFlag = 0;
            do
            {
                ReadCurrentRecord();
                // Common properties such as layer, colour and handle are consumed here, so the
                // switch below never sees them.
                if (this.IsCommonProperty(polyhatch, dxfCurrent, true))
                    continue;
                switch (dxfCurrent.CodeStr)
                {
                    case 330:
                        // Stored as a layout name and matched against MainDoc.LayOuts at the end.
                        // A later code 67 only fills it in while it is still empty.
                        layoutName = dxfCurrent.ValueStr;
                        break;
                    case 30:
                        elevation = ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 210:
                        Vxtrusion.x = ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 220:
                        Vxtrusion.y = ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 230:
                        Vxtrusion.z = ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 2:
                        patternName = dxfCurrent.ValueStr;
                        break;
                    case 52:
                        // The file value is in degrees. The factor turns it into radians, which
                        // matches the RadiansToDegrees call applied to HatchAngle further down.
                        // For example, 45 becomes about 0.7854.
                        polyhatch.HatchProperties.HatchAngle = ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat()) * 0.017453292519943334;
                        break;
                    case 41:
                        polyhatch.HatchProperties.HatchScale = ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 77:
                        // Only the value 1 matters later: it makes a "_USER" hatch without pattern
                        // lines choose a line or cross fill instead of boundaries only.
                        isAssociative = Int32.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);
                        break;
                    case 1001:
                        double[] xdata;
                        do
                        {
                            // A fresh zeroed array for each extended-data group, so values from
                            // one group never leak into the next.
                            xdata = new double[4];
                            this.HasXprops(polyhatch, xdata, dxfCurrent, new gPoint());
                            // The origin is replaced only if some coordinate is non-zero. For
                            // example, {0,0,0,5} keeps the default origin and only sets the
                            // background colour from 5.
                            if (xdata[0] != 0 || xdata[1] != 0 || xdata[2] != 0)
                            {
                                polyhatch.HatchProperties.HatchOrigin.x = xdata[0];
                                polyhatch.HatchProperties.HatchOrigin.y = xdata[1];
                                polyhatch.HatchProperties.HatchOrigin.z = xdata[2];
                            }

                            if (xdata[3] != 0)
                            {
                                int col = (int)xdata[3];
                                polyhatch.HatchProperties.FillBkColor.FromInt32(col);
                            }
                        } while (CurrentRecord.CodeStr == 1001);
                        break;
                    case 67:
                        // Code 67 set to "1" places the hatch on the first layout, unless a 330
                        // record has already given a layout name.
                        if ((dxfCurrent.ValueStr.Trim() == "1") && (layoutName == ""))
                            layoutName = MainDoc.LayOuts[0].Name;
                        break;
                    case 78:
                        // A failed pattern read ends the method at once, so the hatch is dropped
                        // and never added to any collection.
                        if (!AddPatternData(polyhatch, patternName))
                            return;
                        break;
                    case 91:
                        // A failed boundary read also drops the whole hatch. Success may set
                        // boundaryPathTypeFlag and boundaryHandle through the ref arguments.
                        if (!AddBoundaryPath(polyhatch, ref boundaryPathTypeFlag, ref boundaryHandle))
                            return;
                        break;
                    case 75:
                        int.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);
                        break;
                    case 450/*GROUP DATA GRADIENT COLOR*/:
                        // Only the value 1 starts gradient parsing. AddGradientData reads up to
                        // and including the 470 record and then returns control to this loop.
                        isGradient = (int.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any) == 1/*gradient*/);
                        if (!isGradient)
                            break;
                        this.AddGradientData(polyhatch);
                        break;
                    case 97:
                        boundaryPathTypeFlag = int.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);
                        break;
                }
            } while (dxfCurrent.CodeStr != 0);
            // Solid and pattern hatches take their fill colour from the pen colour. Gradient
            // hatches keep the colours set by AddGradientData and are treated as SOLID.
            if (!isGradient)
                polyhatch.HatchProperties.FillColor = polyhatch.PenColor;
            else
                patternName = "SOLID";
            // The comparison ignores case through the invariant culture, so "solid" and "Solid"
            // both select solid fill.
            if (patternName.ToUpper(CultureInfo.InvariantCulture).Equals("SOLID"))
                polyhatch.HatchProperties.FillMode = VdConstFill.VdFillModeSolid;
            else if (patternName.ToUpper(CultureInfo.InvariantCulture).Equals("_USER") && polyhatch.HatchProperties.HatchPattern.PatternLines.Count == 0)
            {
                // For a "_USER" hatch with no pattern lines, only an associative flag of 1 gives a
                // line-based fill; any other value draws just the boundaries.
                if (isAssociative != 1)
                {
                    polyhatch.HatchProperties.FillMode = VdConstFill.VdFillModeJustBoundaries;
                }
                else
                {
                    double angle =  Globals.RadiansToDegrees(polyhatch.HatchProperties.HatchAngle);
                    // The angle of the first pattern line, when there is one, decides the fill
                    // mode; otherwise the value read from HatchAngle above is used.
                    if (polyhatch.HatchProperties.HatchPattern.PatternLines.Count > 0)
                        angle =  Globals.RadiansToDegrees(polyhatch.HatchProperties.HatchPattern.PatternLines[0].Angle);
                    // Angles are compared within 0.01 of a degree. For example, 0 gives a line
                    // fill, 45 gives a cross fill, and 90 falls through to a diagonal cross.
                    if (Globals.AreEqualAngle(angle, 0, 0.01))
                        polyhatch.HatchProperties.FillMode = VdConstFill.VdFillModeLine;
                    else if (Globals.AreEqualAngle(angle, 45, 0.01))
                        polyhatch.HatchProperties.FillMode = VdConstFill.VdFillModeCross;
                    else
                        polyhatch.HatchProperties.FillMode = VdConstFill.VdFillModeDiagonalCross;
                }
            }
            // The name is stored even when empty, so a hatch with no code 2 record ends up with an
            // empty pattern name.
            polyhatch.HatchProperties.HatchPattern.Name = patternName;
            // Elevation from code 30 is applied as a Z translation of the finished hatch, before
            // the extrusion vector is assigned.
            Matrix ECS2WCSmatrix = new Matrix();
            ECS2WCSmatrix.TranslateMatrix(0, 0, elevation);
            polyhatch.Transformby(ECS2WCSmatrix);
            polyhatch.ExtrusionVector = Vxtrusion;
            // The handle lookup overrides any figure passed in. If the handle is not found as a
            // vdFigure, hatchedfig becomes null and the hatch is added as its own entity.
            if (boundaryHandle != "")
                hatchedfig = (MainDoc.FindFromHandle(new vdHandle(boundaryHandle), typeof(vdFigure)) as vdFigure);

            // Merging needs all of the following: a boundary type flag of 1, a figure that
            // implements IvdHatchFigure, and the same layer and linetype as the hatch.
            if (hatchedfig != null && boundaryPathTypeFlag == 1)
            {
                IvdHatchFigure fig = hatchedfig as IvdHatchFigure;
                if (fig != null && hatchedfig.Layer.Equals(polyhatch.Layer) && hatchedfig.LineType.Equals(polyhatch.LineType))
                {
                    if (fig.HatchProperties == null)
                        fig.HatchProperties = new vdHatchProperties();

                    // The transparency is taken before CopyFrom and written back afterwards, so
                    // the figure always ends up with the polyhatch's Solid2dTransparency.
                    byte transp = 255;
                    if (polyhatch.HatchProperties != null)
                        transp = polyhatch.HatchProperties.Solid2dTransparency;

                    fig.HatchProperties.CopyFrom(polyhatch.HatchProperties);
                    fig.HatchProperties.DrawBoundary = true;
                    fig.HatchProperties.Solid2dTransparency = transp;
                    if (hatchedfig is vdCurve)
                        (hatchedfig as vdCurve).ExtrusionVector = Vxtrusion;
                    // The settings now live on the existing figure, so the polyhatch itself is
                    // discarded and never added.
                    return;
                }
            }

            // A hatch carrying a "VD_TEMPHATCH" extended property is discarded after parsing.
            bool found = false;
            foreach (object o in polyhatch.XProperties)
            {
                if (((vdXProperty)o).Name == "VD_TEMPHATCH")
                {
                    found = true;
                    break;
                }
            }
            if (found)
                return;

            // If no layout has the collected name (including an empty one), the hatch goes to the
            // caller's collection.
            vdLayout layOut = this.MainDoc.LayOuts.FindName(layoutName);
            if (layOut != null)
                layOut.Entities.AddItem(polyhatch);
            else
                addto.AddItem(polyhatch);
        }
        /// <summary>
        /// Reads the gradient group that follows a code 450 record into the hatch's properties. It
        /// starts from the current 450 record and stops once the 470 gradient-name record has been
        /// handled.
        /// </summary>
        void AddGradientData(vdPolyhatch myhatch)
        {
            DxfRecord dxfCurrent = CurrentRecord;
            // The value of the 450 record itself. A value of 0 later forces the gradient type to
            // None, whatever name follows.
            int holdMsche = Int32.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);
            if (myhatch.HatchProperties == null)
                myhatch.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
            myhatch.HatchProperties.DrawBoundary = false;
            // Colours arrive in order: the first true colour (421) or index colour (63) goes to
            // FillColor, and every later one goes to gradientColor2.
            bool oneColor = true;

            bool dcol1 = true;
            string type = "";
            // The loop ends on code 470, so any gradient records after the name are left for the
            // caller's loop.
            do
            {
                this.ReadCurrentRecord();
                short code = dxfCurrent.CodeStr;
                switch (code)
                {
                    case 452:
                        int.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);//useOneCol
                        break;
                    case 460:
                        myhatch.HatchProperties.gradientAngle = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 470:
                        // The name is matched without regard to case. Unknown names fall back to
                        // Linear, and a few names share a type, such as CURVED with HEMISPHERICAL.
                        type = dxfCurrent.ValueStr.ToUpper(CultureInfo.InvariantCulture);
                        if (type == "LINEAR")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.Linear;
                        else if (type == "SPHERICAL")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.Spherical;
                        else if (type == "INVSPHERICAL")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.InvSpherical;
                        else if (type == "HEMISPHERICAL")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.HemiSpherical;
                        else if (type == "INVHEMISPHERICAL")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.InvHemiSpherical;
                        else if (type == "CYLINDER")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.Linear;
                        else if (type == "INVCYLINDER")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.InvCylinder;
                        else if (type == "CURVED")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.HemiSpherical;
                        else if (type == "INVCURVED")
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.InvHemiSpherical;
                        else
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.Linear;

                        // This check comes after the name mapping, so it overrides it.
                        if (holdMsche == 0)
                            myhatch.HatchProperties.gradientTypeProp = vdGdiPenStyle.GradientType.None;
                        break;
                    case 63:
                        if (dcol1)
                        {
                            // The index goes through fixcolor before storing. Only the first code
                            // 63 sets the fill colour; later ones set the second gradient colour.
                            myhatch.HatchProperties.FillColor.OldColorIndex = fixcolor(short.Parse(dxfCurrent.ValueStr));
                            dcol1 = false;
                        }
                        else
                        {
                            myhatch.HatchProperties.gradientColor2.OldColorIndex = fixcolor(short.Parse(dxfCurrent.ValueStr));
                        }
                        break;
                    case 421:
                        // The true colour is packed as 0xRRGGBB. For example, 16744448 (0xFF8000)
                        // gives red 255, green 128 and blue 0.
                        int InColor = Int32.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);
                        if (oneColor)
                        {
                            myhatch.HatchProperties.FillColor.ColorFlag = vdColor.ColorType.cfRGB | vdColor.ColorType.mask;
                            myhatch.HatchProperties.FillColor.Red = (byte)((InColor >> 16) & 0xFF);
                            myhatch.HatchProperties.FillColor.Green = (byte)((InColor >> 8) & 0xFF);
                            myhatch.HatchProperties.FillColor.Blue = (byte)(InColor & 0xFF);
                            oneColor = false;
                        }
                        else
                        {
                            myhatch.HatchProperties.gradientColor2.ColorFlag = vdColor.ColorType.cfRGB | vdColor.ColorType.mask;
                            myhatch.HatchProperties.gradientColor2.Red = (byte)((InColor >> 16) & 0xFF);
                            myhatch.HatchProperties.gradientColor2.Green = (byte)((InColor >> 8) & 0xFF);
                            myhatch.HatchProperties.gradientColor2.Blue = (byte)(InColor & 0xFF);
                        }
                        break;
                }
            } while (dxfCurrent.CodeStr != 470);
        }
        /// <summary>
        /// Builds a vdMText from an MTEXT entity. Arc-aligned text instead uses the same parsing
        /// and is then expanded by ReadProxy.explodeProxies from the 310 data, taking the height
        /// read here.
        /// </summary>
        void AddMtext(vdEntities addto, bool isARCALIGNEDTEXT)
        {
            vdMText myText = new vdMText();
            myText.SetUnRegisterDocument(MainDoc);
            myText.setDocumentDefaults();
            InitFigureValues(myText, addto);
            double rotAngle = 0.0;
            double myheight = 0;
            double boxWidth = 0.0;
            double lineSpacingFactor = 1.0;
            string layoutName = "";
            string textstring = "";
            string textstyleName = "STANDARD";
            int attachmentpoint = 1;
            int lineSpacingStyle = 1;
            gPoint insPoint = new gPoint();
            Vector horLeftDirVect = new Vector(1.0, 0.0, 0.0);
            // Records which of the two rotation sources came last, so it decides the rotation: 50
            // for an angle, 11 for a direction vector.
            int whichflag = 50;
            Vector Vxtrusion = new Vector();
            string handle = "";

            DxfRecord dxfCurrent = CurrentRecord;
            int backGroundFlag = 0;
            // The negative default means no offset is applied unless a positive factor is read
            // from code 45.
            double backGroundOffsetFactor = -100;
            short colorIndex = 0;
            // -1 means no true colour was read, so the mask colour stays index-based.
            int trueColor = -1;
            do
            {
                this.ReadCurrentRecord();
                if (this.IsCommonProperty(myText, dxfCurrent, false))
                    continue;

                switch (dxfCurrent.CodeStr)
                {
                    case 3:
                        // Codes 3 and 1 are appended in the order they are read, so text split
                        // over several records is rebuilt in sequence.
                        textstring = textstring + dxfCurrent.ValueStr;
                        break;
                    case 1:
                        textstring = textstring + dxfCurrent.ValueStr;
                        break;
                    case 10:
                        insPoint.x = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        insPoint.y = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 30:
                        insPoint.z = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 7:
                        textstyleName = this.ConvertString(dxfCurrent.ValueStr);
                        break;
                    case 210:
                        Vxtrusion.x = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 220:
                        Vxtrusion.y = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 230:
                        Vxtrusion.z = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 11:
                        horLeftDirVect.x = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 21:
                        horLeftDirVect.y = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 31:
                        horLeftDirVect.z = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        // Only the Z component switches to vector-based rotation, so a direction
                        // given without a 31 record keeps the code 50 angle.
                        whichflag = 11;
                        break;
                    case 50:
                        rotAngle = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        rotAngle = Globals.DegreesToRadians(rotAngle);
                        whichflag = 50;
                        break;
                    case 40:
                        myheight = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 42:
                        // Height from code 42 is used only for arc-aligned text. For other text,
                        // continue skips straight to the loop condition.
                        if (!isARCALIGNEDTEXT)
                            continue;
                        myheight = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 41:
                        boxWidth = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 44:
                        lineSpacingFactor = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 71:
                        attachmentpoint = int.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);
                        break;
                    case 72:
                        //not used
                        int.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);
                        break;
                    case 73:
                        // The DXF value is stored one lower. For example, 1 becomes 0 and 2
                        // becomes 1; any other result is reset to 0 before it is assigned.
                        lineSpacingStyle = int.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any) - 1;
                        break;
                    case 330:
                        layoutName = dxfCurrent.ValueStr;
                        break;
                    case 1001:
                        // if next 1001-->32-->330
                        do
                        {
                            // Each group is read with a fresh array, and the extracted values are
                            // not used for the text.
                            HasXprops(myText, new double[4], dxfCurrent, new gPoint());
                        } while (dxfCurrent.CodeStr == 1001);
                        break;
                    case 67:
                        if ((dxfCurrent.ValueStr.Trim() == "1") && (layoutName == ""))
                            layoutName = MainDoc.LayOuts[0].Name;
                        break;
                    case 92: 
                        // The 310 records after this count are concatenated into handle. The
                        // record that ends the run is not dispatched through the switch, but the
                        // loop condition still sees it, so an entity that ends right after the
                        // data stops the loop.
                        int number = int.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);// binary
                        ReadCurrentRecord();
                        while (dxfCurrent.CodeStr == 310)
                        {
                            handle += dxfCurrent.ValueStr;
                            ReadCurrentRecord();
                        }
                        break;
                    case 90:
                        backGroundFlag = int.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);
                        break;
                    case 45:
                        backGroundOffsetFactor = this.ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 63:
                        colorIndex = short.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);
                        break;
                    case 421:
                        trueColor = int.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);
                        break;
                }
            } while (dxfCurrent.CodeStr != 0);

            // Values 1 to 9 form a 3×3 grid: rows are top, middle and bottom, and columns are
            // left, centre and right. For example, 5 gives centre and middle. Other values keep
            // the defaults.
            switch (attachmentpoint)
            {
                case 1:
                    myText.HorJustify = VdConstHorJust.vdHLeft;
                    myText.VerJustify = VdConstVerJust.vdVTop;
                    break;
                case 2:
                    myText.HorJustify = VdConstHorJust.vdHCenter;
                    myText.VerJustify = VdConstVerJust.vdVTop;
                    break;
                case 3:
                    myText.HorJustify = VdConstHorJust.vdHRight;
                    myText.VerJustify = VdConstVerJust.vdVTop;
                    break;
                case 4:
                    myText.HorJustify = VdConstHorJust.vdHLeft;
                    myText.VerJustify = VdConstVerJust.vdVMiddle;
                    break;
                case 5:
                    myText.HorJustify = VdConstHorJust.vdHCenter;
                    myText.VerJustify = VdConstVerJust.vdVMiddle;
                    break;
                case 6:
                    myText.HorJustify = VdConstHorJust.vdHRight;
                    myText.VerJustify = VdConstVerJust.vdVMiddle;
                    break;
                case 7:
                    myText.HorJustify = VdConstHorJust.vdHLeft;
                    myText.VerJustify = VdConstVerJust.vdVBottom;
                    break;
                case 8:
                    myText.HorJustify = VdConstHorJust.vdHCenter;
                    myText.VerJustify = VdConstVerJust.vdVBottom;
                    break;
                case 9:
                    myText.HorJustify = VdConstHorJust.vdHRight;
                    myText.VerJustify = VdConstVerJust.vdVBottom;
                    break;
                default:
                    break;
            }
            // Bit 1 turns the background mask on, and bit 2 makes the mask use the background
            // colour.
            myText.BackGroundMask = (backGroundFlag & 1) == 1;            
            vdColor bgMaskColor = new vdColor();
            bgMaskColor.SetUnRegisterDocument(this.MainDoc);
            bgMaskColor.OldColorIndex = colorIndex;
            // A true colour replaces the index colour with RGB bytes, unpacked the same way as
            // 0xRRGGBB.
            if (trueColor != -1)
            {
                bgMaskColor.ColorFlag = vdColor.ColorType.cfRGB | vdColor.ColorType.mask;
                bgMaskColor.Red = (byte)((trueColor >> 16) & 0xFF);
                bgMaskColor.Green = (byte)((trueColor >> 8) & 0xFF);
                bgMaskColor.Blue = (byte)(trueColor & 0xFF);
            }
            if ((backGroundFlag & 2) == 2)
                bgMaskColor.IsBackGround = true;
            myText.BackGroundMaskColor = bgMaskColor;
            // The offset is the factor minus one, times the text height. For example, a factor of
            // 1.5 with height 2.5 gives 1.25.
            if (backGroundOffsetFactor > 0)
                myText.BackGroundMaskOffset = (backGroundOffsetFactor - 1) * myheight;
            // If the style name is not found, the text keeps the style it was given by
            // setDocumentDefaults.
            vdTextstyle vdstyle = this.MainDoc.TextStyles.FindName(textstyleName);
            if (vdstyle != null)
                myText.Style = vdstyle;
            myText.InsertionPoint = insPoint;
            myText.TextString = this.ConvertString(textstring);
            myText.BoxWidth = boxWidth;
            myText.Height = myheight;
            myText.LineSpacingFactor = lineSpacingFactor;
            // Only 0 and 1 are accepted as line-space styles; any other value is stored as 0.
            if ((lineSpacingStyle != 0) && (lineSpacingStyle != 1))
                lineSpacingStyle = 0;
            myText.LineSpaceStyle = (vdMText.LineSpaceFlag)lineSpacingStyle;
            myText.ExtrusionVector = Vxtrusion;
            // The direction vector is moved out of world coordinates by the inverted ECS-to-WCS
            // matrix, and its 2D angle becomes the rotation.
            if (whichflag == 11)
            {
                Matrix ECS2WCSmatrix = new Matrix();
                ECS2WCSmatrix.ApplyECS2WCS(Vxtrusion);
                ECS2WCSmatrix.Invert();
                ECS2WCSmatrix.TransformVector(horLeftDirVect);
                rotAngle = horLeftDirVect.Angle2DDirection();
            }
            myText.Rotation = rotAngle;          
            vdLayout layOut = this.MainDoc.LayOuts.FindName(layoutName);
            if (isARCALIGNEDTEXT)
            {
                // The text itself is not added; it only serves as the template for the exploded
                // entities. Each exploded MText gets the height parsed here.
                vdEntities items = ReadProxy.explodeProxies(handle, MainDoc, myText);
                if (layOut != null)
                {
                    foreach (vdFigure ent in items)
                    {
                        vdMText txt = ent as vdMText;
                        if (txt != null)
                            txt.Height = myText.Height;//height from xdata
                        layOut.Entities.AddItem(ent);
                    }
                }
                else
                {
                    foreach (vdFigure ent in items)
                    {
                        vdMText txt = ent as vdMText;
                        if (txt != null)
                            txt.Height = myText.Height;//height from xdata
                        addto.AddItem(ent);
                    }
                }
                return;
            }

            if (layOut != null)
                layOut.Entities.AddItem(myText);
            else
                addto.AddItem(myText);

            // A pending leader is linked only when its stored text handle equals this text's
            // handle. Either way, the leader fields are cleared, so only the first MText added
            // after the leader can be linked.
            if (Leader != null)
            {

                if (LeaderMtextHandle == myText.Handle.ToStringValue())
                {
                    Leader.LeaderMText = myText;
                    Leader.Update();
                }

                Leader = null;
                LeaderMtextHandle = "";
            }
        }
        /// <summary>
        /// Reads a proxy entity. The graphics data in its 310 records is exploded into real
        /// entities that take the proxy's common properties, and any CONTEXT_DATA block becomes an
        /// extra MText. Without graphics data, the records are reported through
        /// RaiseEntityUnknownEvent.
        /// </summary>
        void AddProxy(vdEntities addto)
        {
            // Collects a copy of each record seen at the top of the loop, for the unknown-entity
            // event when no graphics data is found.
            vdArray<DxfRecord> dCodes = new vdArray<DxfRecord>();
            // A line is used only to collect common properties such as layer and colour, which are
            // later matched onto the exploded entities; the line itself is never added.
            vdLine proxy = new vdLine();
            proxy.SetUnRegisterDocument(MainDoc);
            proxy.setDocumentDefaults();
            InitFigureValues(proxy, addto);
            string layoutName = "";
            string handle = "";
            vdMText mtextProxy = null;
            DxfRecord dxfCurrent = CurrentRecord;
            do
            {
                // The record is copied because the shared current record is overwritten by the
                // next ReadCurrentRecord.
                dCodes.AddItem(new DxfRecord(dxfCurrent));
                ReadCurrentRecord();
                if (this.IsCommonProperty(proxy, dxfCurrent, false))
                    continue;
                switch (dxfCurrent.CodeStr)
                {
                    case 92: // Number of bytes in the proxy representation
                    case 94:
                    case 160:
                        // The count is parsed but not checked; the following 310 records are
                        // concatenated, and reading stops at the first record with another code.
                        int number = int.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any);
                        ReadCurrentRecord();
                        while (dxfCurrent.CodeStr == 310)// Proxy entity graphics data(multiple lines; 256 characters max. per line)
                        {
                            handle += dxfCurrent.ValueStr;
                            ReadCurrentRecord();
                        }
                        break;
                    case 330:
                        layoutName = dxfCurrent.ValueStr;
                        break;
                    case 300:
                        // ctx properties 
                        if (dxfCurrent.ValueStr == "CONTEXT_DATA{")
                        {
                            // mtext processing
                            mtextProxy = new vdMText();
                            mtextProxy.SetUnRegisterDocument(MainDoc);
                            mtextProxy.setDocumentDefaults();
                            InitFigureValues(mtextProxy, addto);

                            gPoint location = new gPoint();
                            // Reads the context block until code 302 or the next entity (code 0).
                            // Its records do not go through IsCommonProperty or into the collected
                            // list.
                            do
                            {
                                this.ReadCurrentRecord();
                                switch (dxfCurrent.CodeStr)
                                {
                                    case 304:
                                        mtextProxy.TextString = dxfCurrent.ValueStr;
                                        break;

                                    case 41:
                                        mtextProxy.Height = ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                                        break;

                                    case 43:
                                        mtextProxy.BoxWidth = ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                                        break;

                                    case 42:
                                        mtextProxy.Rotation = Globals.DegreesToRadians(ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat()));
                                        break;

                                    case 45:
                                        mtextProxy.LineSpacingFactor = ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                                        break;

                                    case 170:
                                        // As in AddMtext, the DXF value is stored one lower.
                                        mtextProxy.LineSpaceStyle = (vdMText.LineSpaceFlag)(int.Parse(dxfCurrent.ValueStr, System.Globalization.NumberStyles.Any) - 1);
                                        break;

                                    case 340:
                                        string t = dxfCurrent.ValueStr;
                                        // The style handle is resolved in the document. If it is
                                        // not found, the standard text style is used.
                                        vdTextstyle style = (MainDoc.FindFromHandle(new vdHandle(dxfCurrent.ValueStr), typeof(vdTextstyle)) as vdTextstyle);
                                        if (style != null)
                                            mtextProxy.Style = style;
                                        else
                                            mtextProxy.Style = MainDoc.TextStyles.Standard;
                                        break;

                                    case 12:
                                        location.x = ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                                        break;

                                    case 22:
                                        location.y = ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                                        break;

                                    case 32:
                                        location.z = ReadDouble(dxfCurrent.ValueStr, Activator.GetNumberFormat());
                                        break;
                                }
                            }
                            while (dxfCurrent.CodeStr != 0 && dxfCurrent.CodeStr != 302);
                            // The location is assigned once, after the whole block has been read,
                            // from the 12/22/32 coordinates.
                            mtextProxy.InsertionPoint = new gPoint(location);
                        }
                        break;
                    case 1001:
                        // if next 1001-->32-->330
                        do
                        {
                            HasXprops(proxy, new double[4], dxfCurrent, new gPoint());
                        } while (dxfCurrent.CodeStr == 1001);
                        break;
                    case 67:
                        if ((dxfCurrent.ValueStr.Trim() == "1") && (layoutName == ""))
                            layoutName = MainDoc.LayOuts[0].Name;
                        break;
                }
            } while (dxfCurrent.CodeStr != 0);

            // With no graphics data, the entity is reported as unknown, and neither the line nor
            // the context MText is added.
            if (handle == "")
            {
                this.RaiseEntityUnknownEvent(dxfCurrent, dCodes);
                return;
            }

            vdEntities entities = ReadProxy.explodeProxies(handle, MainDoc, proxy);
            // The push and pop use the same condition, and the entity count does not change
            // between them, so they always pair up. With a single exploded entity, extended
            // properties are not copied from the proxy.
            if (proxy.Document != null && entities.Count == 1)
                proxy.Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.DoNotCopy);
            foreach (vdFigure ent in entities)
                (ent as vdPrimary).MatchProperties(proxy, proxy.Document);
            if (proxy.Document != null && entities.Count == 1)
                proxy.Document.PopMatchXproperties();
            // The exploded entities are added before the context MText, to the named layout if one
            // matches, otherwise to the caller's collection.
            vdLayout layOut = this.MainDoc.LayOuts.FindName(layoutName);
            if (layOut != null)
            {
                foreach (vdFigure ent in entities)
                    layOut.Entities.AddItem(ent);
                if (mtextProxy != null)
                    layOut.Entities.AddItem(mtextProxy);
            }
            else
            {
                foreach (vdFigure ent in entities)
                    addto.AddItem(ent);
                if (mtextProxy != null)
                    addto.AddItem(mtextProxy);
            }
        }
    }
}
