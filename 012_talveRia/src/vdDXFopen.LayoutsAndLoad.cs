using System;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;

using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using System.Globalization;

using MiviTro.Generics;
using MiviTro.Render;
using MiviTro.Professional.vdCollections;
using Activator = MiviTro.Serialize.Activator;

#if (VDNETCORE)
using Microsoft.VisualBasic;
#else

#endif

namespace talveRia
{
    public partial class vdDXFopen
    {
        private void AddSortTable()
        {
            MiviTro.Professional.vdCollections.StringArray arr = null;
            string entityhandle = "";
            string sortlayoutsHandle = "";
            MiviTro.Professional.vdPrimaries.vdLayout sortLayout = null;
            DxfRecord Rec = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                switch (Rec.CodeStr)
                {
                    case 330:
                        sortLayout = MainDoc.FindFromHandle(new vdHandle(Rec.ValueStr), typeof(MiviTro.Professional.vdPrimaries.vdLayout)) as MiviTro.Professional.vdPrimaries.vdLayout;
                        if (sortLayout != null)
                        {
                            arr = new MiviTro.Professional.vdCollections.StringArray();
                            foreach (vdFigure fig in sortLayout.Entities)
                            {
                                arr.AddItem(string.Format("{0,16}", fig.Handle.ToStringValue()));
                            }
                            sortLayout.Entities.MakeIndexDictionary();
                        }
                        break;
                    case 331:
                        entityhandle = Rec.ValueStr;
                        break;
                    case 5:
                        if (sortLayout != null && (mSortEnts & 16) == 16)
                        {
                            sortlayoutsHandle = string.Format("{0,16}", Rec.ValueStr);
                            MiviTro.Professional.vdPrimaries.vdFigure fig = MainDoc.FindFromHandle(new vdHandle(entityhandle), typeof(MiviTro.Professional.vdPrimaries.vdFigure)) as MiviTro.Professional.vdPrimaries.vdFigure;
                            int RealPosition = sortLayout.Entities.GetObjectRealPosition(fig);
                            if (RealPosition != -1)
                                arr[RealPosition] = sortlayoutsHandle;
                        }
                        break;

                }

            } while (Rec.CodeStr != 0);
            if(sortLayout!=null)
            {
                sortLayout.Entities.ClearIndexDictionary();
                sortLayout.Entities.SortByKeys(arr);
            }
        }

