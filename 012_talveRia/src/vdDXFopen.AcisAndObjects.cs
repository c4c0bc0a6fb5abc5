using System;
using MiviTro.Generics;

using MiviTro.Geometry;
using MiviTro.Render;

using MiviTro.Professional.Constants;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdTables;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;

#if FileProtectionType
using MiviTro.Professional.ServerSide;
#endif
#if (VDDXFNET || VDDXFNETX16 || VDDXFNETX17 || VDDXFNETX18 || VDDXFNETX20 || VDDXFNETX21 || VDDXFNETX22 || VDDXFNETX23 || VDDXFNETX24)
using vdxFcnv;
using vdxFcnv.Commands;
using MiviTro.Professional.dObjectsSupport;
#endif

#if (VDDXFNETX19)
using vdxFcnv;
using vdxFcnv.Commands;
#endif
using vdOpenVDF;
using MiviTro.Serialize;
using System.Globalization;
using Microsoft.VisualBasic;
using Activator = MiviTro.Serialize.Activator;


namespace talveRia
{
    public partial class vdDXFopen
    {
        private void AddAcis(vdEntities addto)
        {
            vdLine aline = new vdLine();
            aline.SetUnRegisterDocument(MainDoc);
            aline.setDocumentDefaults();
            InitFigureValues(aline, addto);

            string layoutname = "";
            DxfRecord storedRec = CurrentRecord;

            string theval = "";
            string theval1 = "";

            vdArray<byte[]> p = new vdArray<byte[]>();

            do
            {
                ReadCurrentRecord();
                if (IsCommonProperty(aline, storedRec, false) == true)
                    continue;

                switch (storedRec.CodeStr)
                {
                    case 1:
                        theval = storedRec.ValueStr;
                        if (theval.Contains("^ "))
                        {
                            theval = theval.Replace("^ ", "^");
                        }
                        if (theval1 != "")
                        {
                            p.AddItem(DecodeAcis(theval1 + theval));
                            theval1 = "";
                        }
                        else
                            p.AddItem(DecodeAcis(theval.TrimEnd()));
                        break;

                    case 3:
                        theval1 = storedRec.ValueStr;
                        if (theval1.Contains("^ "))
                        {
                            theval1 = theval1.Replace("^ ", "^");
                        }
                        break;
                    case 330:
                        layoutname = storedRec.ValueStr;
                        break;

                    case 1001:
                        do
                        {
                            HasXprops(aline, new double[4], storedRec, new gPoint());
                        } while (storedRec.CodeStr == 1001);
                        break;

                    case 67:
                        if ((storedRec.ValueStr.Trim() == "1") && (layoutname == ""))
                        {
                            layoutname = MainDoc.LayOuts[0].Name;
                        }
                        break;
                }

            } while (storedRec.CodeStr != 0);

            vdEntities figs = ReadProxy.explodeProxies(ConversionUtilities.AcisDataToProxyRecords(p), MainDoc, aline);
            if (figs == null)
                return;

            if (figs.Count == 1)
                MainDoc.PushMatchXproperties((vdDocument.MatchXpropertiesFlag)0);


            //Copy properties
            foreach (vdFigure fig in figs)
                fig.MatchProperties(aline, MainDoc);

            if (figs.Count == 1)
                MainDoc.PopMatchXproperties();

            vdLayout onelay = MainDoc.LayOuts.FindName(layoutname);
            if (onelay != null)
            {
                foreach (vdFigure fig in figs)
                    onelay.Entities.AddItem(fig);
            }
            else
            {
                foreach (vdFigure fig in figs)
                    addto.AddItem(fig);
            }

        }

