/*
 * Turns the entity records of a DXF entities section or block into drawing figures. ReadEntities
 * loops over the group-code-0 records that name each entity type and hands each one to an Add
 * method. That method creates the figure, gives it by-layer defaults through InitFigureValues, and
 * reads records until the next code 0. Along the way it passes shared properties to
 * IsCommonProperty, and at the end it adds the figure to a layout or to the given collection. All
 * readers share the current record and the file position, so each Add method must stop on the next
 * code-0 record for the dispatch loop to pick up the next entity. Types the reader does not model
 * are turned into proxies or handed to the document's load-unknown-objects event.
 */
using System;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.ldTypes;
using MiviTro.Professional;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdTools;
using MiviTro.Professional.Objects;
using vDFormats;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.xSection;
using MiviTro.Professional.vdLeaders;
using MiviTro.Professional.vdMeshs;
using MiviTro.Professional.vdTexts;
using MiviTro.Professional.vdDimensions;
using MiviTro.Professional.vdHatchs;
using MiviTro.Professional.vdHelixs;
using MiviTro.Professional.vdMLeaders;
using MiviTro.Professional.vdTables;
using MiviTro.Professional.vdMultiLines;
using MiviTro.Professional.vdUCS;
using MiviTro.Professional.vdImages;
using VsDebug = System.Diagnostics.Debug;
using MiviTro.Professional.vdToleraces;
using Activator = MiviTro.Serialize.Activator;

namespace talveRia
{
    public partial class vdDXFopen
    {

