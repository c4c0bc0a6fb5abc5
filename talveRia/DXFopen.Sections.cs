/*
 * Reads objects from a DXF stream's object list into MainDoc. It also turns two entity kinds,
 * section planes and tolerance frames, into drawing objects. ReadObjects switches on the type name
 * in the current code 0 record. Each reader then pulls group code/value pairs through
 * ReadCurrentRecord until the next code 0 and leaves that record current, so the dispatcher can
 * take the next type name from it. Readers share CurrentRecord, MainDoc and class lists such as
 * MultiJoints and mInsertclipBoundaries. The fix-up steps run only after the whole object loop, so
 * every dictionary read there is available to look-ups by handle.
 */
namespace talveRia
{
	using System;
	using System.IO;
	using System.Collections.Generic;
	using System.Globalization;
	using MiviTro.Geometry;
	using MiviTro.Serialize;
	using MiviTro.Professional.vdObjects;
	using MiviTro.Professional.vdPrimaries;
	using MiviTro.Professional.vdCollections;
	using MiviTro.Professional.vdFigures;
	using MiviTro.Professional.Constants;
	using MiviTro.Professional.Utilities;
	using MiviTro.Generics;
	using Microsoft.Win32;
    using vdxFcnv;
    using Activator = MiviTro.Serialize.Activator;

    public partial class vdDXFopen
    {
        /// <summary>
        /// Builds a vdSectionClip from a section-plane object. The loop collects name, flags, a
        /// normal and two vertex lists. The code after the loop then decides whether the plane goes
        /// into Model.Sections: only when the code 90 value is 1 and the vertex count is
        /// acceptable.
        /// </summary>
        private void AddSection(vdEntities addto)
        {
            vdSectionClip section1 = new vdSectionClip();

            section1.SetUnRegisterDocument(this.MainDoc);
            string nameofv = "";
            // i holds the code 90 value and starts at 1, so a section without code 90 still takes
            // the path that builds the clip; j holds the code 91 bit flags, and 0 means neither
            // enabled nor inverted.
            int i = 1;
            int j = 0;
            // Normal used in the cross product below; (0,0,1) stands when codes 10/20/30 are
            // absent.
            Vector vector1 = new Vector(0, 0, 1);
            gPoints points1 = new gPoints();
            gPoints points2 = new gPoints();
            // The switch reads CRecord after each ReadCurrentRecord, so it relies on that call
            // refilling the record object this variable refers to.
            DxfRecord CRecord = CurrentRecord;
            // One record is read here and never reaches the switch; the loop reads again before
            // its first test.
            ReadCurrentRecord();
            do
            {
                ReadCurrentRecord();
                switch (CRecord.CodeStr)
                {
                    case 1:
                        section1.Name = CRecord.ValueStr;
                        break;
                    case 91:
                        j = int.Parse(CRecord.ValueStr, NumberStyles.Any);
                        break;
                    case 90:
                        i = int.Parse(CRecord.ValueStr, NumberStyles.Any);
                        break;
                    // Code 92 gives a vertex count; each vertex must arrive as codes 11, 21 and 31
                    // (0x15 and 0x1f in hex) in that order, and only complete vertices are added
                    // to points1.
                    case 92:
                        {
                            int vertexCount = int.Parse(CRecord.ValueStr, NumberStyles.Any);
                            for (int vertexIndex = 0; vertexIndex < vertexCount; vertexIndex++)
                            {
                                gPoint point1 = new gPoint();
                                ReadCurrentRecord();
                                // A mismatched code stops the vertex loop; that record then meets
                                // only the outer loop test, so it ends the object if it is code 0
                                // and is otherwise passed over by the next read.
                                if (CRecord.CodeStr != 11)
                                {
                                    break;
                                }
                                point1.x = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                if (CRecord.CodeStr != 0x15)
                                {
                                    break;
                                }
                                point1.y = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                if (CRecord.CodeStr != 0x1f)
                                {
                                    break;
                                }
                                point1.z = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                                points1.Add(point1);
                            }
                            break;
                        }
                    // Same pattern as code 92 for a second list, using codes 12, 22 and 32 (0x16
                    // and 0x20 in hex) and collecting into points2.
                    case 93:
                        {
                            int vertexCount = int.Parse(CRecord.ValueStr, NumberStyles.Any);
                            for (int vertexIndex = 0; vertexIndex < vertexCount; vertexIndex++)
                            {
                                gPoint point1 = new gPoint();
                                ReadCurrentRecord();
                                if (CRecord.CodeStr != 12)
                                {
                                    break;
                                }
                                point1.x = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                if (CRecord.CodeStr != 0x16)
                                {
                                    break;
                                }
                                point1.y = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                if (CRecord.CodeStr != 0x20)
                                {
                                    break;
                                }
                                point1.z = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                                points2.Add(point1);
                            }
                            break;
                        }
                    case 10:
                        vector1.x = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 20:
                        vector1.y = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    case 30:
                        vector1.z = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                        break;
                    // Code 67 with value 1 fills nameofv with the first layout's name, unless it
                    // is already set.
                    case 67:
                        if (CRecord.ValueStr.Trim() == "1")
                        {
                            if (nameofv == "")
                            {
                                nameofv = MainDoc.LayOuts[0].Name;
                            }
                        }
                        break;
                }
            } while (CRecord.CodeStr != 0x0);

            // The object is always read to its end before this test, so the stream stays aligned
            // with the next object even when sections are ignored.
            if ((this.MainDoc.FileProperties.ImportDWGFlags & vdFileProperties.DWGImportFlags.IgnoreSections) == vdFileProperties.DWGImportFlags.IgnoreSections)
                return;

            // The direction needs a vector between the first two vertices, so fewer than two
            // vertices give no section.
            if (points1.Count < 2)
                return;

            if (points1.Count == 4)
                return; //set as clip boundary for layout is not supported

            // Code 91 bit 1 enables the clip and bit 4 flips its direction: j = 5 sets both, j = 4
            // gives an inverted but disabled clip.
            bool Inverted = (j & 4) == 4;
            bool Enable = (j & 1) == 1;
            if ((i == 1))
            {
                section1.Enable = Enable;
                // The cross product of the first edge with the normal is perpendicular to the
                // normal; for two points on the X axis and normal (0,0,1) it is parallel to the Y
                // axis.
                Vector vector2 = Vector.CrossProduct(new Vector(points1[0], points1[1]), vector1);
                if (Inverted)
                {
                    vector2 *= -1;
                }

                section1.Direction = vector2;
                // The first vertex becomes the origin, so the cutting plane passes through it.
                section1.OriginPoint = points1[0];
                // When nameofv names an existing layout, the section is dropped here after all its
                // fields were set, and it never reaches the model.
                if (MainDoc.LayOuts.FindName(nameofv) != null)
                {
                    return;
                }

                // Cover faces are switched on in the document-wide render properties, not only for
                // this section, whenever a section is added.
                MainDoc.GlobalRenderProperties.SectionClipCoverFaces = true;

                this.MainDoc.Model.Sections.AddItem(section1);
            }
        }