        private void AddSection(vdEntities addto)
        {
            vdSectionClip fig = new vdSectionClip();
            fig.SetUnRegisterDocument(MainDoc);

            string layoutname = "";

            int flags = 1;
            int type = 0;
            Vector normal = new Vector(0.0, 0.0, 1.0);

            gPoints verts = new gPoints();
            gPoints verts2 = new gPoints();

            DxfRecord storedRec = CurrentRecord;
            ReadCurrentRecord();

            do
            {
                ReadCurrentRecord();
                switch (storedRec.CodeStr)
                {
                    case 1:
                        fig.Name = storedRec.ValueStr;
                        break;

                    case 91:
                        type = int.Parse((string)storedRec.ValueStr, NumberStyles.Any);
                        break;

                    case 90:
                        flags = int.Parse((string)storedRec.ValueStr, NumberStyles.Any);
                        break;

                    case 92:

                        int nverts = (int)(int.Parse((string)storedRec.ValueStr, NumberStyles.Any));
                        for (int i = 0; i <= nverts - 1; i++)
                        {
                            gPoint pt = new gPoint();
                            ReadCurrentRecord();
                            if (storedRec.CodeStr != 11)
                                break;

                            pt.x = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                            ReadCurrentRecord();
                            if (storedRec.CodeStr != 21)
                                break;

                            pt.y = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                            ReadCurrentRecord();
                            if (storedRec.CodeStr != 31)
                                break;

                            pt.z = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                            verts.Add(pt);
                        }
                        break;

                    case 93:

                        int nverts2 = (int)(int.Parse((string)storedRec.ValueStr, NumberStyles.Any));
                        for (int i = 0; i <= nverts2 - 1; i++)
                        {
                            gPoint pt = new gPoint();
                            ReadCurrentRecord();
                            if (storedRec.CodeStr != 12)
                                break;

                            pt.x = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                            ReadCurrentRecord();
                            if (storedRec.CodeStr != 22)
                                break;

                            pt.y = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                            ReadCurrentRecord();
                            if (storedRec.CodeStr != 32)
                                break;

                            pt.z = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                            verts2.Add(pt);
                        }
                        break;

                    case 10:
                        normal.x = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                        break;

                    case 20:
                        normal.y = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                        break;

                    case 30:
                        normal.z = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 67:
                        if ((storedRec.ValueStr.Trim() == "1") && (layoutname == ""))
                        {
                            layoutname = MainDoc.LayOuts[0].Name;
                        }
                        break;
                }


            } while (storedRec.CodeStr != 0);


            if (((int)MainDoc.FileProperties.ImportDWGFlags & 16) == 16)
                return;

            if (verts.Count < 2)
                return;


            if (verts.Count == 4)
                return; // Skip Front and Back Clipping Planes

            bool invertclipping = ((type & 4) == 4);
            bool ClipEnable = ((type & 1) == 1);

            if (flags == 1)
            {
                fig.Enable = ClipEnable;
                Vector dir = Vector.CrossProduct(new Vector(verts[0], verts[1]), normal);
                if (invertclipping == true)
                    dir *= (-1.0);

                fig.Direction = dir;
                fig.OriginPoint = (verts[0]);

                vdLayout lay = MainDoc.LayOuts.FindName(layoutname);
                if (lay != null)
                    return;

                MainDoc.GlobalRenderProperties.SectionClipCoverFaces = true;
                MainDoc.Model.Sections.AddItem(fig);
            }

            return;
        }