        /// <summary>
        /// Applies one record to entity if its group code is a property shared by all figures, and
        /// returns true so the caller skips its own switch for that record. It returns false for
        /// entities that are not a vdFigure and for any code not handled here. When Ishatch is
        /// true, entity must be a vdPolyhatch: the color and transparency cases cast to it and
        /// write its fill settings, and the cast would give null otherwise.
        /// </summary>
        private bool IsCommonProperty(vdPrimary entity, DxfRecord rec, bool Ishatch)
        {
            vdFigure vdfigure = entity as vdFigure;
            if (vdfigure == null)
                return false;
            switch (rec.CodeStr)
            {
                // Code 5 is the entity handle; registering it with the document lets later records
                // that refer to this handle find the entity.
                case 5:
                    {
                        MainDoc.RegisterObjectHandle(entity, new vdHandle(rec.ValueStr));
                        break;
                    }
                // Code 8 is the layer name. An empty name is mapped to layer "0", then the
                // converted name goes to Layers.Add, and the layer it returns becomes the figure's
                // layer.
                case 8:
                    {
                        string layername = rec.ValueStr;
                        if (layername == "")
                            layername = "0";
                        vdLayer vdLayer;
                        vdLayer = MainDoc.Layers.Add(vdDXFopen.ConvertString(layername));
                        vdfigure.Layer = vdLayer;

                        // For files with a version above 21, a transparency stored on the layer
                        // under the "vdLayerTransparency" property is copied to the figure as its
                        // pen alpha. A later 440 record in the same entity sets these fields again
                        // and overrides the layer value.
                        if (version > 21)
                        {
                            vdXProperty dxfprop = (vdLayer as vdPrimary).XProperties.FindName("vdLayerTransparency");
                            if (dxfprop != null)
                            {
                                vdfigure.TransparencyMethod = vdFigure.TransparencyMethodEnum.TransparencyColorIndex;
                                vdfigure.PenColor.AlphaBlending = (byte)dxfprop.PropValue;
                            }
                        }

                        break;
                    }
                // Code 62 is the color index, adjusted by fixcolor before it is stored.
                // short.Parse throws if the text is not a 16-bit integer. For a hatch the same
                // index is also written to the fill color, so outline and fill match.
                case 62:
                    {
                        short col = fixcolor(short.Parse(rec.ValueStr));
                        vdfigure.PenColor.OldColorIndex = col;
                        if (Ishatch)
                        {
                            (vdfigure as vdPolyhatch).HatchProperties.FillColor.OldColorIndex = col;
                        }
                        break;
                    }
                // Code 420 is a 24-bit color packed as 0xRRGGBB. For example, 16744448 (0xFF8000)
                // gives red 255, green 128 and blue 0. The pen color is switched to its Indirect
                // color type before the channels are set. A hatch gets the same color on its fill.
                case 420:
                    {
                        int transparency = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                        vdfigure.PenColor.ColorFlag = MiviTro.Professional.vdObjects.vdColor.ColorType.Indirect;
                        vdfigure.PenColor.Red = (byte)((transparency >> 16) & 0xFF);
                        vdfigure.PenColor.Green = (byte)((transparency >> 8) & 0xFF);
                        vdfigure.PenColor.Blue = (byte)(transparency & 0xFF);

                        if (Ishatch)
                        {
                            vdPolyhatch vdpolyhatch = vdfigure as vdPolyhatch;
                            vdpolyhatch.HatchProperties.FillColor.ColorFlag = MiviTro.Professional.vdObjects.vdColor.ColorType.Indirect;
                            vdpolyhatch.HatchProperties.FillColor.Red = (byte)((transparency >> 16) & 0xFF);
                            vdpolyhatch.HatchProperties.FillColor.Green = (byte)((transparency >> 8) & 0xFF);
                            vdpolyhatch.HatchProperties.FillColor.Blue = (byte)(transparency & 0xFF);
                        }
                        break;
                    }
                // Code 440 carries transparency. The value 16777216 (0x01000000) selects by-layer
                // transparency. Any other value keeps only its low byte as alpha: 33554636
                // (0x020000CC) gives alpha 204. Hatches also receive that alpha as their solid
                // fill transparency.
                case 440:
                    {
                        int transparency = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                        if (transparency == 16777216)
                            vdfigure.TransparencyMethod = vdFigure.TransparencyMethodEnum.TransparencyByLayer;
                        else
                        {
                            byte alpha = (byte)(transparency & 0xFF);
                            vdfigure.TransparencyMethod = vdFigure.TransparencyMethodEnum.TransparencyColorIndex;
                            vdfigure.PenColor.AlphaBlending = alpha;
                            if (Ishatch)
                                (vdfigure as vdPolyhatch).HatchProperties.Solid2dTransparency = alpha;
                        }
                        break;
                    }
                // Code 6 is the line type name, resolved against the document's line type table by
                // ConvertLineType.
                case 6:
                    {
                        vdfigure.LineType = ConvertLineType(rec.ValueStr, MainDoc.LineTypes);
                        break;
                    }
                // Code 48 is the line type scale, parsed with the number format from Activator so
                // the decimal separator does not depend on the machine culture.
                case 48:
                    {
                        vdfigure.LineTypeScale = ReadDouble(rec.ValueStr, Activator.GetNumberFormat());
                        break;
                    }
                // Code 60 is visibility: 0 shows the figure, 1 hides it, and any other number is
                // treated as visible.
                case 60:
                    {
                        int visible = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                        switch (visible)
                        {
                            case 0:
                                vdfigure.visibility = vdFigure.VisibilityEnum.Visible;
                                break;
                            case 1:
                                vdfigure.visibility = vdFigure.VisibilityEnum.Invisible;
                                break;
                            default:
                                vdfigure.visibility = vdFigure.VisibilityEnum.Visible;
                                break;
                        }
                        break;
                    }
                // Code 370 is the lineweight, cast directly to the enum with no range check, so a
                // value the enum does not name is stored as it is.
                case 370:
                    {
                        int lineweight = int.Parse(rec.ValueStr, System.Globalization.NumberStyles.Any);
                        vdfigure.LineWeight = (VdConstLineWeight)lineweight;
                        break;
                    }

                // Every other code is left for the entity-specific switch of the caller.
                default: return false;
            }
            return true;
        }


