/*
 * Writes a DXF file's HEADER and CLASSES sections, opens its TABLES section, and writes the VPORT
 * and LTYPE tables, all from the settings of MainDoc. Every value goes out through AddRecord as a
 * group code followed by a value, and this.version decides which variables, record codes and class
 * entries appear. Table and viewport handles come from MainDoc.CreateNewHandle, and each table
 * record names its table's handle as owner under code 330. The header also stores in maxhandlepos
 * the stream position of a blank slot written after $HANDSEED. The VPORT and LTYPE blocks belong
 * inside the section that StartTables opens, so StartTables runs before them.
 */
namespace talveRia
{
    using System;
    using System.Globalization;
    using MiviTro.Geometry;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.Utilities;
    using MiviTro.Professional.MemoryManagement;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Serialize;
    using MiviTro.Professional.ImageClasses;
    using MiviTro.Render;

    public partial class vdDXFSAVE
    {
        /// <summary>
        /// Writes the whole HEADER section as a run of variable-name records (code 9), each
        /// followed by one or more value records. The values mix settings read from MainDoc with
        /// fixed defaults, and the method closes its own section with ENDSEC.
        /// </summary>
        private void AddHeader()
        {
            // angle holds AngBase after conversion to degrees, and box is used first for the model
            // extents and then for the limits.
            double angle = 0;
            Box box = null;
            this.AddRecord(0, "SECTION");
            this.AddRecord(2, "HEADER");
            this.AddRecord(9, "$ACADVER");
            // Maps this.version to the format version string. For a version other than 12, 14,
            // 2000, 2004, 2010, 2013 or 2018, the $ACADVER name is written with no value record
            // after it.
            if (this.version == 14)
            {
                this.AddRecord(1, "AC1014");
            }
            else if (this.version == 2000)
            {
                this.AddRecord(1, "AC1015");
            }
            else if (this.version == 2004)
            {
                this.AddRecord(1, "AC1018");
            }
            else if (this.version == 2010)
            {
                this.AddRecord(1, "AC1024");
            }
            else if (this.version == 2013)
            {
                this.AddRecord(1, "AC1027");
            }
            else if (this.version == 2018)
            {
                this.AddRecord(1, "AC1032");
            }
            else if (this.version == 12)
            {
                this.AddRecord(1, "AC1009");
            }
            this.AddRecord(9, "$ACADMAINTVER");
            // From version 2018 the maintenance version is written as a 32-bit integer record
            // (code 90); before that it is written as a 16-bit one (code 70).
            if (this.version >= 2018)
            {
                this.AddRecord(90, "55");
            }
            else
            {
                this.AddRecord(70, "6");
            }
            // A known code page other than Latin-1 is written under its enum name. Unknown and
            // Latin-1 both give an empty value, so $DWGCODEPAGE is present in every case.
            if (this.MainDoc.FileProperties.DefaultDrawingCodePage != grTextStyle.VdConstCodePage.vdcdUnknown &&
                this.MainDoc.FileProperties.DefaultDrawingCodePage != grTextStyle.VdConstCodePage.vdcdISO_8859_1_Latin_1)
            {
                this.AddRecord(9, "$DWGCODEPAGE");
                this.AddRecord(3, Enum.GetName(typeof(grTextStyle.VdConstCodePage),
                    this.MainDoc.FileProperties.DefaultDrawingCodePage));
            }
            else
            {
                this.AddRecord(9, "$DWGCODEPAGE");
                this.AddRecord(3, "");
            }
            // Title and custom properties are written only for versions above 2000. Subject and
            // author are written for every version whenever they are not empty.
            if (version > 2000)
            {
                if (this.MainDoc.FileProperties.Title != "")
                {
                    this.AddRecord(9, "$TITLE");
                    this.AddRecord(1, this.MainDoc.FileProperties.Title);
                }
            }
            if (this.MainDoc.FileProperties.Subject != "")
            {
                this.AddRecord(9, "$SUBJECT");
                this.AddRecord(1, this.MainDoc.FileProperties.Subject);
            }
            if (this.MainDoc.FileProperties.Author != "")
            {
                this.AddRecord(9, "$AUTHOR");
                this.AddRecord(1, this.MainDoc.FileProperties.Author);
            }
            if (version > 2000)
            {
                // Each non-empty custom property is split at '='. Exactly two parts give a tag and
                // a value: "Client=North" becomes tag Client and value North. Any other count,
                // such as "a=b=c" or "draft", writes an empty tag and uses the whole string as the
                // value.
                foreach (string prop in this.MainDoc.FileProperties.CustomProperties)
                {
                    if (prop != "")
                    {
                        string[] vals = prop.Split('=');
                        if (vals.GetLength(0) == 2)
                        {
                            this.AddRecord(9, "$CUSTOMPROPERTYTAG");
                            this.AddRecord(1, vals[0]);
                            this.AddRecord(9, "$CUSTOMPROPERTY");
                            this.AddRecord(1, vals[1]);
                        }
                        else
                        {
                            this.AddRecord(9, "$CUSTOMPROPERTYTAG");
                            this.AddRecord(1, "");
                            this.AddRecord(9, "$CUSTOMPROPERTY");
                            this.AddRecord(1, prop);
                        }
                    }
                }
            }
            // The insertion base point is copied from MainDoc.BasePoint with all three
            // coordinates.
            this.AddRecord(9, "$INSBASE");
            this.AddRecord(10, this.MainDoc.BasePoint.x);
            this.AddRecord(20, this.MainDoc.BasePoint.y);
            this.AddRecord(30, this.MainDoc.BasePoint.z);
            // The extents come from the bounding box of the model entities. The minimum takes
            // Left, Bottom and the LowerRight z, and the maximum takes Right, Top and the
            // UpperLeft z.
            box = new Box(this.MainDoc.Model.Entities.GetBoundingBox(true, false, true));
            this.AddRecord(9, "$EXTMIN");
            this.AddRecord(10, box.Left);
            this.AddRecord(20, box.Bottom);
            this.AddRecord(30, box.LowerRight.z);
            this.AddRecord(9, "$EXTMAX");
            this.AddRecord(10, box.Right);
            this.AddRecord(20, box.Top);
            this.AddRecord(30, box.UpperLeft.z);
            // The limits are two-dimensional, so only x and y are written for each corner.
            box = new Box(this.MainDoc.Limits);
            this.AddRecord(9, "$LIMMIN");
            this.AddRecord(10, box.Left);
            this.AddRecord(20, box.Bottom);
            this.AddRecord(9, "$LIMMAX");
            this.AddRecord(10, box.Right);
            this.AddRecord(20, box.Top);
            this.AddRecord(9, "$ORTHOMODE");
            // GetHashCode turns a bool into 1 or 0 and an int-based enum into its numeric value.
            // This is how these flag records get their integer text.
            this.AddRecord(70, this.MainDoc.OrthoMode.GetHashCode().ToString());
            this.AddRecord(9, "$REGENMODE");
            this.AddRecord(70, "1");
            this.AddRecord(9, "$FILLMODE");
            this.AddRecord(70, this.MainDoc.GlobalRenderProperties.ShowHatches.GetHashCode().ToString());
            this.AddRecord(9, "$QTEXTMODE");
            this.AddRecord(70, this.MainDoc.GlobalRenderProperties.ShowQuickText.GetHashCode().ToString());
            this.AddRecord(9, "$MIRRTEXT");
            this.AddRecord(70, "1");
            this.AddRecord(9, "$LTSCALE");
            this.AddRecord(40, this.MainDoc.LineTypeScale);
            this.AddRecord(9, "$ATTMODE");
            this.AddRecord(70, this.MainDoc.GlobalRenderProperties.AttributesMode.GetHashCode().ToString());
            this.AddRecord(9, "$TEXTSIZE");
            // Text size and trace width are fixed numbers and are not read from the document.
            this.AddRecord(40, 0.2);
            this.AddRecord(9, "$TRACEWID");
            this.AddRecord(40, 0.05);
            this.AddRecord(9, "$TEXTSTYLE");
            // The names of the active style, layer and linetype all pass through StringToDXF. The
            // layer name also passes through ValidateTableName, and the linetype name passes
            // through GetLineTypeName, so a linetype named SOLID is written as Continuous.
            this.AddRecord(7, StringToDXF(this.MainDoc.ActiveTextStyle.Name));
            this.AddRecord(9, "$CLAYER");
            this.AddRecord(8, StringToDXF(ValidateTableName(this.MainDoc.ActiveLayer.Name)));
            this.AddRecord(9, "$CELTYPE");
            this.AddRecord(6, StringToDXF(GetLineTypeName(this.MainDoc.ActiveLineType)));
            this.AddRecord(9, "$CECOLOR");
            // The pen colour goes through fixColor to give the code-62 value. The dimension
            // colours further down use the same conversion but are written under code 70.
            this.AddRecord(62, fixColor(this.MainDoc.ActivePenColor));

            // CELTSCALE reuses LineTypeScale, the same value written for LTSCALE above.
            this.AddRecord(9, "$CELTSCALE");
            this.AddRecord(40, this.MainDoc.LineTypeScale);
            this.AddRecord(9, "$DISPSILH");
            this.AddRecord(70, "0");
            // The dimension variables copy the active dimension style. Some of them, such as
            // DIMRND, DIMDLE, DIMLIM and DIMALT, are fixed constants.
            this.AddRecord(9, "$DIMSCALE");
            this.AddRecord(40, this.MainDoc.ActiveDimStyle.ScaleFactor);
            this.AddRecord(9, "$DIMASZ");
            this.AddRecord(40, this.MainDoc.ActiveDimStyle.ArrowSize);
            this.AddRecord(9, "$DIMEXO");
            this.AddRecord(40, this.MainDoc.ActiveDimStyle.ExtLineDist1);
            this.AddRecord(9, "$DIMRND");
            this.AddRecord(40, 0.0);
            this.AddRecord(9, "$DIMDLE");
            this.AddRecord(40, 0.0);
            this.AddRecord(9, "$DIMEXE");
            this.AddRecord(40, this.MainDoc.ActiveDimStyle.ExtLineDist2);
            this.AddRecord(9, "$DIMTP");
            this.AddRecord(40, this.MainDoc.ActiveDimStyle.DimTp);
            this.AddRecord(9, "$DIMTM");
            this.AddRecord(40, this.MainDoc.ActiveDimStyle.DimTm);
            this.AddRecord(9, "$DIMTXT");
            this.AddRecord(40, this.MainDoc.ActiveDimStyle.TextHeight);
            this.AddRecord(9, "$DIMTSZ");
            this.AddRecord(40, "0.0");
            this.AddRecord(9, "$DIMTOL");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.DimTol.GetHashCode().ToString());
            this.AddRecord(9, "$DIMLIM");
            this.AddRecord(70, "0");
            this.AddRecord(9, "$DIMTIH");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.TextHorRotation.GetHashCode().ToString());
            this.AddRecord(9, "$DIMGAP");
            this.AddRecord(40, this.MainDoc.ActiveDimStyle.TextDist);
            this.AddRecord(9, "$DIMTOH");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.TextHorRotation.GetHashCode().ToString());
            this.AddRecord(9, "$DIMSE1");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
            this.AddRecord(9, "$DIMSE2");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
            this.AddRecord(9, "$DIMTAD");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.TextVerJust.GetHashCode().ToString());
            this.AddRecord(9, "$DIMZIN");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.DimZin.GetHashCode().ToString());
            this.AddRecord(9, "$DIMBLK");
            // A dimension style without an arrow block writes an empty DIMBLK value.
            if (this.MainDoc.ActiveDimStyle.ArrowBlock != null)
            {
                this.AddRecord(1, StringToDXF(this.MainDoc.ActiveDimStyle.ArrowBlock.Name));
            }
            else
            {
                this.AddRecord(1, "");
            }
            this.AddRecord(9, "$DIMASO");
            this.AddRecord(70, "1");
            this.AddRecord(9, "$DIMSHO");
            this.AddRecord(70, "1");
            // DIMPOST and DIMAPOST are both filled from the same PostString.
            this.AddRecord(9, "$DIMPOST");
            this.AddRecord(1, this.MainDoc.ActiveDimStyle.PostString);
            this.AddRecord(9, "$DIMAPOST");
            this.AddRecord(1, this.MainDoc.ActiveDimStyle.PostString);
            this.AddRecord(9, "$DIMALT");
            this.AddRecord(70, "0");
            this.AddRecord(9, "$DIMBLK1");
            this.AddRecord(1, "");
            this.AddRecord(9, "$DIMBLK2");
            this.AddRecord(1, "");
            this.AddRecord(9, "$DIMSTYLE");
            this.AddRecord(2, this.MainDoc.ActiveDimStyle.Name);

            this.AddRecord(9, "$DIMCLRD");
            this.AddRecord(70, fixColor(this.MainDoc.ActiveDimStyle.DimLineColor));
            this.AddRecord(9, "$DIMCLRE");
            this.AddRecord(70, fixColor(this.MainDoc.ActiveDimStyle.ExtLineColor));
            this.AddRecord(9, "$DIMCLRT");
            this.AddRecord(70, fixColor(this.MainDoc.ActiveDimStyle.TextColor));
            this.AddRecord(9, "$DIMTFAC");
            this.AddRecord(40, this.MainDoc.ActiveDimStyle.ScaleFactor);
            this.AddRecord(9, "$DIMSD1");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
            this.AddRecord(9, "$DIMSD2");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
            this.AddRecord(9, "$DIMTOLJ");
            this.AddRecord(70, "1");
            this.AddRecord(9, "$DIMTFILL");
            // DIMTFILL is 0 when the text background mask is off, 1 when the mask colour is the
            // background colour, and 2 for any other mask colour. DIMTFILLCLR is written in every
            // case.
            if (!this.MainDoc.ActiveDimStyle.TextBackGroundMask)
            {
                this.AddRecord(70, 0.0);
            }
            else
            {
                if (this.MainDoc.ActiveDimStyle.TextBackGroundMaskColor.IsBackGround)
                {
                    this.AddRecord(70, 1.0);
                }
                else
                {
                    this.AddRecord(70, 2.0);
                }
            }
            this.AddRecord(9, "$DIMTFILLCLR");
            this.AddRecord(70, fixColor(this.MainDoc.ActiveDimStyle.TextBackGroundMaskColor));
            // The dimension text style name passes through StringToDXF, like the other style
            // names.
            this.AddRecord(9, "$DIMTXSTY");
            this.AddRecord(7, StringToDXF(this.MainDoc.ActiveDimStyle.TextStyle.Name));

            this.AddRecord(9, "$DIMAUNIT");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.DimAunit.GetHashCode().ToString());
            this.AddRecord(9, "$DIMADEC");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.DimAdec.ToString());
            this.AddRecord(9, "$DIMAZIN");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.DimaZin.GetHashCode().ToString());
            this.AddRecord(9, "$DIMLUNIT");
            this.AddRecord(70, this.MainDoc.ActiveDimStyle.DimLunit.GetHashCode().ToString());

            // Linear and angular unit types go through GetHashCode, while their precisions are
            // written with ToString.
            this.AddRecord(9, "$LUNITS");
            this.AddRecord(70, MainDoc.lunits.UType.GetHashCode().ToString());
            this.AddRecord(9, "$LUPREC");
            this.AddRecord(70, MainDoc.lunits.Precision.ToString());
            this.AddRecord(9, "$FILLETRAD");
            this.AddRecord(40, MainDoc.FilletRadius);
            this.AddRecord(9, "$AUNITS");
            this.AddRecord(70, this.MainDoc.aunits.UType.GetHashCode().ToString());
            this.AddRecord(9, "$AUPREC");
            this.AddRecord(70, this.MainDoc.aunits.Precision.ToString());

            // Menu, elevation, paper elevation and thickness are written as empty or zero
            // defaults.
            this.AddRecord(9, "$MENU");
            this.AddRecord(1, "");
            this.AddRecord(9, "$ELEVATION");
            this.AddRecord(40, 0.0);
            this.AddRecord(9, "$PELEVATION");
            this.AddRecord(40, 0.0);
            this.AddRecord(9, "$THICKNESS");
            this.AddRecord(40, 0.0);

            // AngBase is converted from radians to degrees by multiplying by 180 and dividing by
            // pi; for example, 1.5707963 gives 90.
            angle = MainDoc.AngBase * 180 / 3.1415926535898;
            this.AddRecord(9, "$ANGBASE");
            this.AddRecord(50, angle);

            this.AddRecord(9, "$ANGDIR");
            this.AddRecord(70, this.MainDoc.Angdir.GetHashCode().ToString());
            this.AddRecord(9, "$PDMODE");
            // The point display mode is written as is, and PLINEWID takes the active pen width.
            this.AddRecord(70, this.MainDoc.PointStyleMode.ToString());
            this.AddRecord(9, "$PDSIZE");
            this.AddRecord(40, this.MainDoc.PointStyleSize);

            this.AddRecord(9, "$PLINEWID");
            this.AddRecord(40, MainDoc.ActivePenWidth);

            // Spline and surface settings are fixed constants.
            this.AddRecord(9, "$SPLFRAME");
            this.AddRecord(70, "0");
            this.AddRecord(9, "$SPLINETYPE");
            this.AddRecord(70, "6");
            this.AddRecord(9, "$SPLINESEGS");
            this.AddRecord(70, "8");

            this.AddRecord(9, "$HANDSEED");
            // The $HANDSEED code line is written straight to the file. The flush makes
            // BaseStream.Position count every character written so far instead of lagging behind
            // buffered text. That position is kept in maxhandlepos, and a line of 17 spaces
            // follows it, reserving a fixed-width value slot at that spot.
            this.file.WriteLine("  5");
            this.file.Flush();
            this.maxhandlepos = this.file.BaseStream.Position;
            this.file.WriteLine("                 ");

            this.AddRecord(9, "$SURFTAB1");
            this.AddRecord(70, "6");
            this.AddRecord(9, "$SURFTAB2");
            this.AddRecord(70, "6");
            this.AddRecord(9, "$SURFTYPE");
            this.AddRecord(70, "6");
            this.AddRecord(9, "$SURFU");
            this.AddRecord(70, "6");
            this.AddRecord(9, "$SURFV");
            this.AddRecord(70, "6");

            this.AddRecord(9, "$UCSBASE");
            this.AddRecord(2, "");
            this.AddRecord(9, "$UCSNAME");
            this.AddRecord(2, "");
            // Inverting World2UserMatrix of the active layout gives the matrix whose Offset is
            // written as $UCSORG and whose axes give $UCSXDIR and $UCSYDIR.
            Matrix m = this.MainDoc.ActiveLayOut.World2UserMatrix.GetInvertion();
            Vector xdir = m.Xdir;
            Vector ydir = m.Ydir;
            Vector zdir = m.Zdir;
            xdir.Normalize();
            ydir.Normalize();
            zdir.Normalize();
            // Y is rebuilt as Z cross X and then normalized, so it is perpendicular to both even
            // when the matrix axes are not. For example, X=(1,0,0) and Z=(0,0,1) give Y=(0,1,0).
            ydir = Vector.CrossProduct(zdir, xdir);
            ydir.Normalize();
            this.AddRecord(9, "$UCSORG");
            this.AddRecord(10, m.Offset.x);
            this.AddRecord(20, m.Offset.y);
            this.AddRecord(30, m.Offset.z);
            this.AddRecord(9, "$UCSXDIR");
            this.AddRecord(10, xdir.x);
            this.AddRecord(20, xdir.y);
            this.AddRecord(30, xdir.z);
            this.AddRecord(9, "$UCSYDIR");
            this.AddRecord(10, ydir.x);
            this.AddRecord(20, ydir.y);
            this.AddRecord(30, ydir.z);

            // The named-UCS origins, the paper-space UCS and the user variables below are fixed
            // defaults: zero origins, identity axes and zero values.
            this.AddRecord(9, "$UCSORGTOP");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$UCSORGBOTTOM");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$UCSORGLEFT");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$UCSORGRIGHT");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$UCSORGFRONT");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$UCSORGBACK");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$PUCSBASE");
            this.AddRecord(2, "");
            this.AddRecord(9, "$PUCSNAME");
            this.AddRecord(2, "");
            this.AddRecord(9, "$PUCSXDIR");
            this.AddRecord(10, 1.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$PUCSYDIR");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 1.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$PUCSORGTOP");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$PUCSORGBOTTOM");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$PUCSORGLEFT");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$PUCSORGRIGHT");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$PUCSORGFRONT");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$PUCSORGBACK");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);
            this.AddRecord(9, "$USERI1");
            this.AddRecord(70, "0");
            this.AddRecord(9, "$USERI2");
            this.AddRecord(70, "0");
            this.AddRecord(9, "$USERI3");
            this.AddRecord(70, "0");
            this.AddRecord(9, "$USERI4");
            this.AddRecord(70, "0");
            this.AddRecord(9, "$USERI5");
            this.AddRecord(70, "0");
            this.AddRecord(9, "$USERR1");
            this.AddRecord(40, 0.0);
            this.AddRecord(9, "$USERR2");
            this.AddRecord(40, 0.0);
            this.AddRecord(9, "$USERR3");
            this.AddRecord(40, 0.0);
            this.AddRecord(9, "$USERR4");
            this.AddRecord(40, 0.0);
            this.AddRecord(9, "$USERR5");
            this.AddRecord(40, 0.0);
            this.AddRecord(9, "$TILEMODE");
            // TILEMODE is 1 only when the active layout is named Model in any letter case, and 0
            // for any other layout. The comparison upper-cases with the invariant culture, so the
            // result does not depend on the current culture.
            if (MainDoc.ActiveLayOut.Name.ToUpper(CultureInfo.InvariantCulture) == "MODEL")
            {
                this.AddRecord(70, "1");
            }
            else
            {
                this.AddRecord(70, "0");
            }
            this.AddRecord(9, "$PINSBASE");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(30, 0.0);

            // Lineweight display is written under code 290, a boolean-flag record, from
            // LineWeightDisplay.
            this.AddRecord(9, "$LWDISPLAY");
            this.AddRecord(290, this.MainDoc.LineWeightDisplay.GetHashCode().ToString());

            this.AddRecord(9, "$INSUNITS");
            // InsUnits is cast to int, so the enum's number is written and not its name.
            this.AddRecord(70, ((int)(this.MainDoc.InsUnits)).ToString());
            this.AddRecord(9, "$MEASUREMENT");
            this.AddRecord(70, "1");

            // ENDSEC closes HEADER, so the classes that follow start a new section.
            this.AddRecord(0, "ENDSEC");
        }

        /// <summary>
        /// Writes the CLASSES section. Seven fixed class entries come from a loop; MESH follows for
        /// versions above 2012, VISUALSTYLE is always written, and three section classes follow
        /// only when the model has sections.
        /// </summary>
        private void AddClasses()
        {
            string className;

            this.AddRecord(0, "SECTION");
            this.AddRecord(2, "CLASSES");

            // The loop index picks which class the switch writes, and the records after the switch
            // are shared by all seven entries.
            for (int i = 0; i < 7; i++)
            {
                this.AddRecord(0, "CLASS");
                switch (i)
                {
                    case 0:
                        className = "ACDBDICTIONARYWDFLT";

                        AddRecord(1, className);
                        AddRecord(2, "AcDbDictionaryWithDefault");
                        AddRecord(3, "ObjectDBX Classes");
                        AddRecord(90, "0");
                        break;

                    case 1:
                        className = "IMAGEDEF";

                        AddRecord(1, className);
                        AddRecord(2, "AcDbRasterImageDef");
                        AddRecord(3, "ISM");
                        AddRecord(90, "0");
                        break;

                    case 2:
                        className = "IMAGE";

                        AddRecord(1, className);
                        AddRecord(2, "AcDbRasterImage");
                        AddRecord(3, "ISM");
                        AddRecord(90, "127");
                        break;

                    case 3:
                        className = "IMAGEDEF_REACTOR";

                        AddRecord(1, className);
                        AddRecord(2, "AcDbRasterImageDefReactor");
                        AddRecord(3, "ObjectDBX Classes");
                        AddRecord(90, "1");
                        break;

                    case 4:
                        className = "ACDBPLACEHOLDER";

                        AddRecord(1, className);
                        AddRecord(2, "AcDbPlaceHolder");
                        AddRecord(3, "ObjectDBX Classes");
                        AddRecord(90, "0");
                        break;

                    case 5:
                        className = "LAYOUT";

                        AddRecord(1, className);
                        AddRecord(2, "AcDbLayout");
                        AddRecord(3, "ObjectDBX Classes");
                        AddRecord(90, "0");
                        break;

                    case 6:
                        className = "ARCALIGNEDTEXT";

                        AddRecord(1, className);
                        AddRecord(2, "AcDbArcAlignedText");
                        AddRecord(3, "ATEXT|AutoCAD Express Tool|expresstools@autodesk.com");
                        AddRecord(90, "0");
                        break;
                }
                // Code 91 is written only from version 2004 on. Code 281 is 1 only for IMAGE (i =
                // 2) and ARCALIGNEDTEXT (i = 6), and 0 for the other five entries.
                if (this.version >= 2004)
                {
                    AddRecord(91, "1");
                }
                AddRecord(280, "0");
                if (i == 2 || i == 6)
                {
                    AddRecord(281, "1");
                }
                else
                {
                    AddRecord(281, "0");
                }
            }

            // Among the versions mapped in AddHeader, above 2012 means 2013 and 2018.
            if (this.version > 2012)
            {
                this.AddRecord(0, "CLASS");
                this.AddRecord(1, "MESH");
                this.AddRecord(2, "AcDbSubDMesh");
                this.AddRecord(3, "ObjectDBX Classes");
                this.AddRecord(90, "0");
                this.AddRecord(91, "2");
                this.AddRecord(280, "0");
                this.AddRecord(281, "1");
            }


            this.AddRecord(0, "CLASS");
            this.AddRecord(1, "VISUALSTYLE");
            this.AddRecord(2, "AcDbVisualStyle");
            this.AddRecord(3, "ObjectDBX Classes");
            this.AddRecord(90, "4095");
            // VISUALSTYLE is always written, but its code 91 appears only for versions above 2000.
            if (this.version > 2000)
            {
                this.AddRecord(91, "24");
            }
            this.AddRecord(280, "0");
            this.AddRecord(281, "0");



            // The three section classes are written together, and only when the model holds at
            // least one section.
            if (this.MainDoc.Model.Sections.Count != 0)
            {
                this.AddRecord(0, "CLASS");
                this.AddRecord(1, "SECTIONOBJECT");
                this.AddRecord(2, "AcDbSection");
                this.AddRecord(3, "ObjectDBX Classes");
                this.AddRecord(90, "1025");
                this.AddRecord(91, "1");
                this.AddRecord(280, "0");
                this.AddRecord(281, "1");

                this.AddRecord(0, "CLASS");
                this.AddRecord(1, "SECTION_MANAGER");
                this.AddRecord(2, "AcDbSectionManager");
                this.AddRecord(3, "ObjectDBX Classes");
                this.AddRecord(90, "1024");
                this.AddRecord(91, "1");
                this.AddRecord(280, "0");
                this.AddRecord(281, "0");

                this.AddRecord(0, "CLASS");
                this.AddRecord(1, "SECTION_SETTINGS");
                this.AddRecord(2, "AcDbSectionSettings");
                this.AddRecord(3, "ObjectDBX Classes");
                this.AddRecord(90, "1024");
                this.AddRecord(91, "1");
                this.AddRecord(280, "0");
                this.AddRecord(281, "0");

            }

            this.AddRecord(0, "ENDSEC");
        }

        /// <summary>
        /// Opens the TABLES section without closing it. Addvport and AddLinetypes each write a
        /// TABLE to ENDTAB block that belongs inside this section, so this method runs before them,
        /// and the section needs its own ENDSEC after them.
        /// </summary>
        private void StartTables()
        {
            this.AddRecord(0, "SECTION");
            this.AddRecord(2, "TABLES");
        }

        /// <summary>
        /// Writes the VPORT table, holding a single *Active record that describes the model
        /// layout's current view.
        /// </summary>
        private void Addvport()
        {
            vdLayout model = MainDoc.Model;
            string handle = "";
            int num = 0;

            // Maps the model render mode to the code-281 number: Wire2d 0, Wire3d 1, Hide 2, Shade
            // 3 and ShadeOn 5. Any other mode keeps the initial 0.
            if (model.RenderMode == vdRender.Mode.Wire2d)
            {
                num = 0;
            }
            else if (model.RenderMode == vdRender.Mode.Wire3d)
            {
                num = 1;
            }
            else if (model.RenderMode == vdRender.Mode.Hide)
            {
                num = 2;
            }
            else if (model.RenderMode == vdRender.Mode.Shade)
            {
                num = 3;
            }
            else if (model.RenderMode == vdRender.Mode.ShadeOn)
            {
                num = 5;
            }
            gPoint target;
            Vector columnvector;
            double angle;
            // MatrixViewProperties derives three values from the view matrix and view centre: the
            // target point, the column vector written as codes 16, 26 and 36, and an angle in
            // radians that is written as the code-51 value in degrees.
            MatrixViewProperties(
                model.World2ViewMatrix,
                model.ViewCenter,
                out target,
                out columnvector,
                out angle);
            // The table header holds its own handle, owner 0, the symbol-table subclass marker and
            // code 70.
            this.AddRecord(0, "TABLE");
            this.AddRecord(2, "VPORT");
            // The table handle is kept because the *Active record names it as owner under code
            // 330.
            handle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            this.AddRecord(5, handle);
            this.AddRecord(330, "0");
            this.AddRecord(100, "AcDbSymbolTable");
            this.AddRecord(70, "2");
            this.AddRecord(0, "VPORT");
            // The viewport record gets a fresh handle of its own, separate from the table handle.
            this.AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            this.AddRecord(330, handle);
            this.AddRecord(100, "AcDbSymbolTableRecord");
            this.AddRecord(100, "AcDbViewportTableRecord");
            // Corners, snap, grid and UCS axes of the active viewport are fixed defaults. Only
            // view centre, direction, target, height, angle, perspective flag and render mode come
            // from the model.
            this.AddRecord(2, "*Active");
            this.AddRecord(70, "0");
            this.AddRecord(10, 0.0);
            this.AddRecord(20, 0.0);
            this.AddRecord(11, 1.0);
            this.AddRecord(21, 1.0);
            this.AddRecord(12, model.ViewCenter.x);
            this.AddRecord(22, model.ViewCenter.y);
            this.AddRecord(13, 0.0);
            this.AddRecord(23, 0.0);
            this.AddRecord(14, 1.0);
            this.AddRecord(24, 1.0);
            this.AddRecord(15, 1.0);
            this.AddRecord(25, 1.0);
            this.AddRecord(16, columnvector.x);
            this.AddRecord(26, columnvector.y);
            this.AddRecord(36, columnvector.z);
            this.AddRecord(17, target.x);
            this.AddRecord(27, target.y);
            this.AddRecord(37, target.z);
            // View height comes from ViewSize, while aspect ratio 1 and lens length 50 are fixed.
            this.AddRecord(40, model.ViewSize);
            this.AddRecord(41, 1.0);
            this.AddRecord(42, 50.0);
            this.AddRecord(43, 0.0);
            this.AddRecord(44, 0.0);
            this.AddRecord(50, 0.0);
            this.AddRecord(51, Globals.RadiansToDegrees(angle));
            this.AddRecord(71, model.PerspectiveMod.GetHashCode().ToString());
            this.AddRecord(72, "100");
            this.AddRecord(73, "1");
            this.AddRecord(74, "3");
            this.AddRecord(75, "0");
            this.AddRecord(76, "0");
            this.AddRecord(77, "0");
            this.AddRecord(78, "0");
            this.AddRecord(281, num.ToString());
            this.AddRecord(65, "1");
            this.AddRecord(110, 0.0);
            this.AddRecord(120, 0.0);
            this.AddRecord(130, 0.0);
            this.AddRecord(111, 1.0);
            this.AddRecord(121, 0.0);
            this.AddRecord(131, 0.0);
            this.AddRecord(112, 0.0);
            this.AddRecord(122, 1.0);
            this.AddRecord(132, 0.0);
            this.AddRecord(79, "0");
            this.AddRecord(146, 0.0);
            // A visual style handle is written only for render modes other than Wire2d and
            // Wire2dGdiPlus.
            if (model.RenderMode != vdRender.Mode.Wire2d && model.RenderMode != vdRender.Mode.Wire2dGdiPlus)
            {
                this.AddRecord(348, GetVisualStyleHandle(model.RenderMode));
            }
            this.AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Returns "Continuous" for a linetype named exactly SOLID and the name unchanged
        /// otherwise. The comparison is case-sensitive, so a linetype named "solid" keeps its name
        /// here.
        /// </summary>
        private string GetLineTypeName(vdLineType ltype)
        {
            if (ltype.Name == "SOLID")
                return "Continuous";
            return ltype.Name;
        }

        /// <summary>
        /// Writes the LTYPE table. A header whose code 70 is the count of non-deleted linetypes
        /// comes first, then one record per non-deleted linetype with its dash pattern and extended
        /// properties.
        /// </summary>
        private void AddLinetypes()
        {
            this.AddRecord(0, "TABLE");
            this.AddRecord(2, "LTYPE");
            string handle = new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue();
            this.AddRecord(5, handle);
            this.AddRecord(330, "0");
            this.AddRecord(100, "AcDbSymbolTable");
            this.AddRecord(70, this.MainDoc.LineTypes.GetNotDeletedItems().Length.ToString());
            foreach (vdLineType ritem in this.MainDoc.LineTypes)
            {
                if (!ritem.Deleted)
                {
                    // A linetype is skipped only when its comment starts with SOLID, it has no
                    // segments and its name is "solid" in any case. All three must hold, so a
                    // linetype named SOLID that has segments is still written, under the name
                    // Continuous.
                    if (ritem.Comment.StartsWith("SOLID") && (ritem.Segments.Count == 0) && ritem.Name.ToLower().Equals("solid"))
                    {
                        continue;
                    }
                    this.AddRecord(0, "LTYPE");
                    // Each record uses the linetype's own handle and names the table handle
                    // created above as its owner.
                    this.AddRecord(5, ritem.Handle.ToStringValue());
                    this.AddRecord(330, handle);
                    this.AddRecord(100, "AcDbSymbolTableRecord");
                    this.AddRecord(100, "AcDbLinetypeTableRecord");
                    // The written name goes through GetLineTypeName, then ValidateTableName, then
                    // StringToDXF, in that order.
                    string name = ValidateTableName(GetLineTypeName(ritem));
                    this.AddRecord(2, StringToDXF(name));
                    // A name containing '|' gets flag 16, and any other name gets 0.
                    if (ritem.Name.Contains("|"))
                        this.AddRecord(70, "16");
                    else
                        this.AddRecord(70, "0");
                    this.AddRecord(3, ritem.Comment);
                    this.AddRecord(72, "65");
                    // Code 73 is the segment count and code 40 is the pattern's OverAllLength.
                    // Each segment then starts with its dash length under code 49.
                    this.AddRecord(73, ritem.Segments.Count.ToString());
                    this.AddRecord(40, ritem.Segments.OverAllLength);
                    for (int i = 0; i < ritem.Segments.Count; i++)
                    {
                        this.AddRecord(49, ritem.Segments[i].DashLen);
                        // The element kind decides the extra records. Line adds only 74=0, Shape
                        // adds 74=4 with its shape number, and Text adds 74=2 with 75=0 and its
                        // text under code 9. A flag outside these three writes just the dash
                        // length.
                        switch (ritem.Segments[i].Flag)
                        {
                            case LineTypeSegment.LineTypeElementType.Line:
                                {
                                    this.AddRecord(74, "0");
                                    break;
                                }
                            case LineTypeSegment.LineTypeElementType.Shape:
                                {
                                    // The text style is looked up by ShapeStyleName, and when none
                                    // matches, code 340 is written with an empty handle.
                                    vdTextstyle tstyle = this.MainDoc.TextStyles.FindName(ritem.Segments[i].ShapeStyleName);
                                    string tstyleHandle = "";
                                    if (tstyle != null)
                                    {
                                        tstyleHandle = tstyle.Handle.ToStringValue();
                                    }
                                    this.AddRecord(74, "4");
                                    this.AddRecord(75, ritem.Segments[i].Shapenumber.ToString());
                                    this.AddRecord(340, tstyleHandle);
                                    this.AddRecord(46, ritem.Segments[i].ShapeScale);
                                    // Rotation is converted from radians to degrees, while scale
                                    // and the x and y offsets are written unchanged.
                                    this.AddRecord(50, Globals.RadiansToDegrees(ritem.Segments[i].ShapeRotation));
                                    this.AddRecord(44, ritem.Segments[i].ShapeOffsetX);
                                    this.AddRecord(45, ritem.Segments[i].ShapeOffsetY);
                                    break;
                                }
                            case LineTypeSegment.LineTypeElementType.Text:
                                {
                                    // Text segments resolve their style handle the same way as
                                    // shapes, leaving it empty when no style with that name is
                                    // found.
                                    vdTextstyle tstyle = this.MainDoc.TextStyles.FindName(ritem.Segments[i].ShapeStyleName);
                                    string tstyleHandle = "";
                                    if (tstyle != null)
                                    {
                                        tstyleHandle = tstyle.Handle.ToStringValue();
                                    }
                                    this.AddRecord(74, "2");
                                    this.AddRecord(75, "0");
                                    this.AddRecord(340, tstyleHandle);
                                    this.AddRecord(46, ritem.Segments[i].ShapeScale);
                                    this.AddRecord(50, Globals.RadiansToDegrees(ritem.Segments[i].ShapeRotation));
                                    this.AddRecord(44, ritem.Segments[i].ShapeOffsetX);
                                    this.AddRecord(45, ritem.Segments[i].ShapeOffsetY);
                                    this.AddRecord(9, ritem.Segments[i].ShapeText);
                                    break;
                                }
                        }
                    }
                    // The linetype's extended properties are written after its segments, ending
                    // its record.
                    Addxproperties(ritem);
                }
            }
            this.AddRecord(0, "ENDTAB");
        }
    }
}