        private void AddTolerance(vdEntities addto)
        {
            vdInsert fig = new vdInsert();
            fig.SetUnRegisterDocument(MainDoc);
            fig.setDocumentDefaults();

            fig.Block = MainDoc.Blocks.Add("TOLBLK_" + MainDoc.CreateNewHandle());

            string lname = "";
            string dimname = "";
            string txt = "";

            gPoint boxpos = new gPoint();
            Vector right = new Vector(1.0, 0.0, 0.0);
            Vector normal = new Vector(0.0, 0.0, 1.0);

            DxfRecord storedRec = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (IsCommonProperty(fig, storedRec, false))
                    continue;

                switch (storedRec.CodeStr)
                {
                    case 3:
                        dimname = storedRec.ValueStr;
                        break;

                    case 10:
                        boxpos.x = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                        break;

                    case 20:
                        boxpos.y = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                        break;

                    case 30:
                        boxpos.z = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                        break;

                    case 210:
                        normal.x = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                        break;

                    case 220:
                        normal.y = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                        break;

                    case 230:
                        normal.z = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                        break;

                    case 11:
                        right.x = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                        break;

                    case 21:
                        right.y = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                        break;

                    case 31:
                        right.z = ReadDouble((string)storedRec.ValueStr, Activator.GetNumberFormat());
                        break;

                    case 1:
                        txt = storedRec.ValueStr;
                        break;

                    case 330:
                        lname = storedRec.ValueStr;
                        break;

                    case 67:
                        if ((storedRec.ValueStr.Trim() == "1") && (lname == ""))
                        {
                            lname = MainDoc.LayOuts[0].Name;
                        }
                        break;

                    case 1001:
                        do
                        {
                            HasXprops(fig, new double[4], storedRec, new gPoint());
                        } while (storedRec.CodeStr == 1001);
                        break;



                }


            } while (storedRec.CodeStr != 0);

            txt = txt.Replace("^J", "\n");
            vdDimstyle ds = MainDoc.DimStyles.FindName(dimname);
            if (ds == null)
                ds = MainDoc.DimStyles.Standard;

            vdEntities figs = ReadProxy.explodeProxies(ConversionUtilities.ToleranceDataToProxyRecords(txt, boxpos, normal, right, ds.TextColor, ds.TextHeight, ds.ScaleFactor, ds.DimLineColor), MainDoc, fig);

            if (figs == null)
                return;



            foreach (vdFigure fig1 in figs)
                fig.Block.Entities.AddItem(fig1);


            vdLayout onelay = MainDoc.LayOuts.FindName(lname);
            if (onelay != null)
            {
                onelay.Entities.AddItem(fig);
            }
            else
            {
                addto.AddItem(fig);
            }

        }



        private void AddVisualstyle()
        {
            DxfRecord storedRec = CurrentRecord;
            VisualStyle cv = new VisualStyle();
            do
            {
                ReadCurrentRecord();
                switch (storedRec.CodeStr)
                {
                    case 2:
                        cv.mName = storedRec.ValueStr;
                        break;
                    case 5:

                        cv.mHandle = storedRec.ValueStr;
                        break;
                }

            } while (storedRec.CodeStr != 0);

            VisualStyles.AddItem(cv);

        }

        private void CopyXproperties(vdLayout from, vdLayout to)
        {
            foreach (var xy in from.XProperties)
            {
                to.XProperties.AddItem(xy);
            }
        }

        private void AddPrinterValues(vdLayout onelay, int rotation, int plottype, double pheight, double pwidth, gPoint min, gPoint max, string printername, double plotminx, double plotminy, double plotmaxx, double plotmaxy, double scalex, double scaley, int plotsettings)
        {


            onelay.Printer.PrinterName = printername;
            onelay.Printer.PrintWindow = new Box(min, max);
            System.Drawing.Rectangle r = new System.Drawing.Rectangle();
            double pftodim = 3.937007874015748;
            r.Height = (int)(pheight * pftodim);
            r.Width = (int)(pwidth * pftodim);


            if (ConversionUtilities.IsMonoSimulation == true)
            {
                if ((plotmaxx != 0) && (plotmaxy != 0))
                    plottype = 4; //Window
            }

            switch (plottype)
            {
                case 2:
                    onelay.Printer.PrintWindow = onelay.Limits;
                    break;
                case 5:
                    onelay.Printer.PrintWindow = (onelay.Limits);
                    break;
                case 4:
                    onelay.Printer.PrintWindow = new Box(new gPoint(plotminx, plotminy), new gPoint(plotmaxx, plotmaxy));
                    break;
                case 0:
                case 3:
                    onelay.Printer.PrintWindow = new Box(onelay.ViewCenter - (new gPoint(onelay.ViewSize / 2.0, onelay.ViewSize / 2.0)), onelay.ViewCenter + (new gPoint(onelay.ViewSize / 2.0, onelay.ViewSize / 2.0)));
                    break;
            }

            switch (rotation)
            {
                case 0:
                case 2:
                    onelay.Printer.LandScape = false;
                    break;
                case 1:
                case 3:
                    onelay.Printer.LandScape = true;
                    break;
            }

            onelay.Printer.paperSize = r;
            onelay.Printer.PrintScale = new PrinterScale(scalex, scaley);
            if ((plotsettings & 128) == 128)
                onelay.Printer.LineWeights = (vdPrint.PrinterLineWeights)1;
            else
                onelay.Printer.LineWeights = (vdPrint.PrinterLineWeights)2;

        }