        /// <summary>
        /// Resets a newly created figure to by-layer color, line type and lineweight, a line type
        /// scale of 1.0 and no transparency. Properties the DXF entity does not list therefore fall
        /// back to these values. It has to run before the entity's records are read, because
        /// IsCommonProperty overwrites the same fields. A null figure is ignored.
        /// </summary>
        private void InitFigureValues(vdFigure fig, vdEntities addto)
        {
            if (fig == null)
                return;

            fig.PenColor.ByLayer = true;
            fig.LineType = MainDoc.LineTypes.ByLayer;
            fig.LineTypeScale = 1.0;

            fig.LineWeight = VdConstLineWeight.ByLayer;
            fig.TransparencyMethod = MiviTro.Professional.vdPrimaries.vdFigure.TransparencyMethodEnum.None;

        }
        /// <summary>
        /// Dispatches entity records until an ENDBLK, ENDSEC or EOF record is current. The current
        /// record must be a code-0 record naming an entity type when this is called. The loop
        /// advances the file itself only in the SEQEND case. Every other handler has to consume its
        /// entity and leave the next code-0 record current, or the same record would be dispatched
        /// again.
        /// </summary>
        private void ReadEntities(vdEntities addto)
        {
            bool finished = false;
            // Progress is the stream position divided by the file length as a double, a fraction
            // from 0 to 1; for example, position 500000 in a 2000000-byte file reports 0.25.
            double filelength = file.BaseStream.Length;
            double perc = 0.0;
            DxfRecord Record;
            Record = CurrentRecord;
            // Counts the viewports read in this call. The first one is passed to AddViewport with
            // its flag set to true and the rest with false.
            short viewports = 0;
            do
            {
                perc = file.BaseStream.Position / filelength;
                MainDoc.MeterProgress.SetProgressBarPercent(perc);
                switch (Record.ValueStr)
                {
                    case "LINE":
                        {

                            AddLine(addto);
                            break;
                        }
                    case "CIRCLE":
                        {
                            AddCircle(addto);
                            break;
                        }
                    case "POLYLINE":
                        {
                            Add2D3DPolyline(addto);
                            break;
                        }
                    case "LWPOLYLINE":
                        {
                            Addlwpolyline(addto);
                            break;
                        }
                    case "ARC":
                        {
                            AddArc(addto);
                            break;
                        }
                    case "TEXT":
                        {
                            AddText(addto);
                            break;
                        }
                    case "INSERT":
                        {
                            AddInsert(addto);
                            break;
                        }
                    case "ELLIPSE":
                        {
                            AddEllipse(addto);
                            break;
                        }
                    case "DIMENSION":
                        {
                            AddDim(addto, false);
                            break;
                        }
                    case "ARC_DIMENSION":
                        {
                            AddDim(addto, true);
                            break;
                        }
                    case "HATCH":
                        {
                            AddHatch(addto, null);
                            break;
                        }
                    case "MTEXT":
                        {
                            AddMtext(addto, false);
                            break;
                        }
                    // ENDBLK, ENDSEC and EOF only stop the loop; the terminating record stays
                    // current for the caller to handle.
                    case "ENDBLK":
                        {
                            finished = true;
                            break;
                        }
                    case "VIEWPORT":
                        {
                            bool viewresult = true;
                            vdLayout laysout = new vdLayout();
                            if (viewports == 0)
                            {
                                // For version 14 and earlier, the first viewport goes into the
                                // first layout, created as "PaperSpace" when the document has
                                // none. For versions below 14, if addto already holds entities,
                                // the rest of this call's entities are redirected into that
                                // layout's collection. With version 14, or with an empty addto,
                                // they keep going to addto.
                                if (version <= 14)
                                {
                                    if (MainDoc.LayOuts.Count == 0)
                                        laysout = MainDoc.LayOuts.Add("PaperSpace");
                                    else
                                        laysout = MainDoc.LayOuts[0];
                                    viewresult = AddViewport(laysout.Entities, true);
                                    if (addto.Count == 0 || version == 14)
                                        ;
                                    else
                                        addto = laysout.Entities;
                                }
                                else
                                    viewresult = AddViewport(addto, true);
                                // If the first viewport was not added, this decrement cancels the
                                // increment below, so the next VIEWPORT is again treated as the
                                // first.
                                if (!viewresult)
                                    viewports--;
                            }
                            else
                            {
                                viewresult = AddViewport(addto, false);
                            }
                            viewports++;

                            break;
                        }
                    case "SPLINE":
                        {
                            AddSPline(addto);
                            break;
                        }
                    case "3DFACE":
                        {
                            Add3dface(addto);
                            break;
                        }
                    case "SOLID":
                        {
                            AddSolid(addto);
                            break;
                        }
                    case "ATTDEF":
                        {
                            Addattribute(null, addto, -1);
                            break;
                        }
                    case "TRACE":
                        {
                            AddTrace(addto);
                            break;
                        }
                    case "ACAD_PROXY_ENTITY":
                        {
                            AddProxy(addto);
                            break;
                        }
                    case "POINT":
                        {
                            AddPoint(addto);
                            break;
                        }
                    case "LEADER":
                        {
                            AddLeader(addto);
                            break;
                        }
                    case "IMAGE":
                        {
                            AddImage(addto, false);
                            break;
                        }
                    case "TOLERANCE":
                        {
                            AddTolerance(addto);
                            break;
                        }
                    case "RAY":
                        {
                            AddInfinityLine(addto, true);
                            break;
                        }
                    case "XLINE":
                        {
                            AddInfinityLine(addto, false);
                            break;
                        }
                    case "MLINE":
                        {
                            AddMultiline(addto);
                            break;
                        }
                    case "MESH":
                        {
                            AddMesh(addto);
                            break;
                        }
                    // These solid, body, surface and region types all go through the same ACIS
                    // reader.
                    case "3DSOLID":
                    case "BODY":
                    case "SURFACE":
                    case "REGION":
                        {
                            AddAcis(addto);
                            break;
                        }

                    case "OLEFRAME":
                    case "OLE2FRAME":
                        {
                            AddOLE(addto);
                            break;
                        }
                    // MLEADER records are not built into figures; their records are collected and
                    // raised as unknown objects so a handler can process them.
                    case "MLEADER":
                        {
                            RaiseEntityUnknownEvent(Record);
                            break;
                        }
                    case "TABLE":
                    case "ACAD_TABLE":
                        {
                            AddTable(addto);
                            break;
                        }
                    // SHAPE takes the same unknown-object path as MLEADER.
                    case "SHAPE":
                        {
                            RaiseEntityUnknownEvent(Record);
                            break;
                        }
                    case "WIPEOUT":
                        {
                            AddImage(addto, true);
                            break;
                        }
                    case "HELIX":
                        {
                            AddHelix(addto);
                            break;
                        }
                    case "SECTIONOBJECT":
                        {
                            AddSection(addto);
                            break;
                        }
                    case "ENDSEC":
                        {
                            finished = true;
                            break;
                        }
                    // SEQEND closes a vertex or attribute sequence and is skipped here. If the
                    // next record is already code 0 it is left current; otherwise records are read
                    // until the next code 0.
                    case "SEQEND":
                        {
                            ReadCurrentRecord();
                            if (Record.CodeStr == 0)
                                break;
                            do
                            {
                                ReadCurrentRecord();
                            } while (Record.CodeStr != 0);
                            break;
                        }
                    case "EOF":
                        {
                            finished = true;
                            break;
                        }
                    // MULTILEADER is read as a proxy, unlike MLEADER, which is raised as unknown.
                    case "MULTILEADER":
                        {
                            AddProxy(addto);
                            break;
                        }
                    case "ARCALIGNEDTEXT":
                        {
                            AddArcText(addto);
                            break;
                        }
                    // Any type not listed goes through the same AddProxy path as
                    // ACAD_PROXY_ENTITY.
                    default:
                        {

                            AddProxy(addto);

                            break;
                        }
                }

            } while (!finished);
        }

