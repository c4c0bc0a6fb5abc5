/*
 * Writes a CAD document out as DXF text, either to a file or to an open stream. SaveDXFToStream
 * sets the number format and loads the font lists. It then maps the requested DXF format to an
 * internal version. R12 formats go to SaveDXF12, and every later format writes the HEADER,
 * CLASSES, TABLES, BLOCKS, ENTITIES and object sections in that fixed order. The R12 helpers share
 * fields such as file, MainDoc, version and generalhandle with the rest of the partial class, so
 * MainDoc and the writer must be set before any of them runs. Table and entity names pass through
 * ValidateTableName12, StringToDXF and Fix31CharLimit so that they fit the stricter R12 naming
 * rules.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Drawing.Imaging;
using System.Reflection;

using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MiviTro.Render;
using MiviTro.Serialize;


namespace talveRia
{
    public partial class vdDXFSAVE
    {
        /// <summary>
        /// Drives the whole export and returns true only when writing finished and the closing
        /// handle step ran. A new StreamWriter is wrapped around the stream's BaseStream, so output
        /// goes through the shared file field and not through the passed writer. Any exception
        /// closes that writer, reports the message through RaiseGenericError, stops the progress
        /// meter and returns false, so callers never see the exception.
        /// </summary>
        public bool SaveDXFToStream(vdDocument input_MainDoc, StreamWriter stream)
        {

            file = null;
            try
            {
                file = new StreamWriter(stream.BaseStream);

                // Above 15 digits a fixed pattern cannot hold more precision than a double has, so
                // the round-trip "R" format is used. Otherwise the pattern has one zero per digit:
                // a precision of 3 gives "0.000", which writes 1.23456 as 1.235.
                if (input_MainDoc.FileProperties.DoublePrecision > 15)
                {
                    doubleformat = "R";

                }
                else
                {
                    doubleformat = string.Format("0.{0}", new string('0', input_MainDoc.FileProperties.DoublePrecision));
                }

                // MainDoc must be set before GetLayoutCount and calcall, because those helpers
                // read the shared field and not the parameter.
                this.MainDoc = input_MainDoc;

                // A drawing with no layout gets one here before counting and writing, so the
                // paper-space output always has a layout to use.
                if (this.GetLayoutCount() == 0)
                {
                    Create1Layout();
                }

                // calcall gives the total number of steps for the progress meter. addentities12
                // advances the meter once per model entity.
                long total = calcall();
                MainDoc.MeterProgress.start("Exporting Drawing", total);

                shxfonts = MainDoc.GetSHXFonts();
                ttffonts = MainDoc.GetTTFFonts();

                // The R12 group maps DXFMinimum, DXF10, DXF11 and DXF12 to 12, and DXF13 and DXF14
                // both map to 14. Any string not listed, including null, falls back to 2004.
                switch (input_MainDoc.FileProperties.ExternalFileVersion)
                {
                    case "DXFMinimum":
                        version = 12;
                        break;
                    case "DXF10":
                        version = 12;
                        break;
                    case "DXF11":
                        version = 12;
                        break;
                    case "DXF12":
                        version = 12;
                        break;
                    case "DXF13":
                        version = 14;
                        break;
                    case "DXF14":
                        version = 14;
                        break;
                    case "DXF2000":
                        version = 2000;
                        break;
                    case "DXF2004":
                        version = 2004;
                        break;
                    case "DXF2010":
                        version = 2010;
                        break;
                    case "DXF2013":
                        version = 2013;
                        break;
                    case "DXF2018":
                        version = 2018;
                        break;
                    default:
                        version = 2004;
                        break;
                }

                // ok stays true on the non-R12 path, so only SaveDXF12 can make the export report
                // failure without an exception.
                bool ok = true;
                if (version == 12)
                {
                    ok = SaveDXF12();
                }
                else
                {
                    // The 24 visual-style handles are taken from the document before
                    // GetSortedHandleTable runs, so they exist when the handle table is built.
                    mVisualStyles = CreateVisualStylesDictionary();

                    Handlelist = MainDoc.GetSortedHandleTable();

                    AddHeader();

                    AddClasses();

                    // Table order matters to DXF readers: StartTables opens the section, each Add*
                    // call writes one complete TABLE ... ENDTAB block, and EndTables closes the
                    // section.
                    StartTables();
                    Addvport();
                    AddLinetypes();
                    AddLayers();
                    AddTextStyles();
                    AddView_UCS();
                    AddAPPID();
                    AddBlockRecords();
                    AddDimStyles();

                    EndTables();

                    AddBlocks();

                    // Model-space entities are written with generalhandle as owner and with both
                    // flags true, so the ENTITIES section is opened and closed by this call.
                    addentities(MainDoc.Model.Entities, generalhandle, true, true);

                    AddDictionary();

                    AssemblyName myAssemblyName = new AssemblyName(this.GetType().Assembly.FullName);
                    // Group 999 is a DXF comment line, so the assembly version is written as plain
                    // text that readers ignore.
                    AddRecord(999, "Created By MiviTro :" + myAssemblyName.Version.ToString());
                    EndFile();
                    ClearVariables();
                }

                // The meter is stopped on both the R12 and later paths before the final handle
                // step.
                MainDoc.MeterProgress.stop();
                if (ok)
                {
                    AddMaxHandle_CloseFile();

                    return true;
                }

                return false;
            }
            catch (Exception e)
            {
                if (file != null)
                    file.Close();
                input_MainDoc.RaiseGenericError("vdDocument.Save", "Dxf Export =  : " + e.Message);
                input_MainDoc.MeterProgress.stop();
                return false;
            }

        }

        /// <summary>
        /// Builds the visual-style name-to-handle map used by the later-format export. Each entry
        /// consumes a fresh document handle from CreateNewHandle, so every call uses 24 new
        /// handles. Keys are unique, so Add never meets a duplicate here.
        /// </summary>
        Dictionary<string, string> CreateVisualStylesDictionary()
        {
            Dictionary<string, string> dic = new Dictionary<string, string>();
            dic.Add("2dWireframe", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Basic", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Brighten", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("ColorChange", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Conceptual", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Dim", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("EdgeColorOff", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Facepattern", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Flat", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("FlatWithEdges", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Gouraud", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("GouraudWithEdges", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Hidden", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("JitterOff", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Linepattern", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("OverhangOff", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Realistic", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Shaded", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Shaded with edges", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Shades of Gray", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Sketchy", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Thicken", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("Wireframe", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            dic.Add("X-Ray", new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            return dic;
        }


        /// <summary>
        /// Creates or overwrites cFilename, lets other readers open it while it is written, and
        /// hands the writer to SaveDXFToStream. The result of SaveDXFToStream is returned after the
        /// file is closed, and the catch block reports errors in the same way as SaveDXFToStream.
        /// </summary>
        public bool SaveDXF(vdDocument input_MainDoc, string cFilename)
        {

            file = null;
            try
            {
                file = new StreamWriter(new FileStream(cFilename, FileMode.Create, FileAccess.Write, FileShare.Read, 4096, FileOptions.SequentialScan));

                bool res = this.SaveDXFToStream(input_MainDoc, file);

                // Setting file to null after Close keeps the catch block from closing the writer a
                // second time if a later step throws.
                file.Close();
                file = null;

                return res;
            }
            catch (Exception e)
            {
                if (file != null)
                    file.Close();
                input_MainDoc.RaiseGenericError("vdDocument.Save", "Dxf Export =  : " + e.Message);
                input_MainDoc.MeterProgress.stop();
                return false;
            }

        }

        #region OTHER_METHODS
        /// <summary>
        /// Writes the group codes every R12 entity starts with: handle (5), paper-space flag (67),
        /// layer (8), and then the optional linetype (6), color (62), linetype scale (48) and
        /// visibility (60). Optional codes are written only when they differ from the DXF default,
        /// so a ByLayer color or a scale of exactly 1.0 adds nothing.
        /// </summary>
        void addcommonproperties12(vdFigure entity, string owner, bool add67)
        {
            // An entity without a handle gets a new one for this record only. The entity keeps its
            // empty handle, so a second call on the same entity creates another one.
            if (entity.Handle.ToStringValue() == "")
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            else
                AddRecord(5, entity.Handle.ToStringValue());

            // Group 67 marks paper space. It is written only when add67 is true and the owner is
            // not the model-space generalhandle: with owner equal to generalhandle no 67 is
            // written, even if add67 is true.
            if (generalhandle != owner & add67) AddRecord(67, "1");
            // The layer name is cleaned in three steps: invalid characters become underscores, the
            // result is converted by StringToDXF, and then it is cut to 31 characters.
            AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(entity.Layer.Name))));

            if (entity.LineType != null)
                if (!entity.LineType.IsByLayer())
                    AddRecord(6, entity.LineType.Name);

            if (!entity.PenColor.ByLayer)
                AddRecord(62, fixColor(entity.PenColor));

            if (entity.LineTypeScale != 1.0)
                AddRecord(48, entity.LineTypeScale);

            if (entity.visibility == vdFigure.VisibilityEnum.Invisible)
                AddRecord(60, "1");
        }

        /// <summary>
        /// Works like addcommonproperties12 for hatch-like figures. It differs in two ways: a
        /// generated handle is stored back on the entity through ModifyHandle, and the color comes
        /// from the hatch fill. Linetype scale and visibility are not written here.
        /// </summary>
        void addhatchcommonproperties12(vdFigure entity, string owner, bool add67)
        {
            IvdHatchFigure hatch = entity as IvdHatchFigure;

            if (entity.Handle.ToStringValue() == "")
            {
                vdHandle handle = new vdHandle(MainDoc.CreateNewHandle());

                string strhandle = handle.ToStringValue();
                AddRecord(5, strhandle);

                entity.ModifyHandle(handle, MainDoc);
            }
            else
                AddRecord(5, entity.Handle.ToStringValue());

            if (generalhandle != owner & add67) AddRecord(67, "1");

            AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(entity.Layer.Name))));
            if (entity.LineType != null)
                if (!entity.LineType.IsByLayer())
                    AddRecord(6, entity.LineType.Name);

            // For a figure that is not an IvdHatchFigure, no color record is written at all. A
            // ByBlock fill color falls back to the entity's pen color, because R12 has no separate
            // fill color for it to use.
            if (hatch != null)
            {
                if (hatch.HatchProperties.FillColor.ByBlock == true)
                {
                    AddRecord(62, fixColor(entity.PenColor));
                }
                else
                {
                    AddRecord(62, fixColor(hatch.HatchProperties.FillColor));
                }
            }
        }

        /// <summary>
        /// Does nothing when there are no extended properties. Otherwise it renames the properties
        /// on a clone, so the R12 name cleaning never changes the names stored in the live
        /// document, and passes the clone to Addxproperties.
        /// </summary>
        void FixAddXproperties(vdPrimary primary)
        {
            if (primary.XProperties.Count > 0)
            {
                vdPrimary ent = primary.Clone(MainDoc);
                foreach (vdXProperty prop in ent.XProperties)
                    prop.Name = Fix31CharLimit(StringToDXF(ValidateTableName12(prop.Name)));
                Addxproperties(ent);
            }
        }

        /// <summary>
        /// Trims the name and replaces each listed character with an underscore. For example "
        /// Wall-1 (A).dwg " becomes "Wall_1__A__dwg". Names with none of the characters come back
        /// only trimmed. Length is not limited here; Fix31CharLimit does that afterwards.
        /// </summary>
        string ValidateTableName12(string name)
        {
            name = name.Trim();
            if (name.IndexOfAny(new char[] { 
                '<', '>','/','\\','"', ':' ,',','?', '*','|',
            ';', '=', '`','.', '[', ']','-',' ', '(', ')', '^'}) != -1)
            {
                name = name.Replace('<', '_');
                name = name.Replace('>', '_');
                name = name.Replace('/', '_');
                name = name.Replace('\\', '_');
                name = name.Replace('"', '_');
                name = name.Replace(":", "_");
                name = name.Replace(",", "_");
                name = name.Replace('?', '_');
                name = name.Replace('*', '_');
                name = name.Replace('|', '_');
                name = name.Replace(';', '_');
                name = name.Replace('=', '_');
                name = name.Replace('`', '_');
                name = name.Replace(".", "_");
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
        #endregion

        #region TABLE_METHODS
        /// <summary>
        /// Writes the VPORT table with one "*Active" entry that describes the model layout's
        /// current view. The view direction, target point and the height value come from
        /// MatrixViewProperties, which derives them from the world-to-view matrix and the view
        /// center. The view center goes to 12/22, and the view size and focal length go to 40 and
        /// 42. The remaining codes are fixed constants.
        /// </summary>
        void Addvport12()
        {
            vdLayout vp = MainDoc.Model;
            gPoint location; Vector normal; double height;
            MatrixViewProperties(vp.World2ViewMatrix, vp.ViewCenter, out location, out normal, out height);
            AddRecord(0, "TABLE");
            AddRecord(2, "VPORT");
            AddRecord(70, "2");
            AddRecord(0, "VPORT");
            AddRecord(2, "*Active");
            AddRecord(70, "0");
            AddRecord(10, 0.0);
            AddRecord(20, 0.0);
            AddRecord(11, 1.0);
            AddRecord(21, 1.0);
            AddRecord(12, vp.ViewCenter.x);
            AddRecord(22, vp.ViewCenter.y);
            AddRecord(13, 0.0);
            AddRecord(23, 0.0);
            AddRecord(14, 1.0);
            AddRecord(24, 1.0);
            AddRecord(15, 1.0);
            AddRecord(25, 1.0);
            AddRecord(16, normal.x);
            AddRecord(26, normal.y);
            AddRecord(36, normal.z);
            AddRecord(17, location.x);
            AddRecord(27, location.y);
            AddRecord(37, location.z);
            AddRecord(40, vp.ViewSize);
            AddRecord(41, 1.0);
            AddRecord(42, vp.FocalLength);
            AddRecord(43, 0.0);
            AddRecord(44, 0.0);
            AddRecord(50, 0.0);
            AddRecord(51, height);
            AddRecord(71, "0");
            AddRecord(72, "100");
            AddRecord(73, "1");
            AddRecord(74, "3");
            AddRecord(75, "0");
            AddRecord(76, "0");
            AddRecord(77, "0");
            AddRecord(78, "0");
            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Writes the DIMSTYLE table. Group 70 holds the collection count taken before deleted
        /// styles are skipped. Each remaining style gets its cleaned name and its measured values.
        /// The same arrow block name goes to codes 5, 6 and 7, or an empty string when no arrow
        /// block is set. Enum settings are written as numbers through GetHashCode, and colors go
        /// through fixColor.
        /// </summary>
        void AddDimStyles12()
        {
            AddRecord(0, "TABLE");
            AddRecord(2, "DIMSTYLE");
            AddRecord(70, MainDoc.DimStyles.Count.ToString());
            foreach (vdDimstyle dimstyle in MainDoc.DimStyles)
            {
                if (!dimstyle.Deleted)
                {
                    AddRecord(0, "DIMSTYLE");
                    AddRecord(2, Fix31CharLimit(StringToDXF(ValidateTableName12(dimstyle.Name))));
                    // A '|' in the name is the xref-dependent form, so flag 16 is set for it. The
                    // check uses the raw name, because ValidateTableName12 does not remove '|'.
                    if (dimstyle.Name.Contains("|"))
                        AddRecord(70, "16");
                    else
                        AddRecord(70, "0");
                    AddRecord(3, dimstyle.PostString);
                    AddRecord(4, dimstyle.PostString);
                    if (dimstyle.ArrowBlock != null)
                        AddRecord(5, dimstyle.ArrowBlock.Name);
                    else
                        AddRecord(5, "");
                    if (dimstyle.ArrowBlock != null)
                        AddRecord(6, dimstyle.ArrowBlock.Name);
                    else
                        AddRecord(6, "");
                    if (dimstyle.ArrowBlock != null)
                        AddRecord(7, dimstyle.ArrowBlock.Name);
                    else
                        AddRecord(7, "");
                    AddRecord(40, dimstyle.ScaleFactor);
                    AddRecord(41, dimstyle.ArrowSize);
                    AddRecord(42, dimstyle.ExtLineDist2);
                    AddRecord(43, (3.75));
                    AddRecord(44, dimstyle.ExtLineDist1);
                    AddRecord(45, (0.0));
                    AddRecord(46, (0.0));
                    AddRecord(47, dimstyle.DimTp);
                    AddRecord(48, dimstyle.DimTm);
                    AddRecord(140, dimstyle.TextHeight);
                    AddRecord(141, (0.09));
                    AddRecord(142, (0.0));
                    AddRecord(143, (25.4));
                    AddRecord(144, dimstyle.LinearScaleFactor);
                    AddRecord(145, (0.0));
                    AddRecord(146, (1.0));
                    AddRecord(147, dimstyle.TextDist);
                    AddRecord(71, dimstyle.DimTol.GetHashCode().ToString());
                    AddRecord(72, "0");
                    AddRecord(73, dimstyle.TextHorRotation.GetHashCode().ToString());
                    AddRecord(74, "1");
                    // When extension lines are visible both suppression codes are 0. When they are
                    // hidden both are 1, so the two sides are always switched together.
                    if (dimstyle.ExtLineVisible)
                    {
                        AddRecord(75, "0");
                        AddRecord(76, "0");
                    }
                    else
                    {
                        AddRecord(75, "1");
                        AddRecord(76, "1");
                    }
                    AddRecord(77, dimstyle.TextVerJust.GetHashCode().ToString());
                    AddRecord(78, dimstyle.DimZin.GetHashCode().ToString());
                    AddRecord(176, fixColor(dimstyle.DimLineColor));
                    AddRecord(177, fixColor(dimstyle.ExtLineColor));
                    AddRecord(178, fixColor(dimstyle.TextColor));
                    AddRecord(170, "0");
                    AddRecord(171, "2");
                    AddRecord(172, "0");
                    AddRecord(173, "0");
                    AddRecord(174, "0");
                    AddRecord(175, "0");
                }
            }
            
            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Writes the LTYPE table: the count of all linetypes, then for each linetype that is not
        /// deleted its handle, name, xref flag, description, segment count, total pattern length
        /// and one 49 record per dash length. Linetype names are written without
        /// ValidateTableName12, unlike layers and styles.
        /// </summary>
        void AddLinetypes12()
        {
            AddRecord(0, "TABLE");
            AddRecord(2, "LTYPE");
            AddRecord(70, MainDoc.LineTypes.Count.ToString());
            foreach (vdLineType line in MainDoc.LineTypes)
            {
                if (!line.Deleted)
                {
                    AddRecord(0, "LTYPE");
                    AddRecord(5, line.Handle.ToStringValue());
                    AddRecord(2, line.Name);
                    if (line.Name.Contains("|"))
                        AddRecord(70, "16");
                    else
                        AddRecord(70, "0");
                    AddRecord(3, line.Comment);
                    AddRecord(72, "65");
                    AddRecord(73, line.Segments.Count.ToString());
                    AddRecord(40, line.Segments.OverAllLength);
                    for (int i = 0; i < line.Segments.Count; i++)
                    {
                        AddRecord(49, line.Segments[i].DashLen);
                    }
                }
            }
            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Writes the APPID table: four fixed application names first, then one entry per
        /// extended-property name found in the document. The count in group 70 is 4 plus every name
        /// returned. Names go through the same R12 cleaning as table names.
        /// </summary>
        void AddAPPID12()
        {
            int total = 4;
            StringArray appIds = MainDoc.GetAllXpropertiesNames();
            total += appIds.Count;

            AddRecord(0, "TABLE");
            AddRecord(2, "APPID");
            AddRecord(70, total.ToString());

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

            foreach (string param in appIds)
            {
                // ACAD is skipped here because it is already written as one of the fixed entries,
                // and a second ACAD entry would duplicate it.
                if (!param.Equals("ACAD"))
                {
                    AddRecord(0, "APPID");
                    AddRecord(2, Fix31CharLimit(StringToDXF(ValidateTableName12(param))));
                    AddRecord(70, "0");
                }
            }

            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Keeps names of up to 31 characters unchanged and cuts longer ones to their first 31. A
        /// 40-character name becomes its first 31 characters, and a 31-character name is returned
        /// as it is.
        /// </summary>
        string Fix31CharLimit(string name)
        {
            if (name.Length < 32)
                return name;
            else
                return name.Substring(0, 31);
        }


        /// <summary>
        /// Writes the LAYER table. Flags follow DXF bits: 1 for frozen, 4 for locked, 16 for
        /// xref-dependent. For example, a frozen, locked "X|Walls" layer that is not active gets 1
        /// + 4 + 16 = 21. A new handle is stored in m_plothandle on every call.
        /// </summary>
        void AddLayers12()
        {
            int flags;
            m_plothandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(0, "TABLE");
            AddRecord(2, "LAYER");
            AddRecord(70, MainDoc.Layers.Count.ToString());
            foreach (vdLayer _layer in MainDoc.Layers)
            {
                if (!_layer.Deleted)
                {
                    AddRecord(0, "LAYER");
                    string layername = Fix31CharLimit(StringToDXF(ValidateTableName12(_layer.Name)));
                    AddRecord(2, layername);

                    flags = 0;
                    if (_layer.Frozen) flags += 1;

                    // The active layer may not be frozen in DXF, so its frozen bit is removed
                    // again. The comparison uses the cleaned names on both sides, so two layers
                    // whose names clean to the same text are both treated as active.
                    if (Fix31CharLimit(StringToDXF(ValidateTableName12(MainDoc.ActiveLayer.Name))) == layername && (_layer.Frozen == true))
                        flags -= 1;

                    if (_layer.Lock) flags += 4;

                    if (_layer.Name.Contains("|"))
                        AddRecord(70, (flags + 16).ToString());
                    else
                        AddRecord(70, flags.ToString());

                    AddRecord(62, _layer.PenColor.OldColorIndex.ToString());

                    // True color (420) is written only when version is above 2003. The R12 formats
                    // set version to 12 in SaveDXFToStream, so only index colors (62) are written
                    // on that path.
                    if (_layer.PenColor.ColorFlag == vdColor.ColorType.ByColor && (version > 2003))
                    {
                        AddRecord(420, GetRGB(_layer.PenColor));
                    }
                    AddRecord(6, _layer.LineType.Name);
                }
            }
            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Writes the STYLE table: the cleaned name, xref flag, fixed height, width factor,
        /// obliquing angle, generation flags, a fixed last height of 0.2, and the primary and big
        /// font files. Font file names go through StringToDXF but keep their original length.
        /// </summary>
        void AddTextStyles12()
        {
            AddRecord(0, "TABLE");
            AddRecord(2, "STYLE");
            AddRecord(70, MainDoc.TextStyles.Count.ToString());
            foreach (vdTextstyle style in MainDoc.TextStyles)
            {
                if (!style.Deleted)
                {
                    AddRecord(0, "STYLE");
                    AddRecord(2, Fix31CharLimit(StringToDXF(ValidateTableName12(style.Name))));
                    if (style.Name.Contains("|"))
                        AddRecord(70, "16");
                    else
                        AddRecord(70, "0");
                    AddRecord(40, style.Height);
                    AddRecord(41, style.WidthFactor);
                    AddRecord(50, style.Extra.ObliquingAngle);
                    AddRecord(71, style.Flag.GetHashCode().ToString());
                    AddRecord(42, .2);
                    if (MiviTro.Serialize.Activator.IsExtensionOf(style.FontFile, ".shx"))
                    {
                        AddRecord(3, StringToDXF(style.FontFile));
                        AddRecord(4, StringToDXF(style.BigFontFile));
                    }
                    else
                    {
                        AddRecord(3, StringToDXF(style.FontFile));
                        AddRecord(4, StringToDXF(style.BigFontFile));
                    }
                }
            }
            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// R12 readers expect VIEW and UCS tables to be present, so both are written with a count
        /// of 0 and no entries.
        /// </summary>
        void AddView_UCS12()
        {
            AddRecord(0, "TABLE");
            AddRecord(2, "VIEW");
            AddRecord(70, "0");
            AddRecord(0, "ENDTAB");
            AddRecord(0, "TABLE");
            AddRecord(2, "UCS");
            AddRecord(70, "0");
            AddRecord(0, "ENDTAB");
        }
        #endregion

        #region ADD_ENTITIES

        /// <summary>
        /// Writes the entities inside a block or a paper-space layout, dispatching each figure that
        /// is not deleted by its type. Viewports are numbered 1, 2, 3 in the order met, and proxies
        /// receive the current number. Unlike addentities12, an attrib figure is not matched and is
        /// skipped, an unknown figure stops the export with an exception, and the progress meter is
        /// not advanced.
        /// </summary>
        void addblkentities12(vdEntities FromWhere, string owner, bool add67)
        {
            int viewport = 1;
            foreach (vdFigure entity in FromWhere)
            {
                if (!entity.Deleted)
                {
                    switch (GetFigureType(entity))
                    {
                        case figuretype.line:
                            AddLine12(entity, owner, add67);
                            break;
                        case figuretype.circle:
                            AddCircle12(entity, owner, add67);
                            break;
                        case figuretype.arc:
                            AddArc12(entity, owner, add67);
                            break;
                        case figuretype.ellipse:
                            AddEllipse12(entity, owner, add67);
                            break;
                        case figuretype.polyline:
                            AddPolyline12(entity, owner, add67);
                            break;
                        case figuretype.attdef:
                            AddAttrib12(entity, owner, add67);
                            break;
                        case figuretype.text:
                            AddText12(entity, owner, add67);
                            break;
                        case figuretype.dimension:
                            AddDimension12(entity, owner, add67);
                            break;
                        case figuretype.insert:
                            AddInsert12(entity, owner, add67);
                            break;
                        case figuretype.rect:
                            AddRect12(entity, owner, add67);
                            break;
                        case figuretype.point:
                            AddPoint12(entity, owner, add67);
                            break;
                        case figuretype.vd3dface:
                            Add3DFace12(entity, owner, add67);
                            break;
                        case figuretype.polyface:
                            AddPolyface12(entity, owner, add67);
                            break;
                        case figuretype.Mtext:
                            AddMtext12(entity, owner, add67);
                            break;
                        case figuretype.viewport:
                            AddEntityViewport12(entity, owner, viewport, add67);
                            viewport++;
                            break;
                        case figuretype.Proxy:
                            AddProxyEntity12(entity, owner, viewport, add67);
                            break;
                        case figuretype.unknown:
                            throw (new System.Exception("uknown entity in read blocks entities"));
                    }
                }
            }
        }

        /// <summary>
        /// Writes the BLOCKS section. First come the two R12 space blocks, $Model_Space and
        /// $Paper_Space, with no entities, each closed by an ENDBLK that gets a fresh handle. Then
        /// comes every other block that is not deleted. Each ENDBLK consumes a new document handle.
        /// </summary>
        void AddBlocks12()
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

            int n = 0;

            AddRecord(0, "BLOCK");
            AddRecord(67, "1");
            AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(MainDoc.ActiveLayer.Name))));
            AddRecord(2, "$Paper_Space");
            AddRecord(70, "0");
            AddRecord(10, "0.0");
            AddRecord(20, "0.0");
            AddRecord(30, "0.0");
            AddRecord(3, "$Paper_Space");
            AddRecord(1, "");
            AddRecord(0, "ENDBLK");
            AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            AddRecord(67, "1");
            AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(MainDoc.ActiveLayer.Name))));

            n = 0;
            gPoint origin;
            foreach (vdBlock vdblk in MainDoc.Blocks)
            {
                // The space blocks already written above are skipped by a case-insensitive name
                // match, so a "$model_space" block from the document is not written twice.
                if (!vdblk.Deleted && vdblk.Name.ToUpper(CultureInfo.InvariantCulture) != "$MODEL_SPACE" && vdblk.Name.ToUpper(CultureInfo.InvariantCulture) != "$PAPER_SPACE")
                {
                    AddRecord(0, "BLOCK");
                    AddRecord(8, "0");
                    AddRecord(2, Fix31CharLimit(StringToDXF(ValidateTableName12(vdblk.Name))));
                    // Flag 4 marks an external reference. Such a block gets its file path in group
                    // 1 and no entities. Other blocks get an empty group 1 and have their entities
                    // written with an empty owner and no paper-space flag.
                    if (vdblk.IsXref)
                        AddRecord(70, "4");
                    else AddRecord(70, "0");
                    origin = vdblk.Origin;
                    AddRecord(10, origin.x);
                    AddRecord(20, origin.y);
                    AddRecord(30, origin.z);
                    AddRecord(3, Fix31CharLimit(StringToDXF(ValidateTableName12(vdblk.Name))));
                    if (vdblk.IsXref)
                        AddRecord(1, vdblk.ExternalReferencePath);
                    else
                    {
                        AddRecord(1, "");
                        string owner = "";
                        addblkentities12(vdblk.Entities, owner, false);
                    }

                    AddRecord(0, "ENDBLK");
                    AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                    AddRecord(8, "0");
                    n += 1;
                }
            }

            AddRecord(0, "ENDSEC");
        }

        /// <summary>
        /// Writes figures in R12 form. When AddInitial is true it opens the ENTITIES section,
        /// writes the given figures, then appends one paper-space layout and closes the section.
        /// With AddInitial false it only writes the figures, which lets AddProxyEntity12 call it
        /// again for exploded content without opening a second section.
        /// </summary>
        void addentities12(vdEntities FromWhere, string owner, bool add67, bool AddInitial)
        {
            int viewport = 1;
            if (AddInitial)
            {
                AddRecord(0, "SECTION");
                AddRecord(2, "ENTITIES");
            }

            foreach (vdFigure entity in FromWhere)
            {
                // The meter advances for every item, including deleted ones, so it matches a count
                // that includes them.
                MainDoc.MeterProgress.Progress();
                if (entity.Deleted == false)
                {
                    switch (GetFigureType(entity))
                    {
                        case figuretype.line:
                            AddLine12(entity, owner, add67);
                            break;
                        case figuretype.circle:
                            AddCircle12(entity, owner, add67);
                            break;
                        case figuretype.arc:
                            AddArc12(entity, owner, add67);
                            break;
                        case figuretype.ellipse:
                            AddEllipse12(entity, owner, add67);
                            break;
                        case figuretype.polyline:
                            AddPolyline12(entity, owner, add67);
                            break;
                        case figuretype.attrib:
                        case figuretype.attdef:
                            AddAttrib12(entity, owner, add67);
                            break;
                        case figuretype.text:
                            AddText12(entity, owner, add67);
                            break;
                        case figuretype.Mtext:
                            AddMtext12(entity, owner, add67);
                            break;
                        case figuretype.dimension:
                            AddDimension12(entity, owner, add67);
                            break;
                        case figuretype.insert:
                            AddInsert12(entity, owner, add67);
                            break;
                        case figuretype.rect:
                            AddRect12(entity, owner, add67);
                            break;
                        case figuretype.point:
                            AddPoint12(entity, owner, add67);
                            break;
                        case figuretype.vd3dface:
                            Add3DFace12(entity, owner, add67);
                            break;
                        case figuretype.polyface:
                            AddPolyface12(entity, owner, add67);
                            break;
                        case figuretype.viewport:
                            AddEntityViewport12(entity, owner, viewport, add67);
                            viewport++;
                            break;
                        case figuretype.Proxy:
                            AddProxyEntity12(entity, owner, viewport, add67);
                            break;
                        // Unknown figures are treated like proxies here, unlike in
                        // addblkentities12. If they explode into known types they are written, and
                        // otherwise they are dropped.
                        case figuretype.unknown:
                            AddProxyEntity12(entity, owner, viewport, add67);
                            break;
                    }
                }
            }
            if (AddInitial)
            {
                // R12 holds one paper space. If the active layout is named "model" in any case,
                // the first layout that is not deleted is used instead. If there is none, the
                // model layout itself is written as paper space.
                vdLayout afterlayout = MainDoc.ActiveLayOut;
                if (afterlayout.Name.ToLower(CultureInfo.InvariantCulture) == "model")
                {
                    foreach (vdLayout layout in MainDoc.LayOuts)
                    {
                        if (!layout.Deleted)
                        {
                            afterlayout = layout;
                            break;
                        }
                    }
                }
                string LayoutName = "*Paper_Space";
                // The paper-space viewport and its entities are owned by the "*Paper_Space" block
                // handle. Because that handle differs from generalhandle and add67 is true, each
                // of these entities gets group 67.
                string hndl = BlockHandles.FindHandleFromBlockTable(LayoutName);
                AddViewport12(afterlayout, LayoutName, 0, hndl);
                addblkentities12(afterlayout.Entities, hndl, true);
                AddRecord(0, "ENDSEC");
            }
        }

        /// <summary>
        /// Replaces a proxy or unknown figure with the figures from Explode, written one level down
        /// with the same owner and paper-space flag. Nothing is written if Explode returns null or
        /// an empty list, or if ExplodeCustomObjectsOnSave is off. The viewport count parameter is
        /// not used in this step.
        /// </summary>
        void AddProxyEntity12(vdFigure entity, string owner, int viewportcount, bool add67)
        {
            vdEntities entities = entity.Explode();
            
            if (entities != null && entities.Count > 0 && MainDoc.ExplodeCustomObjectsOnSave)
            {
                addentities12(entities, owner, add67, false);
            }
        }
        #endregion
    }
}