        private void ReadObjects()
        {
            DxfRecord storedRec = CurrentRecord;
            bool Done = false;
            do
            {
                switch (storedRec.ValueStr)
                {
                    case "DICTIONARY":
                        ReadDictionary();
                        break;

                    case "DICTIONARYVAR":
                        ReadDictionary();
                        break;

                    case "XRECORD":
                        AddXrecord();
                        break;

                    case "LAYOUT":
                        AddLayout();
                        break;
                    case "IMAGEDEF":
                        AddImageDef();
                        break;
                    case "GROUP":
                        AddGroup();
                        break;
                    case "SORTENTSTABLE":
                        AddSortTable();
                        break;
                    case "DIMASSOC":
                        FixDimensionAssociations();
                        break;
                    case "MLINESTYLE":
                        AddMultilineStyle();
                        break;
                    case "VISUALSTYLE":
                        AddVisualstyle();
                        break;
                    case "ENDSEC":
                        Done = true;
                        break;
                    default:
                        do
                        {
                            ReadCurrentRecord();
                        } while (storedRec.CodeStr != 0);
                        break;
                }

                storedRec = CurrentRecord;
            }
            while ((file.EndOfStream == false) && (Done == false));


            FixMultilineJoints();

            FixViews();
        }
        private void ReadACSDATA()
        {
            DxfRecord storedRec = CurrentRecord;
            bool Done = false;
            do
            {
                switch (storedRec.ValueStr)
                {
                    case "ACDSRECORD":
                        ReadCurrentRecord();
                        while (storedRec.CodeStr != 0)
                        {
                            ReadCurrentRecord();
                        }
                        break;
                    default:
                        do
                        {
                            ReadCurrentRecord();
                        } while (storedRec.CodeStr != 0);
                        break;
                }

                storedRec = CurrentRecord;
            }
            while ((file.EndOfStream == false) && (Done == false));
        }


        private void FixMultilineJoints()
        {
            if (MultiJoints.Count < 1)
                return;

            foreach (mMultilineJoints joints in MultiJoints)
            {
                joints.Multiline.FixJoints(joints.Joints);
            }

        }