        /// <summary>
        /// Collects the records of an entity that is not built and raises them as unknown objects.
        /// The first read moves past the type record. Each record after it is copied before the
        /// next read, because rec is read into again on every step. The first record after the type
        /// is stored before any check, even if it is code 0. After that, collection stops at the
        /// next code-0 record, which stays current for ReadEntities.
        /// </summary>
        private void RaiseEntityUnknownEvent(DxfRecord rec)
        {
            vdArray<DxfRecord> recs = new vdArray<DxfRecord>();
            ReadCurrentRecord();
            do
            {
                recs.AddItem(new DxfRecord(rec));
                ReadCurrentRecord();
            } while (rec.CodeStr != 0);
            RaiseEvent(recs);
        }

        /// <summary>
        /// Raises a list of records the caller has already collected.
        /// </summary>
        private void RaiseEntityUnknownEvent(DxfRecord rec, vdArray<DxfRecord> recs)
        {
            RaiseEvent(recs);
        }

        /// <summary>
        /// Wraps the records in DxfRecords and passes them to the document through
        /// RaiseLoadUnknownObjects.
        /// </summary>
        private void RaiseEvent(vdArray<DxfRecord> recs)
        {
            MainDoc.RaiseLoadUnknownObjects(new LoadUnknownObjectsEventArgs(new DxfRecords(recs)));
        }

