/*
 * Writes a DXF text file from MainDoc. SaveDXF12 calls AddHeader12 for the HEADER section, then
 * writes the tables, the blocks, the model entities, a closing comment and the end of file. Every
 * value goes out as a DXF group-code/value pair through AddRecord, so the order of the calls is
 * the order of the text in the file. The header reads file properties, extents, limits, active
 * styles, the active dimension style, units and the active layout's UCS from MainDoc. The version
 * field picks the $ACADVER string and decides whether $TITLE and the custom properties are
 * written. The header also leaves maxhandlepos behind: the stream offset of a blank slot reserved
 * for $HANDSEED.
 */
using System;
using System.Globalization;
using System.Collections.Generic;
using System.Linq;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.vdFigures;

using MiviTro.Professional.vdPrimaries;

using MiviTro.Professional.Constants;
using MiviTro.Render;
using MiviTro.Professional.vdCollections;
using Enumerable = System.Linq.Enumerable;
using MiviTro.Professional.Dxf;

namespace talveRia
{
    //*************************//
    //Main DXF Import-Export Class
    public partial class vdDXFSAVE
    {
        /// <summary>
        /// The kinds of figure the exporter tells apart. The last member, unknown, marks a figure
        /// with no supported output.
        /// </summary>
        public enum figuretype
        {
            Leader,
            Infinity,
            line,
            circle,
            arc,
            ellipse,
            polyline,
            text,
            Mtext,
            dimension,
            insert,
            attrib,
            attdef,
            polyhatch,
            image,
            rect,
            point,
            vd3dface,
            polyface,
            viewport,
            Proxy,
            multiline,
            ArcText,
            helix,
            unknown//not supported
        };

        /// <summary>
        /// A .NET custom numeric format with eight fixed decimals, so 1.5 formats as 1.50000000 and
        /// 0.123456789 rounds to 0.12345679.
        /// </summary>
        string doubleformat = "0.00000000";
        RecordList BlockHandles = new RecordList();
        RecordList viewporthandles = new RecordList();
        ImageRecordList imagedefarray = new ImageRecordList();