        private void FixDimensionAssociations()
        {
            DxfRecord storedRec = CurrentRecord;
            vdDimension dim = null;
            vdFigure fig = null;
            int val = -1;
            do
            {
                ReadCurrentRecord();
                switch (storedRec.CodeStr)
                {
                    case 330:
                        vdHandle h = new vdHandle(storedRec.ValueStr);
                        vdFigure ph = MainDoc.FindFromHandle(h, typeof(vdFigure)) as vdFigure;
                        if (ph != null)
                        {
                            if (ph is vdDimension)
                                dim = (ph as vdDimension);
                        }
                        break;

                    case 331:
                        vdHandle h1 = new vdHandle(storedRec.ValueStr);
                        vdFigure a1 = MainDoc.FindFromHandle(h1, typeof(vdFigure)) as vdFigure;
                        if (a1 != null)
                        {
                            fig = (a1 as vdCircle);
                            if (fig == null)
                            {
                                fig = (a1 as vdArc);
                            }
                            if (fig == null)
                            {
                                fig = (a1 as vdLine);
                            }
                            if (fig == null)
                            {
                                fig = (a1 as vdPolyline);
                            }
                        }
                        break;
                    case 91:
                        val = int.Parse(storedRec.ValueStr, NumberStyles.Any);
                        break;
                }
            } while (storedRec.CodeStr != 0);
            if ((dim != null) && (fig != null) && (dim.Owner == fig.Owner))
            {
                if (fig is vdPolyline)
                    dim.param1 = (val - 1);
                dim.ReferenceObj = fig;
            }
        }
        private void AddMultilineStyle()
        {
            vdMultilineStyle mul = null;

            string handle = "";
            string name = "";
            DxfRecord storedRec = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                switch (storedRec.CodeStr)
                {
                    case 5:
                        handle = storedRec.ValueStr;
                        break;

                    case 2:
                        name = ConvertString(storedRec.ValueStr);
                        if (name == "")
                        {
                            do
                            {
                                ReadCurrentRecord();
                            } while (storedRec.CodeStr != 0);
                            return;
                        }
                        mul = MainDoc.MultilineStyles.FindName(name);
                        if (mul == null)
                            mul = MainDoc.MultilineStyles.Add(name);

                        MainDoc.RegisterObjectHandle( mul,(new vdHandle(handle)));
                        break;

                    case 3:
                        if (mul != null)
                            mul.Description = storedRec.ValueStr;

                        break;

                    case 70:
                        if (mul != null)
                        {
                            int tyupe = int.Parse(storedRec.ValueStr, NumberStyles.Any);
                            if ((tyupe & 1) == 1)
                                mul.Flags |= (VdMultilineFlags)1;
                            if ((tyupe & 2) == 2)
                                mul.Flags |= (VdMultilineFlags)2;
                            if ((tyupe & 16) == 16)
                                mul.Flags |= (VdMultilineFlags)16;
                            if ((tyupe & 32) == 32)
                                mul.Flags |= (VdMultilineFlags)32;
                            if ((tyupe & 64) == 64)
                                mul.Flags |= (VdMultilineFlags)64;
                            if ((tyupe & 256) == 256)
                                mul.Flags |= (VdMultilineFlags)256;
                            if ((tyupe & 512) == 512)
                                mul.Flags |= (VdMultilineFlags)512;
                            if ((tyupe & 1024) == 1024)
                                mul.Flags |= (VdMultilineFlags)1024;

                        }
                        break;

                    case 62:
                        if (mul != null)
                        {
                            int val = int.Parse(storedRec.ValueStr, NumberStyles.Any);
                            val = fixcolor(short.Parse(storedRec.ValueStr));

                            if ((val > -1) && (val < 257))
                            {
                                mul.FillColor.OldColorIndex = (short)val;
                            }
                        }
                        break;

                    case 51:
                        if (mul != null)
                        {
                            double val = ReadDouble(storedRec.ValueStr, Activator.GetNumberFormat());
                            mul.StartAngle = Globals.DegreesToRadians(val);
                        }
                        break;

                    case 52:
                        if (mul != null)
                        {
                            double val = ReadDouble(storedRec.ValueStr, Activator.GetNumberFormat());
                            mul.EndAngle = Globals.DegreesToRadians(val);
                        }
                        break;

                    case 71:
                        int count = int.Parse(storedRec.ValueStr, NumberStyles.Any);
                        if (mul != null)
                        {
                            mul.Elements.RemoveAll();
                            for (int i = 0; i <= count - 1; i++)
                            {
                                vdMultilineStyleElement ment = new vdMultilineStyleElement();
                                ment.ElementColor.ByLayer = true;
                                ment.ElementLineType = MainDoc.LineTypes.ByLayer;
                                ment.ElementLineWeight = (VdConstLineWeight)0;

                                ReadCurrentRecord();
                                if (storedRec.CodeStr == 49)
                                {
                                    ment.Offset = ReadDouble(storedRec.ValueStr, Activator.GetNumberFormat());
                                    ReadCurrentRecord();
                                }

                                if (storedRec.CodeStr == 62)
                                {
                                    short val = fixcolor(short.Parse(storedRec.ValueStr));
                                    ment.ElementColor.OldColorIndex = val;
                                    ReadCurrentRecord();
                                }

                                if (storedRec.CodeStr == 6)
                                {
                                    vdLinetype lt = MainDoc.LineTypes.FindName(storedRec.ValueStr);
                                    ment.ElementLineType = lt;
                                }
                                mul.Elements.Add(ment);
                            }
                        }
                        break;
                }

            } while (storedRec.CodeStr != 0);