        /// <summary>
        /// Turns a tolerance entity into a vdInsert of a new block. The loop gathers text,
        /// dimension style name, position, normal and direction. ConversionUtilities then turns
        /// those values into proxy records, and ReadProxy.explodeProxies turns the records into
        /// figures that fill the block. The insert goes to the layout named by nameofv if that
        /// layout exists, otherwise to addto.
        /// </summary>
        private void AddTolerance(vdEntities addto)
        {
            vdInsert insert1 = new vdInsert();
            insert1.SetUnRegisterDocument(this.MainDoc);

            insert1.setDocumentDefaults();
            // Each tolerance gets its own block named TOLBLK_ plus a freshly created handle, so
            // tolerances never share a block; the block is added before the entity is parsed.
            insert1.Block = MainDoc.Blocks.Add("TOLBLK_" + this.MainDoc.CreateNewHandle().ToString());
            string nameofv = "";
            string Nameoftol = "";
            string toltext = "";
            gPoint InsPoint = new gPoint();
            // vector1 is the direction from codes 11/21/31 with default (1,0,0); vector2 is the
            // normal from 210/220/230 with default (0,0,1).
            Vector vector1 = new Vector(1, 0, 0);
            Vector vector2 = new Vector(0, 0, 1);
            DxfRecord CRecord = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                // IsCommonProperty is offered every pair first; only pairs it does not take reach
                // the switch.
                if (!IsCommonProperty(insert1, CRecord, false))
                {
                    switch (CRecord.CodeStr)
                    {
                        case 3:
                            Nameoftol = CRecord.ValueStr;
                            break;
                        case 10:
                            InsPoint.x = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 20:
                            InsPoint.y = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 30:
                            InsPoint.z = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 210:
                            vector2.x = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 220:
                            vector2.y = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 230:
                            vector2.z = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 11:
                            vector1.x = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 21:
                            vector1.y = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 31:
                            vector1.z = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                            break;
                        case 1:
                            toltext = CRecord.ValueStr;
                            break;
                        // Code 330 overwrites nameofv, which is later looked up as a layout name,
                        // while code 67 fills it only when still empty, so the order of the two in
                        // the stream decides which value holds.
                        case 330:
                            nameofv = CRecord.ValueStr;
                            break;
                        // HasXprops is called while the current code stays 1001; continue then
                        // jumps to the loop test, so the record it leaves current ends the object
                        // if it is code 0 and is otherwise replaced by the next read.
                        case 1001:
                            do
                            {
                                HasXprops(insert1, new double[4], CRecord, new gPoint());
                            }
                            while (CRecord.CodeStr == 1001);
                            continue;
                        case 67:
                            if (CRecord.ValueStr.Trim() == "1")
                            {
                                if (nameofv == "")
                                {
                                    nameofv = MainDoc.LayOuts[0].Name;
                                }
                            }
                            break;
                    }
                }
            }
            while (CRecord.CodeStr != 0x0);

