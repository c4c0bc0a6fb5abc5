/*
 * Part of a DXF reader that turns a text stream of group-code/value records into a vdDocument.
 * ReadHeader maps the HEADER section's named variables onto document settings. FindNextTableType
 * walks the TABLES section and hands each entry to a reader such as Addlayer, AddLineType or
 * AddTextStyle. All of them share CurrentRecord, refilled by ReadCurrentRecord, and each entry
 * reader stops on the next code-0 record so the caller can see what follows. Names that point into
 * tables not yet loaded are queued in Resolvetypes rather than looked up at once. The version that
 * ReadHeader derives from $ACADVER later decides how AddLineType pairs its dash and type records.
 */
using System;
using System.Collections.Generic;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
using MiviTro.Render;
using System.Text;

namespace talveRia
{
    public partial class vdDXFopen
    {
        #region Private Properties

        /// <summary>
        /// Target document that every reader fills: header values become its properties, and table
        /// entries are registered by handle and added to its collections.
        /// </summary>
        private MiviTro.Professional.vdObjects.vdDocument MainDoc;
        /// <summary>
        /// Source stream of DXF records; DxfRecord.ReadRecord reads from it into CurrentRecord.
        /// </summary>
        internal System.IO.StreamReader file;
        private bool foundvport;
        /// <summary>
        /// Holds only the last character of the $TILEMODE value, as taken by ReadHeader.
        /// </summary>
        private string tilemode;
        private string activehandle;
        private bool FinishedBlocks;
        /// <summary>
        /// Replaced by ReadHeader with the Windows encoding for $DWGCODEPAGE whenever that code
        /// page is not ansi_1252 and the platform can supply it.
        /// </summary>
        private Encoding encoder;
        /// <summary>
        /// Font lookup table passed to grTextStyle.GetTTFFontName when a text style names a .ttf
        /// file.
        /// </summary>
        private Dictionary<string, string> ttfFonts;
        private vdLeader Leader;
        /// <summary>
        /// Raw integer value of the $SORTENTS header variable.
        /// </summary>
        private int mSortEnts;
        private bool mCheckForMeshColors;
        /// <summary>
        /// Numeric DXF release taken from $ACADVER (for example 15 for AC1015). ReadHeader sets it
        /// to 11 before reading, and AddLineType compares it with 13.
        /// </summary>
        private int version;

        #endregion

        /// <summary>
        /// Maps each character to one byte. A character above 0x20 becomes 0x9F minus its code, and
        /// anything else becomes a space. For example 'A' (0x41) gives 0x9F - 0x41 = 0x5E. Every
        /// output byte depends only on the character at the same position, so the back-to-front
        /// walk gives the same result as a forward one. The result has the same length as the
        /// input. The byte cast keeps only the low eight bits of a character above 0xFF.
        /// </summary>
        private static byte[] DecodeAcis(String Chaine)
        {
            byte RepLittleEndian = 0x20; byte aux = 0x20;
            byte[] Resultat = new byte[Chaine.Length];
            int i;
            i = Chaine.Length;
            while (i > 0)
            {
                aux = (byte)(Chaine[i - 1]);
                if (aux > 0x20)
                {
                    aux = (byte)(0x9F - aux);
                    RepLittleEndian = aux;
                }
                else
                    RepLittleEndian = 0x20;

                Resultat[i - 1] = RepLittleEndian;
                i--;
            }
            return Resultat;
        }

        /// <summary>
        /// Reads a record and discards it if it is 100 - "Class Marker" - it continues to read next record
        /// </summary>
        private void ReadCurrentRecord()
        {
            // Fills the shared CurrentRecord. If that record is a code-100 subclass marker, one
            // more record is read in its place. Only a single marker is skipped, so two markers in
            // a row would leave the second one in CurrentRecord.
            DxfRecord.ReadRecord(file, CurrentRecord);
            if (CurrentRecord.CodeStr == 100)//Class Marker
                DxfRecord.ReadRecord(file, CurrentRecord);
        }

        /// <summary>
        /// The flag is not consulted. This overload always reads exactly one record and, unlike the
        /// parameterless one, passes code-100 markers through to the caller.
        /// </summary>
        private void ReadCurrentRecord(bool Read100)
        {
            DxfRecord.ReadRecord(file, CurrentRecord);
        }