            if (name != "" && mul != null)
            {
                MainDoc.MultilineStyles.Add(mul);
            }
        }

        private void AddGroup()
        {
            vdGroup grp = null;

            DxfRecord storedRec = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                switch (storedRec.CodeStr)
                {
                    case 5:
                        string handle = storedRec.ValueStr;
                        foreach (vdGroup g in MainDoc.Groups)
                        {
                            if (g.Handle.ToStringValue() == handle)
                            {
                                grp = g;
                                break;
                            }
                        }

                        if (grp == null)
                            return;

                        break;

                    case 300:
                        if (grp != null)
                            grp.Description = ConvertString(storedRec.ValueStr);
                        break;

                    case 71:
                        if (grp != null)
                            grp.Selectable = storedRec.ValueStr.Trim() == "1";
                        break;

                    case 340:
                        if (grp != null)
                        {

                            vdHandle h = new vdHandle(storedRec.ValueStr);
                            vdFigure ph = MainDoc.FindFromHandle(h, typeof(vdFigure)) as vdFigure;
                            if (ph != null)
                                grp.AddItem(ph);
                        }
                        break;

                    case 70:
                        //ignore
                        break;

                }
            } while (storedRec.CodeStr != 0);
        }




        private void ReadDictionary()
        {
            DxfRecord storedRec = CurrentRecord;
            vdDictionary dic = new vdDictionary();
            do
            {
                ReadCurrentRecord();
                dic.mRecords.AddItem(new DxfRecord(storedRec));
                switch (storedRec.CodeStr)
                {

                    case 3:
                        dic.mEntryname.AddItem(storedRec.ValueStr);
                        if (storedRec.ValueStr == "ACAD_GROUP")
                        {
                            ReadCurrentRecord();
                            dic.mRecords.AddItem(new DxfRecord(storedRec));
                            if (storedRec.CodeStr == 350)
                            {
                                dic.mEntryHandle.AddItem(storedRec.ValueStr);
                                GroupDictionaryHandle = storedRec.ValueStr;
                            }
                        }
                        else if (storedRec.ValueStr == "ACAD_IMAGE_DICT")
                        {
                            ReadCurrentRecord();
                            dic.mRecords.AddItem(new DxfRecord(storedRec));
                            if (storedRec.CodeStr == 350)
                            {
                                dic.mEntryHandle.AddItem(storedRec.ValueStr);
                                ImagesDictionaryHandle = storedRec.ValueStr;
                            }
                        }
                        else if (storedRec.ValueStr == "ACAD_LAYERFILTERS")
                        {
                            ReadCurrentRecord();
                            dic.mRecords.AddItem(new DxfRecord(storedRec));
                            dic.mEntryHandle.AddItem(storedRec.ValueStr);
                        }
                        else if (storedRec.ValueStr == "ACLYDICTIONARY")
                        {
                            ReadCurrentRecord();
                            dic.mRecords.AddItem(new DxfRecord(storedRec));
                            dic.mEntryHandle.AddItem(storedRec.ValueStr);
                        }
                        else if (storedRec.ValueStr == "ACAD_LAYERSTATES")
                        {
                            ReadCurrentRecord();
                            dic.mRecords.AddItem(new DxfRecord(storedRec));
                            dic.mEntryHandle.AddItem(storedRec.ValueStr);
                            LayersStatesHandle = storedRec.ValueStr;
                        }
                        else if (storedRec.ValueStr == "WIPEOUTFRAME")
                        {
                            ReadCurrentRecord();
                            dic.mRecords.AddItem(new DxfRecord(storedRec));
                            dic.mEntryHandle.AddItem(storedRec.ValueStr);
                            mWIPEOUTFRAMEHandle = storedRec.ValueStr;
                        }
                        else if(storedRec.ValueStr=="ADSK_XREC_SUBDVERTEXCOLORS")
                        {
                            ReadCurrentRecord();
                            dic.mRecords.AddItem(new DxfRecord(storedRec));
                            dic.mEntryHandle.AddItem(storedRec.ValueStr);
                            dic.mType = DictionaryTypeEnum.MeshColor;
                            mCheckForMeshColors = true;
                        }
                        else
                        {
                            ReadCurrentRecord();
                            dic.mRecords.AddItem(new DxfRecord(storedRec));
                            dic.mEntryHandle.AddItem(storedRec.ValueStr);
                        }
                        break;

                    case 5:
                        dic.mHandle = storedRec.ValueStr;
                        if ((storedRec.ValueStr == GroupDictionaryHandle))
                        {
                            do
                            {
                                ReadCurrentRecord();
                                dic.mRecords.AddItem(new DxfRecord(storedRec));
                                switch (storedRec.CodeStr)
                                {
                                    case 3:
                                        vdGroup grp = MainDoc.Groups.Add(ConvertString(storedRec.ValueStr));
                                        ReadCurrentRecord();
                                        dic.mRecords.AddItem(new DxfRecord(storedRec));
                                        if (storedRec.CodeStr == 350)
                                        {
                                            MainDoc.RegisterObjectHandle( grp,(new vdHandle(storedRec.ValueStr)));
                                        }
                                        break;
                                }

                            } while (storedRec.CodeStr != 0);
                        }
                        else if ((storedRec.ValueStr == ImagesDictionaryHandle))
                        {
                            do
                            {
                                ReadCurrentRecord();
                                dic.mRecords.AddItem(new DxfRecord(storedRec));
                                switch (storedRec.CodeStr)
                                {
                                    case 3:
                                        vdImageDef im = MainDoc.Images.Add(ConvertString(storedRec.ValueStr));
                                        ReadCurrentRecord();
                                        dic.mRecords.AddItem(new DxfRecord(storedRec));
                                        if (storedRec.CodeStr == 350)
                                        {
                                            MainDoc.RegisterObjectHandle( im,(new vdHandle(storedRec.ValueStr)));
                                        }
                                        break;
                                }

                            } while (storedRec.CodeStr != 0);
                        }
                        else if (storedRec.ValueStr == mWIPEOUTFRAMEHandle)
                        {
                            do
                            {
                                ReadCurrentRecord();
                                if ((storedRec.CodeStr == 1) && (int.Parse(storedRec.ValueStr, NumberStyles.Any) == 0))
                                {
                                    foreach (ImageTable v in Imagelist)
                                    {
                                        if (v.m_img.Label == "wipeout")
                                            v.m_img.Display = (VdConstImg)21;
                                    }
                                }
                            } while (storedRec.CodeStr != 0);
                        }

                        break;

                    case 330:
                        dic.mOwnerHandle = storedRec.ValueStr;
                        break;
                }

            } while (storedRec.CodeStr != 0);

            mDictionaries.AddItem(dic);

        }

    }
}