            // Line breaks are encoded as ^J in the text; "A^JB" becomes two lines before the proxy
            // records are built.
            toltext = toltext.Replace("^J", "\n");
            vdDimstyle dims = MainDoc.DimStyles.FindName(Nameoftol);
            // A style name that FindName does not find falls back to the standard dimension style,
            // whose text color, height, scale factor and line color shape the result.
            if (dims == null) dims = MainDoc.DimStyles.Standard;
            vdEntities eEtnts = ReadProxy.explodeProxies(ConversionUtilities.ToleranceDataToProxyRecords(toltext, InsPoint, vector2, vector1, dims.TextColor, dims.TextHeight, dims.ScaleFactor, dims.DimLineColor), MainDoc, insert1);
            // With no exploded figures the insert is not placed in any entity list.
            if (eEtnts == null) return;

            foreach (vdFigure fig1 in eEtnts)
            {
                insert1.Block.Entities.AddItem(fig1);
            }

            // The owner value from code 330 or 67 selects the layout; when no layout matches, the
            // caller's list receives the insert.
            vdLayout lay1 = MainDoc.LayOuts.FindName(nameofv);
            if ((lay1 != null))
            {

                lay1.Entities.AddItem(insert1);
            }
            else
            {
                addto.AddItem(insert1);
            }

        }

        /// <summary>
        /// Keeps only the name (code 2) and handle (code 5) of a visual style; every other code is
        /// read and passed over, and the style is added to VisualStyles once code 0 is reached.
        /// </summary>
        private void AddVisualstyle()
        {
            DxfRecord CRecord = CurrentRecord;
            VisualStyle vs1 = new VisualStyle();
            do
            {
                ReadCurrentRecord();
                switch (CRecord.CodeStr)
                {
                    case 2: vs1.mName = CRecord.ValueStr; break;
                    case 5: vs1.mHandle = CRecord.ValueStr; break;
                }
            }
            while (CRecord.CodeStr != 0x0);

            VisualStyles.AddItem(vs1);
        }

        /// <summary>
        /// Passes each extended property object of one layout to the other layout's AddItem.
        /// </summary>
        private void CopyXproperties(vdLayout from, vdLayout to)
        {
            foreach (vdXProperty xprop in from.XProperties)
            {
                to.XProperties.AddItem(xprop);
            }
        }
        /// <summary>
        /// Fills a layout's print setup: printer name, print window chosen by plottype,
        /// orientation, paper size, scale and line-weight switch. PrintWindow starts as the min-max
        /// box. The switch replaces it only for plot types 0, 2, 3, 4 and 5, so any other type
        /// keeps that box.
        /// </summary>
        private void AddPrinterValues(vdLayout onelay, int rotation, int plottype, double pheight, double pwidth, gPoint min, gPoint max, string printername, double plotminx, double plotminy, double plotmaxx, double plotmaxy, double scalex, double scaley, int plotsettings)
        {
            onelay.Printer.PrinterName = printername;
            onelay.Printer.PrintWindow = new Box(min, max);
            System.Drawing.Rectangle rectangle1 = new System.Drawing.Rectangle();
            // The factor 100/25.4 (about 3.937) turns millimetres into hundredths of an inch; a
            // 210 x 297 sheet becomes 826 x 1169 after the int casts truncate.
            double inchRatio = 100.0 / 25.4;
            rectangle1.Height = (int)(pheight * inchRatio);
            rectangle1.Width = (int)(pwidth * inchRatio);

            // Under mono simulation a non-zero upper window corner forces window plotting, so the
            // plotmin/plotmax box wins over the given plot type.
            if (vdxFcnv.ConversionUtilities.IsMonoSimulation && plotmaxx != 0 && plotmaxy != 0)
            {
                plottype = 4;
            }

            switch (plottype)
            {
                case 2: //limits
                case 5://view
                    // Limits and view plotting both print the layout limits.
                    onelay.Printer.PrintWindow = onelay.Limits;
                    break;
                case 4://window
                    onelay.Printer.PrintWindow = new Box(new gPoint(plotminx, plotminy), new gPoint(plotmaxx, plotmaxy));
                    break;
                case 0://display
                case 3://extends
                    // Display and extents print a square of side ViewSize centred on ViewCenter:
                    // with ViewCenter (10,5) and ViewSize 4 the window runs from (8,3) to (12,7).
                    onelay.Printer.PrintWindow = new Box(onelay.ViewCenter - new gPoint(onelay.ViewSize / 2, onelay.ViewSize / 2),
                        onelay.ViewCenter + new gPoint(onelay.ViewSize / 2, onelay.ViewSize / 2));
                    break;
            }

            // Rotation 0 and 2 print portrait, 1 and 3 landscape; any other value leaves LandScape
            // as it was.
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

            onelay.Printer.paperSize = rectangle1;
            onelay.Printer.PrintScale = new PrinterScale(scalex, scaley);
            // Bit 128 of the plot settings turns printed line weights on; without it they are set
            // off.
            if ((plotsettings & 128) == 128)
            {
                onelay.Printer.LineWeights = MiviTro.Professional.vdObjects.vdPrint.PrinterLineWeights.On;
            }
            else
            {
                onelay.Printer.LineWeights = MiviTro.Professional.vdObjects.vdPrint.PrinterLineWeights.Off;
            }
        }

