/*
 * Loads a DXF text file into a vdDocument by reading it one record at a time, where each record is
 * a group code and a value. Every read goes through the shared StreamReader into the shared
 * CurrentRecord. ReadHeader walks the HEADER section and sets document settings and the numeric
 * version. FindNextTableType walks the TABLES section and hands each table entry to an Add method
 * for layers, line types, text styles and the rest. Each Add method reads until the next code 0
 * record, so on return CurrentRecord already holds the start of the next entry or ENDTAB. Names
 * that refer to objects not read yet are queued in Resolvetypes, and the version read from the
 * header changes how line type segments are parsed.
 */
using System;
using System.Text;
using System.IO;
using System.Windows.Forms;
using MiviTro.SaveReadFile;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdCommandLine;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.TrueType;
using MiviTro.Geometry.Delaunay;
using MiviTro.Professional.TextObjects;
using MiviTro.Professional.vdControls;
using MiviTro.Professional.vdLinetypes;
using System.Collections.Generic;
using MiviTro.Generics;
using MiviTro.Actions;

namespace talveRia
{
    public partial class vdDXFopen
    {
        /// <summary>
        /// Target document that receives every parsed object and into which handles from the file
        /// are registered.
        /// </summary>
        vdDocument MainDoc;
        /// <summary>
        /// Source stream passed to every DxfRecord.ReadRecord call; each read advances it, so the
        /// order of reads in the methods below is the file order.
        /// </summary>
        StreamReader file;
        /// <summary>
        /// Numeric file version, 0 until ReadHeader sets it (11 by default, or the value mapped
        /// from $ACADVER); AddLineType compares it against 13 to choose how dash lengths are
        /// stored.
        /// </summary>
        int version = 0;
        bool foundvport = false;
        /// <summary>
        /// Holds only the last character of the $TILEMODE value, not the whole string.
        /// </summary>
        string tilemode;
        string activehandle;
        bool FinishedBlocks;
        /// <summary>
        /// Stays null unless the header's $DWGCODEPAGE names a code page other than UTF-8, in which
        /// case it holds the matching Windows code page encoding.
        /// </summary>
        Encoding encoder = null;
        /// <summary>
        /// Font lookup passed to vdDocument.GetTTFFontName when a text style's font file ends in
        /// .ttf.
        /// </summary>
        Dictionary<string, string> ttfFonts;
        vdLeader Leader;
        /// <summary>
        /// Raw integer value of $SORTENTS, read from group code 280 in the header.
        /// </summary>
        int mSortEnts;
        private bool mCheckForMeshColors;
        /// <summary>
        /// Builds a byte array the same length as the input, filling it from the last character to
        /// the first; each character is cast to a byte (keeping its low 8 bits), and any byte above
        /// 32 becomes 159 minus that byte while 32 or below becomes a space. Example: 'A' (65)
        /// gives 94 and a tab (9) gives 32. An empty string gives an empty array.
        /// </summary>
        static byte[] DecodeAcis(string Chaine)
        {
            byte KeepChar = 32, MyB = 32;
            int l;
            l = Chaine.Length;
            byte[] XX = new byte[l];
            while (l > 0)
            {
                MyB = (byte)Chaine[l - 1];
                if (MyB > 32)      //Char is not a caracterereturn 
                {
                    // The subtraction is done in int and then truncated to a byte, so inputs above
                    // 159 wrap; for example 200 gives -41, which is stored as 215.
                    MyB = (byte)(159 - MyB);
                    KeepChar = MyB;
                }
                else
                    KeepChar = 32;

                XX[l - 1] = KeepChar;
                l--;
            }
            return XX;
        }

        /// <summary>
        /// Fills the shared CurrentRecord with the next record; a code 100 record is skipped by
        /// reading once more, so callers see the record after it. Only one is skipped: two code 100
        /// records in a row leave the second one current.
        /// </summary>
        void ReadCurrentRecord()
        {
            DxfRecord.ReadRecord(file, CurrentRecord);
            if (CurrentRecord.CodeStr == 100)
                DxfRecord.ReadRecord(file, CurrentRecord);
        }

        /// <summary>
        /// Reads exactly one record and does not skip code 100 records, for callers that must see
        /// every record.
        /// </summary>
        void ReadCurrentRecord(bool Read100)
        {
            DxfRecord.ReadRecord(file, CurrentRecord);
        }