        private void AddImageDef()
        {
            string handle = "";
            string path = "";
            DxfRecord Rec = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                switch (Rec.CodeStr)
                {
                    case 1:
                        path = Rec.ValueStr;
                        break;
                    case 5:
                        handle = Rec.ValueStr;
                        break;
                }
            } while (Rec.CodeStr != 0);
            MiviTro.Professional.vdPrimaries.vdImageDef img = null;
            foreach (vdImageDef imgI in MainDoc.Images)
            {
                if (imgI.Handle.ToStringValue() == handle)
                {
                    img = imgI;
                    img.FileName = path;
                    break;
                }
            }
            if (img == null)
                img = MainDoc.Images.Add(path);
            foreach (ImageTable imgt in Imagelist)
            {
                if (string.Compare(imgt.m_DictionaryHandle, handle, true) == 0)
                {
                    imgt.m_img.ImageDefinition = img;
                }
            }
        }

        private void AddLayout()
        {
            MiviTro.Professional.vdPrimaries.vdLayout lout = new MiviTro.Professional.vdPrimaries.vdLayout();
            string layoutname = "";
            string blHandle = "";
            string handle = "";
            string plotStyleSheet = "";
            gPoint plimmin = new gPoint();
            gPoint plimmax = new gPoint();
            double paperSizeX = 0;
            double paperSizeY = 0;
            double scalenumerator = 1;
            double scaledenominator = 1;
            double originx = 0;
            double originy = 0;
            double plotOriginX = 0;
            double plotOriginY = 0;
            double plotWindowMaxX = 0;
            double plotWindowMaxY = 0;
            int plotpaperunits = 0;
            int plottype = 5;        // 0 last screen display,
            int viewportLTScale = 1;

            int plotflags = 0;
            double paperMarginBottom = 0;
            double paperMarginLeft = 0;
            double paperMarginRight = 0;
            double paperMarginTop = 0;
            string plotViewName = "";

            DxfRecord Rec = CurrentRecord;
            bool isPlotSettingsPartOfObject = false;
            do
            {
                ReadCurrentRecord(true);
                switch (Rec.CodeStr)
                {
                    case 100:
                        if (Rec.ValueStr == "AcDbPlotSettings")
                            isPlotSettingsPartOfObject = true;
                        if (Rec.ValueStr == "AcDbLayout")
                            isPlotSettingsPartOfObject = false;
                        break;
                    case 1:
                        layoutname = ConvertString(Rec.ValueStr);
                        break;
                    case 2:
                        plotViewName = Rec.ValueStr;
                        break;
                    case 5:
                        handle = Rec.ValueStr;
                        break;
                    case 46:
                        plotOriginX = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 47:
                        plotOriginY = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 40:
                        paperMarginLeft = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 41:
                        paperMarginBottom = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 42:
                        paperMarginRight = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 43:
                        paperMarginTop = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 10:
                        plimmin.x = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        plimmin.y = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 11:
                        plimmax.x = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 21:
                        plimmax.y = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 44:
                        paperSizeX = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 45:
                        paperSizeY = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 74:
                        plottype = Int32.Parse(Rec.ValueStr, NumberStyles.Any);
                        break;
                    case 73:
                        plotpaperunits = Int32.Parse(Rec.ValueStr, NumberStyles.Any);
                        break;
                    case 75:
                        Int32.Parse(Rec.ValueStr, NumberStyles.Any); // read only
                        break;
                    case 142:
                        scalenumerator = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 143:
                        scaledenominator = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 7:
                        plotStyleSheet = Rec.ValueStr;
                        break;
                    case 48:
                        originx = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 49:
                        originy = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 140:
                        plotWindowMaxX = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 141:
                        plotWindowMaxY = ReadDouble(Rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 330:
                        blHandle = Rec.ValueStr;
                        break;
                    case 70:
                        if (isPlotSettingsPartOfObject == true)
                            plotflags = Int32.Parse(Rec.ValueStr, NumberStyles.Any);
                        else
                            viewportLTScale = Int32.Parse(Rec.ValueStr, NumberStyles.Any);
                        break;
                    case 1001:
                        do
                        {
                            this.HasXprops(lout, new double[4], Rec, new gPoint());
                        }
                        while (Rec.CodeStr == 1001);
                        break;
                }
            }
            while (Rec.CodeStr != 0);

            vdXProperty xprop = lout.XProperties.FindName("VD_EX_PRINTER_DWG_STYLE_SHEET");
            if (xprop == null)
                xprop = lout.XProperties.Add("VD_EX_PRINTER_DWG_STYLE_SHEET");
            xprop.PropValue = plotStyleSheet;

            xprop = lout.XProperties.FindName("VD_EX_PRINTER_SIZEX");
            if (xprop == null)
                xprop = lout.XProperties.Add("VD_EX_PRINTER_SIZEX");
            xprop.PropValue = paperSizeX;

            xprop = lout.XProperties.FindName("VD_EX_PRINTER_AVSIZEX");
            if (xprop == null)
                xprop = lout.XProperties.Add("VD_EX_PRINTER_AVSIZEX");
            xprop.PropValue = paperSizeX;

            xprop = lout.XProperties.FindName("VD_EX_PRINTER_SIZEY");
            if (xprop == null)
                xprop = lout.XProperties.Add("VD_EX_PRINTER_SIZEY");
            xprop.PropValue = paperSizeY;

            xprop = lout.XProperties.FindName("VD_EX_PRINTER_AVSIZEY");
            if (xprop == null)
                xprop = lout.XProperties.Add("VD_EX_PRINTER_AVSIZEY");
            xprop.PropValue = paperSizeY;

            if (!layoutname.ToUpper(CultureInfo.InvariantCulture).StartsWith("MODEL"))
            {
                MiviTro.Professional.vdPrimaries.vdLayout clayout;
                clayout = MainDoc.LayOuts.FindName(blHandle);
                if (clayout != null)
                {
                    clayout.Limits.AddPoint(plimmin);
                    clayout.Limits.AddPoint(plimmax);
                    if (layoutname != "")
                        clayout.Name = layoutname;

                    MainDoc.RegisterObjectHandle(clayout, new vdHandle(handle));

                    if (tilemode == handle)
                        MainDoc.ActiveLayOut = clayout;
                    MainDoc.LayOuts.ChangeOrder(clayout, false);
                    CopyXproperties(lout, clayout);
                    double gages = 3.937007874015748;
                    clayout.Printer.margins = new MiviTro.Professional.vdObjects.MARGINS((int)((paperMarginLeft + plotOriginX) * gages),
                        (int)((paperMarginTop + plotOriginY) * gages), (int)((paperMarginRight) * gages), (int)((paperMarginBottom) * gages));
                    clayout.ViewportLTScale = (viewportLTScale == 1) ? vdRender.ViewportLTScaleFlag.PaperSpaceScale : vdRender.ViewportLTScaleFlag.ModelSpaceScale;
                    AddPrinterValues(clayout, plotpaperunits, plottype, paperSizeY, paperSizeX, plimmin, plimmax, plotViewName,
                        originx, originy, plotWindowMaxX, plotWindowMaxY, scalenumerator, scaledenominator, plotflags);
                }
            }
            else
            {
                if (!foundvport)
                {
                    MainDoc.Model.MatchPropertiesWithoutEntities(lout, MainDoc);
                    MainDoc.Model.Limits.AddPoint(plimmin);
                    MainDoc.Model.Limits.AddPoint(plimmax);
                }
                double gages = 3.937007874015748;
                MainDoc.Model.Printer.margins = new MiviTro.Professional.vdObjects.MARGINS((int)((paperMarginLeft + plotOriginX) * gages),
                    (int)((paperMarginTop + plotOriginY) * gages), (int)((paperMarginRight) * gages), (int)((paperMarginBottom) * gages));
                AddPrinterValues(MainDoc.Model, plotpaperunits, plottype, paperSizeY, paperSizeX, plimmin, plimmax, plotViewName,
                        originx, originy, plotWindowMaxX, plotWindowMaxY, scalenumerator, scaledenominator, plotflags);
                CopyXproperties(lout, MainDoc.Model);
            }
        }

        /// <summary>
        /// Defines behavior for the following types
        /// DictionaryTypeEnum.AcLyLayerGroup
        /// DictionaryTypeEnum.AcLyLayerFilter
        /// </summary>
        private void AddXrecord()
        {
            string sType = "";
            string contents = "";
            var groupHandles = new MiviTro.Generics.vdArray<string>();
            string dictionaryHandle = "";
            string xrecordLayerGroupHandle = "";
            vdXRecord mXrecord = new vdXRecord();
            DxfRecord Rec = CurrentRecord;
            MiviTro.Professional.vdFigures.vdPolyface poly = null;
            byte r = 0;
            byte g = 0;
            byte b = 0;
            int meshIndex = 0;
            ElevatedGradientColors elevGradientColors = new ElevatedGradientColors();
            elevGradientColors.IsIndexed = true;
            while (true)
            {
                ReadCurrentRecord();
                switch (Rec.CodeStr)
                {
                    case 5:
                        dictionaryHandle = Rec.ValueStr;
                        break;
                    case 1:
                        sType = Rec.ValueStr;
                        break;
                    case 300:
                        contents = ConvertString(Rec.ValueStr);
                        break;
                    case 330:
                        mXrecord.m330handles.AddItem(Rec.ValueStr);
                        groupHandles.AddItem(Rec.ValueStr);
                        if (mCheckForMeshColors)
                        {
                            vdDictionary dict = FindDictionary(Rec.ValueStr);
                            if (dict != null && dict.mType == DictionaryTypeEnum.MeshColor)
                            {
                                poly = MainDoc.FindFromHandle(new vdHandle(dict.mOwnerHandle), typeof(MiviTro.Professional.vdFigures.vdPolyface)) as MiviTro.Professional.vdFigures.vdPolyface;
                            }
                        }
                        break;
                    case 301:
                        xrecordLayerGroupHandle = Rec.ValueStr;
                        break;
                    case 70:
                        if (poly != null)
                            r = byte.Parse(Rec.ValueStr, NumberStyles.Any);
                        break;
                    case 71:
                        if (poly != null)
                            b = byte.Parse(Rec.ValueStr, NumberStyles.Any);
                        break;
                    case 72:
                        if (poly != null)
                        {
                            g = byte.Parse(Rec.ValueStr, NumberStyles.Any);
                            elevGradientColors.SetAt(meshIndex, System.Drawing.Color.FromArgb(r, b, g));
                            meshIndex++;
                        }
                        break;
                }

                if (Rec.CodeStr == 0)
                    break;
            }
            mXrecord.mHandle = dictionaryHandle;
            this.mXrecords.AddItem(mXrecord);

            if (string.Equals(sType, "AcLyLayerGroup", StringComparison.InvariantCultureIgnoreCase))
            {
                var group = new MiviTro.Professional.vdPrimaries.vdLayersGroup();
                group.Name = contents;
                MainDoc.RegisterObjectHandle(group, new vdHandle(dictionaryHandle));
                foreach (var groupHandle in groupHandles)
                {
                    var layer = MainDoc.FindFromHandle(new vdHandle(groupHandle), typeof(MiviTro.Professional.vdPrimaries.vdLayer)) as MiviTro.Professional.vdPrimaries.vdLayer;
                    group.AddItem(layer);
                }

                var layerHandle = groupHandles[0];
                group.GroupOwner = FindLayersGroupOwner(layerHandle, false) as MiviTro.Professional.vdPrimaries.vdLayersGroup;

                MainDoc.Layers.LayersGroups.AddItem(group);
            }
            else if (string.Equals(sType, "AcLyLayerFilter", StringComparison.InvariantCultureIgnoreCase))
            {
                var filter = new MiviTro.Professional.vdPrimaries.vdLayersFilter();
                filter.FilterName = contents;
                MainDoc.RegisterObjectHandle(filter, new vdHandle(dictionaryHandle));

                var xrecordContents = ConvertString(xrecordLayerGroupHandle);
                filter.FromString(xrecordContents);

                var groupHandle = groupHandles[0];
                filter.GroupOwner = FindLayersGroupOwner(groupHandle, true);

                MainDoc.Layers.LayersFilters.AddItem(filter);
            }

            if (mCheckForMeshColors && poly != null)
                poly.GradientColors = elevGradientColors;
        }

        private MiviTro.Professional.vdObjects.vdPrimary FindLayersGroupOwner(string OwnerHandle, bool isFilter)
        {
            vdDictionary dict = FindDictionary(OwnerHandle);
            if (dict != null)
                return FindLayersGroupOwner(dict.mOwnerHandle, isFilter);

            if (isFilter)
            {
                var group = MainDoc.FindFromHandle(new vdHandle(OwnerHandle), typeof(MiviTro.Professional.vdPrimaries.vdLayersGroup)) as MiviTro.Professional.vdPrimaries.vdLayersGroup;
                if (group == null)
                {
                    return MainDoc.FindFromHandle(new vdHandle(OwnerHandle), typeof(MiviTro.Professional.vdPrimaries.vdLayersFilter)) as MiviTro.Professional.vdPrimaries.vdLayersFilter;
                }
                else return group;
            }
            return MainDoc.FindFromHandle(new vdHandle(OwnerHandle), typeof(MiviTro.Professional.vdPrimaries.vdLayersGroup)) as MiviTro.Professional.vdPrimaries.vdLayersGroup;
        }

        private double TryReadDouble(string dbl, NumberFormatInfo ni)
        {
            dbl = dbl.Replace(',', '.');
            double dd = 0;
            if (!double.TryParse(dbl, NumberStyles.Any, ni, out dd))
            {
                MainDoc.RaiseGenericError("talveRia", "DXF error convert to double");
                return 0;
            }
            return dd;
        }

        private double ReadDouble(string dbl, NumberFormatInfo ni)
        {
            return TryReadDouble(dbl, ni);
        }

        public static bool LoadFromStream(vdDocument document, System.IO.Stream stream)
        {
            try
            {
                vdDXFopen dxfObj = new vdDXFopen();
                if (dxfObj.IsUtf8(stream))
                    Initialencoder = System.Text.Encoding.UTF8;
                else
                    Initialencoder = System.Text.Encoding.GetEncoding(1252);
                stream.Seek(0, System.IO.SeekOrigin.Begin);
                dxfObj.file = new System.IO.StreamReader(stream, Initialencoder);
                bool res = dxfObj.LoadDXF(document);
                dxfObj.file = null;
                return res;
            }
            catch (Exception e)
            {
                document.RaiseGenericError("vdDocument.Open", e.Message);
                document.MeterProgress.stop();
                return false;
            }
        }

        public bool LoadDXF(vdDocument input_MainDoc, byte[] bytes)
        {
            System.IO.MemoryStream ms = new System.IO.MemoryStream(bytes);
            if (IsUtf8(ms))
                Initialencoder = System.Text.Encoding.UTF8;
            else
                Initialencoder = System.Text.Encoding.GetEncoding(1252);
            ms.Seek(0, System.IO.SeekOrigin.Begin);
            file = new System.IO.StreamReader(ms, Initialencoder);
            bool x = file.EndOfStream;
            bool res = LoadDXF(input_MainDoc);
            if (file != null)
                file.Close();
            file = null;
            return res;
        }

        private System.Text.Encoding GetFileEncoding(string srcFile)
        {
            System.Text.Encoding enc = System.Text.Encoding.GetEncoding(1252);

            // *** Detect byte order mark if any - otherwise assume default
            byte[] buffer = new byte[5];
            System.IO.FileStream file = new System.IO.FileStream(srcFile, 
                                     System.IO.FileMode.Open);
            file.Read(buffer, 0, 5);
            file.Close();

            if (buffer[0] == 0xef && buffer[1] == 0xbb && buffer[2] == 0xbf)
                enc = System.Text.Encoding.UTF8;
            else if (buffer[0] == 0xfe && buffer[1] == 0xff)
                enc = System.Text.Encoding.Unicode;
            else if (buffer[0] == 0 && buffer[1] == 0 && buffer[2] == 0xfe && buffer[3] == 0xff)
                enc = System.Text.Encoding.UTF32;
            else if (buffer[0] == 0x2b && buffer[1] == 0x2f && buffer[2] == 0x76)
                enc = System.Text.Encoding.UTF7;

            if (buffer[0] == 0xfe && buffer[1] == 0xff)
                enc = System.Text.Encoding.GetEncoding(1201);
            if (buffer[0] == 0xff && buffer[1] == 0xfe)
                enc = System.Text.Encoding.GetEncoding(1200);

            return enc;
        }

        public static System.IO.MemoryStream readFileAsUtf8(string fileName)
        {
            System.Text.Encoding encoding = System.Text.Encoding.UTF8;
            string txtOutput="";

            byte[] encodedBytes2;
            using (System.IO.StreamReader sr = new System.IO.StreamReader(@fileName, System.Text.Encoding.Default))
            {
                txtOutput = sr.ReadToEnd();
                encoding = sr.CurrentEncoding;
                sr.Close();
            }
            encodedBytes2 = encoding.GetBytes(txtOutput);
            return new System.IO.MemoryStream(System.Text.Encoding.Convert(encoding, System.Text.Encoding.GetEncoding(1252), encodedBytes2));
        }

        public bool LoadDXF(vdDocument input_MainDoc, string cFilename)
        {
            Initialencoder = System.Text.Encoding.GetEncoding(1252);
            bool res = false;
            try
            {
                file = new System.IO.StreamReader(System.IO.File.Open(cFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite));
                file.BaseStream.Flush();

                if (DxfRecord.ReadLine(this.file).Trim().Equals("AutoCAD Binary DXF"))
                {
                    Records rh = new Records();
                    file.Close();
                    this.file = rh.LoadRecords(cFilename);
                }
                else
                {
                    bool hasUtf = IsUtf8(file.BaseStream);
                    file.Close();
                    if (hasUtf == true)
                        Initialencoder = System.Text.Encoding.UTF8;
                    file = new System.IO.StreamReader(System.IO.File.Open(cFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite), Initialencoder);
                }

                if (this.file.EndOfStream == true)
                {
                    res = false;
                }
                else
                    res = LoadDXF(input_MainDoc);

            }
            catch (Exception e)
            {
                input_MainDoc.RaiseGenericError("vdDocument.Open", e.Message);
                input_MainDoc.MeterProgress.stop();
                res = false;
            }
            finally
            {
                if (file != null)
                    file.Close();
            }
            file = null;
            return res;
        }

        bool LoadDXF(vdDocument input_MainDoc)
        {
            bool res = false;
            MainDoc = input_MainDoc;

            bool restart = MainDoc.DisableExternalReferencesLoad;
            MainDoc.DisableExternalReferencesLoad = true;
            MainDoc.FileProperties.Reset();
            double step = 0;

            MainDoc.PushMatchXproperties(MiviTro.Professional.vdObjects.vdDocument.MatchXpropertiesFlag.MatchXpropertiesAndCondense);
            MainDoc.FreezeActionsStack.Push(true);
            MainDoc.UndoHistory.PushEnable(false);
            MainDoc.ClearAll();
            tilemode = "1";
            long end = file.BaseStream.Length;
            ttffonts = MainDoc.GetTTFFonts();
            ttfFonts = vdDocument.GetTTFFileNames();

            MainDoc.MeterProgress.start("Importing Drawing", end);
            MiviTro.Professional.vdPrimaries.vdNamedUCS UCSobj;
            try
            {
                DxfRecord.linepos = 0;
                Section section = DxfRecord.FindNextSection(file);
                while (section != Section.EndOfFile)
                {
                    step = (double)((double)file.BaseStream.Position / (double)end);
                    MainDoc.MeterProgress.SetProgressBarPercent(step);

                    switch (section)
                    {
                        case Section.Header:
                            ReadHeader();
                            break;
                        case Section.Tables:
                            //found table
                            FindNextTableType();
                            break;
                        case Section.Blocks:
                            bool Enter = true;
                            DxfRecord blRec = CurrentRecord;
                            while (Enter)
                            {
                                ReadCurrentRecord();
                                if (blRec.CodeStr == 0)
                                    if (blRec.ValueStr == "BLOCK")
                                    {
                                        Addblock();
                                    }
                                    else if (blRec.ValueStr == "ENDSEC")
                                        Enter = false;
                            }
                            FinishedBlocks = true;
                            break;
                        case Section.Entities:
                            Resolvetypes.Resolve(MainDoc, blockslist);
                            ReadCurrentRecord();
                            if (MainDoc.Layers.Count == 0)//if no special table (for example contains both blocks and entities section
                            {
                                MainDoc.Layers.Add("0").InitializeProperties();
                            }
                            ReadEntities(MainDoc.Model.Entities);
                            break;
                        case Section.Objects:
                            ReadCurrentRecord();
                            ReadObjects();
                            if ((version <= 14) && (MainDoc.LayOuts.Count > 0))
                                MainDoc.LayOuts[0].Name = "PaperSpace";
                            break;
                        case Section.ACDSDATA:
                            ReadCurrentRecord();
                            ReadACSDATA();
                            break;
                        default:
                            ReadCurrentRecord();
                            while (CurrentRecord.ValueStr != "ENDSEC")
                            {
                                ReadCurrentRecord();
                            }
                            break;
                    }
                    section = DxfRecord.FindNextSection(file);
                }
                res = true;
                MainDoc.BlockStdLayerOper = MiviTro.Professional.vdObjects.vdDocument.BlockStdLayerOperFlag.Condense;
            }
            catch (Exception e)
            {
                MainDoc.RaiseGenericError("vdDocument.Open", "Dxf line position = " + DxfRecord.linepos.ToString() + " : " + e.Message);
                input_MainDoc.MeterProgress.stop();
                res = false;
            }
            UCSobj = null;
            if (UCSName != "")
                UCSobj = MainDoc.NamedUCSs.FindName(UCSName);

            if (UCSobj != null)
                MainDoc.ActiveLayOut.UCS(UCSobj);
            else
                MainDoc.UCS(UCSOrigin, UCSOrigin + UCSXDir, UCSOrigin + UCSYDir);
            ClearTransparencyXpropertyFromLayers();

            FixVisualstyles();
            MainDoc.PopMatchXproperties();
            MainDoc.ClearEraseItems();
            MainDoc.EnsureDefaults();
            MainDoc.FreezeActionsStack.Pop();
            MainDoc.UndoHistory.PopEnable();

            MainDoc.MeterProgress.stop();

            MainDoc.DisableExternalReferencesLoad = restart;
            mDictionaries.RemoveAll();
            mXrecords.RemoveAll();
            return res;
        }

        void ClearTransparencyXpropertyFromLayers()
        {
            foreach (MiviTro.Professional.vdPrimaries.vdLayer lay in MainDoc.Layers)
            {
                MiviTro.Professional.vdObjects.vdXProperty xprop = lay.XProperties.FindName("vdLayerTransparency");
                if (xprop != null)
                    lay.XProperties.RemoveItem(xprop);
            }
        }

        MiviTro.Render.vdRender.Mode GetRenderMode(string handle)
        {
            string rmodestr = "";
            string sshandle = handle.Trim();
            foreach (VisualStyle style in VisualStyles)
            {
                if (style.mHandle.Trim().Equals(sshandle, StringComparison.InvariantCultureIgnoreCase))
                {
                    rmodestr = style.mName;
                    break;
                }
            }
            if (rmodestr != "")
            {
                switch (rmodestr)
                {
                    case "2dWireframe":
                        return MiviTro.Render.vdRender.Mode.Wire2d;
                    case "Hidden":
                        return MiviTro.Render.vdRender.Mode.Hide;
                    case "Realistic":
                        return MiviTro.Render.vdRender.Mode.Render;
                    case "Shaded":
                        return MiviTro.Render.vdRender.Mode.Shade;
                    case "Shaded with edges":
                        return MiviTro.Render.vdRender.Mode.ShadeOn;
                    case "Wireframe":
                        return MiviTro.Render.vdRender.Mode.Wire3d;
                    case "X-Ray":
                        break;
                }
            }
            return MiviTro.Render.vdRender.Mode.Wire2d;
        }

        void FixVisualstyles()
        {
            foreach (VisualStyleDict dict in VisualStylelist)
            {
                if (dict.m_Layout is MiviTro.Professional.vdPrimaries.vdLayout)
                    (dict.m_Layout as MiviTro.Professional.vdPrimaries.vdLayout).RenderMode = GetRenderMode(dict.m_VisualStyleHandle);
                else
                    (dict.m_Layout as MiviTro.Professional.vdFigures.vdViewport).RenderMode = GetRenderMode(dict.m_VisualStyleHandle);
            }
        }

        bool IsUtf8(System.IO.Stream stream)
        {
            int length = 32 * 1024; // 32K buffer; if whole file is smaller, the entire file is loaded

            byte[] buffer;
            int bytesRead;

            while (true) // repeatedly try with larger buffer until it works or EOF
            {
                buffer = new byte[length];
                stream.Seek(0, System.IO.SeekOrigin.Begin);
                bytesRead = stream.Read(buffer, 0, length);

                if (bytesRead < length)
                    break; // the whole file fit in the buffer, so we're done

                length *= 2; // double the buffer size and try again

                if (length < 0) // went past max int, gave up
                    break;
                buffer = null;
            }

            return IsUtf8(buffer, bytesRead);
        }

        // Returns true if buffer/length appears to be UTF-8.
        // Otherwise returns false.
        static bool IsUtf8(byte[] buffer, int length)
        {
            int position = 0;
            int bytes = 0;

            while (position < length)
            {
                if (!IsValid(buffer, position, length, ref bytes))
                    return false;

                position += bytes;
            }

            return true;
        }

        // Returns true if position/buffer is at beginning of a valid UTF-8 encoding, 
        // and sets bytes to the number of bytes in that encoded character (1 to 4).
        // Otherwise returns false and sets bytes to 0.
        static bool IsValid(byte[] buffer, int position, int length, ref int bytes)
        {
            if (length > buffer.Length)
                throw new ArgumentException("Invalid length");

            if (position > length - 1)
            {
                bytes = 0;
                return true; // end of buffer, so no invalid bytes
            }

            byte ch = buffer[position];

            if (ch <= 0x7F) { bytes = 1; return true; } // single byte character (0..127)

            if (ch >= 0xC2 && ch <= 0xDF) // start of 2 byte character (194..223)
            {
                if (position > length - 2) { bytes = 0; return false; }

                if (buffer[position + 1] < 0x80 || buffer[position + 1] > 0xBF)
                { bytes = 0; return false; }

                bytes = 2; return true;
            }

            if (ch == 0xE0) // start of 3 byte character (224)
            {
                if (position > length - 3) { bytes = 0; return false; }

                if (buffer[position + 1] < 0xA0 || buffer[position + 1] > 0xBF ||
                    buffer[position + 2] < 0x80 || buffer[position + 2] > 0xBF)
                { bytes = 0; return false; }

                bytes = 3; return true;
            }

            if (ch >= 0xE1 && ch <= 0xEF) // start of 3 byte character (225..239)
            {
                if (position > length - 3) { bytes = 0; return false; }

                if (buffer[position + 1] < 0x80 || buffer[position + 1] > 0xBF ||
                    buffer[position + 2] < 0x80 || buffer[position + 2] > 0xBF)
                { bytes = 0; return false; }

                bytes = 3; return true;
            }

            if (ch == 0xF0) // start of 4 byte character (240)
            {
                if (position > length - 4) { bytes = 0; return false; }

                if (buffer[position + 1] < 0x90 || buffer[position + 1] > 0xBF ||
                    buffer[position + 2] < 0x80 || buffer[position + 2] > 0xBF ||
                    buffer[position + 3] < 0x80 || buffer[position + 3] > 0xBF)
                { bytes = 0; return false; }

                bytes = 4; return true;
            }

            if (ch == 0xF4) // start of 4 byte character (244)
            {
                if (position > length - 4) { bytes = 0; return false; }

                if (buffer[position + 1] < 0x80 || buffer[position + 1] > 0x8F ||
                    buffer[position + 2] < 0x80 || buffer[position + 2] > 0xBF ||
                    buffer[position + 3] < 0x80 || buffer[position + 3] > 0xBF)
                { bytes = 0; return false; }

                bytes = 4; return true;
            }

            if (ch >= 0xF1 && ch <= 0xF3) // start of 4 byte character (241..243)
            {
                if (position > length - 4) { bytes = 0; return false; }

                if (buffer[position + 1] < 0x80 || buffer[position + 1] > 0xBF ||
                    buffer[position + 2] < 0x80 || buffer[position + 2] > 0xBF ||
                    buffer[position + 3] < 0x80 || buffer[position + 3] > 0xBF)
                { bytes = 0; return false; }

                bytes = 4; return true;
            }

            return false; // invalid utf8 byte, some kind of unicode character
        }
    }
}
