/*
 * Writes the TABLES-section tables of a DXF export from MainDoc: LAYER, STYLE, VIEW and UCS,
 * APPID, BLOCK_RECORD and DIMSTYLE. Each writer emits a TABLE header with a fresh handle from
 * MainDoc.CreateNewHandle, a record count in group 70, one record per item whose group 330 points
 * back to that table handle, and then ENDTAB. Several fields carry state between these writers and
 * the rest of the class: m_plothandle, allLayershandle, mDictionaryhandle, xRefLayers,
 * generalhandle, dims, dimsDict and BlockHandles. AddDimStyles looks up arrow-block handles in the
 * BlockHandles list that AddBlockRecords and AddBlkRecord fill, so those lookups only find entries
 * written before it runs.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Render;
using VDColor = MiviTro.Professional.vdObjects.vdColor;
using MiviTro.Serialize;

namespace talveRia
{
    public partial class vdDXFSAVE
    {
        /// <summary>
        /// Writes the LAYER table: the document's own layers first, then the layers of every
        /// external reference, all under one count and one table handle.
        /// </summary>
        void AddLayers()
        {
            int lflags = 0;
            // One shared handle is generated here and written as group 390 on every layer record
            // when version is above 1999.
            this.m_plothandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(0, "TABLE");
            AddRecord(2, "LAYER");
            // allLayershandle is the parent handle (group 330) of every layer record below, and
            // mDictionaryhandle is the extension-dictionary handle referenced by group 360.
            allLayershandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            mDictionaryhandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, allLayershandle);
            // The 102 groups "{ACAD_XDICTIONARY" and "}" bracket the 360 dictionary reference on
            // the table header.
            AddRecord(102, "{ACAD_XDICTIONARY");
            AddRecord(360, mDictionaryhandle);
            AddRecord(102, "}");
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            // The count adds the non-deleted layers of each external reference to the main
            // document's. For example, 5 local layers plus xrefs holding 3 and 2 non-deleted
            // layers gives 10.
            int cnt = MainDoc.Layers.GetNotDeletedItems().Length;
            if (MainDoc.ExternalReferences.Count > 0)
            {
                foreach (vdDocument doc in MainDoc.ExternalReferences)
                {
                    foreach (vdLayer layer in doc.Layers)
                    {
                        if (!layer.Deleted)
                        {
                            ++cnt;
                        }
                    }
                }
            }
            // The count has to be known before any record is written, so it is computed from the
            // collections first.
            AddRecord(70, cnt.ToString());
            foreach (vdLayer layer in MainDoc.Layers)
            {
                if (layer.Deleted)
                    continue;
                // Progress advances once for each layer record that is written.
                MainDoc.MeterProgress.Progress();

                AddRecord(0, "LAYER");
                AddRecord(5, layer.Handle.ToStringValue());
                AddRecord(330, allLayershandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbLayerTableRecord");
                // The name goes through ValidateTableName and then StringToDXF; the same order is
                // used for every table name in this class.
                string lname = ValidateTableName(layer.Name);
                AddRecord(2, StringToDXF(lname));
                lflags = 0;
                // Flag bits: 1 when frozen, unless it is the active layer; 4 when locked; 16 when
                // the name contains "|". A frozen, locked, non-active layer named "a|b" therefore
                // gets 21.
                if (layer.Frozen && layer.Name != MainDoc.ActiveLayer.Name) lflags += 1;
                if (layer.Lock) lflags += 4;
                if (layer.Name.Contains("|"))
                {
                    AddRecord(70, (lflags + 16).ToString());
                }
                else
                {
                    AddRecord(70, lflags.ToString());
                }
                // A layer that is off is written with its color index negated, so index 3 on an
                // off layer becomes -3.
                int pencolor = layer.PenColor.OldColorIndex;
                if (!layer.On)
                    pencolor = -pencolor;
                AddRecord(62, pencolor.ToString());
                // A true-color 420 group follows only for ByColor colors and only when version is
                // above 2003.
                if (layer.PenColor.ColorFlag == VDColor.ColorType.ByColor && version > 2003)
                {
                    AddRecord(420, GetRGB(layer.PenColor));
                }
                string typename = GetLineTypeName(layer.LineType);
                typename = ValidateTableName(typename);
                AddRecord(6, (StringToDXF(typename)));
                // Group 290 = 0 is written for a layer named DEFPOINTS (compared in upper case) or
                // for any layer whose Plot is false; otherwise 290 is left out.
                if (layer.Name.ToUpper(CultureInfo.InvariantCulture) == "DEFPOINTS" || !layer.Plot)
                    AddRecord(290, "0");
                // The lineweight is written as the integer returned by GetHashCode.
                AddRecord(370, layer.LineWeight.GetHashCode().ToString());
                if (version > 1999)
                    AddRecord(390, m_plothandle);
                // Extended properties come after the core groups, followed by the optional
                // description as AcAecLayerStandard xdata: an empty 1000 string and then the text.
                // AddAPPID registers that application name.
                Addxproperties(layer);
                if (layer.Description != null && layer.Description != "")
                {
                    AddRecord(1001, "AcAecLayerStandard");
                    AddRecord(1000, "");
                    AddRecord(1000, layer.Description);
                }
            }

            // Xref layers get a new handle each, not the layer's own, a name prefixed with the
            // xref's file name, linetype Continuous and no xproperties or description. Their layer
            // "0" is skipped.
            if (MainDoc.ExternalReferences.Count > 0)
            {
                foreach (vdDocument doc in MainDoc.ExternalReferences)
                {
                    foreach (vdLayer layer in doc.Layers)
                    {
                        if (layer.Deleted)
                            continue;
                        if (layer.Name == "0")
                            continue;

                        MainDoc.MeterProgress.Progress();

                        AddRecord(0, "LAYER");

                        // The handle comes from MainDoc, because the layer belongs to another
                        // document.
                        string handle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();

                        AddRecord(5, handle);
                        AddRecord(330, allLayershandle);
                        AddRecord(100, "AcDbSymbolTableRecord");
                        AddRecord(100, "AcDbLayerTableRecord");
                        string fileName = vdGlobals.GetFileNameWithoutExtension(doc.FileName);
                        string lname = ValidateTableName(layer.Name);
                        // For example, layer WALLS in the referenced file site.dxf becomes
                        // "site|WALLS".
                        string lxname = fileName + "|" + lname;
                        AddRecord(2, StringToDXF(lxname));
                        // When two referenced drawings share a file name and a layer name, both
                        // produce the same "file|layer" key, and only the first handle is kept.
                        if (!xRefLayers.ContainsKey(lxname))
                            xRefLayers.Add(lxname, handle);
                        // Because lxname always contains "|", flag 16 is added to every xref layer
                        // here. A frozen xref layer that is not active gets 1 + 16 = 17.
                        lflags = 0;
                        if (layer.Frozen && layer.Name != MainDoc.ActiveLayer.Name) lflags += 1;
                        if (layer.Lock) lflags += 4;
                        if (lxname.Contains("|"))
                        {
                            AddRecord(70, (lflags + 16).ToString());
                        }
                        else
                        {
                            AddRecord(70, lflags.ToString());
                        }
                        int pencolor = layer.PenColor.OldColorIndex;
                        if (!layer.On)
                            pencolor = -pencolor;
                        AddRecord(62, pencolor.ToString());
                        if (layer.PenColor.ColorFlag == VDColor.ColorType.ByColor && version > 2003)
                        {
                            AddRecord(420, GetRGB(layer.PenColor));
                        }
                        AddRecord(6, "Continuous");
                        // Unlike local layers, only the DEFPOINTS name triggers 290 here; the
                        // layer's Plot setting is not read.
                        if (layer.Name.ToUpper(CultureInfo.InvariantCulture) == "DEFPOINTS")
                            AddRecord(290, "0");
                        AddRecord(370, layer.LineWeight.GetHashCode().ToString());
                        if (version > 1999)
                            AddRecord(390, m_plothandle);
                    }
                }
            }

            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Writes the STYLE table, one record per non-deleted text style, with font file, height,
        /// width and oblique data.
        /// </summary>
        void AddTextStyles()
        {
            AddRecord(0, "TABLE");
            AddRecord(2, "STYLE");
            // The table handle is kept so each style record can point to it through group 330.
            string tableHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, tableHandle);
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            AddRecord(70, MainDoc.TextStyles.GetNotDeletedItems().Length.ToString());
            foreach (vdTextstyle textstyle in MainDoc.TextStyles)
            {
                if (textstyle.Deleted)
                    continue;
                AddRecord(0, "STYLE");
                AddRecord(5, textstyle.Handle.ToStringValue());
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbTextStyleTableRecord");
                string fontname = textstyle.Name;
                fontname = ValidateTableName(fontname);
                fontname = StringToDXF(fontname);
                // A style whose name starts with "RECOVER" is written with an empty name. Clearing
                // fontname also gives it flag 1 below and suppresses the ACAD font xdata.
                if (textstyle.Name.StartsWith("RECOVER"))
                {
                    AddRecord(2, "");
                    fontname = "";
                }
                else
                {
                    AddRecord(2, fontname);
                }

                // The "|" test comes first, so a name containing "|" gets 16 even when it also
                // starts with "RECOVER".
                if (textstyle.Name.Contains("|"))
                {
                    AddRecord(70, "16");
                }
                else if (fontname == "")
                {
                    AddRecord(70, "1");
                }
                else
                {
                    AddRecord(70, "0");
                }

                // Height, width factor and obliquing angle are written as numbers; the flag is
                // written as the integer from GetHashCode, and group 42 is always 0.2.
                AddRecord(40, textstyle.Height);
                AddRecord(41, textstyle.WidthFactor);
                AddRecord(50, textstyle.Extra.ObliquingAngle);
                AddRecord(71, textstyle.Flag.GetHashCode().ToString());
                AddRecord(42, 0.2);

                // The font file's extension selects the branch. An .shx file is written as it
                // stands, together with the big font.
                if (MiviTro.Serialize.Activator.IsExtensionOf(textstyle.FontFile, ".shx"))
                {
                    AddRecord(3, textstyle.FontFile);
                    AddRecord(4, (textstyle.BigFontFile));
                }
                else if (MiviTro.Serialize.Activator.IsExtensionOf(textstyle.FontFile, ".ttf"))
                {
                    // A .ttf name goes through StringToDXF. A named style also gets ACAD xdata
                    // with the font name and a 1071 flag word: bold adds 33554432 and italic
                    // 16777216, so a bold italic font gives 50331648.
                    string name = StringToDXF(textstyle.FontFile);
                    AddRecord(3, name);
                    AddRecord(4, (textstyle.BigFontFile));

                    if (fontname != "")
                    {
                        AddRecord(1001, "ACAD");
                        AddRecord(1000, name);
                        int lfontType = 0;
                        if (textstyle.Extra.Bold)
                            lfontType += 33554432;
                        if (textstyle.Extra.IsItalic)
                            lfontType += 16777216;
                        AddRecord(1071, lfontType.ToString());
                    }
                }
                else
                {
                    // For any other extension, a file name containing "arial" (compared in lower
                    // case) is replaced with arial.ttf; all other names are written unchanged.
                    if (textstyle.FontFile.ToLower().Contains("arial"))
                    {
                        AddRecord(3, "arial.ttf");
                    }
                    else
                    {
                        AddRecord(3, textstyle.FontFile);
                    }
                    AddRecord(4, (textstyle.BigFontFile));
                }
                // Extended properties end each style record.
                Addxproperties(textstyle);
            }
            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Writes an empty VIEW table with count 0, then the UCS table with one record per named
        /// UCS.
        /// </summary>
        void AddView_UCS()
        {
            AddRecord(0, "TABLE");
            AddRecord(2, "VIEW");
            AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            AddRecord(70, "0");
            AddRecord(0, "ENDTAB");

            AddRecord(0, "TABLE");
            AddRecord(2, "UCS");
            string handle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, handle);
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            // The count is NamedUCSs.Count, and the loop writes every entry, with no deleted
            // filter.
            AddRecord(70, MainDoc.NamedUCSs.Count);
            foreach (vdNamedUCS ucs in MainDoc.NamedUCSs)
            {
                AddRecord(0, "UCS");
                AddRecord(5, ucs.Handle.ToStringValue());
                AddRecord(330, handle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbUCSTableRecord");
                AddRecord(2, ucs.Name);
                AddRecord(70, 0.0);
                // The UCS matrix is inverted. The inverse's offset becomes the origin (10/20/30),
                // its Xdir the X axis (11/21/31) and its Ydir the Y axis (12/22/32).
                Matrix m = ucs.UCSMatrix.GetInvertion();
                AddRecord(10, m.Offset.x);
                AddRecord(20, m.Offset.y);
                AddRecord(30, m.Offset.z);
                AddRecord(11, m.Xdir.x);
                AddRecord(21, m.Xdir.y);
                AddRecord(31, m.Xdir.z);
                AddRecord(12, m.Ydir.x);
                AddRecord(22, m.Ydir.y);
                AddRecord(32, m.Ydir.z);
                // Groups 79 and 146 are always written as 0.
                AddRecord(79, 0);
                AddRecord(146, 0);
            }
            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Cleans each xproperty name with ValidateTableName and StringToDXF, then drops any
        /// cleaned name that vdStringEqualityComparer finds equal to an earlier one. The first
        /// occurrence keeps its place in the returned order.
        /// </summary>
        MiviTro.Professional.vdCollections.StringArray FixXpropertyNames(MiviTro.Professional.vdCollections.StringArray xnames)
        {
            MiviTro.Professional.vdCollections.StringArray ret = new MiviTro.Professional.vdCollections.StringArray();
            Dictionary<string, string> nms = new Dictionary<string, string>(new vdStringEqualityComparer());
            string name = "";
            foreach (string name1 in xnames)
            {
                // Duplicates are detected after cleaning, so two raw names that clean to the same
                // string leave only one entry.
                name = StringToDXF(ValidateTableName(name1));
                if (!nms.ContainsKey(name))
                {
                    nms.Add(name, name);
                    ret.AddItem(name);
                }
            }
            return ret;
        }

        /// <summary>
        /// Writes the APPID table: the cleaned names from the document's xproperties plus a fixed
        /// set of built-in application names that are added only when missing from that list.
        /// </summary>
        void AddAPPID()
        {
            int lines = 0;

            // The names are cleaned once here and reused for both the count and the records, so
            // both see the same list.
            MiviTro.Professional.vdCollections.StringArray xpropnames = MainDoc.GetAllXpropertiesNames();

            MiviTro.Professional.vdCollections.StringArray FixedXpropertyNames = FixXpropertyNames(xpropnames);

            // The count starts with the number of cleaned names and adds one for each built-in
            // name that the list lacks.
            lines = lines + FixedXpropertyNames.Count;

            // The second argument to Contains is passed as true on every check, in the count and
            // in the record blocks alike.
            if (!FixedXpropertyNames.Contains("VDEXTRAPARAM", true))
                ++lines;
            if (!FixedXpropertyNames.Contains("VDEXTRASOLID2D", true))
                ++lines;
            if (!FixedXpropertyNames.Contains("VD_TEMPHATCH", true))
                ++lines;
            if (!FixedXpropertyNames.Contains("ACAD", true))
                ++lines;
            if (!FixedXpropertyNames.Contains("PE_URL", true))
                ++lines;
            if (!FixedXpropertyNames.Contains("AcAecLayerStandard", true))
                ++lines;
            if (!FixedXpropertyNames.Contains("ACAD_DSTYLE_DIMJAG", true))
                ++lines;
            if (!FixedXpropertyNames.Contains("ACAD_DSTYLE_DIMTALN", true))
                ++lines;
            // Version 2013 adds one to the count here, separately from the HATCHBACKGROUNDCOLOR
            // check further down.
            if (version == 2013)
                ++lines;
            // extday becomes true as soon as one image definition is embedded. The loop then
            // stops, and a single VD_IMAGEDEF_NAME record is added.
            bool extday = false;
            foreach (vdImageDef imgdef in MainDoc.Images)
            {
                if (imgdef.IsEmbeded)
                {
                    extday = true;
                    break;
                }
            }
            if (extday)
                ++lines;
            if (version == 2013 && !FixedXpropertyNames.Contains("HATCHBACKGROUNDCOLOR", true))
                ++lines;

            // The table header is written only after the count is complete, because group 70 comes
            // before the records.
            AddRecord(0, "TABLE");
            AddRecord(2, "APPID");
            string tableHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, tableHandle);
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            AddRecord(70, lines.ToString());

            // AcAecLayerStandard
            if (!FixedXpropertyNames.Contains("AcAecLayerStandard", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, ("AcAecLayerStandard"));
                AddRecord(70, "0");
            }
            // VDEXTRAPARAM
            if (!FixedXpropertyNames.Contains("VDEXTRAPARAM", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, ("VDEXTRAPARAM"));
                AddRecord(70, "0");
            }
            // ACAD_DSTYLE_DIMJAG
            if (!FixedXpropertyNames.Contains("ACAD_DSTYLE_DIMJAG", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, ("ACAD_DSTYLE_DIMJAG"));
                AddRecord(70, "0");
            }
            // ACAD_DSTYLE_DIMTALN
            if (!FixedXpropertyNames.Contains("ACAD_DSTYLE_DIMTALN", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, ("ACAD_DSTYLE_DIMTALN"));
                AddRecord(70, "0");
            }
            // VDEXTRASOLID2D
            if (!FixedXpropertyNames.Contains("VDEXTRASOLID2D", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, ("VDEXTRASOLID2D"));
                AddRecord(70, "0");
            }
            // VD_TEMPHATCH
            if (!FixedXpropertyNames.Contains("VD_TEMPHATCH", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, ("VD_TEMPHATCH"));
                AddRecord(70, "0");
            }
            // ACAD
            if (!FixedXpropertyNames.Contains("ACAD", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, ("ACAD"));
                AddRecord(70, "0");
            }
            // PE_URL
            if (!FixedXpropertyNames.Contains("PE_URL", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, ("PE_URL"));
                AddRecord(70, "0");
            }
            // VD_IMAGEDEF_NAME is not checked against the document's names; it depends only on
            // extday.
            if (extday)
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, ("VD_IMAGEDEF_NAME"));
                AddRecord(70, "0");
            }
            // HATCHBACKGROUNDCOLOR is registered only for version 2013 and only when the document
            // does not already supply it.
            if (version == 2013 && !FixedXpropertyNames.Contains("HATCHBACKGROUNDCOLOR", true))
            {
                AddRecord(0, "APPID");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbRegAppTableRecord");
                AddRecord(2, ("HATCHBACKGROUNDCOLOR"));
                AddRecord(70, "0");
            }
            // "ACAD" is written here when the document supplies it, since the fixed record above
            // is then skipped. Empty names are skipped but still counted in lines.
            string strg = "";
            foreach (string str in FixedXpropertyNames)
            {
                if (str != "" && str != string.Empty)
                {
                    strg = str;
                    // Replace removes every "\r\n" in the name, not just the trailing one, so
                    // "ABC\r\n" becomes "ABC".
                    if (str.EndsWith("\r\n"))
                    {
                        strg = str.Replace("\r\n", "");
                    }
                    AddRecord(0, "APPID");
                    AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                    AddRecord(330, tableHandle);
                    AddRecord(100, "AcDbSymbolTableRecord");
                    AddRecord(100, "AcDbRegAppTableRecord");
                    AddRecord(2, (strg));
                    AddRecord(70, "0");
                }
            }

            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Writes one BLOCK_RECORD for a block under the given table handle. The record gets a new
        /// handle, not the block's own, and layout group 340 = 0. The raw block name and that
        /// handle are stored in BlockHandles for later lookups.
        /// </summary>
        internal void AddBlkRecord(vdBlock blk, string allhandle)
        {
            MainDoc.MeterProgress.Progress();
            AddRecord(0, "BLOCK_RECORD");
            string blkhandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, blkhandle);
            AddRecord(330, allhandle);
            AddRecord(100, "AcDbSymbolTableRecord");
            AddRecord(100, "AcDbBlockTableRecord");
            AddRecord(2, StringToDXF(ValidateTableName(blk.Name)));
            AddRecord(340, "0");
            // Group 70 carries the block's insertion units cast to int.
            AddRecord(70, (int)blk.InsUnits);
            // BlockHandles is keyed by blk.Name as it stands, not by the validated name written in
            // group 2.
            BlockHandles.AddItem(new BlkRecord(blk.Name, blkhandle));
        }

        /// <summary>
        /// Writes the BLOCK_RECORD table: model space, then paper spaces from layouts, user blocks,
        /// one record per dimension and one per explodable proxy figure. Each name and handle pair
        /// is stored in BlockHandles.
        /// </summary>
        void AddBlockRecords()
        {
            AddRecord(0, "TABLE");
            AddRecord(2, "BLOCK_RECORD");
            string tableHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, tableHandle);
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            // The count is non-deleted blocks plus non-deleted layouts plus one for model space.
            // For example, 4 blocks and 2 layouts give 7.
            int cnt = MainDoc.Blocks.GetNotDeletedItems().Length
                    + MainDoc.LayOuts.GetNotDeletedItems().Length + 1;
            AddRecord(70, cnt.ToString());
            AddRecord(0, "BLOCK_RECORD");
            string handle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            // generalhandle keeps the model space record's handle for use outside this method.
            generalhandle = handle;
            AddRecord(5, handle);
            AddRecord(330, tableHandle);
            AddRecord(100, "AcDbSymbolTableRecord");
            AddRecord(100, "AcDbBlockTableRecord");
            AddRecord(2, "*Model_Space");
            // Group 340 links model space to the Model layout's handle.
            AddRecord(340, MainDoc.Model.Handle.ToStringValue());
            BlockHandles.AddItem(new BlkRecord("*Model_Space", handle));
            // index starts at -1, so the first layout becomes "*Paper_Space" and later ones
            // "*Paper_Space0", "*Paper_Space1" and so on.
            int index = -1;
            string idxName = "";
            foreach (vdLayout layout in MainDoc.LayOuts)
            {
                if (layout.Deleted)
                    continue;

                // Split layouts write no record and do not advance index.
                if (layout is MiviTro.Professional.vdPrimaries.vdLayoutSplit)
                    continue;

                // With version 14 the loop stops once index has reached 0, so only the first
                // layout gets a paper space record.
                if (version == 14 && index == 0)
                {
                    break;
                }

                AddRecord(0, "BLOCK_RECORD");
                handle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                AddRecord(5, handle);
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbBlockTableRecord");
                if (index >= 0)
                {
                    idxName = "*Paper_Space" + (index).ToString();
                }
                else
                {
                    idxName = "*Paper_Space";
                }
                AddRecord(2, idxName);
                AddRecord(340, layout.Handle.ToStringValue());
                BlockHandles.AddItem(new BlkRecord(idxName, handle));
                ++index;
            }


            foreach (vdBlock blk in MainDoc.Blocks)
            {
                if (blk.Deleted)
                    continue;
                AddBlkRecord(blk, tableHandle);
            }
            // dims is kept in a field. Each non-deleted dimension that has a document gets a
            // record named "*D" plus its handle, and a block holding its exploded geometry.
            dims = GetDimensions();
            int dimCount = 0;
            string dimname = "";
            vdBlock blk_;

            foreach (vdDimension dim in dims)
            {
                if (dim.Deleted)
                    continue;
                if (dim.Document == null)
                {
                    continue;
                }
                dimCount++;
                AddRecord(0, "BLOCK_RECORD");
                handle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                AddRecord(5, handle);
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbBlockTableRecord");
                dimname = "*D" + dim.Handle.ToStringValue();
                AddRecord(2, dimname);
                // The block is a new vdBlock bound to MainDoc, with document defaults and a fresh
                // handle. It is not added to MainDoc.Blocks.
                blk_ = new vdBlock();
                blk_.SetUnRegisterDocument(MainDoc);
                blk_.setDocumentDefaults();
                blk_.Handle.InternalSetValue(MainDoc.CreateNewHandle());
                blk_.Name = dimname;
                // The matrix combines the dimension's ECS with a translation to its text position
                // and is then inverted. The exploded entities are moved through it, so their
                // coordinates end up relative to that frame.
                Matrix m;
                m = new Matrix();
                m.Multiply(dim.ECSMatrix);
                m.TranslateMatrix(dim.TextPosition);
                m.Invert();
                MiviTro.Professional.vdCollections.vdEntities col = dim.Explode();
                foreach (vdFigure f in col)
                {
                    f.Transformby(m);
                    // Each exploded entity gets a new handle before it joins the block.
                    f.Handle.InternalSetValue(MainDoc.CreateNewHandle());
                    blk_.Entities.AddItem(f);
                }
                BlockHandles.AddItem(new BlkRecord(dimname, handle));
                vdBlock tmp_dimblk = null;
                // The block is stored in dimsDict, and 340 = 0 written, only when the dimension
                // has no entry yet or its entry is null.
                if (!dimsDict.TryGetValue(dim, out tmp_dimblk) || tmp_dimblk == null)
                {
                    dimsDict.Add(dim, blk_);
                    AddRecord(340, "0");
                }
            }

            string blockname = "";
            // When custom objects are not exploded on save, each proxy figure in Handlelist whose
            // Explode returns at least one entity gets a "vdExplode_" plus handle record.
            if (!MainDoc.ExplodeCustomObjectsOnSave)
            {
                foreach (System.Collections.DictionaryEntry item in Handlelist)
                {
                    if (item.Value is MiviTro.Serialize.IvdProxyFigure)
                    {
                        vdFigure fig = item.Value as vdFigure;
                        // Entries that are proxies but not vdFigure, or that explode to nothing,
                        // write no record.
                        if (fig == null)
                            continue;
                        MiviTro.Professional.vdCollections.vdEntities ent = fig.Explode();
                        if (ent == null || ent.Count < 1)
                            continue;
                        AddRecord(0, "BLOCK_RECORD");
                        handle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                        AddRecord(5, handle);
                        AddRecord(330, tableHandle);
                        AddRecord(100, "AcDbSymbolTableRecord");
                        AddRecord(100, "AcDbBlockTableRecord");
                        blockname = "vdExplode_" + fig.Handle.ToStringValue();
                        AddRecord(2, blockname);
                        AddRecord(340, "0");
                        BlockHandles.AddItem(new BlkRecord(blockname, handle));
                    }
                }
            }
            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Writes the DIMSTYLE table: the header, the list of style handles, and then one record
        /// per non-deleted style.
        /// </summary>
        void AddDimStyles()
        {
            AddRecord(0, "TABLE");
            AddRecord(2, "DIMSTYLE");
            string tableHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, tableHandle);
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            int valueCode = 70;
            int cnt = MainDoc.DimStyles.GetNotDeletedItems().Length;
            AddRecord(valueCode, cnt.ToString());
            // Above version 1999 the header adds the AcDbDimStyleTable subclass, and a 71 count
            // taken from DimStyles.Count without the deleted filter used for group 70.
            if (version > 1999)
            {
                AddRecord(100, "AcDbDimStyleTable");
                int valueCode1 = 71;
                cnt = MainDoc.DimStyles.Count;
                AddRecord(valueCode1, cnt.ToString());
            }
            // The first pass writes only the 340 handle list; the second pass writes the records
            // themselves.
            foreach (vdDimstyle styl in MainDoc.DimStyles)
            {
                if (styl.Deleted)
                    continue;

                AddRecord(340, styl.Handle.ToStringValue());
            }
            foreach (vdDimstyle styl in MainDoc.DimStyles)
            {
                if (styl.Deleted)
                    continue;
                AddRecord(0, "DIMSTYLE");
                // The record's handle is written as group 105, where other tables use group 5.
                AddRecord(105, styl.Handle.ToStringValue());
                AddRecord(330, tableHandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbDimStyleTableRecord");
                string name = styl.Name;
                AddRecord(2, StringToDXF(ValidateTableName(name)));
                if (styl.Name.Contains("|"))
                {
                    AddRecord(70, "16");
                }
                else
                {
                    AddRecord(70, "0");
                }

                AddRecord(41, styl.ArrowSize);
                if (!string.IsNullOrEmpty(styl.PostString))
                {
                    AddRecord(3, styl.PostString);
                }
                // Colors (177 for extension lines, 176 for dimension lines, 178 for text) are
                // written through fixColor only when they are not ByLayer.
                if (!styl.ExtLineColor.ByLayer)
                {
                    AddRecord((177), fixColor(styl.ExtLineColor));
                }
                AddRecord(42, styl.ExtLineDist2);
                AddRecord(44, styl.ExtLineDist1);
                bool needJaggedOffset = false;
                // A background mask writes 69 = 1 for the background color or 2 for another color,
                // with the color in group 70. It also sets needJaggedOffset, which adds the xdata
                // at the end of the record.
                if (styl.TextBackGroundMask)
                {
                    needJaggedOffset = true;

                    if (styl.TextBackGroundMaskColor.IsBackGround)
                    {
                        AddRecord(69, "1");
                    }
                    else
                    {
                        AddRecord(69, "2");
                    }
                    AddRecord(70, fixColor(styl.TextBackGroundMaskColor));
                }
                // Visible extension lines write suppression flags 75 and 76 as 0; hidden ones
                // write both as 1.
                if (styl.ExtLineVisible)
                {
                    AddRecord(75, "0");
                    AddRecord(76, "0");
                }
                else
                {
                    AddRecord(75, "1");
                    AddRecord(76, "1");
                }
                AddRecord(40, styl.ScaleFactor);
                AddRecord(172, styl.LineForced.GetHashCode());

                // Groups 281 and 282 both take their value from LineIsInvisible.
                valueCode = 281;
                cnt = styl.LineIsInvisible.GetHashCode();
                AddRecord(valueCode, cnt.ToString());
                valueCode = 282;
                cnt = styl.LineIsInvisible.GetHashCode();
                AddRecord(valueCode, cnt.ToString());

                valueCode = 275;
                cnt = styl.DimAunit.GetHashCode();
                AddRecord(valueCode, cnt.ToString());

                // Group 275 carries the angular unit and group 276 the fractional type.
                valueCode = 276;
                cnt = styl.FractionalType.GetHashCode();
                AddRecord(valueCode, cnt.ToString());

                valueCode = 277;
                cnt = styl.DimLunit.GetHashCode();
                AddRecord(valueCode, cnt.ToString());

                AddRecord(179, styl.DimAdec.ToString());

                valueCode = 71;
                cnt = styl.DimTol.GetHashCode();
                AddRecord(valueCode, cnt.ToString());

                AddRecord(47, styl.DimTp);
                AddRecord(48, styl.DimTm);
                AddRecord(49, styl.ExtLineFixedLength);

                valueCode = 290;
                cnt = styl.EnableExtLineFixedLength.GetHashCode();
                AddRecord(valueCode, cnt.ToString());
                // Zero-suppression groups 78 and 79 are left out when their value is 0.
                if (styl.DimZin != 0)
                {
                    valueCode = 78;
                    cnt = styl.DimZin.GetHashCode();
                    AddRecord(valueCode, cnt.ToString());
                }
                if (styl.DimaZin != 0)
                {
                    valueCode = 79;
                    cnt = styl.DimaZin.GetHashCode();
                    AddRecord(valueCode, cnt.ToString());
                }

                if (!styl.DimLineColor.ByLayer)
                {
                    AddRecord(176, fixColor(styl.DimLineColor));
                }
                if (!styl.TextColor.ByLayer)
                {
                    AddRecord(178, fixColor(styl.TextColor));
                }
                // Text height is written only when it differs from 0 within the equality
                // tolerance; group 147 is always written.
                if (!MiviTro.Geometry.Globals.AreEqual(styl.TextHeight, 0, equality))
                {
                    AddRecord(140, styl.TextHeight);
                }
                AddRecord(147, styl.TextDist);

                AddRecord(280, "0");
                valueCode = 77;
                cnt = styl.TextVerJust.GetHashCode();
                AddRecord(valueCode, cnt.ToString());
                valueCode = 73;
                cnt = styl.TextHorRotation.GetHashCode();
                AddRecord(valueCode, cnt.ToString());
                // The linear scale factor is written only when it differs from 1 within the
                // equality tolerance.
                if (!MiviTro.Geometry.Globals.AreEqual(styl.LinearScaleFactor, 1, equality))
                {
                    AddRecord(144, styl.LinearScaleFactor);
                }

                AddRecord(271, styl.DecimalPrecision.ToString());
                // The text style is looked up by its converted name, and its handle is written as
                // 340 only when the lookup finds it.
                vdTextstyle textstyle = MainDoc.TextStyles.FindName(StringToDXF(styl.TextStyle.Name));
                if (styl.ArrowBlock2 != null)
                {
                    AddRecord(173, 1);
                }
                if (textstyle != null)
                {
                    AddRecord(340, textstyle.Handle.ToStringValue());
                }
                // Arrow handles come from BlockHandles. The default arrow block and blocks missing
                // from MainDoc.Blocks are skipped. Two found handles give separate 343/344 arrows,
                // and a found first arrow alone gives 342.
                if (styl.ArrowBlock != null)
                {
                    if (styl.ArrowBlock.Name != "VDDIM_DEFAULT")
                    {
                        if (MainDoc.Blocks.FindName(styl.ArrowBlock.Name) != null)
                        {
                            string hand = BlockHandles.FindHandleFromBlockTable(styl.ArrowBlock.Name);
                            string hand2 = "";
                            if (styl.ArrowBlock2 != null)
                            {
                                hand2 = BlockHandles.FindHandleFromBlockTable(styl.ArrowBlock2.Name);
                            }

                            if (hand != "")
                            {
                                if (hand2 != "")
                                {
                                    AddRecord(343, hand);
                                    AddRecord(344, hand2);
                                }
                                else
                                {
                                    AddRecord(342, hand);
                                }
                            }
                        }
                    }
                }
                // Linetype handles 345–347 are written only from version 2007, and only for
                // linetypes that are set.
                if (version >= 2007)
                {
                    if (styl.DimLineLineType != null)
                    {
                        AddRecord(345, styl.DimLineLineType.Handle.ToStringValue());
                    }
                    if (styl.ExtLineLineType1 != null)
                    {
                        AddRecord(346, styl.ExtLineLineType1.Handle.ToStringValue());
                    }
                    if (styl.ExtLineLineType2 != null)
                    {
                        AddRecord(347, styl.ExtLineLineType2.Handle.ToStringValue());
                    }
                }
                if (version >= 2000)
                {
                    // An integer that is not a defined VdConstLineWeight is replaced by the
                    // LW_BYBLOCK code. The group is written only when the property is not
                    // LW_BYBLOCK, so an undefined value is written as that code.
                    int cde = (int)styl.DimLineLineWeight;
                    if (!Enum.IsDefined(typeof(MiviTro.Professional.Constants.VdConstLineWeight), cde))
                    {
                        cde = MiviTro.Professional.Constants.VdConstLineWeight.LW_BYBLOCK.GetHashCode();
                    }
                    if (styl.DimLineLineWeight != MiviTro.Professional.Constants.VdConstLineWeight.LW_BYBLOCK)
                    {
                        AddRecord(371, cde.ToString());
                    }
                    cde = (int)styl.ExtLineLineWeight;
                    if (!Enum.IsDefined(typeof(MiviTro.Professional.Constants.VdConstLineWeight), cde))
                    {
                        cde = MiviTro.Professional.Constants.VdConstLineWeight.LW_BYBLOCK.GetHashCode();
                    }
                    if (styl.ExtLineLineWeight != MiviTro.Professional.Constants.VdConstLineWeight.LW_BYBLOCK)
                    {
                        AddRecord(372, cde.ToString());
                    }
                }
                Addxproperties(styl);
                // The masked-text xdata uses the ACAD_DSTYLE_DIMJAG and ACAD_DSTYLE_DIMTALN names
                // that AddAPPID registers, each with a fixed 1070 and 1040 pair.
                if (needJaggedOffset)
                {
                    AddRecord(1001, "ACAD_DSTYLE_DIMJAG");
                    AddRecord(1070, 388);
                    AddRecord(1040, 1.5);

                    AddRecord(1001, "ACAD_DSTYLE_DIMTALN");
                    AddRecord(1070, 392);
                    AddRecord(1040, 0);
                }

            }
            AddRecord(0, "ENDTAB");
        }
    }

}