        /// <summary>
        /// Walks the object list one object per pass until ENDSEC or end of stream. The type name
        /// selects a reader, and each reader must stop on the next code 0 record so the following
        /// pass can switch on it.
        /// </summary>
        private void ReadObjects()
        {
            DxfRecord CRecord = CurrentRecord;
            bool endsec = false;
            do
            {

                // The value of the current code 0 record names the object type; DICTIONARY,
                // DICTIONARYVAR and SPATIAL_FILTER all go through ReadDictionary.
                switch (CRecord.ValueStr)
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

                    case "SPATIAL_FILTER":
                        ReadDictionary();
                        break;

                    case "PDFDEFINITION":
                        this.AddPdfDefinition(); 
                        break;

                    // ENDSEC only sets the flag and reads nothing, so the ENDSEC record stays
                    // current for the caller.
                    case "ENDSEC":
                        endsec = true;
                        break;

                    // Unhandled types are skipped by reading up to the next code 0, which starts
                    // the next object.
                    default:
                        ReadCurrentRecord();
                        while (CRecord.CodeStr != 0)
                        {
                            ReadCurrentRecord();
                        }
                        break;
                }
                // CRecord is taken again from CurrentRecord so the next pass switches on the
                // record the handler left current.
                CRecord = CurrentRecord;
            } while (!this.file.EndOfStream && !endsec);