        /// <summary>
        /// Linear search of mXrecords by exact handle string; returns the first match, or null when
        /// none matches.
        /// </summary>
        vdXRecord FindXrecord(string handle)
        {
            foreach (vdXRecord xr in mXrecords)
            {
                if (xr.mHandle == handle)
                    return xr;
            }
            return null;
        }
        /// <summary>
        /// Same linear search as FindXrecord, over mDictionaries; returns the first dictionary
        /// whose handle matches, otherwise null.
        /// </summary>
        vdDictionary FindDictionary(string handle)
        {
            foreach (vdDictionary xr in mDictionaries)
            {
                if (xr.mHandle == handle)
                    return xr;
            }
            return null;
        }
        /// <summary>
        /// Reads the HEADER section. A code 9 record names a variable, and each later record is
        /// read by its group code and by the variable name last seen, so one variable can span
        /// several records (x, y and z of a point). Point parts are collected in locals and applied
        /// after the loop. On return, CurrentRecord holds the code 0 record that ended the loop.
        /// </summary>
        void ReadHeader()
        {
            string VarNam = "";
            string Handseed = "";
            string CustomPrptyTag = "";
            gPoint InsBase = new gPoint();
            gPoint pnew = new gPoint(), p1 = new gPoint(), p2 = new gPoint();

            // Default used when no $ACADVER is present; an unrecognized $ACADVER string also
            // leaves this value and only changes the version label.
            version = 11;
            pnew = new gPoint();
            // Cleared first so the custom property list holds only the entries found in this
            // header.
            MainDoc.FileProperties.CustomProperties.RemoveAll();

            ReadCurrentRecord();
            // The loop tests rec after each ReadCurrentRecord, so it relies on rec seeing every
            // refill of CurrentRecord.
            DxfRecord rec = CurrentRecord;

            do
            {
                switch (rec.CodeStr)
                {
                    case 1:
                        {
                            switch (VarNam)
                            {
                                case "$ACADVER":
                                    {
                                        // Maps the version string to the number used elsewhere and
                                        // to a label; for example AC1015 gives 15 and DXF2000.
                                        // AC1012 maps to 13 and AC1009 to 11, so there is no 12.
                                        // Unknown strings keep the version at 11 and label the
                                        // document DXFMinimum.
                                        switch (rec.ValueStr)
                                        {
                                            case "AC1032":
                                                version = 32;
                                                MainDoc.Version = "DXF2018";
                                                break;//32      
                                            case "AC1027":
                                                version = 27;
                                                MainDoc.Version = "DXF2013";
                                                break;//27    
                                            case "AC1024":
                                                version = 24;
                                                MainDoc.Version = "DXF2010";
                                                break;//24    
                                            case "AC1021":
                                                version = 21;
                                                MainDoc.Version = "DXF2007";
                                                break;//21    
                                            case "AC1018":
                                                version = 18;
                                                MainDoc.Version = "DXF2004";
                                                break;//18    
                                            case "AC1015":
                                                version = 15;
                                                MainDoc.Version = "DXF2000";
                                                break;//15    
                                            case "AC1014":
                                                version = 14;
                                                MainDoc.Version = "DXF14";
                                                break;//14    
                                            case "AC1012":
                                                version = 13;
                                                MainDoc.Version = "DXF13";
                                                break;//13    
                                            case "AC1009":
                                                version = 11;
                                                MainDoc.Version = "DXF11";
                                                break;//11    
                                            case "AC1006":
                                                version = 10;
                                                MainDoc.Version = "DXF10";
                                                break;//10 
                                            default:
                                                MainDoc.Version = "DXFMinimum";
                                                break;
                                        } break;
                                    }
                                case "$TITLE":
                                    MainDoc.FileProperties.Title = rec.ValueStr;
                                    break;
                                case "$SUBJECT":
                                    MainDoc.FileProperties.Subject = rec.ValueStr;
                                    break;
                                case "$AUTHOR":
                                    MainDoc.FileProperties.Author = rec.ValueStr;
                                    break;
                                case "$KEYWORDS":
                                    // These three variables are stored as NAME=value items, and
                                    // only when the value is non-empty.
                                    if (rec.ValueStr != "") MainDoc.FileProperties.CustomProperties.AddItem("KEYWORDS=" + rec.ValueStr);
                                    break;
                                case "$COMMENTS":
                                    if (rec.ValueStr != "") MainDoc.FileProperties.CustomProperties.AddItem("COMMENTS=" + rec.ValueStr);
                                    break;
                                case "$HYPERLINKBASE":
                                    if (rec.ValueStr != "") MainDoc.FileProperties.CustomProperties.AddItem("HYPERLINKBASE=" + rec.ValueStr);
                                    break;
                                case "$CUSTOMPROPERTYTAG":
                                    // The tag is remembered until the next $CUSTOMPROPERTY, which
                                    // pairs its value with the most recent tag: tag "Client" then
                                    // value "X" stores "Client=X". A value with no tag before it
                                    // is stored as "=X".
                                    CustomPrptyTag = rec.ValueStr;
                                    break;
                                case "$CUSTOMPROPERTY":
                                    MainDoc.FileProperties.CustomProperties.AddItem(CustomPrptyTag + "=" + rec.ValueStr);
                                    break;
                            }
                            break;
                        }
                    // Every later record is read in the context of this name until the next code
                    // 9.
                    case 9://Variable name
                        VarNam = rec.ValueStr;
                        break;
                    case 70://int
                        switch (VarNam)
                        {
                            case "$TILEMODE":
                                // Keeps only the last character of the value; an empty value makes
                                // Substring throw.
                                tilemode = rec.ValueStr.Substring(rec.ValueStr.Length - 1, 1);
                                break;
                            case "$ANGDIR":
                                MainDoc.Angdir = (VdConstAngDir)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any); break;
                            case "$AUNITS":
                                MainDoc.aunits.UType = (AUnits.AUnitType)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                                break;
                            case "$AUPREC":
                                MainDoc.aunits.Precision = short.Parse(rec.ValueStr);
                                break;
                            case "$LUNITS":
                                MainDoc.lunits.UType = (LUnits.LUnitType)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                                break;
                            case "$LUPREC":
                                MainDoc.lunits.Precision = short.Parse(rec.ValueStr);
                                break;
                            case "$ORTHOMODE":
                                // Only the value 1 turns ortho on; 0 or any other number turns it
                                // off.
                                MainDoc.OrthoMode = (int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 1);
                                break;
                            case "$PDMODE":
                                MainDoc.PointStyleMode = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                                break;
                            case "$INSUNITS":
                                MainDoc.InsUnits = (vdDocument.InsUnitsEnum)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                                break;
                            case "$FILLMODE":
                                {
                                    // The same rule as ortho mode applies: only 1 shows hatches.
                                    MainDoc.GlobalRenderProperties.ShowHatches = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 1;
                                    break;
                                }
                            case "$ATTMODE":
                                MainDoc.GlobalRenderProperties.AttributesMode = (vdRenderGlobalProperties.AttributesModeEnum)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                                break;
                            case "$QTEXTMODE":
                                MainDoc.GlobalRenderProperties.ShowQuickText = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 1;
                                break;
                            default: break;
                        }
                        break;
                    case 50: //Double
                        if (VarNam == "$ANGBASE")
                        {
                            // The header stores the angle base in degrees and the document keeps
                            // radians: 90 becomes π/2, about 1.5708.
                            MainDoc.AngBase = ReadDouble(rec.ValueStr,
                                MiviTro.Serialize.Activator.GetNumberFormat()
                                ) * Math.PI / 180;
                        }
                        break;
                    case 62://Int
                        if (VarNam == "$CECOLOR")
                        {
                            // The color index passes through fixcolor before it is stored as the
                            // active pen color.
                            MainDoc.ActivePenColor.OldColorIndex = fixcolor(short.Parse(rec.ValueStr));
                        }
                        break;
                    // Codes 10, 20 and 30 carry the x, y and z parts of a point variable; each
                    // part lands in its own local or UCS field, so a point is complete only after
                    // all its records have been read.
                    case 10://X Double
                        switch (VarNam)
                        {
                            case "$LIMMIN":
                                p1.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$LIMMAX":
                                p2.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$VIEWCRT":
                                pnew.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$INSBASE":
                                InsBase.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$UCSORG":
                                UCSOrigin.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$UCSXDIR":
                                UCSXDir.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$UCSYDIR":
                                UCSYDir.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                        }
                        break;
                    case 20://Y
                        switch (VarNam)
                        {
                            case "$LIMMIN":
                                p1.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$LIMMAX":
                                p2.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$VIEWCRT":
                                pnew.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$INSBASE":
                                InsBase.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$UCSORG":
                                UCSOrigin.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$UCSXDIR":
                                UCSXDir.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$UCSYDIR":
                                UCSYDir.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                        }
                        break;
                    case 30://Z Double
                        switch (VarNam)
                        {
                            case "$INSBASE":
                                InsBase.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$UCSORG":
                                UCSOrigin.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$UCSXDIR":
                                UCSXDir.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                            case "$UCSYDIR":
                                UCSYDir.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                break;
                        }
                        break;
                    case 40:
                        {
                            switch (VarNam)
                            {
                                case "$FILLETRAD":
                                    MainDoc.FilletRadius = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                    break;
                                case "$LTSCALE":
                                    double scale = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                    // A zero line type scale would make patterns degenerate, so it
                                    // is replaced by 1; for example 0 becomes 1 and 0.5 stays 0.5.
                                    if (MiviTro.Geometry.Globals.AreEqualScale(scale, 0))
                                        scale = 1;
                                    MainDoc.LineTypeScale = scale;
                                    break;
                                case "$PDSIZE":
                                    MainDoc.PointStyleSize = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                    break;
                                case "$VIEWSIZE":
                                    MainDoc.ViewSize = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                    break;
                                default: break;
                            }
                            break;
                        }
                    case 8:
                        if (VarNam == "$CLAYER")
                            Resolvetypes.AddItem(new DXFResolve(checkResolve.HeaderValues, "ActiveLayer", rec.ValueStr, -1));
                        break;
                    case 2:
                        {
                            switch (VarNam)
                            {
                                case "$DIMSTYLE":
                                    // The dimension style and multiline style names are queued for
                                    // later lookup, like the active layer.
                                    Resolvetypes.AddItem(new DXFResolve(checkResolve.HeaderValues, "ActiveDimStyle", rec.ValueStr, -1));
                                    break;
                                case "$CMLSTYLE":
                                    Resolvetypes.AddItem(new DXFResolve(checkResolve.HeaderValues, "ActiveMultiLineStyle", rec.ValueStr, -1));
                                    break;
                                case "$UCSNAME":
                                    // Trimmed because the stored name may carry spaces around it.
                                    UCSName = rec.ValueStr.Trim();
                                    break;
                                default:
                                    break;
                            }
                            break;
                        }
                    case 6:
                        if (VarNam == "$CELTYPE")
                            Resolvetypes.AddItem(new DXFResolve(checkResolve.HeaderValues, "ActiveLineType", rec.ValueStr, -1));
                        break;
                    case 7:
                        if (VarNam == "$TEXTSTYLE")
                            Resolvetypes.AddItem(new DXFResolve(checkResolve.HeaderValues, "ActiveTextStyle", rec.ValueStr, -1));
                        break;
                    case 290:
                        if (VarNam == "$LWDISPLAY")
                            MainDoc.LineWeightDisplay = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any) == 1;
                        break;
                    case 3:
                        if (VarNam == "$DWGCODEPAGE")
                        {
                            // The code page name is matched against the enum names without regard
                            // to case; any name the enum lacks falls back to Ansi_1252.
                            string sCodePage = rec.ValueStr;
                            try
                            {
                                MainDoc.FileProperties.DefaultDrawingCodePage =
                                    (grTextStyle.VdConstCodePage)Enum.Parse(typeof(grTextStyle.VdConstCodePage), sCodePage, true);
                            }
                            catch
                            {
                                MainDoc.FileProperties.DefaultDrawingCodePage = grTextStyle.VdConstCodePage.Ansi_1252;
                            }
                            // For UTF-8 the encoder field is left as it was (null unless set
                            // earlier); every other page gets the encoding for its Windows code
                            // page number.
                            if (MainDoc.FileProperties.DefaultDrawingCodePage != grTextStyle.VdConstCodePage.UTF_8)
                            {
                                encoder = Encoding.GetEncoding(MiviTro.Render.grTextStyle.asWinCodePage(MainDoc.FileProperties.DefaultDrawingCodePage.GetHashCode()));
                            }
                        }
                        break;
                    case 5:
                        if (VarNam == "$HANDSEED")
                        {
                            // Kept until the loop ends, because the handle counter is set only
                            // once the whole header has been read.
                            Handseed = rec.ValueStr;
                        }
                        break;
                    case 280:
                        if (VarNam == "$SORTENTS")
                        {
                            mSortEnts = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);

                        }
                        break;
                    // Reached only when the first record read is code 0, because the while test
                    // ends the loop on any later code 0 record; an empty header therefore returns
                    // before the handle, base point, limits and view center steps below.
                    case 0:
                        if (rec.ValueStr == "ENDSEC") return;
                        break;
                    default:
                        break;
                }
                ReadCurrentRecord();
            } while (rec.CodeStr != 0);
            // With no $HANDSEED, new handles start from 2500; otherwise the seed string is parsed
            // by vdHandle and its value becomes the next handle.
            if (Handseed == "")
                MainDoc.SetCurrentHandle(2500);
            else
            {
                vdHandle h = new vdHandle(Handseed);
                MainDoc.SetCurrentHandle(h.Value);
            }
            MainDoc.BasePoint = InsBase;
            // Adds the $LIMMIN and $LIMMAX corners to the limits; either corner keeps its gPoint
            // defaults for any parts the header did not supply.
            MainDoc.Limits.AddPoint(p1);
            MainDoc.Limits.AddPoint(p2);
            MainDoc.ViewCenter = pnew;

        }

        /// <summary>
        /// Scans the TABLES section until a code 0 ENDSEC. On each code 0 TABLE it reads the table
        /// type and calls the matching Add method again while the current record still names that
        /// type. Each Add call stops on the next code 0 record, which is either another entry of
        /// the same type or ENDTAB. The first call of each loop starts right after the table name,
        /// so it reads the table's own header codes; that pass usually has no name, and the Add
        /// methods drop or special-case nameless results.
        /// </summary>
        void FindNextTableType()
        {
            DxfRecord rec = CurrentRecord;

            while (true)
            {
                ReadCurrentRecord();
                // The else binds to the TABLE test, so ENDSEC is checked only on code 0 records.
                if (rec.CodeStr == 0)
                    if (rec.ValueStr == "TABLE")
                    {
                        // The record after TABLE holds the table type; ReadCurrentRecord skips any
                        // code 100 in between.
                        ReadCurrentRecord(); // TABLE Type
                        switch (rec.ValueStr)
                        {
                            case "LAYER":
                                do
                                {
                                    Addlayer();
                                } while (rec.ValueStr == "LAYER");
                                break;
                            case "LTYPE":
                                do
                                {
                                    AddLineType();
                                } while (rec.ValueStr == "LTYPE");
                                break;
                            case "STYLE":
                                do
                                {
                                    AddTextStyle();
                                } while (rec.ValueStr == "STYLE");
                                break;
                            case "DIMSTYLE":
                                do
                                {
                                    AddDimStyle();
                                } while (rec.ValueStr == "DIMSTYLE");
                                break;
                            case "BLOCK_RECORD":
                                do
                                {
                                    AddblockRecord();
                                } while (rec.ValueStr == "BLOCK_RECORD");
                                break;
                            case "VPORT":
                                do
                                {
                                    AddVport();
                                } while (rec.ValueStr == "VPORT");
                                break;
                            case "UCS":
                                do
                                {
                                    AddUCS();
                                } while (rec.ValueStr == "UCS");
                                break;
                            case "VIEW":
                                do
                                {
                                    AddView();
                                } while (rec.ValueStr == "VIEW");
                                break;
                            default:
                                // Table types with no Add method are skipped record by record
                                // until ENDTAB; the outer loop then reads on past it.
                                while (rec.ValueStr != "ENDTAB")
                                    ReadCurrentRecord();
                                break;
                        }
                    }
                    else if (rec.ValueStr == "ENDSEC")
                        break;
            }
        }
        /// <summary>
        /// Reads one STYLE entry into a new text style, starting with font Arial and height 1,
        /// until the next code 0 record. Records that IsCommonProperty accepts never reach the
        /// switch. Extended data under the ACAD application name can replace the font file and set
        /// bold or italic.
        /// </summary>
        void AddTextStyle()
        {
            DxfRecord rec = CurrentRecord;
            vdTextstyle textStyle = new vdTextstyle();
            textStyle.SetUnRegisterDocument(MainDoc);
            textStyle.setDocumentDefaults();
            textStyle.FontFile = "Arial";
            textStyle.Height = 1;
            string name = "";
            string font = "";
            bool eedAcad = false;
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(textStyle, rec, false))
                    switch (rec.CodeStr)
                    {
                        // The handle in the file becomes this style's handle in the document, so
                        // later references by handle reach it.
                        case 5: MainDoc.RegisterObjectHandle(textStyle, new vdHandle(rec.ValueStr)); break;
                        case 2:
                            // An empty name after ConvertString leaves the style's default name,
                            // and also decides below whether the style is added as-is.
                            name = ConvertString(rec.ValueStr);
                            if (name != "")
                                textStyle.Name = name;
                            break;
                        case 41:
                            textStyle.WidthFactor = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;

                        case 40: textStyle.Height = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 3:
                            // Font rules in order: "txt" is kept; a .ttf or .TTF name is looked up
                            // through GetTTFFontName and kept unchanged if not found; a name in
                            // ttffonts is kept; any other non-empty name gets .shx added unless it
                            // already ends with it, so "romans" becomes "romans.shx". An empty
                            // font keeps Arial.
                            font = rec.ValueStr; font.ToUpper();
                            if (font == "txt")
                                textStyle.FontFile = "txt";
                            else if ((MiviTro.Serialize.Activator.IsExtensionOf(font, ".ttf")) || (MiviTro.Serialize.Activator.IsExtensionOf(font, ".TTF")))
                            {
                                string s = vdDocument.GetTTFFontName(font, ttfFonts);//Other fonts
                                if (s != null)
                                    textStyle.FontFile = s;
                                else
                                    textStyle.FontFile = font;// Not found
                            }

                            else if (ttffonts.Contains(font, true))
                            {

                                textStyle.FontFile = font;
                            }
                            else if (font != "")
                                if (MiviTro.Serialize.Activator.IsExtensionOf(font, ".shx"))
                                    textStyle.FontFile = font;
                                else textStyle.FontFile = font + ".shx";
                            break;
                        case 4: textStyle.BigFontFile = rec.ValueStr; break;
                        case 1001:
                            {
                                // Once ACAD extended data starts, eedAcad stays true for the rest
                                // of this entry, so later 1000 and 1071 records are read as ACAD
                                // data.
                                if (rec.ValueStr == "ACAD")
                                {
                                    eedAcad = true;
                                }
                                else
                                {
                                    while (true)
                                    {
                                        // Other applications' extended data is handed to HasXprops
                                        // repeatedly for as long as the record current after each
                                        // call is another 1001.
                                        HasXprops(textStyle, new double[4], rec, new gPoint());
                                        if ((rec.CodeStr != 1001)) break;
                                    }
                                }
                            } break;
                        // When it comes after code 3, this replaces the font file that code 3 set.
                        case 1000: if (eedAcad) textStyle.FontFile = rec.ValueStr; break;
                        case 1071: if (eedAcad)
                            {
                                // Bit 25 marks bold and bit 24 marks italic: 33554432 sets only
                                // bold, 16777216 only italic, and 50331648 sets both.
                                long lg = long.Parse(rec.ValueStr);
                                const long BOLD_FLAG = 1 << 25;
                                const long ITALIC_FLAG = 1 << 24;
                                if ((lg & BOLD_FLAG) == BOLD_FLAG)
                                    textStyle.Extra.Bold = true;
                                if ((lg & ITALIC_FLAG) == ITALIC_FLAG)
                                    textStyle.Extra.IsItalic = true;
                            } break;
                        case 71:
                            textStyle.Flag = (VdConstTextstyleFlag)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                            break;
                    }
            } while (rec.CodeStr != 0);
            // A named style is added; a nameless one is added under a unique RECOVER_ name, except
            // while firstTextstyle is true, which covers the nameless pass over the table header.
            if (name != "")
                MainDoc.TextStyles.AddItem(textStyle);
            else if (!firstTextstyle)
            {
                textStyle.Name = MainDoc.TextStyles.getUniqueTableName("RECOVER_");
                MainDoc.TextStyles.AddItem(textStyle);
            }
            // Cleared after every entry, so only the first call after firstTextstyle is set skips
            // the RECOVER_ naming.
            firstTextstyle = false;
        }
        /// <summary>
        /// Reads one LAYER entry until the next code 0 record, then either adds it to the
        /// document's layers or, when it is an external reference layer, passes its settings to
        /// SetXrefLayerProperties instead.
        /// </summary>
        void Addlayer()
        {
            DxfRecord rec = CurrentRecord;
            vdLayer newLayer = new vdLayer();
            newLayer.SetUnRegisterDocument(MainDoc);
            newLayer.setDocumentDefaults();
            // Color index 7 is used when the entry has no code 62.
            newLayer.PenColor.OldColorIndex = 7;
            bool xref = false;
            string name = "";
            do
            {
                ReadCurrentRecord();
                switch (rec.CodeStr)
                {
                    case 5:
                        MainDoc.RegisterObjectHandle(newLayer, new vdHandle(rec.ValueStr));
                        break;
                    case 2:
                        name = ConvertString(rec.ValueStr);
                        newLayer.Name = name;
                        break;
                    case 70:
                        short v70 = 0;
                        // Flag bits: 1 frozen, 4 locked, 16 or 32 external reference; for example
                        // 5 gives frozen and locked. Text that is not a number leaves all three
                        // unchanged.
                        if (short.TryParse(rec.ValueStr, out v70))
                        {
                            newLayer.Frozen = (v70 & 1) == 1;
                            newLayer.Lock = (v70 & 4) == 4;
                            xref = ((v70 & 16) == 16) || ((v70 & 32) == 32);
                        }
                        break;
                    case 62:
                        int val = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                        // A negative index means the layer is off: -3 gives color 3 with the layer
                        // turned off.
                        newLayer.PenColor.OldColorIndex = (short)Math.Abs(val);
                        // When the stored index leaves the pen color in by-layer mode, it is
                        // switched to by-index.
                        if (newLayer.PenColor.ByLayer)
                            newLayer.PenColor.ByColorIndex = true;
                        //	The number of the color is stored as a negative value if the layer is off. Use (abs <entity color>) to get the true color number; 
                        if (val < 0)
                            newLayer.On = false;
                        break;
                    // The name is matched against MainDoc.LineTypes, so only line types already
                    // added can be found.
                    case 6: newLayer.LineType = ConvertLineType(rec.ValueStr, MainDoc.LineTypes);
                        break;
                    case 370:
                        {
                            newLayer.LineWeight = (VdConstLineWeight)int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                            break;
                        }
                    case 420:
                        int val420;
                        // Packed RGB: 16744448 (0xFF8000) gives red 255, green 128 and blue 0.
                        val420 = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                        newLayer.PenColor.Red = (byte)((val420 & 0xff0000) >> 16);
                        newLayer.PenColor.Green = (byte)((val420 & 0xff00) >> 8);
                        newLayer.PenColor.Blue = (byte)(val420 & 0xff);
                        break;
                    case 290:
                        val = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                        // Only 0 stops the layer from plotting; any other value lets it plot.
                        newLayer.Plot = !(val == 0);
                        break;
                    case 1001:// External database field
                        {
                            // Each 1001 group goes to HasXprops, and the loop continues while the
                            // record left current is another 1001.
                            do
                            {
                                HasXprops(newLayer, new double[4], rec, new gPoint());
                            } while (rec.CodeStr == 1001);
                        } break;
                    default: break;
                }
            } while (rec.CodeStr != 0);
            // External reference layers never enter MainDoc.Layers; nameless ones, such as the
            // table header pass, are dropped.
            if (xref)
                MainDoc.SetXrefLayerProperties(newLayer.Name, newLayer.Frozen, newLayer.On, newLayer.Lock, newLayer.LineType, newLayer.PenColor, newLayer.LineWeight);
            else if (name != "")
                MainDoc.Layers.AddItem(newLayer);
        }

        /// <summary>
        /// Reads one LTYPE entry. Code 73 gives the number of segments, and j indexes the segment
        /// being filled. Shape and text codes (75, 340, 9, 44, 45, 46, 50) apply to segment j - 1,
        /// the one just completed. Only named line types are added.
        /// </summary>
        void AddLineType()
        {
            DxfRecord rec = CurrentRecord;
            string name = "";
            int Elements = 0, j = 0, segmentCount = 0;
            double pat = 0;
            vdLineType ltype = new vdLineType();
            ltype.SetUnRegisterDocument(MainDoc);
            ltype.setDocumentDefaults();
            do
            {
                ReadCurrentRecord();
                switch (rec.CodeStr)
                {
                    case 5:
                        MainDoc.RegisterObjectHandle(ltype, new vdHandle(rec.ValueStr));
                        break;
                    case 2:
                        name = ConvertString(rec.ValueStr);
                        ltype.Name = name;
                        break;
                    case 73:
                        Elements = (int)ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        // Caps how many segments code 49 may create; 49 records past this count
                        // add nothing. For example, 73 = 2 with three 49 records yields two
                        // segments.
                        segmentCount = Elements;
                        break;
                    case 3:
                        ltype.Comment = rec.ValueStr;
                        break;
                    case 49:
                        pat = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        if (j < segmentCount && ltype.Segments.Count <= j)
                            ltype.Segments.AddItem(new LineTypeSegment());
                        // Before version 13 each 49 is a complete element and fills segment j at
                        // once; from 13 on, the length is held in pat until code 74 writes it and
                        // advances j.
                        if (version < 13)
                        {
                            if (ltype.Segments.Count > j)
                                ltype.Segments[j].DashLen = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            j++;
                        }
                        break;
                    case 74:
                        {
                            Elements = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                            if (ltype.Segments.Count > j)
                                ltype.Segments[j].DashLen = pat;
                            if (version >= 13)
                            {
                                // From version 13, element type 2 marks the segment as vdltBreak
                                // and 4 as vdltShape; other values leave the flag unchanged, and j
                                // advances in every case.
                                if (Elements == 0x02)
                                {
                                    if (ltype.Segments.Count > j)
                                        ltype.Segments[j].Flag = LineTypeSegment.LineTypeElementType.vdltBreak;
                                }
                                else if (Elements == 0x04)
                                {
                                    if (ltype.Segments.Count > j)
                                        ltype.Segments[j].Flag = LineTypeSegment.LineTypeElementType.vdltShape;
                                }
                                j++;
                            }
                        }
                        break;
                    case 75:
                        if (j > 0 && ltype.Segments.Count > j - 1)
                            ltype.Segments[j - 1].Shapenumber = ushort.Parse(rec.ValueStr);
                        break;
                    case 340:
                        // The text style reference is queued with the line type name and the
                        // segment index j - 1, to be resolved after all objects exist.
                        Resolvetypes.AddItem(new DXFResolve(checkResolve.LineTypeWithText, rec.ValueStr, name, j - 1));
                        break;
                    case 9:
                        if (j > 0 && ltype.Segments.Count > j - 1)
                            ltype.Segments[j - 1].ShapeText = rec.ValueStr;
                        break;
                    case 44:
                        if (j > 0 && ltype.Segments.Count > j - 1)
                            ltype.Segments[j - 1].ShapeOffsetX = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 45:
                        if (j > 0 && ltype.Segments.Count > j - 1)
                            ltype.Segments[j - 1].ShapeOffsetY = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 46:
                        if (j > 0 && ltype.Segments.Count > j - 1)
                            ltype.Segments[j - 1].ShapeScale = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                        break;
                    case 50:
                        if (j > 0 && ltype.Segments.Count > j - 1)
                            ltype.Segments[j - 1].ShapeRotation = Math.PI * ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()) / 180;
                        break;
                    default:
                        break;
                }
            } while (rec.CodeStr != 0);
            // Runs once, after every segment's dash length is set.
            ltype.Segments.UpdateLength();
            // Nameless results, such as the pass over the table header, are discarded.
            if (name != "")
                MainDoc.LineTypes.AddItem(ltype);
        }
    }
}
