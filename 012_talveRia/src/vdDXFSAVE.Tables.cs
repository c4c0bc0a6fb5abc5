/*
 * Writes the symbol-table sections of a DXF export: layers, text styles, an empty VIEW table, the
 * UCS table, registered application names and block records. Every table follows the same pattern
 * through AddRecord. A TABLE header gets a fresh handle from MainDoc.CreateNewHandle and an entry
 * count under group 70. One record follows per item, with that table handle as its owner (330),
 * and ENDTAB closes the table. AddLayers and AddBlockRecords also fill instance fields
 * (m_plothandle, allLayershandle, xRefLayers, BlockHandles, generalhandle, dims, dimsDict) that
 * stay set after the call. AddAPPID first passes the document's xproperty names through
 * FixXpropertyNames to get a duplicate-free list.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Generics;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using Microsoft.VisualBasic;
using MiviTro.Professional.Utilities.ExtFunctions;
using MiviTro.Serialize;
using MiviTro.Serialize.Primaries;
using MiviTro.FilterConverter.MiviTroSpecific.Serialization.Figures;
using MiviTro.Professional.ConstantValues;
using MiviTro.Professional.vdBridges;
using MiviTro.FilterConverter.MiviTroSpecific.Serialization;
using MiviTro.Professional.Utilities;

namespace talveRia
{
    public partial class vdDXFSAVE
    {
        /// <summary>
        /// Writes the LAYER table in two passes. The first covers the document's own non-deleted
        /// layers. The second covers the non-deleted layers of each external reference, except
        /// those named "0", renamed as file|layer.
        /// </summary>
        private void AddLayers()
        {
            // j becomes the group 70 entry count: the document's non-deleted layers plus the
            // non-deleted layers of every external reference document.
            int j;
            // i collects each layer's group 70 flag bits and is reset to 0 before every layer.
            int i = 0;
            // One plot-style handle is created per call and written under 390 in every layer
            // record; it is kept in m_plothandle, so it outlives this method.
            m_plothandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(0, "TABLE");
            AddRecord(2, "LAYER");
            // allLayershandle becomes the owner (330) of every layer record, and mDictionaryhandle
            // is the extension dictionary referenced inside the 102 braces below.
            allLayershandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            mDictionaryhandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, allLayershandle);
            AddRecord(102, "{ACAD_XDICTIONARY");
            AddRecord(360, mDictionaryhandle);
            AddRecord(102, "}");
            // The table itself is written with owner handle 0.
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            j = MainDoc.Layers.GetNotDeletedItems().Length;
            if (MainDoc.ExternalReferences.Count > 0)
            {
                foreach (vdDocument externalDoc in MainDoc.ExternalReferences)
                {
                    foreach (vdLayer vLay in externalDoc.Layers)
                    {
                        if (!vLay.Deleted)
                            j++;
                    }
                }
            }
            AddRecord(70, j.ToString());

            // First pass: the document's own layers keep their existing handles.
            foreach (vdLayer vLay in MainDoc.Layers)
            {
                if (vLay.Deleted == false)
                {
                    // The progress meter advances once per layer written, in both passes.
                    MainDoc.MeterProgress.Progress();
                    AddRecord(0, "LAYER");
                    AddRecord(5, vLay.Handle.ToStringValue());
                    AddRecord(330, allLayershandle);
                    AddRecord(100, "AcDbSymbolTableRecord");
                    AddRecord(100, "AcDbLayerTableRecord");
                    string OrgLayerName = ValidateTableName(vLay.Name);
                    AddRecord(2, StringToDXF(OrgLayerName));
                    i = 0;
                    // Frozen adds 1, except for a layer whose name equals the active layer's,
                    // which is written unfrozen. Locked adds 4.
                    if (vLay.Frozen && vLay.Name != MainDoc.ActiveLayer.Name)
                        i = i + 1;
                    if (vLay.Lock)
                        i = i + 4;
                    // A layer named A|B that is frozen, locked and not active gives 1 + 4 + 16 =
                    // 21; the same layer named AB gives 5.
                    if (vLay.Name.Contains("|")) // if it is xref-dependent set last bit
                        AddRecord(70, (i + 16).ToString());
                    else
                        AddRecord(70, i.ToString());
                    // A layer that is off is written with its color index negated, so index 3
                    // becomes -3.
                    int ncolor = vLay.PenColor.OldColorIndex;
                    if (!vLay.On)
                        ncolor = -ncolor;
                    AddRecord(62, ncolor.ToString());
                    // True color (420) is added only when the pen color's flag is
                    // PenColorFlag.True and the target version is after 2003; the index under 62
                    // is written in every case.
                    if (vLay.PenColor.ColorFlag == PenColorFlag.True && version > 2003)
                        AddRecord(420, GetRGB(vLay.PenColor));
                    // The linetype name goes through GetLineTypeName, then ValidateTableName and
                    // StringToDXF, the same conversion the layer name gets.
                    string ltypestring = GetLineTypeName(vLay.LineType);
                    ltypestring = ValidateTableName(ltypestring);
                    AddRecord(6, StringToDXF(ltypestring));
                    // Plot flag 290 = 0 is written for a layer named DEFPOINTS in any letter case,
                    // or for one whose Plot is false; otherwise group 290 is left out.
                    if (vLay.Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture) == "DEFPOINTS" || vLay.Plot == false)
                        AddRecord(290, "0");
                    // The lineweight under 370 is the integer returned by
                    // LineWeight.GetHashCode().
                    AddRecord(370, vLay.LineWeight.GetHashCode().ToString());
                    // Only versions after 1999 get the shared plot-style handle reference.
                    if (version > 1999)
                        AddRecord(390, m_plothandle);
                    // Extended data follows the record: the layer's xproperties first, then, if
                    // set, its description under AcAecLayerStandard. AddAPPID writes an APPID
                    // entry for that application name.
                    Addxproperties(vLay);
                    // The description block is written only for a non-null, non-empty description,
                    // with an empty 1000 string ahead of the text.
                    if (vLay.Description != null && vLay.Description != "")
                    {
                        AddRecord(1001, "AcAecLayerStandard");
                        AddRecord(1000, "");
                        AddRecord(1000, vLay.Description);
                    }
                }
            }
            // Second pass: external reference layers get newly created handles, because they are
            // written as entries of this document's table.
            if (MainDoc.ExternalReferences.Count > 0)
            {
                foreach (vdDocument externalDoc in MainDoc.ExternalReferences)
                {
                    foreach (vdLayer vlayer2 in externalDoc.Layers)
                    {
                        // Layer "0" of an external reference is skipped, as are deleted layers.
                        if (!vlayer2.Deleted && vlayer2.Name != "0")
                        {
                            MainDoc.MeterProgress.Progress();
                            AddRecord(0, "LAYER");
                            string handleLayer = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                            AddRecord(5, handleLayer);
                            AddRecord(330, allLayershandle);
                            AddRecord(100, "AcDbSymbolTableRecord");
                            AddRecord(100, "AcDbLayerTableRecord");
                            // The name joins the result of GetFileNameWithoutExtension and the
                            // validated layer name with a bar, so site and Walls give site|Walls.
                            string FileNameWithoutExt = vdGlobals.GetFileNameWithoutExtension(externalDoc.FileName);
                            string lname = ValidateTableName(vlayer2.Name);

                            string finalLayName = FileNameWithoutExt + "|" + lname;
                            AddRecord(2, StringToDXF(finalLayName));
                            // xRefLayers maps each composed name to its new handle. When two
                            // external references produce the same name, the first handle is kept,
                            // while the record is still written for both.
                            if (!xRefLayers.ContainsKey(finalLayName))
                                xRefLayers.Add(finalLayName, handleLayer);
                            i = 0;
                            if (vlayer2.Frozen && vlayer2.Name != MainDoc.ActiveLayer.Name)
                                i = i + 1;
                            if (vlayer2.Lock)
                                i = i + 4;
                            // The composed name always contains a bar, so flag 16 is always added
                            // in this pass.
                            if (finalLayName.Contains("|")) // if it is xref-dependent set last bit
                                AddRecord(70, (i + 16).ToString());
                            else
                                AddRecord(70, i.ToString());
                            int ncolor = vlayer2.PenColor.OldColorIndex;
                            if (vlayer2.On == false)
                                ncolor = -ncolor;
                            AddRecord(62, ncolor.ToString());
                            if (vlayer2.PenColor.ColorFlag == PenColorFlag.True && version > 2003)
                                AddRecord(420, GetRGB(vlayer2.PenColor));
                            // External reference layers are always written with linetype
                            // Continuous and get no xproperties or description.
                            AddRecord(6, "Continuous");
                            // In this pass only the DEFPOINTS name turns plotting off; the layer's
                            // Plot property is not read.
                            if (vlayer2.Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture) == "DEFPOINTS")
                                AddRecord(290, "0");

                            AddRecord(370, vlayer2.LineWeight.GetHashCode().ToString());
                            if (version > 1999)
                                AddRecord(390, m_plothandle);
                        }
                    }
                }
            }
            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Writes the STYLE table, one record per non-deleted text style, each owned by a newly
        /// created table handle.
        /// </summary>
        private void AddTextStyles()
        {
            AddRecord(0, "TABLE");
            AddRecord(2, "STYLE");
            string Stylehandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, Stylehandle);
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            // The entry count is the number of non-deleted styles, matching the records written by
            // the loop.
            AddRecord(70, (MainDoc.TextStyles.GetNotDeletedItems().Length).ToString());
            foreach (vdTextstyle vStyle in MainDoc.TextStyles)
            {
                if (vStyle.Deleted == false)
                {
                    AddRecord(0, "STYLE");
                    AddRecord(5, vStyle.Handle.ToStringValue());
                    AddRecord(330, Stylehandle);
                    AddRecord(100, "AcDbSymbolTableRecord");
                    AddRecord(100, "AcDbTextStyleTableRecord");
                    string orgname = vStyle.Name;
                    orgname = StringToDXF(ValidateTableName(orgname));
                    // A style whose name starts with RECOVER (case-sensitive) is written with an
                    // empty name. orgname is cleared, so the flag and ttf checks below treat it as
                    // unnamed.
                    if (vStyle.Name.StartsWith("RECOVER"))
                    {
                        AddRecord(2, "");
                        orgname = "";
                    }
                    else
                        AddRecord(2, orgname);
                    // Flag 16 for a name containing a bar takes precedence; otherwise an empty
                    // written name gives 1 and any other name gives 0.
                    if (vStyle.Name.Contains("|")) // if it is xref-dependent set last bit
                        AddRecord(70, "16");
                    else if (orgname == "")
                        AddRecord(70, "1");
                    else
                        AddRecord(70, "0");
                    // Height, width factor and obliquing angle are written as stored; 71 comes
                    // from Flag.GetHashCode().
                    AddRecord(40, vStyle.Height);
                    AddRecord(41, vStyle.WidthFactor);
                    AddRecord(50, vStyle.Extra.ObliquingAngle);
                    AddRecord(71, vStyle.Flag.GetHashCode().ToString());
                    // The last-used height (42) is always the fixed value 0.2, not a value from
                    // the style.
                    AddRecord(42, 0.2);
                    // .shx fonts are written as stored, together with the big font file.
                    if (MiviTro.Serialize.Activator.IsExtensionOf(vStyle.FontFile, ".shx"))
                    {
                        AddRecord(3, vStyle.FontFile);
                        AddRecord(4, vStyle.BigFontFile);
                    }
                    else if (MiviTro.Serialize.Activator.IsExtensionOf(vStyle.FontFile, ".ttf"))
                    {
                        // A .ttf font name is passed through StringToDXF and reused in the ACAD
                        // extended data, which is written only for styles with a non-empty name.
                        string fname = StringToDXF(vStyle.FontFile);
                        AddRecord(3, fname);
                        AddRecord(4, vStyle.BigFontFile);
                        if (orgname != "")
                        {
                            AddRecord(1001, "ACAD");
                            AddRecord(1000, fname);
                            // Bold adds 33554432 and italic adds 16777216, so a bold italic style
                            // writes 50331648 under 1071 and a plain one writes 0.
                            int fontflags = 0;
                            if (vStyle.Extra.Bold)
                                fontflags += 33554432;
                            if (vStyle.Extra.IsItalic)
                                fontflags += 16777216;
                            AddRecord(1071, fontflags.ToString());
                        }
                    }
                    else
                    {
                        // For any other font file, a name containing arial in any case, such as
                        // ArialNarrow.fon, is written as arial.ttf; other names pass through
                        // unchanged.
                        if (vStyle.FontFile.ToLower().Contains("arial"))
                        {
                            AddRecord(3, "arial.ttf");
                            AddRecord(4, vStyle.BigFontFile);
                        }
                        else
                        {
                            AddRecord(3, vStyle.FontFile);
                            AddRecord(4, vStyle.BigFontFile);
                        }
                    }
                    // The style's xproperties come last, after the ACAD extended data when that
                    // was written.
                    Addxproperties(vStyle);
                }
            }
            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Writes an empty VIEW table (count 0, no records), followed by the UCS table with one
        /// record per named UCS.
        /// </summary>
        private void AddView_UCS()
        {
            AddRecord(0, "TABLE");
            AddRecord(2, "VIEW");
            string temphandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, temphandle);
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            AddRecord(70, "0");
            AddRecord(0, "ENDTAB");
            AddRecord(0, "TABLE");
            AddRecord(2, "UCS");
            string ucshandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, ucshandle);
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            // The count is the whole NamedUCSs collection, and the loop writes every item without
            // a deleted check, so the two agree.
            AddRecord(70, MainDoc.NamedUCSs.Count);
            foreach (vdNamedUCS ucsn in MainDoc.NamedUCSs)
            {
                AddRecord(0, "UCS");
                AddRecord(5, ucsn.Handle.ToStringValue());
                AddRecord(330, ucshandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbUCSTableRecord");
                AddRecord(2, ucsn.Name);
                AddRecord(70, 0);
                // The stored UCSMatrix is inverted, and origin (10), X axis (11) and Y axis (12)
                // are read from the inverse. For example, a matrix that translates by (-5, 0, 0)
                // yields origin (5, 0, 0).
                Matrix ucs = ucsn.UCSMatrix.GetInvertion();
                AddRecord(10, ucs.Offset.x);
                AddRecord(20, ucs.Offset.y);
                AddRecord(30, ucs.Offset.z);
                AddRecord(11, ucs.Xdir.x);
                AddRecord(21, ucs.Xdir.y);
                AddRecord(31, ucs.Xdir.z);
                AddRecord(12, ucs.Ydir.x);
                AddRecord(22, ucs.Ydir.y);
                AddRecord(32, ucs.Ydir.z);
                // Groups 79 and 146 are always written as 0.
                AddRecord(79, 0);
                AddRecord(146, 0);
            }
            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Returns the names after ValidateTableName and StringToDXF, in input order. Only the
        /// first of any names that become equal under vdStringEqualityComparer is kept. Empty input
        /// gives an empty array.
        /// </summary>
        private StringArray FixXpropertyNames(StringArray xnames)
        {
            StringArray handledItems = new StringArray();
            // The dictionary serves only as a set of names already taken; its values are never
            // read.
            Dictionary<string, string> savedItems = new Dictionary<string, string>(new vdStringEqualityComparer());
            string str = "";
            foreach (string xname in xnames)
            {
                str = StringToDXF(ValidateTableName(xname));
                if (!savedItems.ContainsKey(str))
                {
                    savedItems.Add(str, str);
                    handledItems.AddItem(str);
                }
            }
            return handledItems;
        }

        private void AddAPPID()
        {
            // The count starts with the document's names and adds one for each fixed name missing
            // from them. With document names ACAD and MYAPP it is 2 + 7 = 9, before the version
            // and image additions.
            int count = 0;
            StringArray allXproped = MainDoc.GetAllXpropertiesNames();
            StringArray handledItems = FixXpropertyNames(allXproped);
            count = count + handledItems.Count;
            if (!handledItems.Contains("VDEXTRAPARAM", true))
                count = count + 1;
            if (!handledItems.Contains("VDEXTRASOLID2D", true))
                count = count + 1;
            if (!handledItems.Contains("VD_TEMPHATCH", true))
                count = count + 1;
            if (!handledItems.Contains("ACAD", true))
                count = count + 1;
            if (!handledItems.Contains("PE_URL", true))
                count = count + 1;
            if (!handledItems.Contains("AcAecLayerStandard", true))
                count = count + 1;
            if (!handledItems.Contains("ACAD_DSTYLE_DIMJAG", true))
                count = count + 1;
            if (!handledItems.Contains("ACAD_DSTYLE_DIMTALN", true))
                count = count + 1;
            // Version 2013 adds one to the count, and a further one when HATCHBACKGROUNDCOLOR is
            // not among the document names.
            if (version == 2013)
                count = count + 1;
            // A single embedded image definition is enough; the loop stops at the first one found.
            bool hasdataimage = false;
            foreach (vdImageDef imgd in MainDoc.Images)
            {
                if (imgd.IsEmbeded)
                {
                    hasdataimage = true;
                    break;
                }
            }
            if (hasdataimage)
                count = count + 1;
            if (version == 2013 && !handledItems.Contains("HATCHBACKGROUNDCOLOR", true))
                count = count + 1;
            AddRecord(0, "TABLE");
            AddRecord(2, "APPID");
            string tblHand = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, tblHand);
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            AddRecord(70, count.ToString());
            // Each fixed name is written only under the same test that counted it, so names the
            // document already has are written once, by the loop at the end.
            if (!handledItems.Contains("AcAecLayerStandard", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tblHand);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, "AcAecLayerStandard");
                AddRecord(70, "0");
            }
            if (!handledItems.Contains("VDEXTRAPARAM", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tblHand);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, "VDEXTRAPARAM");
                AddRecord(70, "0");
            }

            if (!handledItems.Contains("ACAD_DSTYLE_DIMJAG", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tblHand);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, "ACAD_DSTYLE_DIMJAG");
                AddRecord(70, "0");
            }

            if (!handledItems.Contains("ACAD_DSTYLE_DIMTALN", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tblHand);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, "ACAD_DSTYLE_DIMTALN");
                AddRecord(70, "0");
            }

            if (!handledItems.Contains("VDEXTRASOLID2D", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tblHand);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, "VDEXTRASOLID2D");
                AddRecord(70, "0");
            }

            if (!handledItems.Contains("VD_TEMPHATCH", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tblHand);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, "VD_TEMPHATCH");
                AddRecord(70, "0");
            }

            if (!handledItems.Contains("ACAD", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tblHand);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, "ACAD");
                AddRecord(70, "0");
            }
            if (!handledItems.Contains("PE_URL", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tblHand);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, "PE_URL");
                AddRecord(70, "0");
            }
            // VD_IMAGEDEF_NAME is written whenever an embedded image was found, and its presence
            // among the document names is not tested.
            if (hasdataimage)
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tblHand);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, "VD_IMAGEDEF_NAME");
                AddRecord(70, "0");
            }
            if (version == 2013 && !handledItems.Contains("HATCHBACKGROUNDCOLOR", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tblHand);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, "HATCHBACKGROUNDCOLOR");
                AddRecord(70, "0");
            }
            string n = "";

            // Every remaining document name gets its own APPID record with a new handle, owned by
            // tblHand.
            foreach (string appname in handledItems)
            {
                // ACAD is written here only when it is among the document's names, in which case
                // the fixed entry above was skipped. This keeps it from being written twice. The
                // comparison is case-sensitive.
                if (!appname.Equals("ACAD") || handledItems.Contains("ACAD", true))
                {
                    // Empty names are skipped. A name ending in CR LF has every CR LF pair
                    // removed, so "AB\r\nC\r\n" is written as ABC.
                    if (appname != "" && appname != string.Empty)
                    {
                        n = appname;
                        if (appname.EndsWith("\r\n"))
                        {
                            n = appname.Replace("\r\n", "");
                        }
                        AddRecord(0, "APPID");
                        AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                        AddRecord(330, tblHand);
                        AddRecord(100, "AcDbSymbolTableRecord");
                        AddRecord(100, "AcDbRegAppTableRecord");
                        AddRecord(2, n);
                        AddRecord(70, "0");
                    }
                }
            }
            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Writes BLOCK_RECORD entries for model space, each layout, each block, one anonymous
        /// block per dimension and, when custom objects are not exploded, one per explodable proxy
        /// figure. Each written name and its new handle are appended to BlockHandles.
        /// </summary>
        private void AddBlockRecords()
        {
            AddRecord(0, "TABLE");
            AddRecord(2, "BLOCK_RECORD");
            string TabHand = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, TabHand);
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            // With 3 blocks and 2 layouts the count is 3 + 2 + 1 = 6; the dimension and proxy
            // records written later are not part of this sum.
            int count = MainDoc.Blocks.GetNotDeletedItems().Length + MainDoc.LayOuts.GetNotDeletedItems().Length + 1; // +1 for mspace
            AddRecord(70, count.ToString());
            AddRecord(0, "BLOCK_RECORD");
            // The model space record handle is kept in generalhandle, and its 340 points to the
            // Model layout's handle.
            string rechand = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            generalhandle = rechand;
            AddRecord(5, rechand);
            AddRecord(330, TabHand);
            AddRecord(100, "AcDbSymbolTableRecord");
            AddRecord(100, "AcDbBlockTableRecord");
            AddRecord(2, "*Model_Space");
            AddRecord(340, MainDoc.Model.Handle.ToStringValue());
            BlockHandles.AddItem(new BlkRecord("*Model_Space", rechand));
            // The first layout written is named *Paper_Space and the next ones *Paper_Space0,
            // *Paper_Space1 and so on. For version 14 the loop stops once paperspace reaches 0, so
            // only the first layout is written.
            int paperspace = -1;
            string stemp = "";
            foreach (vdLayout vLay in MainDoc.LayOuts)
            {
                // Deleted layouts and vdLayoutSplit layouts are skipped and do not advance the
                // counter.
                if (vLay.Deleted == false && !(vLay is vdLayoutSplit))
                {
                    if (version == 14 && paperspace == 0)
                        break;
                    AddRecord(0, "BLOCK_RECORD");
                    rechand = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                    AddRecord(5, rechand);
                    AddRecord(330, TabHand);
                    AddRecord(100, "AcDbSymbolTableRecord");
                    AddRecord(100, "AcDbBlockTableRecord");
                    if (paperspace >= 0)
                        stemp = "*Paper_Space" + paperspace.ToString();
                    else
                        stemp = "*Paper_Space";
                    AddRecord(2, stemp);
                    AddRecord(340, vLay.Handle.ToStringValue());
                    BlockHandles.AddItem(new BlkRecord(stemp, rechand));
                    paperspace++;
                }
            }

            // Block records have no layout (340 is 0) and carry the insert units as an integer
            // under 70.
            foreach (vdBlock vBlock in MainDoc.Blocks)
            {
                if (vBlock.Deleted == false)
                {
                    MainDoc.MeterProgress.Progress();
                    AddRecord(0, "BLOCK_RECORD");
                    rechand = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                    AddRecord(5, rechand);
                    AddRecord(330, TabHand);
                    AddRecord(100, "AcDbSymbolTableRecord");
                    AddRecord(100, "AcDbBlockTableRecord");
                    AddRecord(2, StringToDXF(ValidateTableName(vBlock.Name)));
                    AddRecord(340, "0");
                    AddRecord(70, ((int)vBlock.InsUnits));
                    // BlockHandles receives the raw block name, while group 2 holds the name after
                    // ValidateTableName and StringToDXF.
                    BlockHandles.AddItem(new BlkRecord(vBlock.Name, rechand));
                }
            }

            // The dimension list is kept in the dims field; deleted dimensions and those without a
            // Document are skipped.
            dims = GetDimensions();
            int ncnt = 0;
            string dimblockname = "";
            vdBlock dimBLock = null;
            //loop through dimensions and create unnamed blocks to store their exploded geometry
            foreach (vdDimension dim in dims)
            {
                if (dim.Deleted == false && dim.Document != null)
                {
                    ncnt++;
                    //we need blocks for dimensions
                    AddRecord(0, "BLOCK_RECORD");
                    rechand = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                    AddRecord(5, rechand);
                    AddRecord(330, TabHand);
                    AddRecord(100, "AcDbSymbolTableRecord");
                    AddRecord(100, "AcDbBlockTableRecord");
                    // The block name is *D followed by the dimension's handle string, so handle 1A
                    // gives *D1A.
                    dimblockname = "*D" + dim.Handle.ToStringValue();
                    AddRecord(2, dimblockname);
                    // An in-memory block with its own new handle is built to hold the dimension's
                    // exploded geometry.
                    dimBLock = new vdBlock();
                    dimBLock.SetUnRegisterDocument(MainDoc);
                    dimBLock.setDocumentDefaults();
                    dimBLock.Handle.InternalSetValue(MainDoc.CreateNewHandle());
                    dimBLock.Name = dimblockname;

                    // Starting from the inverse of the dimension's ECS, a z shift is added. The
                    // shift is the negated z of the text position in that system, so a z of 4
                    // gives -4.
                    Matrix mat = dim.ECSMatrix.GetInvertion();
                    mat.TranslateMatrix(0, 0, (dim.ECSMatrix.GetInvertion().Transform(dim.TextPosition) * (-1)).z);
                    // Each exploded figure is transformed by that matrix, given a new handle and
                    // added to the block.
                    foreach (vdFigure vFig in dim.Explode())
                    {
                        vFig.Transformby(mat);
                        vFig.Handle.InternalSetValue(MainDoc.CreateNewHandle()); //just to make sure handle is not duplicate
                        dimBLock.Entities.AddItem(vFig);
                    }
                    BlockHandles.AddItem(new BlkRecord(dimblockname, rechand));

                    vdBlock cBlock = null;
                    // dimsDict keeps the first non-null block recorded for a dimension. Only when
                    // this call stores the block is the 340 record written; otherwise the new
                    // block is not stored in dimsDict.
                    if (!dimsDict.TryGetValue(dim, out cBlock) || cBlock == null)
                    {
                        dimsDict[dim] = dimBLock;
                        AddRecord(340, "0");
                    }
                }
            }
            string where = "";
            // Proxy handling runs only when custom objects are not exploded on save.
            if (!MainDoc.ExplodeCustomObjectsOnSave)
            {
                foreach (DictionaryEntry valuePair in Handlelist)
                {
                    if (valuePair.Value is IvdProxyFigure)
                    {
                        //Figures who are in vdProxyFigures array, they have already been replaced by their proxy. However
                        //they may also be exploded (vdDivideM,vdDivideD,vdMeasureM) so we have to handle this the same as a dimension
                        vdFigure fig = valuePair.Value as vdFigure;
                        if (fig != null)
                        {
                            // A record named vdExplode_ plus the figure's handle is written only
                            // if Explode returns at least one entity; the exploded entities
                            // themselves are not kept here.
                            vdEntities exploded = fig.Explode();
                            if (exploded != null && exploded.Count >= 1)
                            {
                                AddRecord(0, "BLOCK_RECORD");
                                rechand = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                                AddRecord(5, rechand);
                                AddRecord(330, TabHand);
                                AddRecord(100, "AcDbSymbolTableRecord");
                                AddRecord(100, "AcDbBlockTableRecord");
                                where = "vdExplode_" + fig.Handle.ToStringValue();
                                AddRecord(2, where);
                                AddRecord(340, "0");
                                BlockHandles.AddItem(new BlkRecord(where, rechand));
                            }
                        }
                    }
                }
            }
            // ENDTAB closes the block record table after all four groups of records.
            AddRecord(0, "ENDTAB");
        }
    }
}