        private void test(vdEntities addto)
        {
            vdLine ent = new vdLine();
            ent.SetUnRegisterDocument(MainDoc);
            ent.setDocumentDefaults();
            InitFigureValues(ent, addto);
            DxfRecord Record;
            Record = CurrentRecord;
            do
            {
                ReadCurrentRecord();

                switch (Record.CodeStr)
                {
                    case 10:
                        {
                            ent.StartPoint.x = ReadDouble("0.0122", Activator.GetNumberFormat());
                            break;
                        }
                    case 20:
                        {
                            ent.StartPoint.x = ReadDouble("0.0222", Activator.GetNumberFormat());
                            break;
                        }
                    case 30:
                        {
                            ent.StartPoint.x = ReadDouble("0.0111", Activator.GetNumberFormat());
                            break;
                        }
                    case 11:
                        {
                            ent.StartPoint.x = ReadDouble("0.02223", Activator.GetNumberFormat());
                            break;
                        }
                    case 21:
                        {
                            ent.StartPoint.x = ReadDouble("0.03332", Activator.GetNumberFormat());
                            break;
                        }
                    case 31:
                        {
                            ent.StartPoint.x = ReadDouble("0.131230", Activator.GetNumberFormat());
                            break;
                        }
                    case 210:
                        {
                            ent.StartPoint.x = ReadDouble("0.123120", Activator.GetNumberFormat());
                            break;
                        }
                    case 220:
                        {
                            ent.StartPoint.x = ReadDouble("0.0213123", Activator.GetNumberFormat());
                            break;
                        }
                    case 230:
                        {
                            ent.StartPoint.x = ReadDouble("0.2131230", Activator.GetNumberFormat());
                            break;
                        }
                    case 39:
                        {
                            ent.StartPoint.x = ReadDouble("0.1231230", Activator.GetNumberFormat());
                            break;
                        }
                    case 330:
                        {
                            ent.StartPoint.x = ReadDouble("0.21312310", Activator.GetNumberFormat());
                            break;
                        }
                    case 1001:
                        {
                            ent.StartPoint.x = ReadDouble("0.12312310", Activator.GetNumberFormat());
                            break;
                        }
                    case 67:
                        {
                            ent.StartPoint.x = ReadDouble("0.123123120", Activator.GetNumberFormat());
                            break;
                        }
                    case 5:
                        {
                            ent.StartPoint.x = ReadDouble("0.1231230", Activator.GetNumberFormat());
                            break;
                        }
                    case 8:
                        {
                            ent.StartPoint.x = ReadDouble("0.12312310", Activator.GetNumberFormat());
                            break;
                        }
                    case 62:
                        {
                            ent.StartPoint.x = ReadDouble("0.12312310", Activator.GetNumberFormat());
                            break;
                        }
                    case 420:
                        {
                            ent.StartPoint.x = ReadDouble("0.123123120", Activator.GetNumberFormat());
                            break;
                        }
                    default:
                        {
                            ent.StartPoint.x = ReadDouble("0.123123120", Activator.GetNumberFormat());
                            break;
                        }

                }
            } while (Record.CodeStr != 0);
        }