        /// <summary>
        /// A tolerance of one millionth for treating two doubles as equal.
        /// </summary>
        double equality = 0.000001;
        /// <summary>
        /// The target version. The header maps 12, 14, 2000, 2004, 2010, 2013 and 2018 to their
        /// $ACADVER strings, and only values above 2000 write $TITLE and the custom properties.
        /// </summary>
        int version = 2004;
        string m_plothandle = "";
        string generalhandle = "";
        vdArray<string> LeaderMtextHandles = new vdArray<string>();
        /// <summary>
        /// Keyed by the dimension object itself, so each dimension maps to at most one block.
        /// </summary>
        Dictionary<vdDimension, vdBlock> dimsDict = new Dictionary<vdDimension, vdBlock>();
        vdArray<vdDimension> dims = new vdArray<vdDimension>();
        StringArray shxfonts = new StringArray();
        StringArray ttffonts = new StringArray();
        Dictionary<string, string> xRefLayers = new Dictionary<string, string>();
        string allLayershandle = "";
        string mDictionaryhandle = "";
        Dictionary<string, string> mVisualStyles = new Dictionary<string, string>();
        /// <summary>
        /// Writes the whole HEADER section, from SECTION/HEADER to ENDSEC. Group 9 names a variable
        /// and the next group code gives its type: 1, 2, 3, 6, 7 and 8 for strings, 10/20/30 for
        /// X/Y/Z, 40 and 50 for reals, 62 for a color number, 70 for integers and 290 for a
        /// boolean. Most values come from MainDoc and the rest are fixed defaults. It has to run
        /// first, because HEADER is the first DXF section.
        /// </summary>
        private void AddHeader12()
        {
            double tl = 0;
            MiviTro.Geometry.Box sl = null;
            AddRecord(0, "SECTION");
            AddRecord(2, "HEADER");
            AddRecord(9, "$ACADVER");
            if (version == 14)
                AddRecord(1, "AC1014");//R14.0
            else if (version == 2000)
                AddRecord(1, "AC1015");//R2000.0
            else if (version == 2004)
                AddRecord(1, "AC1018");//R2004.0 
            else if (version == 2010)
                AddRecord(1, "AC1024");//R2010.0
            else if (version == 2013)
                AddRecord(1, "AC1027");//R2013.0
            else if (version == 2018)
                AddRecord(1, "AC1032");//R2018.0
            else if (version == 12)
                AddRecord(1, "AC1009");
            AddRecord(9, "$ACADMAINTVER");
            AddRecord(70, "6");
            // The drawing code page is written by its enum name. Undefined and cpMacRoman fall
            // through to the else branch, which still writes the variable, but with an empty
            // value.
            if ((int)MainDoc.FileProperties.DefaultDrawingCodePage != (int)MiviTro.Render.grTextStyle.VdConstCodePage.Undefined && (int)MainDoc.FileProperties.DefaultDrawingCodePage != (int)MiviTro.Render.grTextStyle.VdConstCodePage.cpMacRoman)
            {
                AddRecord(9, "$DWGCODEPAGE");
                AddRecord(3, Enum.GetName(typeof(MiviTro.Render.grTextStyle.VdConstCodePage), MainDoc.FileProperties.DefaultDrawingCodePage));
            }
            else
            {
                AddRecord(9, "$DWGCODEPAGE");
                AddRecord(3, "");
            }

            // Title needs version above 2000, so versions 12, 14 and 2000 never carry it. Subject
            // and Author below have no version check and are written whenever they are non-empty.
            if (version > 2000 && MainDoc.FileProperties.Title != "")
            {
                AddRecord(9, "$TITLE");
                AddRecord(1, MainDoc.FileProperties.Title);
            }
            if (MainDoc.FileProperties.Subject != "")
            {
                AddRecord(9, "$SUBJECT");
                AddRecord(1, MainDoc.FileProperties.Subject);
            }
            if (MainDoc.FileProperties.Author != "")
            {
                AddRecord(9, "$AUTHOR");
                AddRecord(1, MainDoc.FileProperties.Author);
            }

            if (version > 2000)
            {
                // Each custom property is a name=value string, and empty entries are skipped.
                // Exactly one '=' gives a tag and a value, so Client=North gives tag Client and
                // value North. No '=', or more than one (a=b=c splits into three parts), writes an
                // empty tag with the whole string as the value.
                foreach (string cp in MainDoc.FileProperties.CustomProperties)
                {
                    if (cp != "")
                    {
                        string[] param = cp.Split(new char[] { '=' });
                        if (param.GetLength(0) == 2)
                        {
                            AddRecord(9, "$CUSTOMPROPERTYTAG");
                            AddRecord(1, param[0]);
                            AddRecord(9, "$CUSTOMPROPERTY");
                            AddRecord(1, param[1]);

                        }
                        else
                        {
                            AddRecord(9, "$CUSTOMPROPERTYTAG");
                            AddRecord(1, "");
                            AddRecord(9, "$CUSTOMPROPERTY");
                            AddRecord(1, cp);

                        }
                    }
                }

            }

            AddRecord(9, "$INSBASE");
            AddRecord(10, MainDoc.BasePoint.x);
            AddRecord(20, MainDoc.BasePoint.y);
            AddRecord(30, MainDoc.BasePoint.z);

            //calculate extends
            sl = new MiviTro.Geometry.Box(MainDoc.Model.Entities.GetBoundingBox(true, false, true));
            // The box spans all model entities. The minimum corner takes its Z from LowerRight and
            // the maximum corner takes its Z from UpperLeft.
            AddRecord(9, "$EXTMIN");
            AddRecord(10, sl.Left);
            AddRecord(20, sl.Bottom);

            AddRecord(30, sl.LowerRight.z);

            AddRecord(9, "$EXTMAX");
            AddRecord(10, sl.Right);
            AddRecord(20, sl.Top);
            AddRecord(30, sl.UpperLeft.z);

            // Limits are two-dimensional here, so only X and Y of the limit box are written.
            sl = new MiviTro.Geometry.Box(MainDoc.Limits);

            AddRecord(9, "$LIMMIN");
            AddRecord(10, sl.Left);
            AddRecord(20, sl.Bottom);

            AddRecord(9, "$LIMMAX");
            AddRecord(10, sl.Right);
            AddRecord(20, sl.Top);

            AddRecord(9, "$ORTHOMODE");
            // GetHashCode().ToString() turns a bool into 1 or 0 and an int-based enum into its
            // number, which is the integer form group 70 carries. The same pattern is used for the
            // other flag variables below.
            AddRecord(70, MainDoc.OrthoMode.GetHashCode().ToString());

            AddRecord(9, "$REGENMODE");
            AddRecord(70, "1");

            AddRecord(9, "$FILLMODE");
            AddRecord(70, MainDoc.GlobalRenderProperties.ShowHatches.GetHashCode().ToString());

            AddRecord(9, "$QTEXTMODE");
            AddRecord(70, MainDoc.GlobalRenderProperties.ShowQuickText.GetHashCode().ToString());

            AddRecord(9, "$MIRRTEXT");
            AddRecord(70, "1");

            AddRecord(9, "$LTSCALE");
            AddRecord(40, MainDoc.LineTypeScale);

            AddRecord(9, "$ATTMODE");
            AddRecord(70, MainDoc.GlobalRenderProperties.AttributesMode.GetHashCode().ToString());

            AddRecord(9, "$TEXTSIZE");
            AddRecord(40, 0.2);

            AddRecord(9, "$TRACEWID");
            AddRecord(40, 0.05);
            // textstyle
            AddRecord(9, "$TEXTSTYLE");
            AddRecord(7, Fix31CharLimit(StringToDXF((MainDoc.ActiveTextStyle.Name))));
            //ActiveLayer
            AddRecord(9, "$CLAYER");
            AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12((MainDoc.ActiveLayer.Name)))));
            //ActiveLinetype
            AddRecord(9, "$CELTYPE");
            AddRecord(6, StringToDXF(GetLineTypeName(MainDoc.ActiveLineType)));
            //ActivePen
            AddRecord(9, "$CECOLOR");
            AddRecord(62, fixColor(MainDoc.ActivePenColor));

            AddRecord(9, "$CELTSCALE");
            AddRecord(40, MainDoc.LineTypeScale);

            AddRecord(9, "$DISPSILH");
            AddRecord(70, "0");
            // dimensions header	
            AddRecord(9, "$DIMSCALE");
            AddRecord(40, MainDoc.ActiveDimStyle.ScaleFactor);

            AddRecord(9, "$DIMASZ");
            AddRecord(40, MainDoc.ActiveDimStyle.ArrowSize);

            AddRecord(9, "$DIMEXO");
            AddRecord(40, MainDoc.ActiveDimStyle.ExtLineDist1);

            AddRecord(9, "$DIMRND");
            AddRecord(40, 0d);

            AddRecord(9, "$DIMDLE");
            AddRecord(40, 0d);

            AddRecord(9, "$DIMEXE");
            AddRecord(40, MainDoc.ActiveDimStyle.ExtLineDist2);

            AddRecord(9, "$DIMTP");
            AddRecord(40, MainDoc.ActiveDimStyle.DimTp);

            AddRecord(9, "$DIMTM");
            AddRecord(40, MainDoc.ActiveDimStyle.DimTm);

            AddRecord(9, "$DIMTXT");
            AddRecord(40, MainDoc.ActiveDimStyle.TextHeight);

            AddRecord(9, "$DIMTSZ");
            AddRecord(40, "0.0");

            AddRecord(9, "$DIMTOL");
            AddRecord(70, MainDoc.ActiveDimStyle.DimTol.GetHashCode().ToString());

            AddRecord(9, "$DIMLIM");
            AddRecord(70, "0");

            AddRecord(9, "$DIMTIH");
            AddRecord(70, MainDoc.ActiveDimStyle.TextHorRotation.GetHashCode().ToString());

            AddRecord(9, "$DIMTOH");
            AddRecord(70, MainDoc.ActiveDimStyle.TextVerJust.GetHashCode().ToString());

            // $DIMSE1 and $DIMSE2, like $DIMSD1 and $DIMSD2 further down, all take the single
            // LineIsInvisible flag. The first and second lines are therefore always suppressed
            // together or not at all.
            AddRecord(9, "$DIMSE1");
            AddRecord(70, MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());

            AddRecord(9, "$DIMSE2");
            AddRecord(70, MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());

            AddRecord(9, "$DIMTAD");
            AddRecord(70, "0");

            AddRecord(9, "$DIMZIN");
            AddRecord(70, MainDoc.ActiveDimStyle.DimZin.GetHashCode().ToString());

            // Without an arrow block the variable is still written with an empty name, so the
            // header holds $DIMBLK in both cases.
            if (MainDoc.ActiveDimStyle.ArrowBlock != null)
            {
                AddRecord(9, "$DIMBLK");
                AddRecord(1, StringToDXF(MainDoc.ActiveDimStyle.ArrowBlock.Name));


            }
            else
            {
                AddRecord(9, "$DIMBLK");
                AddRecord(1, "");
            }
            AddRecord(9, "$DIMASO");
            AddRecord(70, "1");
            AddRecord(9, "$DIMSHO");
            AddRecord(70, "1");
            AddRecord(9, "$DIMPOST");
            AddRecord(1, MainDoc.ActiveDimStyle.PostString);
            AddRecord(9, "$DIMAPOST");
            AddRecord(1, MainDoc.ActiveDimStyle.PostString);
            AddRecord(9, "$DIMALT");
            AddRecord(70, "0");
            AddRecord(9, "$DIMBLK1");
            AddRecord(1, "");
            AddRecord(9, "$DIMBLK2");
            AddRecord(1, "");
            AddRecord(9, "$DIMSTYLE");
            AddRecord(2, MainDoc.ActiveDimStyle.Name);

            AddRecord(9, "$DIMCLRD");
            // The dimension colors go through fixColor as $CECOLOR does, but they are written
            // under group 70 rather than 62.
            AddRecord(70, fixColor(MainDoc.ActiveDimStyle.DimLineColor));
            AddRecord(9, "$DIMCLRE");
            AddRecord(70, fixColor(MainDoc.ActiveDimStyle.ExtLineColor));
            AddRecord(9, "$DIMCLRT");
            AddRecord(70, fixColor(MainDoc.ActiveDimStyle.TextColor));

            AddRecord(9, "$DIMTFAC");
            // $DIMTFAC reuses ScaleFactor, the same value that is written for $DIMSCALE.
            AddRecord(40, MainDoc.ActiveDimStyle.ScaleFactor);

            AddRecord(9, "$DIMSD1");
            AddRecord(70, MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());
            AddRecord(9, "$DIMSD2");
            AddRecord(70, MainDoc.ActiveDimStyle.LineIsInvisible.GetHashCode().ToString());

            AddRecord(9, "$DIMTOLJ");
            AddRecord(70, "1");

            AddRecord(9, "$DIMTXSTY");
            AddRecord(7, StringToDXF(MainDoc.ActiveDimStyle.TextStyle.Name));

            AddRecord(9, "$DIMAUNIT");
            AddRecord(70, MainDoc.ActiveDimStyle.DimAunit.GetHashCode().ToString());

            AddRecord(9, "$DIMADEC");
            AddRecord(70, MainDoc.ActiveDimStyle.DimAdec.ToString());

            AddRecord(9, "$DIMAZIN");
            AddRecord(70, MainDoc.ActiveDimStyle.DimaZin.GetHashCode().ToString());

            AddRecord(9, "$DIMLUNIT");
            AddRecord(70, MainDoc.ActiveDimStyle.DimLunit.GetHashCode().ToString());

            AddRecord(9, "$LUNITS");
            AddRecord(70, MainDoc.lunits.UType.GetHashCode().ToString());

            AddRecord(9, "$LUPREC");
            AddRecord(70, MainDoc.lunits.Precision.ToString());

            AddRecord(9, "$FILLETRAD");
            AddRecord(40, MainDoc.FilletRadius);

            AddRecord(9, "$AUNITS");
            AddRecord(70, MainDoc.aunits.UType.GetHashCode().ToString());


            AddRecord(9, "$AUPREC");
            AddRecord(70, MainDoc.aunits.Precision.ToString());

            // other
            AddRecord(9, "$MENU");
            AddRecord(1, "");

            AddRecord(9, "$ELEVATION");
            AddRecord(40, 0d);

            AddRecord(9, "$PELEVATION");
            AddRecord(40, 0d);

            AddRecord(9, "$THICKNESS");
            AddRecord(40, 0d);

            // AngBase is held in radians and the header takes degrees, so π/2 gives 90 and π gives
            // 180.
            tl = MainDoc.AngBase * 180 / System.Math.PI;
            AddRecord(9, "$ANGBASE");
            AddRecord(50, tl);

            AddRecord(9, "$ANGDIR");
            AddRecord(70, MainDoc.Angdir.GetHashCode().ToString());

            AddRecord(9, "$PDMODE");//how Points are shown (lines, 'x',  etc)
            AddRecord(70, MainDoc.PointStyleMode.ToString());

            AddRecord(9, "$PDSIZE");
            AddRecord(40, MainDoc.PointStyleSize);

            AddRecord(9, "$PLINEWID");//width for polyline(light weight pline) (default newly created)
            AddRecord(40, MainDoc.ActivePenWidth);

            AddRecord(9, "$SPLFRAME");
            AddRecord(70, "0");

            AddRecord(9, "$SPLINETYPE");// "6"="cubic bspline" to make bsplines work in acad
            AddRecord(70, "6");

            AddRecord(9, "$SPLINESEGS");
            AddRecord(70, "8");

            // generic handle
            AddRecord(9, "$HANDSEED");
            // The group code is written directly and the writer is flushed so that
            // BaseStream.Position counts every character written so far. Without the flush, the
            // stored offset would point before text still waiting in the buffer. maxhandlepos then
            // marks where the blank line starts, so a value can later be written over those spaces
            // in place without shifting any later byte.
            file.WriteLine("  5"); file.Flush();
            maxhandlepos = this.file.BaseStream.Position;
            file.WriteLine("                 ");//leave extra space for the last entity + 1 so there is no overlap if new entity gets added.

            // surface settings and ucs
            AddRecord(9, "$SURFTAB1");
            AddRecord(70, "6");

            AddRecord(9, "$SURFTAB2");
            AddRecord(70, "6");

            AddRecord(9, "$SURFTYPE");
            AddRecord(70, "6");

            AddRecord(9, "$SURFU");
            AddRecord(70, "6");

            AddRecord(9, "$SURFV");
            AddRecord(70, "6");

            AddRecord(9, "$UCSBASE");
            AddRecord(2, "");

            AddRecord(9, "$UCSNAME");
            AddRecord(2, "");

            // Inverting World2UserMatrix gives the user-to-world transform. Its axes and offset
            // are the UCS expressed in world coordinates.
            MiviTro.Geometry.Matrix WU = MainDoc.ActiveLayOut.World2UserMatrix.GetInvertion();
            var uX = WU.Xdir;
            var uY = WU.Ydir;
            var uZ = WU.Zdir;
            uX.Normalize();
            uY.Normalize();
            uZ.Normalize();
            // Y is rebuilt as Z cross X after normalizing, so it stays perpendicular to both. For
            // example, X (1,0,0) and Z (0,0,1) give Y (0,1,0).
            uY = MiviTro.Geometry.Vector.CrossProduct(uZ, uX);
            uY.Normalize();
            AddRecord(9, "$UCSORG");
            AddRecord(10, WU.Offset.x);
            AddRecord(20, WU.Offset.y);
            AddRecord(30, WU.Offset.z);

            AddRecord(9, "$UCSXDIR");
            AddRecord(10, uX.x);
            AddRecord(20, uX.y);
            AddRecord(30, uX.z);

            AddRecord(9, "$UCSYDIR");
            AddRecord(10, uY.x);
            AddRecord(20, uY.y);
            AddRecord(30, uY.z);

            // The orthographic UCS origins and all paper-space UCS values are fixed world
            // defaults: zero origins, X along (1,0,0) and Y along (0,1,0).
            AddRecord(9, "$UCSORGTOP");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            AddRecord(9, "$UCSORGBOTTOM");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            AddRecord(9, "$UCSORGLEFT");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            AddRecord(9, "$UCSORGRIGHT");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            AddRecord(9, "$UCSORGFRONT");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            AddRecord(9, "$UCSORGBACK");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            AddRecord(9, "$PUCSBASE");
            AddRecord(2, "");

            AddRecord(9, "$PUCSNAME");
            AddRecord(2, "");

            AddRecord(9, "$PUCSXDIR");
            AddRecord(10, 1d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            AddRecord(9, "$PUCSYDIR");
            AddRecord(10, 0d);
            AddRecord(20, 1d);
            AddRecord(30, 0d);

            AddRecord(9, "$PUCSORGTOP");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            AddRecord(9, "$PUCSORGBOTTOM");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            AddRecord(9, "$PUCSORGLEFT");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            AddRecord(9, "$PUCSORGRIGHT");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            AddRecord(9, "$PUCSORGFRONT");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            AddRecord(9, "$PUCSORGBACK");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);

            // The user integer and real variables are always written as zero.
            AddRecord(9, "$USERI1");
            AddRecord(70, "0");

            AddRecord(9, "$USERI2");
            AddRecord(70, "0");

            AddRecord(9, "$USERI3");
            AddRecord(70, "0");

            AddRecord(9, "$USERI4");
            AddRecord(70, "0");

            AddRecord(9, "$USERI5");
            AddRecord(70, "0");

            AddRecord(9, "$USERR1");
            AddRecord(40, 0d);

            AddRecord(9, "$USERR2");
            AddRecord(40, 0d);

            AddRecord(9, "$USERR3");
            AddRecord(40, 0d);

            AddRecord(9, "$USERR4");
            AddRecord(40, 0d);

            AddRecord(9, "$USERR5");
            AddRecord(40, 0d);

            AddRecord(9, "$TILEMODE");
            // The name is upper-cased with the invariant culture, so model, Model or MODEL all
            // count as the model layout on any machine culture. Any other layout writes 0.
            if (MainDoc.ActiveLayOut.Name.ToUpper(CultureInfo.InvariantCulture) != "MODEL")
                AddRecord(70, "0");
            else
                AddRecord(70, "1");

            AddRecord(9, "$PINSBASE");
            AddRecord(10, 0d);
            AddRecord(20, 0d);
            AddRecord(30, 0d);
            AddRecord(9, "$LWDISPLAY");
            AddRecord(290, MainDoc.LineWeightDisplay.GetHashCode().ToString());
            AddRecord(9, "$INSUNITS");
            // InsUnits is written as its raw integer value, so the enum's numbers must match the
            // DXF unit codes.
            AddRecord(70, ((int)MainDoc.InsUnits).ToString());
            AddRecord(9, "$MEASUREMENT");
            AddRecord(70, "1");

            AddRecord(0, "ENDSEC");
        }

        /// <summary>
        /// Writes the file in DXF section order. HEADER comes first, then the viewport, linetype,
        /// layer, text style, view/UCS, application id and dimension style tables between
        /// StartTables and EndTables, then BLOCKS, then the model entities. Readers expect this
        /// order. The method returns true whenever it reaches the end, and a failure in any step
        /// surfaces as an exception instead.
        /// </summary>
        private bool SaveDXF12()
        {
            AddHeader12();
            StartTables();
            Addvport12();
            AddLinetypes12();
            AddLayers12();
            AddTextStyles12();
            AddView_UCS12();
            AddAPPID12();
            AddDimStyles12();
            EndTables();

            AddBlocks12();

            // Only MainDoc.Model.Entities are written in this pass, together with generalhandle.
            addentities12(MainDoc.Model.Entities, generalhandle, true, true);

            // Group 999 is a DXF comment line. It records the version taken from the running
            // assembly's full name.
            System.Reflection.AssemblyName aname = new System.Reflection.AssemblyName(GetType().Assembly.FullName);
            AddRecord(999, "Created By MiviTro :" + aname.Version.ToString());

            EndFile();
            return true;
        }

        /// <summary>
        /// The hex digit letters and their values pair up by index: cHexa[i] has the value
        /// iHexaNumeric[i], so index 2 pairs 'C' with 12. iHexaIndices lists the indices 0 to 5,
        /// and base10 is the decimal radix.
        /// </summary>
        static int base10 = 10;
        static char[] cHexa = { 'A', 'B', 'C', 'D', 'E', 'F' };
        static int[] iHexaNumeric = { 10, 11, 12, 13, 14, 15 };
        static int[] iHexaIndices = { 0, 1, 2, 3, 4, 5 };
    }
}