            // These fix-ups run after the loop in this fixed order; FixInsertBoundaries looks up
            // dictionaries by handle, so it needs the whole list read first.
            FixMultilineJoints();
            FixViews();
            FixInsertBoundaries();
        }

        /// <summary>
        /// processes a "pdfDefinition"
        /// </summary>
        private void AddPdfDefinition()
        {
            // isUnderlayDef turns false when any code 100 marker differs from
            // AcDbUnderlayDefinition; the object is still read to its end and then ignored.
            bool isUnderlayDef = true;
            // SearchState counts the 330 handles: the first is taken as the owner dictionary, the
            // second as the image, and later ones are ignored.
            int SearchState = 1;
            string OwnerDictionaryHandle = "";
            string Imagedefhandle = "";
            string ThisDefinitionHandle = "";
            string file = "";
            int pageNo = 0;

            //so far we read:
            //(5) handle of this definition
            //(330) Dictionary owner handle
            //(330) image handle
            //(1) pdf file that is attached
            //(2) 1 - based page index
            //(3)/(4) name of selected pdf page

            DxfRecord record = CurrentRecord;
            do
            {
                ReadCurrentRecord(true);

                switch (record.CodeStr)
                {
                    case 5: ThisDefinitionHandle = record.ValueStr; break;
                    case 100: if (record.ValueStr != "AcDbUnderlayDefinition") isUnderlayDef = false; break;
                    case 330:
                        if (SearchState == 1)
                        {
                            OwnerDictionaryHandle = record.ValueStr; SearchState++;
                        }
                        else if (SearchState == 2)
                        {
                            Imagedefhandle = record.ValueStr; SearchState++;
                        }
                        break;
                    case 1: file = record.ValueStr; break;
                    // Code 2 holds a 1-based page number; int.Parse throws on a value that is not
                    // numeric.
                    case 2: pageNo = int.Parse(record.ValueStr, NumberStyles.Any); break;
                    case 3: break;
                    case 4: break;
                }

            } while (record.CodeStr != 0);

            // All four values must be present, otherwise the definition leaves no trace in the
            // document.
            if (!isUnderlayDef) return;
            if (OwnerDictionaryHandle == "" || Imagedefhandle == "" ||
                ThisDefinitionHandle == "" || file == "") return;

            // The second 330 handle must resolve to a vdImage that is already registered in the
            // document.
            vdImage image = MainDoc.FindFromHandle(new vdHandle(Imagedefhandle), typeof(vdImage)) as vdImage;
            if (image == null) return;

            vdDictionary Dict = this.FindDictionary(OwnerDictionaryHandle);
            if (Dict == null) return;

            string varname = "";

            foreach (var R in Dict.mRecords)
            {
                if (R.CodeStr == 3)
                {
                    varname = R.ValueStr;

                }

                if (R.CodeStr == 350 && R.ValueStr == ThisDefinitionHandle)
                {
                    //we have found the row that we are looking for
                    //we already knew the definition from 1, 2, 3 or 4 codes, but this serves as a cross check
                    break;
                }
            }
            // The definition name joins the file name without extension and the 0-based page:
            // site.pdf with page 3 gives site_2.
            varname = string.Format("{0}_{1}", System.IO.Path.GetFileNameWithoutExtension(file), (pageNo - 1).ToString());

            // construct the imagedef for this
            vdImageDef imageDef = new vdImageDef(MainDoc);
            imageDef.Name = varname;
            imageDef.FileName = file;
            // ActiveFrame is 0-based, so page 1 selects frame 0.
            imageDef.ActiveFrame = pageNo - 1;
            // White is set as the transparent colour and the image is flagged transparent, so
            // white page areas are drawn as transparent.
            imageDef.Transparency = System.Drawing.Color.White;
            image.Display |= VdConstImg.VdImageTransparent;

            // When the PDF page size is found, its values divided by 100 replace the A4 default:
            // 850 and 1100 give 8.5 x 11.
            double width = 8.27, height = 11.69; //a4 size
            double[] sizes = vdxFcnv.ConversionUtilities.PDFGetPageSizeByIndex(MainDoc, file, pageNo);
            if (sizes != null)
            {
                width = sizes[0] / 100.0;
                height = sizes[1] / 100.0;
            }

            // The page size multiplies the image's existing width and height rather than replacing
            // them: width 2 on an 8.5 wide page becomes 17.
            image.Width = image.Width * width;
            image.Height = image.Height * height;





            // The definition is added to the document's images before the image is linked to it.
            this.MainDoc.Images.AddItem(imageDef);
            image.ImageDefinition = imageDef;

        }

        /// <summary>
        /// For each insert stored with a dictionary handle, follows that dictionary's ACAD_FILTER
        /// entry, then its SPATIAL entry, and hands the records of the last dictionary to
        /// ApplyInsertClip. A missing dictionary at any level just skips that branch. If several
        /// entries match, each is applied and the last one sets the clip.
        /// </summary>
        private void FixInsertBoundaries()
        {
            foreach (var kv in mInsertclipBoundaries)
            {
                //kv.Value => insert
                //kv.Key => dictionaryhandle

                var dict = FindDictionary(kv.Key);
                if (dict != null)
                {
                    for (int i = 0; i < dict.mEntryname.Count; i++)
                    {
                        if (dict.mEntryname[i] == "ACAD_FILTER")
                        {
                            var dict2 = FindDictionary(dict.mEntryHandle[i]);
                            if (dict2 != null)
                            {
                                for (int j = 0; j < dict2.mEntryname.Count; j++)
                                {
                                    if (dict2.mEntryname[j] == "SPATIAL")
                                    {
                                        var dict3 = FindDictionary(dict2.mEntryHandle[j]);
                                        if (dict3 != null)
                                        {
                                            ApplyInsertClip(dict3.mRecords, kv.Value);
                                        }
                                    }

                                }
                            }

                        }

                    }

                }

            }
        }

        /// <summary>
        /// Builds a closed polyline clip boundary for an insert from spatial-filter records: code
        /// 70 gives the point count, each point is followed by its 10 and 20 values, and code 40
        /// values fill the transform list.
        /// </summary>
        private void ApplyInsertClip(vdArray<DxfRecord> Records, vdFigure value)
        {
            var points = new gPoints();
            var blocktransformList = new vdArray<double>();

            for (int i = 0; i < Records.Count; i++)
            {
                if (Records[i].CodeStr == 70)
                {
                    // Each point uses up the next two records; a record whose code is not 10 or 20
                    // still takes its slot and leaves that coordinate at the gPoint default.
                    int count = int.Parse(Records[i].ValueStr, NumberStyles.Any);
                    for (int j = 0; j < count; j++)
                    {
                        var pt = new gPoint();
                        i++;
                        if (Records[i].CodeStr == 10) pt.x = double.Parse(Records[i].ValueStr, NumberStyles.Any, CultureInfo.InvariantCulture);
                        i++;
                        if (Records[i].CodeStr == 20) pt.y = double.Parse(Records[i].ValueStr, NumberStyles.Any, CultureInfo.InvariantCulture);
                        points.Add(pt);
                    }
                }

                // Tested after the point loop as well, so the record where that loop stopped is
                // checked for code 40 before the index moves on.
                if (Records[i].CodeStr == 40)
                {
                    blocktransformList.AddItem(double.Parse(Records[i].ValueStr, NumberStyles.Any, CultureInfo.InvariantCulture));
                }

            }

            Matrix transf1 = new Matrix();
            Matrix transf2 = new Matrix();
            // Exactly 24 values give two 3x4 matrices stored row by row: values 0 to 11 for
            // transf1, 12 to 23 for transf2. Column k comes from indices k, k+4 and k+8, so 3, 7
            // and 11 form the offset. With any other count both matrices keep their default
            // values.
            if (blocktransformList.Count == 24)
            {
                transf1.Xdir = new Vector(blocktransformList[0], blocktransformList[4], blocktransformList[8]);
                transf1.Ydir = new Vector(blocktransformList[1], blocktransformList[5], blocktransformList[9]);
                transf1.Zdir = new Vector(blocktransformList[2], blocktransformList[6], blocktransformList[10]);
                transf1.Offset = new gPoint(blocktransformList[3], blocktransformList[7], blocktransformList[11]);

                transf2.Xdir = new Vector(blocktransformList[12], blocktransformList[16], blocktransformList[20]);
                transf2.Ydir = new Vector(blocktransformList[13], blocktransformList[17], blocktransformList[21]);
                transf2.Zdir = new Vector(blocktransformList[14], blocktransformList[18], blocktransformList[22]);
                transf2.Offset = new gPoint(blocktransformList[15], blocktransformList[19], blocktransformList[23]);
            }

            var insert = value as vdInsert;
            // Matr is the product of the inverse of transf2, transf1 and the insert's ECS matrix,
            // in that order.
            var Matr = transf2.GetInvertion() * transf1 * insert.ECSMatrix;
            var pts = new gPoints();

            // More than two points are used as the polygon itself; two points are opposite corners
            // of a rectangle. Five points are built with the first repeated: (0,0) and (4,3) give
            // (0,0), (0,3), (4,3), (4,0), (0,0).
            if (points.Count > 2)
            {
                if (insert != null) pts.AddRange(points);
            }
            else
            {
                pts.Add(new gPoint(points[0].x, points[0].y));
                pts.Add(new gPoint(points[0].x, points[1].y));
                pts.Add(new gPoint(points[1].x, points[1].y));
                pts.Add(new gPoint(points[1].x, points[0].y));
                pts.Add(new gPoint(points[0].x, points[0].y));
            }
            var poly = new vdPolyline();
            poly.Flag = VdConstPlineFlag.PlFlagCLOSE;
            poly.VertexList.AddRange(pts);
            // The polyline is transformed by Matr before it is assigned, so the stored clip
            // boundary already carries that mapping.
            poly.Transformby(Matr);
            insert.ClipBoundary = poly;
        }


        /// <summary>
        /// Reads past every record group until the stream ends; ACDSRECORD groups and any others
        /// are read up to the next code 0 and discarded alike.
        /// </summary>
        private void ReadACSDATA()
        {
            DxfRecord CRecord = CurrentRecord;
            bool endsec = false;
            do
            {
                if (CRecord.ValueStr == "ACDSRECORD")
                {
                    ReadCurrentRecord();
                    while (CRecord.CodeStr != 0)
                    {
                        ReadCurrentRecord();
                    }
                }
                else
                {
                    ReadCurrentRecord();
                    while (CRecord.CodeStr != 0)
                    {
                        ReadCurrentRecord();
                    }
                }
                CRecord = CurrentRecord;
            } while (!this.file.EndOfStream && !endsec);
        }

        private void FixMultilineJoints()
        {
            // Applies each joint list stored in MultiJoints to the multiline it names; an empty
            // list returns at once.
            if (MultiJoints.Count < 1)
                return;

            foreach (mMultilineJoints mmj1 in MultiJoints)
            {
                mmj1.Multiline.FixJoints(mmj1.Joints);
            }
        }

        /// <summary>
        /// DIMASSOC allows us to make connection to the real object that this dimension was referring to.
        /// </summary>
        private void FixDimensionAssociations()
        {
            // Code 330 names the dimension, code 331 the referenced figure and code 91 a mode
            // number; the link is made only after the whole object is read.
            DxfRecord CRecord = CurrentRecord;
            vdDimension Dim = null;
            vdFigure refObj = null;
            int refMode = -1;
            do
            {
                ReadCurrentRecord();
                switch (CRecord.CodeStr)
                {
                    case 330:
                        // Only a handle that resolves to a vdDimension replaces Dim; other handles
                        // leave the earlier value.
                        vdFigure fig4 = this.MainDoc.FindFromHandle(new vdHandle(CRecord.ValueStr), typeof(vdFigure)) as vdFigure;
                        if ((fig4 != null) && (fig4 is vdDimension))
                        {
                            Dim = fig4 as vdDimension;
                        }
                        break;
                    case 331:
                        vdFigure fig5 = this.MainDoc.FindFromHandle(new vdHandle(CRecord.ValueStr), typeof(vdFigure)) as vdFigure;
                        if (fig5 != null)
                        {
                            // Only circles, arcs, lines and polylines are accepted, tested in that
                            // order; a later 331 handle that resolves to another figure kind sets
                            // refObj back to null even after a match.
                            refObj = fig5 as vdCircle;
                            if (refObj == null)
                            {
                                refObj = fig5 as vdArc;
                            }
                            if (refObj == null)
                            {
                                refObj = fig5 as vdLine;
                            }
                            if (refObj == null)
                            {
                                refObj = fig5 as vdPolyline;
                            }
                        }
                        break;
                    case 91: refMode = int.Parse(CRecord.ValueStr, NumberStyles.Any); break;
                }
            } while (CRecord.CodeStr != 0x0);
            // The dimension and the figure must have the same Owner, or no link is made.
            if (Dim == null || refObj == null || Dim.Owner != refObj.Owner)
                return;

            // For polylines the mode is stored 0-based in param1: refMode 3 gives 2. Without code
            // 91, refMode stays -1 and param1 becomes -2.
            if (refObj is vdPolyline)
                Dim.param1 = refMode - 1;

            Dim.ReferenceObj = refObj;
        }

        /// <summary>
        /// Reads a multiline style into the document's style of the same name, or a new one, and
        /// registers it under the object's handle. Code 5 must come before code 2, since the handle
        /// is registered when the name is read. The codes that set the style's own values act only
        /// once code 2 has set mstyle1.
        /// </summary>
        private void AddMultilineStyle()
        {
            vdMultilineStyle mstyle1 = null;
            string handl = "";
            string name1 = "";
            DxfRecord CRecord = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                switch (CRecord.CodeStr)
                {
                    case 5: handl = CRecord.ValueStr; break;
                    case 2:
                        name1 = ConvertString(CRecord.ValueStr);
                        // With an empty name the rest of the object is read up to the next code 0,
                        // so the dispatcher still starts on the following object.
                        if (name1 == "")
                        {
                            do
                            {
                                ReadCurrentRecord();
                            }
                            while (CRecord.CodeStr != 0x0);
                            return;
                        }

                        mstyle1 = MainDoc.MultilineStyles.FindName(name1);
                        if (mstyle1 == null)
                        {
                            mstyle1 = MainDoc.MultilineStyles.Add(name1);
                        }
                        MainDoc.RegisterObjectHandle(mstyle1, new vdHandle(handl));
                        break;
                    case 3:
                        if (mstyle1 != null)
                        {
                            mstyle1.Description = CRecord.ValueStr;
                        }
                        break;
                    case 70:
                        if (mstyle1 != null)
                        {
                            // Bits are OR-ed in, so flags already set on a found style stay on. 1
                            // is fill and 2 miters; 16, 32 and 64 are start square, inner arc and
                            // outer arc; 256, 512 and 1024 are the same for the end. For example,
                            // 0x111 turns on fill, start square and end square.
                            int styleFlags = int.Parse(CRecord.ValueStr, NumberStyles.Any);
                            if ((styleFlags & 1) == 1)
                            {
                                mstyle1.Flags |= VdMultilineFlags.Fill_on;
                            }
                            if ((styleFlags & 2) == 2)
                            {
                                mstyle1.Flags |= VdMultilineFlags.DisplayMiters;
                            }
                            if ((styleFlags & 16) == 0x10)
                            {
                                mstyle1.Flags |= VdMultilineFlags.Start_Square_Line;
                            }
                            if ((styleFlags & 0x20) == 0x20)
                            {
                                mstyle1.Flags |= VdMultilineFlags.Start_Inner_Arc;
                            }
                            if ((styleFlags & 0x40) == 0x40)
                            {
                                mstyle1.Flags |= VdMultilineFlags.Start_Outer_Arc;
                            }
                            if ((styleFlags & 0x100) == 0x100)
                            {
                                mstyle1.Flags |= VdMultilineFlags.End_Square_Line;
                            }
                            if ((styleFlags & 0x200) == 0x200)
                            {
                                mstyle1.Flags |= VdMultilineFlags.End_Inner_Arc;
                            }
                            if ((styleFlags & 0x400) == 0x400)
                            {
                                mstyle1.Flags |= VdMultilineFlags.End_Outer_Arc;
                            }
                        }
                        break;
                    case 62:
                        if (mstyle1 != null)
                        {
                            int colorIndex = int.Parse(CRecord.ValueStr, NumberStyles.Any);
                            // The index passes through fixcolor, and only results from 0 to 256
                            // are stored.
                            colorIndex = fixcolor(short.Parse(CRecord.ValueStr));
                            if (((colorIndex > -1) && (colorIndex < 257)))
                            {
                                mstyle1.FillColor.OldColorIndex = (short)colorIndex;
                            }
                        }
                        break;
                    case 51:
                        if (mstyle1 != null)
                        {
                            double angleDegrees = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                            // Angles arrive in degrees and are stored in radians: 90 becomes about
                            // 1.5708.
                            mstyle1.StartAngle = Globals.DegreesToRadians(angleDegrees);
                        }
                        break;
                    case 52:
                        if (mstyle1 != null)
                        {
                            double angleDegrees = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                            mstyle1.EndAngle = Globals.DegreesToRadians(angleDegrees);
                        }
                        break;
                    case 71:
                        // Code 71 clears the existing elements and reads this many new ones. Each
                        // element starts as ByLayer color, ByLayer line type and weight LW_0
                        // before its own codes are read.
                        int elementCount = int.Parse(CRecord.ValueStr, NumberStyles.Any);
                        if (mstyle1 != null)
                        {
                            mstyle1.Elements.RemoveAll();
                            for (int elementIndex = 0; elementIndex < elementCount; elementIndex++)
                            {
                                vdMultilineStyleElement selement1 = new vdMultilineStyleElement();
                                selement1.ElementColor.ByLayer = true;
                                selement1.ElementLineType = MainDoc.LineTypes.ByLayer;
                                selement1.ElementLineWeight = VdConstLineWeight.LW_0;
                                ReadCurrentRecord();
                                // Codes 49 (0x31) offset, 62 (0x3e) color and 6 line type are each
                                // optional and tested in that order. A read happens only after a
                                // code is used, so each test sees the record that follows. After
                                // code 6 nothing more is read, and the next element begins with
                                // its own read.
                                if (CRecord.CodeStr == 0x31)
                                {
                                    selement1.Offset = ReadDouble(CRecord.ValueStr, Activator.GetNumberFormat());
                                    ReadCurrentRecord();
                                }
                                if (CRecord.CodeStr == 0x3e)
                                {
                                    short colorIndex = fixcolor(short.Parse(CRecord.ValueStr));
                                    selement1.ElementColor.OldColorIndex = colorIndex;
                                    ReadCurrentRecord();
                                }
                                if (CRecord.CodeStr == 6)
                                {
                                    selement1.ElementLineType = MainDoc.LineTypes.FindName(CRecord.ValueStr);
                                }
                                mstyle1.Elements.Add(selement1);
                            }
                        }
                        break;
                }
            }
            while (CRecord.CodeStr != 0x0);

            if (name1 != "" && mstyle1 != null)
                MainDoc.MultilineStyles.Add(mstyle1);
        }

        /// <summary>
        /// Fills in a group that already exists in MainDoc.Groups, matched by comparing its handle
        /// string with the code 5 value. Code 300 sets the description, and code 71 (0x47) makes it
        /// selectable when the value is 1. Each code 340 handle that resolves to a figure adds that
        /// figure as a member. If no group has the handle, the method returns at once, before
        /// reading the rest of the object.
        /// </summary>
        private void AddGroup()
        {
            vdGroup goup1 = null;
            DxfRecord CRecord = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                switch (CRecord.CodeStr)
                {
                    case 5:
                        string val1 = CRecord.ValueStr;
                        foreach (vdGroup testgroup in MainDoc.Groups)
                        {
                            if (testgroup.Handle.ToStringValue() == val1)
                            {
                                goup1 = testgroup;
                                break;
                            }
                        }
                        if (goup1 == null)
                        {
                            return;
                        }
                        break;
                    case 300: if (goup1 != null) { goup1.Description = ConvertString(CRecord.ValueStr); }; break;
                    case 0x47: if (goup1 != null) { goup1.Selectable = CRecord.ValueStr.Trim() == "1"; }; break;
                    case 340:
                        if (goup1 != null)
                        {
                            vdFigure fig4 = this.MainDoc.FindFromHandle(new vdHandle(CRecord.ValueStr), typeof(vdFigure)) as vdFigure;
                            if (fig4 != null)
                            {
                                goup1.AddItem(fig4);
                            }
                        }
                        break;
                }
            }
            while (CRecord.CodeStr != 0x0);
        }

    }
}