        /// <summary>
        /// Reads a RAY or XLINE entity into a vdInfinityLine: code 10/20/30 is the base point and
        /// 11/21/31 the direction. isray chooses the infinity type once all records are read. The
        /// reading loop stops on the next code-0 record and leaves it current for ReadEntities.
        /// </summary>
        private void AddInfinityLine(vdEntities addto, bool isray)
        {
            vdInfinityLine ent = new vdInfinityLine();
            ent.SetUnRegisterDocument(MainDoc);
            ent.setDocumentDefaults();
            InitFigureValues(ent, addto);
            // layid ends up holding either the value of a 330 record or, for paper-space entities
            // without one, the first layout's name. After reading, it is looked up as a layout
            // name: a match receives the entity and anything else falls back to addto.
            string layid = "";
            DxfRecord Record = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                // Shared properties are tried first, so codes such as 5, 8 and 62 never reach the
                // switch below.
                if (IsCommonProperty(ent, Record, false))
                    continue;
                switch (Record.CodeStr)
                {
                    case 10:
                        {
                            ent.BasePoint.x = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 20:
                        {
                            ent.BasePoint.y = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 30:
                        {
                            ent.BasePoint.z = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 11:
                        {
                            ent.Direction.x = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 21:
                        {
                            ent.Direction.y = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 31:
                        {
                            ent.Direction.z = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 330:
                        {
                            layid = Record.ValueStr;
                            break;
                        }

                    // Code 1001 starts extended data. HasXprops is called again while a code-1001
                    // record is current, so the loop depends on HasXprops reading further records.
                    // It ends once a record with another code is current, and if that record is
                    // code 0 the outer loop ends too.
                    case 1001:
                        {
                            double[] param = new double[4];
                            gPoint ExendsionPoint = new gPoint();
                            do
                            {
                                HasXprops(ent, param, Record, ExendsionPoint);
                            } while (Record.CodeStr == 1001);
                            break;
                        }
                    // Code 67 with value 1 marks a paper-space entity. If no 330 value has been
                    // seen yet, the entity is sent to the first layout; a 330 record after it
                    // replaces that choice.
                    case 67:
                        {
                            if (Record.ValueStr.Trim() == "1" && layid == "")
                            {
                                layid = MainDoc.LayOuts[0].Name;
                            }
                            break;
                        }

                    default:
                        {
                            continue;
                        }

                }
            } while (Record.CodeStr != 0);

            if (isray)
                ent.InfinityType = vdInfinityLine.InfinityTypes.Ray;
            else
                ent.InfinityType = vdInfinityLine.InfinityTypes.Xline;

            // Entities whose layid names a layout go to that layout's entities and return early;
            // all others go into the collection ReadEntities is filling.
            vdLayout lt = MainDoc.LayOuts.FindName(layid);
            if (lt != null)
            {
                lt.Entities.AddItem(ent);
                return;
            }
            addto.AddItem(ent);
        }

        /// <summary>
        /// Reads a LINE. In DXF, line end points are given in world coordinates, so 10/20/30 and
        /// 11/21/31 are stored directly with no transform. The extrusion vector and thickness from
        /// 210/220/230 and 39 are stored on the figure as they are. Placement by 330, 67 and
        /// extended data follows the same rules as in AddInfinityLine.
        /// </summary>
        private void AddLine(vdEntities addto)
        {

            vdLine ent = new vdLine();
            ent.SetUnRegisterDocument(MainDoc);
            ent.setDocumentDefaults();
            InitFigureValues(ent, addto);
            string layid = "";
            DxfRecord Record = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (IsCommonProperty(ent, Record, false))
                    continue;
                switch (Record.CodeStr)
                {
                    case 10:
                        {
                            ent.StartPoint.x = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 20:
                        {
                            ent.StartPoint.y = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 30:
                        {
                            ent.StartPoint.z = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 11:
                        {
                            ent.EndPoint.x = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 21:
                        {
                            ent.EndPoint.y = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 31:
                        {
                            ent.EndPoint.z = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    // The extrusion components are kept on the line but not applied to its points,
                    // which are already in world coordinates.
                    case 210:
                        {
                            ent.ExtrusionVector.x = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 220:
                        {
                            ent.ExtrusionVector.y = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 230:
                        {
                            ent.ExtrusionVector.z = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 39:
                        {
                            ent.Thickness = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 330:
                        {
                            layid = Record.ValueStr;
                            break;
                        }
                    case 1001:
                        {
                            double[] param = new double[4];
                            gPoint ExendsionPoint = new gPoint();
                            do
                            {
                                HasXprops(ent, param, Record, ExendsionPoint);
                            } while (Record.CodeStr == 1001);
                            break;
                        }
                    case 67:
                        {
                            if (Record.ValueStr.Trim() == "1" && layid == "")
                            {
                                layid = MainDoc.LayOuts[0].Name;
                            }
                            break;
                        }

                    default:
                        {
                            continue;
                        }

                }
            } while (Record.CodeStr != 0);



            // A layout named by layid takes the line; otherwise it goes to addto.
            vdLayout lt = MainDoc.LayOuts.FindName(layid);
            if (lt != null)
            {
                lt.Entities.AddItem(ent);
                return;
            }
            addto.AddItem(ent);


        }

        /// <summary>
        /// Reads a CIRCLE. Its center is collected in object coordinates and converted to world
        /// coordinates only after the last record, using the extrusion vector. If the circle has a
        /// reactor, it is passed to AddHatch after being added.
        /// </summary>
        private void AddCircle(vdEntities addto)
        {

            // The center is kept in a local point because the extrusion vector usually comes after
            // it in the record stream, and both are needed for the conversion.
            gPoint center = new gPoint();
            vdCircle ent = new vdCircle();
            ent.SetUnRegisterDocument(MainDoc);
            ent.setDocumentDefaults();
            InitFigureValues(ent, addto);
            // reaction keeps the value of a 330 record found right after the start of an
            // ACAD_REACTORS group; a non-empty value triggers the AddHatch call at the end.
            string reaction = "";
            string layid = "";
            DxfRecord Record = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (IsCommonProperty(ent, Record, false))
                    continue;
                switch (Record.CodeStr)
                {
                    case 10:
                        {
                            center.x = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 20:
                        {
                            center.y = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 30:
                        {
                            center.z = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 40:
                        {
                            ent.Radius = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 210:
                        {
                            ent.ExtrusionVector.x = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 220:
                        {
                            ent.ExtrusionVector.y = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 230:
                        {
                            ent.ExtrusionVector.z = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 39:
                        {
                            ent.Thickness = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 330:
                        {
                            layid = Record.ValueStr;
                            break;
                        }
                    case 1001:
                        {
                            double[] param = new double[4];
                            gPoint ExendsionPoint = new gPoint();
                            do
                            {
                                HasXprops(ent, param, Record, ExendsionPoint);
                            } while (Record.CodeStr == 1001);
                            break;
                        }
                    case 67:
                        {
                            if (Record.ValueStr.Trim() == "1" && layid == "")
                            {
                                layid = MainDoc.LayOuts[0].Name;
                            }
                            break;
                        }
                    // Only the record right after "{ACAD_REACTORS" is checked; if it is a 330
                    // record its value is kept. Any other group started with code 102 is ignored.
                    case 102:
                        {
                            if (Record.ValueStr == "{ACAD_REACTORS")
                            {
                                ReadCurrentRecord();
                                if (Record.CodeStr == 330)
                                    reaction = Record.ValueStr;
                            }
                            break;
                        }
                    default:
                        {
                            continue;
                        }

                }
            } while (Record.CodeStr != 0);

            // ApplyECS2WCS builds the transform from the extrusion vector, and the collected
            // center is converted through it. With an extrusion of (0,0,1), the DXF object
            // coordinate system equals the world system.
            Matrix matr = new Matrix();
            matr.ApplyECS2WCS(ent.ExtrusionVector);
            ent.Center = matr.Transform(center);
            vdLayout lt = MainDoc.LayOuts.FindName(layid);
            if (lt != null)
                lt.Entities.AddItem(ent);
            else
                addto.AddItem(ent);
            // The circle is passed to AddHatch with addto even when it was placed in a layout
            // found from layid.
            if (reaction != "")
                AddHatch(addto, ent);
        }

        /// <summary>
        /// Reads an ARC the same way as a circle, adding start and end angles. The center is
        /// converted from object to world coordinates only after all records are read. The angles
        /// are read in degrees and stored in radians.
        /// </summary>
        private void AddArc(vdEntities addto)
        {
            string layid = "";
            vdArc ent = new vdArc();
            ent.SetUnRegisterDocument(MainDoc);
            ent.setDocumentDefaults();
            InitFigureValues(ent, addto);
            DxfRecord Record = CurrentRecord;
            gPoint center = new gPoint();
            do
            {
                ReadCurrentRecord();
                if (IsCommonProperty(ent, Record, false))
                    continue;
                switch (Record.CodeStr)
                {
                    case 10:
                        {
                            center.x = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 20:
                        {
                            center.y = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 30:
                        {
                            center.z = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 40:
                        {
                            ent.Radius = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    // Codes 50 and 51 are in degrees, and the factor is π/180, so 90 becomes about
                    // 1.5708 radians before Globals.FixAngle is applied.
                    case 50:
                        {
                            ent.StartAngle = Globals.FixAngle(ReadDouble(Record.ValueStr, Activator.GetNumberFormat()) * 0.017453292519943334);
                            break;
                        }
                    case 51:
                        {
                            ent.EndAngle = Globals.FixAngle(ReadDouble(Record.ValueStr, Activator.GetNumberFormat()) * 0.017453292519943334);
                            break;
                        }
                    case 210:
                        {
                            ent.ExtrusionVector.x = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 220:
                        {
                            ent.ExtrusionVector.y = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 230:
                        {
                            ent.ExtrusionVector.z = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 39:
                        {
                            ent.Thickness = ReadDouble(Record.ValueStr, Activator.GetNumberFormat());
                            break;
                        }
                    case 330:
                        {
                            layid = Record.ValueStr;
                            break;
                        }
                    case 1001:
                        {
                            double[] param = new double[4];
                            gPoint ExendsionPoint = new gPoint();
                            do
                            {
                                HasXprops(ent, param, Record, ExendsionPoint);
                            } while (Record.CodeStr == 1001);
                            break;
                        }
                    case 67:
                        {
                            if (Record.ValueStr.Trim() == "1" && layid == "")
                            {
                                layid = MainDoc.LayOuts[0].Name;
                            }
                            break;
                        }
                    default:
                        {
                            continue;
                        }
                }
            } while (Record.CodeStr != 0);
            // The extrusion vector is complete only after the last record, so the center is
            // converted here; the angles are kept as read and are not transformed.
            Matrix matr = new Matrix();
            matr.ApplyECS2WCS(ent.ExtrusionVector);
            ent.Center = matr.Transform(center);

            // The arc goes into the layout named by layid when one exists, otherwise into addto.
            vdLayout lt = MainDoc.LayOuts.FindName(layid);
            if (lt != null)
                lt.Entities.AddItem(ent);
            else
                addto.AddItem(ent);
        }
    }
}