        /// <summary>
        /// Linear search of mXrecords by handle string. It returns the first match, or null when no
        /// xrecord has that handle.
        /// </summary>
        private vdXRecord FindXrecord(string handle)
        {
            foreach (vdXRecord x in mXrecords)
                if (x.mHandle == handle)
                    return x;
            return null;
        }

        /// <summary>
        /// Linear search of mDictionaries by handle string. It returns the first match, or null
        /// when none matches.
        /// </summary>
        private vdDictionary FindDictionary(string handle)
        {
            foreach (vdDictionary dict in mDictionaries)
                if (dict.mHandle == handle)
                    return dict;
            return null;
        }

        #region Read Header
        /// <summary>
        /// Header variables arrive as a code-9 record holding the variable name, followed by one or
        /// more value records. SectionName remembers the latest name, so each value code is
        /// interpreted by the variable it belongs to. For example, "9 $LIMMIN" followed by "10 0.0"
        /// and "20 0.0" sets LimMin.x and then LimMin.y.
        /// </summary>
        private void ReadHeader()
        {
            string SectionName = "";
            string handseed = "";
            string CustomPropertyTag = "";
            gPoint LimMin = new gPoint();
            gPoint LimMax = new gPoint();
            gPoint ViewCenter = new gPoint();
            gPoint baseP = new gPoint();

            // Default release used when the header has no $ACADVER, or one that the switch below
            // does not list.
            version = 11;

            ViewCenter = new gPoint();
            // Clears custom properties first, because the keyword, comment and custom-property
            // cases below only append to them.
            MainDoc.FileProperties.CustomProperties.RemoveAll();
            ReadCurrentRecord();//0
            // The loop tests arec after each ReadCurrentRecord call, so it relies on arec sharing
            // the record object that call refills.
            DxfRecord arec = CurrentRecord;
            do
            {
                switch (arec.CodeStr)
                {
                    #region 1
                    case 1:
                        switch (SectionName)
                        {
                            case "$ACADVER":
                                switch (arec.ValueStr)
                                {
                                    // AC codes map to the numeric version and a document version
                                    // label. AC1012 maps to 13, and an unlisted code keeps the
                                    // earlier version value while setting the label to
                                    // "DXFMinimum".
                                    case "AC1032":
                                        version = 32;
                                        MainDoc.Version = "DXF2018";
                                        break;
                                    case "AC1027":
                                        version = 27;
                                        MainDoc.Version = "DXF2013";
                                        break;
                                    case "AC1024":
                                        version = 24;
                                        MainDoc.Version = "DXF2010";
                                        break;
                                    case "AC1021":
                                        version = 21;
                                        MainDoc.Version = "DXF2007";
                                        break;
                                    case "AC1018":
                                        version = 18;
                                        MainDoc.Version = "DXF2004";
                                        break;
                                    case "AC1015":
                                        version = 15;
                                        MainDoc.Version = "DXF2000";
                                        break;
                                    case "AC1014":
                                        version = 14;
                                        MainDoc.Version = "DXF14";
                                        break;
                                    case "AC1012":
                                        version = 13;
                                        MainDoc.Version = "DXF13";
                                        break;
                                    case "AC1009":
                                        version = 11;
                                        MainDoc.Version = "DXF11";
                                        break;
                                    case "AC1006":
                                        version = 10;
                                        MainDoc.Version = "DXF10";
                                        break;
                                    default:
                                        MainDoc.Version = "DXFMinimum";
                                        break;
                                }
                                break;
                            case "$TITLE":
                                MainDoc.FileProperties.Title = arec.ValueStr;
                                break;
                            case "$SUBJECT":
                                MainDoc.FileProperties.Subject = arec.ValueStr;
                                break;
                            case "$AUTHOR":
                                MainDoc.FileProperties.Author = arec.ValueStr;
                                break;
                            case "$KEYWORDS":
                                if (arec.ValueStr != "")
                                    MainDoc.FileProperties.CustomProperties.AddItem("KEYWORDS=" + arec.ValueStr);
                                break;
                            case "$COMMENTS":
                                if (arec.ValueStr != "")
                                    MainDoc.FileProperties.CustomProperties.AddItem("COMMENTS=" + arec.ValueStr);
                                break;
                            case "$HYPERLINKBASE":
                                if (arec.ValueStr != "")
                                    MainDoc.FileProperties.CustomProperties.AddItem("HYPERLINKBASE=" + arec.ValueStr);
                                break;
                            case "$CUSTOMPROPERTYTAG":
                                // The tag is held until the next $CUSTOMPROPERTY value, which is
                                // stored as "tag=value". A value that arrives without a preceding
                                // tag reuses the previous tag, or an empty one.
                                CustomPropertyTag = arec.ValueStr;
                                break;
                            case "$CUSTOMPROPERTY":
                                MainDoc.FileProperties.CustomProperties.AddItem(CustomPropertyTag + "=" + arec.ValueStr);
                                break;
                        }
                        break;
                    #endregion
                    #region 9
                    case 9:
                        SectionName = arec.ValueStr;
                        break;
                    #endregion
                    #region 70
                    case 70:
                        switch (SectionName)
                        {
                            case "$TILEMODE":
                                // Takes only the final character of the value, so "1" stays "1".
                                // An empty value would make Substring throw.
                                tilemode = arec.ValueStr.Substring(arec.ValueStr.Length - 1, 1);
                                break;
                            case "$ANGDIR":
                                // Integer header flags are parsed with NumberStyles.Any and cast
                                // straight to the document's enums. No range check is made, so an
                                // unknown number becomes an unnamed enum value.
                                MainDoc.Angdir = (VdConstAngDir)(int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any));
                                break;
                            case "$AUNITS":
                                MainDoc.aunits.UType = (MiviTro.Geometry.AUnits.AUnitType)(int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any));
                                break;
                            case "$AUPREC":
                                MainDoc.aunits.Precision = short.Parse(arec.ValueStr);
                                break;
                            case "$LUNITS":
                                MainDoc.lunits.UType = (MiviTro.Geometry.LUnits.LUnitType)(int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any));
                                break;
                            case "$LUPREC":
                                MainDoc.lunits.Precision = short.Parse(arec.ValueStr);
                                break;
                            case "$ORTHOMODE":
                                MainDoc.OrthoMode = (int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any) == 1);
                                break;
                            case "$PDMODE":
                                MainDoc.PointStyleMode = int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any);
                                break;
                            case "$INSUNITS":
                                MainDoc.InsUnits = (MiviTro.Professional.vdObjects.vdDocument.InsUnitsEnum)(int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any));
                                break;
                            case "$FILLMODE":
                                MainDoc.GlobalRenderProperties.ShowHatches = (int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any) == 1);
                                break;
                            case "$ATTMODE":
                                MainDoc.GlobalRenderProperties.AttributesMode = (vdRenderGlobalProperties.AttributesModeEnum)(int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any));
                                break;
                            case "$QTEXTMODE":
                                MainDoc.GlobalRenderProperties.ShowQuickText = (int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any) == 1);
                                break;
                        }
                        break;
                    #endregion
                    #region 50
                    case 50:
                        switch (SectionName)
                        {
                            case "$ANGBASE":
                                // $ANGBASE is stored in degrees and converted to radians, so 90
                                // becomes π/2.
                                MainDoc.AngBase = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat())) * Math.PI / 180.0;
                                break;
                        }
                        break;
                    #endregion
                    #region 62
                    case 62:
                        switch (SectionName)
                        {
                            case "$CECOLOR":
                                MainDoc.ActivePenColor.OldColorIndex = fixcolor(short.Parse(arec.ValueStr));
                                break;
                        }
                        break;
                    #endregion
                    #region 10
                    // Point variables are split across codes 10, 20 and 30 for x, y and z. Each
                    // component is stored as it arrives, and a missing component keeps its earlier
                    // value.
                    case 10:
                        switch (SectionName)
                        {
                            case "$LIMMIN":
                                LimMin.x = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$LIMMAX":
                                LimMax.x = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$VIEWCRT":
                                ViewCenter.x = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$INSBASE":
                                baseP.x = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$UCSORG":
                                UCSOrigin.x = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$UCSXDIR":
                                UCSXDir.x = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$UCSYDIR":
                                UCSYDir.x = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                        }
                        break;
                    #endregion
                    #region 20
                    case 20:
                        switch (SectionName)
                        {
                            case "$LIMMIN":
                                LimMin.y = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$LIMMAX":
                                LimMax.y = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$VIEWCRT":
                                ViewCenter.y = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$INSBASE":
                                baseP.y = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$UCSORG":
                                UCSOrigin.y = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$UCSXDIR":
                                UCSXDir.y = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$UCSYDIR":
                                UCSYDir.y = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                        }
                        break;
                    #endregion
                    #region 30
                    case 30:
                        switch (SectionName)
                        {
                            case "$INSBASE":
                                baseP.z = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$UCSORG":
                                UCSOrigin.z = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$UCSXDIR":
                                UCSXDir.z = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$UCSYDIR":
                                UCSYDir.z = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                        }
                        break;
                    #endregion
                    #region 40
                    case 40:
                        switch (SectionName)
                        {
                            case "$FILLETRAD":
                                MainDoc.FilletRadius = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$LTSCALE":
                                double d = ReadDouble(arec.ValueStr, Activator.GetNumberFormat());
                                // A line-type scale equal to zero within AreEqualScale tolerance
                                // is replaced by 1, so the document never receives a zero scale.
                                if (Globals.AreEqualScale(d, 0))
                                    d = 1;
                                MainDoc.LineTypeScale = d;
                                break;
                            case "$PDSIZE":
                                MainDoc.PointStyleSize = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                            case "$VIEWSIZE":
                                MainDoc.ViewSize = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                                break;
                        }
                        break;
                    #endregion
                    #region 8
                    case 8:
                        if (SectionName == "$CLAYER")
                            Resolvetypes.AddItem(new DXFResolve(checkResolve.HeaderValues, "ActiveLayer", arec.ValueStr, -1));
                        break;
                    #endregion
                    #region 2
                    case 2:
                        switch (SectionName)
                        {
                            case "$DIMSTYLE":
                                Resolvetypes.AddItem(new DXFResolve(checkResolve.HeaderValues, "ActiveDimStyle", arec.ValueStr, -1));
                                break;
                            case "$CMLSTYLE":
                                Resolvetypes.AddItem(new DXFResolve(checkResolve.HeaderValues, "ActiveMultiLineStyle", arec.ValueStr, -1));
                                break;
                            case "$UCSNAME":
                                UCSName = arec.ValueStr.Trim();
                                break;
                        }
                        break;
                    #endregion
                    #region 6
                    case 6:
                        if (SectionName == "$CELTYPE")
                            Resolvetypes.AddItem(new DXFResolve(checkResolve.HeaderValues, "ActiveLineType", arec.ValueStr, -1));
                        break;
                    #endregion
                    #region 7
                    case 7:
                        if (SectionName == "$TEXTSTYLE")
                        {
                            Resolvetypes.AddItem(new DXFResolve(checkResolve.HeaderValues, "ActiveTextStyle", arec.ValueStr, -1));
                        }
                        break;
                    #endregion
                    #region 290
                    case 290:
                        if (SectionName == "$LWDISPLAY")
                            MainDoc.LineWeightDisplay = (int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any) == 1);
                        break;
                    #endregion
                    #region 3
                    case 3:
                        if (SectionName == "$DWGCODEPAGE")
                        {
                            string codepages = arec.ValueStr;
                            try
                            {
                                // Case-insensitive enum parse of the code-page name. An
                                // unrecognised name throws and falls back to SYSTEM.
                                MainDoc.FileProperties.DefaultDrawingCodePage = ((grTextStyle.VdConstCodePage)(Enum.Parse(typeof(grTextStyle.VdConstCodePage), codepages, true)));
                            }
                            catch
                            {
                                MainDoc.FileProperties.DefaultDrawingCodePage = grTextStyle.VdConstCodePage.SYSTEM;
                            }

                            if (MainDoc.FileProperties.DefaultDrawingCodePage != grTextStyle.VdConstCodePage.ansi_1252)
                            {
                                // Converts the enum to a Windows code page number. If the platform
                                // has no encoding for it, an error is raised on the document and
                                // encoder keeps its previous value.
                                int win_codePage = grTextStyle.asWinCodePage(MainDoc.FileProperties.DefaultDrawingCodePage.GetHashCode());
                                try
                                {
                                    encoder = Encoding.GetEncoding(win_codePage);
                                }
                                catch
                                {
                                    MainDoc.RaiseGenericError("talveRiaOpen.ReadHeader", "Missing Codepage " + win_codePage.ToString());
                                }
                            }
                        }
                        break;
                    #endregion
                    #region 5
                    case 5:
                        if (SectionName == "$HANDSEED")
                            handseed = arec.ValueStr;
                        break;
                    #endregion
                    #region 280
                    case 280:
                        if (SectionName == "$SORTENTS")
                            mSortEnts = int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any);
                        break;
                    #endregion
                    #region 0
                    case 0:
                        // Returning here skips the handle seed and limits assignments below. Those
                        // run only when the loop ends on a code-0 record with another value.
                        if (arec.ValueStr == "ENDSEC")
                            return;
                        break;
                    #endregion
                }

                ReadCurrentRecord();
            } while (arec.CodeStr != 0);
            // With no $HANDSEED the next handle starts at 2500. Otherwise the seed string is
            // parsed as a vdHandle and its value becomes the current handle.
            if (handseed == "")
                MainDoc.SetCurrentHandle(2500);
            else
            {
                vdHandle h = new vdHandle(handseed);
                MainDoc.SetCurrentHandle(h.Value);
            }

            MainDoc.BasePoint = baseP;
            // Existing limits are emptied only when both corners differ from the origin. For
            // example, LimMin (0,0) and LimMax (12,9) keep the old limits, and both corners are
            // still added to them.
            if ((!LimMin.AreEqual(new gPoint())) && (!LimMax.AreEqual(new gPoint())))
                MainDoc.Limits.Empty();
            MainDoc.Limits.AddPoint(LimMin);
            MainDoc.Limits.AddPoint(LimMax);
            MainDoc.ViewCenter = ViewCenter;
        }
        #endregion
        #region ADD TABLE ITEMS

        /// <summary>
        /// Reads the tables and their entries until the end of the section
        /// </summary>
        private void FindNextTableType()
        {
            // Reads record by record until ENDSEC. A "0 TABLE" record is followed by the table
            // name, and that name chooses the entry reader.
            DxfRecord arec = CurrentRecord;
            while (true)
            {
                ReadCurrentRecord();
                if (arec.CodeStr == 0)
                    switch (arec.ValueStr)
                    {
                        case "TABLE":
                            ReadCurrentRecord();
                            switch (arec.ValueStr)
                            {
                                case "LAYER":
                                    // Each reader stops on the next code-0 record. The do-while
                                    // repeats while that record still names a LAYER entry, and
                                    // continue goes back to the outer loop, which reads the record
                                    // after ENDTAB.
                                    do
                                    {
                                        Addlayer();
                                    } while (arec.ValueStr == "LAYER");
                                    continue;
                                case "LTYPE":
                                    do
                                    {
                                        AddLineType();
                                    } while (arec.ValueStr == "LTYPE");
                                    continue;
                                case "STYLE":
                                    do
                                    {
                                        AddTextStyle();
                                    } while (arec.ValueStr == "STYLE");
                                    continue;
                                case "DIMSTYLE":
                                    do
                                    {
                                        AddDimStyle();
                                    } while (arec.ValueStr == "DIMSTYLE");
                                    continue;
                                case "BLOCK_RECORD":
                                    do
                                    {
                                        AddblockRecord();
                                    } while (arec.ValueStr == "BLOCK_RECORD");
                                    continue;
                                case "VPORT":
                                    do
                                    {
                                        AddVport();
                                    } while (arec.ValueStr == "VPORT");
                                    continue;
                                case "UCS":
                                    do
                                    {
                                        AddUCS();
                                    } while (arec.ValueStr == "UCS");
                                    continue;
                                case "VIEW":
                                    do
                                    {
                                        AddView();
                                    } while (arec.ValueStr == "VIEW");
                                    continue;
                            }
                            while (arec.ValueStr != "ENDTAB") ReadCurrentRecord();
                            break;
                        case "ENDSEC":
                            return;
                    }
            }
        }
        /// <summary>
        /// Add layer
        /// </summary>
        private void Addlayer()
        {
            DxfRecord arec = CurrentRecord;
            #region 0
            // Pen color index 7 is the default when the entry has no code 62.
            vdLayer alayer = new vdLayer();
            alayer.SetUnRegisterDocument(MainDoc);
            alayer.setDocumentDefaults();
            alayer.PenColor.OldColorIndex = 7;
            bool xref = false;
            string xreflayerName = "";
            #endregion
            do//0
            {
                ReadCurrentRecord();
                switch (arec.CodeStr)
                {
                    #region 5
                    case 5:
                        // Registers the layer under its DXF handle even when it is later dropped
                        // for having no name or routed to xref handling.
                        MainDoc.RegisterObjectHandle(alayer, new vdHandle(arec.ValueStr));
                        break;
                    #endregion
                    #region 2
                    case 2:
                        xreflayerName = ConvertString(arec.ValueStr);
                        alayer.Name = xreflayerName;
                        break;
                    #endregion
                    #region 70
                    case 70:
                        short flag;
                        if (short.TryParse(arec.ValueStr, out flag))
                        {
                            // Bit 1 means frozen and bit 4 means locked, while bits 16 or 32 mark
                            // an xref-dependent layer. For example, flag 5 gives a frozen, locked,
                            // non-xref layer. A value that is not a valid short leaves every flag
                            // unchanged.
                            alayer.Frozen = (flag & 1) == 1;
                            alayer.Lock = (flag & 4) == 4;
                            xref = (((flag & 16) == 16) || ((flag & 32) == 32));
                        }
                        break;
                    #endregion
                    #region 62
                    case 62:
                        // A negative index means the layer is off. For example, -3 stores color
                        // index 3 and sets On to false. If the index reads as ByLayer, the color
                        // is switched to by-index, since a layer cannot take its color from a
                        // layer.
                        int color = int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any);
                        alayer.PenColor.OldColorIndex = (short)(Math.Abs(color));
                        if (alayer.PenColor.ByLayer)
                            alayer.PenColor.ByColorIndex = true;
                        if (color < 0)
                            alayer.On = false;
                        break;
                    #endregion
                    #region 6
                    case 6:
                        alayer.LineType = ConvertLineType(arec.ValueStr, MainDoc.LineTypes);
                        break;
                    #endregion
                    #region 370
                    case 370:
                        alayer.LineWeight = (VdConstLineWeight)int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any);
                        break;
                    #endregion
                    #region 420
                    //true color
                    case 420:
                        // Code 420 packs RGB into one integer as 0xRRGGBB. For example, 16744448
                        // (0xFF8000) gives red 255, green 128 and blue 0.
                        int color24bit = int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any);
                        alayer.PenColor.Red = (byte)((color24bit >> 16) & 255);
                        alayer.PenColor.Green = (byte)((color24bit >> 8) & 255);
                        alayer.PenColor.Blue = (byte)((color24bit) & 255);
                        break;
                    #endregion
                    #region 290
                    case 290:
                        alayer.Plot = int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any) != 0;
                        break;
                    #endregion
                    #region 1001
                    case 1001:
                        // HasXprops consumes one application's extended data and leaves the next
                        // record in arec. The loop repeats while that record opens another 1001
                        // group.
                        do
                        {
                            HasXprops(alayer, new double[4], arec, new gPoint());
                        }
                        while (arec.CodeStr == 1001);
                        break;
                    #endregion
                }
            } while (arec.CodeStr != 0);
            // An xref-dependent layer is not added. Its properties are handed to
            // SetXrefLayerProperties by name. Other layers are added only when a code-2 name was
            // read.
            if (xref == true)
            {
                MainDoc.SetXrefLayerProperties(alayer.Name, alayer.Frozen, alayer.On, alayer.Lock, alayer.LineType, alayer.PenColor, alayer.LineWeight);
            }
            else
            {
                if (xreflayerName != "")
                    MainDoc.Layers.AddItem(alayer);
            }
        }
        /// <summary>
        /// Add LineType
        /// </summary>
        private void AddLineType()
        {
            DxfRecord arec = CurrentRecord;
            string lineType = "";
            // Holds the code-73 count and is then overwritten by each code-74 element type. index
            // points at the next segment slot, so index - 1 is the most recent segment.
            int lenSegm = 0;
            int index = 0;
            double Dlen = 0;
            vdLineType alineType = new vdLineType();
            alineType.SetUnRegisterDocument(MainDoc);
            alineType.setDocumentDefaults();
            do
            {
                ReadCurrentRecord();
                switch (arec.CodeStr)
                {
                    #region 5
                    case 5://handle
                        MainDoc.RegisterObjectHandle(alineType, new vdHandle(arec.ValueStr));
                        break;
                    #endregion
                    #region 2
                    case 2://Name
                        lineType = ConvertString(arec.ValueStr);
                        alineType.Name = lineType;
                        break;
                    #endregion
                    #region 73
                    // The segment count is read but not used to size the list. Segments are
                    // created one at a time as code-49 records arrive.
                    case 73://segments count
                        lenSegm = (int)ReadDouble(arec.ValueStr, Activator.GetNumberFormat());
                        break;
                    #endregion
                    #region 3
                    case 3://comment
                        alineType.Comment = arec.ValueStr;
                        break;
                    #endregion
                    #region 49
                    // Creates a segment when index has no slot yet. Before R13 the dash length is
                    // stored and index advances here. From R13 on, the length waits in Dlen until
                    // the code-74 record that follows it.
                    case 49://segment
                        Dlen = ReadDouble(arec.ValueStr, Activator.GetNumberFormat());
                        if (alineType.Segments.Count <= index)
                            alineType.Segments.AddItem(new LineTypeSegment());
                        if (version < 13)//DXF11 Minimum
                        {
                            alineType.Segments[index].DashLen = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                            index++;
                        }
                        break;
                    #endregion
                    #region 74
                    // From R13 each dash is a 49/74 pair. The stored length is applied and then
                    // index advances. For example, 49 0.5, 74 0, 49 -0.25, 74 0 gives segments 0.5
                    // and -0.25 with index 2. Type 2 marks a TTF text element, and type 4 marks an
                    // SHX text element.
                    case 74://type
                        lenSegm = int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any);
                        if (alineType.Segments.Count > index)
                            alineType.Segments[index].DashLen = Dlen;
                        if (version >= 13)//DXF13
                        {
                            if (lenSegm == 2)
                            {
                                if (alineType.Segments.Count > index)
                                    alineType.Segments[index].Flag = LineTypeSegment.LineTypeElementType.TTF_TEXT;
                            }
                            else if (lenSegm == 4)
                                if (alineType.Segments.Count > index)
                                    alineType.Segments[index].Flag = LineTypeSegment.LineTypeElementType.SHX_TEXT;

                            index++;
                        }
                        break;
                    #endregion
                    #region 75
                    case 75://shape number
                        // Shape number, text, offsets, scale and rotation all belong to the
                        // segment whose code 74 was just read, which is at index - 1.
                        if (alineType.Segments.Count > index - 1)
                            alineType.Segments[index - 1].Shapenumber = ushort.Parse(arec.ValueStr);
                        break;
                    #endregion
                    #region 340
                    case 340://style handle
                        // The text style handle cannot be resolved until styles are loaded, so it
                        // is queued with the line type name and the index of the segment it
                        // belongs to.
                        Resolvetypes.AddItem(new DXFResolve(checkResolve.LineTypeWithText, arec.ValueStr, lineType, index - 1));
                        break;
                    #endregion
                    #region 9
                    case 9:
                        if (alineType.Segments.Count > index - 1)
                            alineType.Segments[index - 1].ShapeText = arec.ValueStr;
                        break;
                    #endregion
                    #region 44
                    case 44://X offset
                        if (alineType.Segments.Count > index - 1)
                            alineType.Segments[index - 1].ShapeOffsetX = ReadDouble(arec.ValueStr, Activator.GetNumberFormat());
                        break;
                    #endregion
                    #region 45
                    case 45://Y offset
                        if (alineType.Segments.Count > index - 1)
                            alineType.Segments[index - 1].ShapeOffsetY = ReadDouble(arec.ValueStr, Activator.GetNumberFormat());
                        break;
                    #endregion
                    #region 46
                    case 46://Scale
                        if (alineType.Segments.Count > index - 1)
                            alineType.Segments[index - 1].ShapeScale = ReadDouble(arec.ValueStr, Activator.GetNumberFormat());
                        break;
                    #endregion
                    #region 50
                    case 50://Rotation
                        // Element rotation is stored in degrees and converted to radians.
                        if (alineType.Segments.Count > index - 1)
                            alineType.Segments[index - 1].ShapeRotation = Globals.DegreesToRadians(ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                        break;
                        #endregion

                }
            } while (arec.CodeStr != 0);
            // Recomputes the pattern length from the collected segments before the line type is
            // added, which happens only when it has a name.
            alineType.Segments.UpdateLength();
            if (lineType != "")
                MainDoc.LineTypes.AddItem(alineType);
        }

        /// <summary>
        /// Add Text style
        /// </summary>
        private void AddTextStyle()
        {
            DxfRecord arec = CurrentRecord;
            vdTextstyle aStyle = new vdTextstyle();
            aStyle.SetUnRegisterDocument(MainDoc);
            aStyle.setDocumentDefaults();
            // Arial and height 1 are the defaults kept when the entry has no code 3 or code 40.
            aStyle.FontFile = "Arial";
            aStyle.Height = 1;
            string styleName = "";
            string FontName = "";
            bool extList = false;
            do
            {
                ReadCurrentRecord();
                // IsCommonProperty is given each record first, and only records it does not handle
                // reach the style-specific switch.
                if (!IsCommonProperty(aStyle, arec, false))
                {
                    switch (arec.CodeStr)
                    {
                        #region 5
                        case 5://handle
                            MainDoc.RegisterObjectHandle(aStyle, new vdHandle(arec.ValueStr));
                            break;
                        #endregion
                        #region 2
                        case 2://Name
                            styleName = ConvertString(arec.ValueStr);
                            if (styleName != "")
                                aStyle.Name = styleName;
                            break;
                        #endregion
                        #region 41
                        case 41://Width factor
                            aStyle.WidthFactor = (ReadDouble(arec.ValueStr, Activator.GetNumberFormat()));
                            break;
                        #endregion
                        #region 40
                        case 40://Height
                            aStyle.Height = ReadDouble(arec.ValueStr, Activator.GetNumberFormat());
                            break;
                        #endregion
                        #region 3
                        case 3://Font
                            // The font name is resolved in order. "txt" is kept as is. A .ttf name
                            // goes through GetTTFFontName and falls back to the raw name. A name
                            // found in ttffonts is kept. Any other non-empty name is treated as
                            // SHX, so "romans" becomes "romans.shx". An empty name leaves Arial.
                            FontName = arec.ValueStr;
                            if (FontName == "txt")
                                aStyle.FontFile = "txt";
                            else
                                if (Activator.IsExtensionOf(FontName, ".TTF") || Activator.IsExtensionOf(FontName, ".ttf"))
                                {
                                    string alternateName = grTextStyle.GetTTFFontName(FontName, ttfFonts);
                                    if (alternateName != null)
                                        aStyle.FontFile = alternateName;
                                    else aStyle.FontFile = FontName;
                                }
                                else
                                    if (ttffonts.Contains(FontName, true))
                                    aStyle.FontFile = FontName;
                                else if (FontName != "")
                                {
                                    if (Activator.IsExtensionOf(FontName, ".shx"))
                                        aStyle.FontFile = FontName;
                                    else
                                        aStyle.FontFile = FontName + ".shx";
                                }
                            break;
                        #endregion
                        #region 4
                        case 4://big font
                            aStyle.BigFontFile = arec.ValueStr;
                            break;
                        #endregion
                        #region 1001
                        case 1001://Extended properties
                            // The ACAD application group switches on extList, so its code-1000
                            // value replaces the font file and its code-1071 flags set bold and
                            // italic. Groups for other applications are handed to HasXprops.
                            // extList is never switched off again inside one style.
                            if (arec.ValueStr == "ACAD")
                                extList = true;
                            else
                                do
                                {
                                    do
                                    {
                                        HasXprops(aStyle, new double[4], arec, new gPoint());
                                    }
                                    while (arec.CodeStr == 1001);
                                }
                                while (arec.CodeStr == 1001);
                            break;
                        #endregion
                        #region 1000
                        case 1000:
                            if (extList)
                                aStyle.FontFile = arec.ValueStr;
                            break;
                        #endregion
                        #region 1071
                        case 1071:
                            if (extList)
                            {
                                // In the code-1071 value, bit 0x2000000 marks bold and bit
                                // 0x1000000 marks italic. Other bits are ignored.
                                long tif = long.Parse(arec.ValueStr);
                                if ((tif & 0x2000000L) == 0x2000000L) aStyle.Extra.Bold = true;
                                if ((tif & 0x1000000L) == 0x1000000L) aStyle.Extra.IsItalic = true;
                            }
                            break;
                        #endregion
                        #region 71
                        case 71:
                            aStyle.Flag = (VdConstTextstyleFlag)int.Parse(arec.ValueStr, System.Globalization.NumberStyles.Any);
                            break;
                            #endregion
                    }
                }
            } while (arec.CodeStr != 0);
            // A named style is added under its name. An unnamed style is dropped while
            // firstTextstyle is set and otherwise added under a unique "RECOVER_" name. The flag
            // is cleared after every style, so only the first style read can be dropped.
            if (styleName != "")
                MainDoc.TextStyles.AddItem(aStyle);
            else
                if (!firstTextstyle)
            {
                aStyle.Name = MainDoc.TextStyles.getUniqueTableName("RECOVER_");
                MainDoc.TextStyles.AddItem(aStyle);
            }
            firstTextstyle = false;


        }
        #endregion
    }
}
