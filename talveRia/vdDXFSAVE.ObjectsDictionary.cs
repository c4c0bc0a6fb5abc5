/*
 * Writes the OBJECTS section of a DXF file for MainDoc as group-code/value pairs through
 * AddRecord. AddDictionary first emits the root dictionary, creating a new handle for each named
 * child dictionary and keeping it in dicHandles. It then writes each child dictionary and the
 * objects those dictionaries own, whose ACAD_REACTORS and owner codes point back at the stored
 * handles. It reads collections it does not fill itself, such as mVisualStyles, mUnderlayPDF,
 * imagedefarray, mInsertsClipBoundaries, BlockHandles and viewporthandles. AddVisualStyles replays
 * an embedded resource text, AddInsertsClipBoundaries writes spatial filter dictionaries for
 * clipped inserts, and ClearVariables empties several of the shared collections.
 */
using System;
using System.IO;
using System.Collections.Generic;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Generics;
using System.Globalization;

namespace talveRia
{
   public partial class vdDXFSAVE
    {
       /// <summary>
       /// Emits the whole section from SECTION to ENDSEC. Order matters: each child dictionary
       /// handle is created at the moment its entry is written in the root, and the objects written
       /// later reuse those exact strings as their own handle (code 5) or owner (code 330). This is
       /// how every cross-reference in the section resolves.
       /// </summary>
       private void AddDictionary()
       {
           
           string xprophandle = "";
           Box bBox;
           vdXProperty vxProp;
           // Slots 4, 6 and 7 stay null unless their condition (version above 1999, any images,
           // any PDF underlays) writes the matching root entry; later code reads a slot only under
           // the same condition.
           string[] dicHandles = new string[10];
           AddRecord(0, "SECTION");
           AddRecord(2, "OBJECTS");
           AddRecord(0, "DICTIONARY");
           vdHandle base_dictHandle = new vdHandle(MainDoc.CreateNewHandle());
           string dictHandle = base_dictHandle.ToStringValue();
           AddRecord(5, dictHandle);
           // The root dictionary has no owner, so code 330 is "0"; every child dictionary below
           // names dictHandle as its owner.
           AddRecord(330, "0");
           AddRecord(100, "AcDbDictionary");
           AddRecord(281, "1");
           AddRecord(3, "ACAD_GROUP");
           dicHandles[0] = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
           AddRecord(350, dicHandles[0]);
           // The image dictionary entry exists only when the document has images, and it fills
           // slot 6.
           if (MainDoc.Images.Count > 0)
           {
               AddRecord(3, "ACAD_IMAGE_DICT");
               dicHandles[6] = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
               AddRecord(350, dicHandles[6]);
           }
           AddRecord(3, "ACAD_LAYOUT");
           dicHandles[1] = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
           AddRecord(350, dicHandles[1]);
           AddRecord(3, "ACAD_MLINESTYLE");
           dicHandles[2] = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
           AddRecord(350, dicHandles[2]);
           // The PDF definitions entry exists only when mUnderlayPDF has items, and it fills slot
           // 7.
           if (mUnderlayPDF.Count > 0)
           {
               AddRecord(3, "ACAD_PDFDEFINITIONS");
               dicHandles[7] = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
               AddRecord(350, dicHandles[7]);
           }
           AddRecord(3, "ACAD_PLOTSETTINGS");
           dicHandles[3] = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
           AddRecord(350, dicHandles[3]);
           // The plot style name dictionary is written only above version 1999. The dictionary
           // loop skips slot 4 otherwise, and the ACDBPLACEHOLDER near the end is gated the same
           // way.
           if (version > 1999)
           {
               AddRecord(3, "ACAD_PLOTSTYLENAME");
               dicHandles[4] = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
               AddRecord(350, dicHandles[4]);
           }
           AddRecord(3, "MIVITRO_OBJECTS");
           dicHandles[5] = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
           AddRecord(350, dicHandles[5]);
           AddRecord(3, "DWGPROPS");
           dicHandles[8] = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
           AddRecord(350, dicHandles[8]);
           AddRecord(3, "ACAD_VISUALSTYLE");
           dicHandles[9] = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
           AddRecord(350, dicHandles[9]);

           // The visual style dictionary (slot 9) is written immediately, not in the loop below:
           // one name/handle pair per mVisualStyles item, followed by the style objects
           // themselves.
           AddRecord(0, "DICTIONARY");
           AddRecord(5, dicHandles[9]);
           AddRecord(102, "{ACAD_REACTORS");
           AddRecord(330, dictHandle);
           AddRecord(102, "}");
           AddRecord(330, dictHandle);
           AddRecord(100, "AcDbDictionary");
           AddRecord(281, "1");
           
           foreach (KeyValuePair<string, string> pair in mVisualStyles)
           {
               AddRecord(3, pair.Key);
               AddRecord(350, pair.Value);
           }

           // The root dictionary handle is passed here, so the styles' reactor and owner codes
           // name the root dictionary.
           AddVisualStyles(dictHandle);

          
           AddInsertsClipBoundaries();

           // Layer dictionary with handle mDictionaryhandle and owner allLayershandle. Its three
           // hard-owned children (code 360) get fresh handles and are written right after by
           // AddSmallDict and AddTreeDictionaryForFilters, each with mDictionaryhandle as owner.
           AddRecord(0, "DICTIONARY");
           AddRecord(5, mDictionaryhandle);
           AddRecord(330, allLayershandle);
           AddRecord(100, "AcDbDictionary");
           AddRecord(280, 1);
           AddRecord(281, 1);
           string layerFiltersHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
           AddRecord(3, "ACAD_LAYERFILTERS");
           AddRecord(360, layerFiltersHandle);
           string layerStatesHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
           AddRecord(3, "ACAD_LAYERSTATES");
           AddRecord(360, layerStatesHandle);
           string layerDictHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
           AddRecord(3, "ACLYDICTIONARY");
           AddRecord(360, layerDictHandle);
           AddSmallDict(layerFiltersHandle, mDictionaryhandle);
           AddSmallDict(layerStatesHandle, mDictionaryhandle);
           AddTreeDictionaryForFilters(layerDictHandle, mDictionaryhandle);

           string imgdefreactorHandle = "";
           // One IMAGEDEF_REACTOR per record, using the record's own handle. The same handles are
           // listed again in the reactors of the IMAGEDEF whose name matches the record's DefName.
           // imgdefreactorHandle keeps only the last one.
           foreach (ImageRecord record in imagedefarray)
           {
               AddRecord(0, "IMAGEDEF_REACTOR");
               imgdefreactorHandle = record.Handle;
               AddRecord(5, imgdefreactorHandle);//Reactors
               AddRecord(330, record.ImageHandle);
               AddRecord(100, "AcDbRasterImageDefReactor");
               AddRecord(90, 2);
               AddRecord(330, record.ImageHandle);
           }

           // Base count 5 covers indices 0 to 5, and images or PDF underlays each add one.
           // Example: images present and no PDFs gives count 6, so indices 0 to 6 run and index 6
           // writes the image dictionary. Slots 8 and 9 are never reached here: 9 was written
           // above and 8 is written as an XRECORD at the end.
           int count = 5;
           if (MainDoc.Images.Count > 0) count++;
           if (mUnderlayPDF.Count > 0) count++;
           for (int index = 0; index < count + 1; index++)
           {
               // Progress advances once per index, including the index 4 that is skipped for older
               // versions.
               MainDoc.MeterProgress.Progress();
               // At version 1999 or lower slot 4 was never assigned, so index 4 is skipped
               // entirely.
               if (version > 1999 || index != 4)
               {
                   // 0 ->  group dictionary handle
                   // 1 ->  ACAD_LAYOUT Dictionary handle
                   // 2 ->  ACAD_MLINESTYLE Dictionary handle
                   // 3 ->  ACAD_PLOTSETTINGSDictionary handle
                   // 4 -> ACAD_PLOTSTYLENAME Dictionary handle
                   // 5 -> xrecord dictionary handle
                   // 6 -> Acad_image dictionary handle
                   // 7 -> Pdfdefinitions dictionary handle
                   // 8 -> dwgprops
                   // 9 -> visual style dictionary handle
                   if (index != 4)
                       AddRecord(0, "DICTIONARY");
                   else
                       AddRecord(0, "ACDBDICTIONARYWDFLT");
                   AddRecord(5, dicHandles[index]);
                   AddRecord(102, "{ACAD_REACTORS");
                   AddRecord(330, dictHandle);
                   AddRecord(102, "}");
                   AddRecord(330, dictHandle);
                   AddRecord(100, "AcDbDictionary");
                   AddRecord(281, "1");
                   // Index 3 has no case, so the plot settings dictionary is written with its
                   // header only and no entries.
                   switch (index)
                   {
                       case 0: // For Group Dictionary
                           // Deleted groups are skipped here and in the GROUP objects loop, so
                           // every listed handle has a matching object.
                           foreach (vdGroup ent in MainDoc.Groups)
                           {
                               if (!ent.Deleted)
                               {
                                   AddRecord(3, StringToDXF(ent.Name));
                                   AddRecord(350, ent.Handle.ToStringValue());
                               }
                           }
                           break;
                       case 1:// For ACAD_LAYOUT Dictionary
                           // Deleted and split layouts are excluded, the same filter as the LAYOUT
                           // objects loop and GetLayoutCount. For version 14 the break exits the
                           // foreach, so only the first eligible layout is listed, matching the
                           // LAYOUT loop, which also stops after one.
                           foreach (vdLayout layout in MainDoc.LayOuts)
                           {
                               if (!layout.Deleted && !(layout is MiviTro.Professional.vdPrimaries.vdLayoutSplit))
                               {
                                   AddRecord(3, layout.Name);
                                   AddRecord(350, layout.Handle.ToStringValue());
                                   if (version == 14)
                                       break;
                               }
                           }
                           // The model layout is always listed last, after the paper layouts.
                           AddRecord(3, MainDoc.Model.Name);
                           AddRecord(350, MainDoc.Model.Handle.ToStringValue());
                           break;
                       case 2:// For  ACAD_MLINESTYLE Dictionary
                           foreach (vdMultilineStyle mlstyle in MainDoc.MultilineStyles)
                           {
                               AddRecord(3, mlstyle.Name);
                               AddRecord(350, mlstyle.Handle.ToStringValue());
                           }
                           break;
                       case 4:// For  ACAD_PLOTSTYLENAME Dictionary
                           // "Normal" is both the only entry and the default (code 340), and both
                           // point at m_plothandle, the handle the ACDBPLACEHOLDER object uses at
                           // the end.
                           AddRecord(3, "Normal");
                           AddRecord(350, m_plothandle);
                           AddRecord(100, "AcDbDictionaryWithDefault");
                           AddRecord(340, m_plothandle);
                           break;
                       case 5:// For XRecord Dictionary

                           AddRecord(3, "SERIALNO");
                           // Index 5 is always inside the loop range, so xprophandle is set here
                           // before the XRECORD at the end uses it as its handle.
                           xprophandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                           AddRecord(350, xprophandle);
                           break;
                       case 6: //for image dict...
                           foreach (vdImageDef imgdef in MainDoc.Images)
                           {
                               // Same filter as the IMAGEDEF loop below. Dots become underscores
                               // in the key, so "site.png" is listed as "site_png".
                               if (!imgdef.Deleted && !imgdef.IsEmbeded && !imgdef.IsPDFImage)
                               {
                                   string name = imgdef.Name.Replace('.', '_');
                                   AddRecord(3, name);
                                   AddRecord(350, imgdef.Handle.ToStringValue());
                               }
                           }
                           break;
                       case 7:
                           foreach (KeyValuePair<MiviTro.Professional.vdFigures.vdImage, string> pair in mUnderlayPDF)
                           {
                               vdImage image = pair.Key;
                               // A new GUID goes into each name, so names differ on every save.
                               // The page is ActiveFrame + 1, so "plan.pdf" at frame 0 becomes
                               // "plan_1_" followed by the encoded GUID. The entry points at
                               // pair.Value, which is also the PDFDEFINITION handle written below.
                               string newName = MiviTro.Serialize.Activator.EncodeGuid(  Guid.NewGuid());
                               string name = string.Format("{0}_{1}_{2}", System.IO.Path.GetFileNameWithoutExtension( image.ImageDefinition.FileName), (image.ImageDefinition.ActiveFrame + 1).ToString(), newName);
                               AddRecord(3, name);
                               AddRecord(350, pair.Value);
                           }
                           break;

                   }
               }
           }

           foreach (vdGroup groupObj in MainDoc.Groups)
           {
               if (!groupObj.Deleted)
               {

                   // GROUP objects carry the handles already listed in the group dictionary, which
                   // they name as reactor and owner.
                   AddRecord(0, "GROUP");
                   AddRecord(5, groupObj.Handle.ToStringValue());
                   AddRecord(102, "{ACAD_REACTORS");
                   AddRecord(330, dicHandles[0]);// GROUP Dictionary's handle
                   AddRecord(102, "}");
                   AddRecord(330, dicHandles[0]);// GROUP Dictionary's handle
                   AddRecord(100, "AcDbGroup");
                   AddRecord(300, StringToDXF(groupObj.Description));
                   // Code 70 is 1 only for group names starting with "*", and 0 otherwise.
                   if (groupObj.Name.StartsWith("*"))
                       AddRecord(70, "1");
                   else
                       AddRecord(70, "0");
                   if (groupObj.Selectable)
                       AddRecord(71, "1");
                   else
                       AddRecord(71, "0");

                   // Each member figure is referenced by handle with code 340.
                   foreach (MiviTro.Professional.vdPrimaries.vdFigure fig in groupObj)
                   {
                       AddRecord(340, fig.Handle.ToStringValue());
                   }

               }
           }

           foreach (vdImageDef imgdef in MainDoc.Images)
           {
               if (!imgdef.Deleted && !imgdef.IsEmbeded && !imgdef.IsPDFImage)
               {
                   AddRecord(0, "IMAGEDEF");
                   AddRecord(5, imgdef.Handle.ToStringValue());
                   AddRecord(102, "{ACAD_REACTORS");
                   AddRecord(330, dicHandles[6]);// ACAD_IMAGE_DICT Dictionary's handle
                   // The reactor list holds the image dictionary followed by every
                   // IMAGEDEF_REACTOR whose DefName equals this definition's name.
                   foreach (ImageRecord rec in imagedefarray)
                   {
                       if (rec.DefName == imgdef.Name)
                       {
                           AddRecord(330, rec.Handle);
                       }
                   }
                   AddRecord(102, "}");
                   AddRecord(330, dicHandles[6]);// ACAD_IMAGE_DICT Dictionary's handle
                   AddRecord(100, "AcDbRasterImageDef");
                   AddRecord(90, "0");
                   AddRecord(1, imgdef.FileName);
                   AddRecord(10, imgdef.Width.ToString());
                   AddRecord(20, imgdef.Height.ToString());
                   AddRecord(280, "1");
                   AddRecord(281, "0");
               }
           }

           // index1 is written as code 71 and counts the paper layouts from 1, while the model
           // layout gets 0. paperspacecount numbers the extra paper space block names.
           int index1 = 1;
           int paperspacecount = 0;
           foreach (vdLayout layout in MainDoc.LayOuts)
           {
               if (!(layout is MiviTro.Professional.vdPrimaries.vdLayoutSplit) && !layout.Deleted)
               {
                   MainDoc.MeterProgress.Progress();
                   AddRecord(0, "LAYOUT");
                   AddRecord(5, layout.Handle.ToStringValue());
                   AddRecord(102, "{ACAD_REACTORS");
                   AddRecord(330, dicHandles[1]);// ACAD_LAYOUT Dictionary's handle
                   AddRecord(102, "}");
                   AddRecord(330, dicHandles[1]);// ACAD_LAYOUT  Dictionary's handle
                   AddRecord(100, "AcDbPlotSettings");
                   AddRecord(1, "");
                   AddRecord(2, layout.Printer.PrinterName);
                   AddRecord(4, "");
                   AddRecord(6, "");
                   // Margins and paper size are scaled by 0.254, so a margin of 100 is written as
                   // 25.4.
                   AddRecord(40, layout.Printer.margins.Left * 0.254);
                   AddRecord(41, layout.Printer.margins.Bottom * 0.254);
                   AddRecord(42, layout.Printer.margins.Right * 0.254);
                   AddRecord(43, layout.Printer.margins.Top * 0.254);
                   AddRecord(44, layout.Printer.paperSize.Width * 0.254);
                   AddRecord(45, layout.Printer.paperSize.Height * 0.254);
                   AddRecord(46, 0);
                   AddRecord(47, 0);
                   AddRecord(48, layout.Printer.PrintWindow.Min.x);
                   AddRecord(49, layout.Printer.PrintWindow.Min.y);
                   AddRecord(140, layout.Printer.PrintWindow.Max.x);
                   AddRecord(141, layout.Printer.PrintWindow.Max.y);
                   AddRecord(142, layout.Printer.PrintScale.Numerator);
                   AddRecord(143, layout.Printer.PrintScale.Denumerator);
                   // Base flag 544, plus 128 only when LineWeights is On, giving 672. Unlike the
                   // model layout, Document mode adds nothing here.
                   int psflag = 544;
                   if (layout.Printer.LineWeights == vdPrint.PrinterLineWeights.On)
                       psflag += 128;
                   AddRecord(70, psflag);
                   AddRecord(72, "1");
                   AddRecord(73, layout.Printer.LandScape ? "1" : "0");
                   AddRecord(74, "4");
                   // The style sheet property is read from the active layout, not from the layout
                   // being written, so every paper layout written here gets the same code 7 value.
                   vxProp = MainDoc.ActiveLayOut.XPropertiesRef != null ? MainDoc.ActiveLayOut.XProperties.FindName("VD_EX_PRINTER_DWG_STYLE_SHEET") : null;
                   if (vxProp != null)
                       AddRecord(7, vxProp.PropValue.ToString());
                   AddRecord(75, "16");
                   AddRecord(147, 1);
                   // Codes 148 and 149 are the negated print window minimum: a minimum of (10, -5)
                   // writes -10 and 5.
                   AddRecord(148, -layout.Printer.PrintWindow.Min.x);
                   AddRecord(149, -layout.Printer.PrintWindow.Min.y);
                   AddRecord(100, "AcDbLayout");
                   AddRecord(1, layout.Name);
                   if (layout.ViewportLTScale == vdRender.ViewportLTScaleFlag.LayoutBased)
                       AddRecord(70, "1");
                   else
                       AddRecord(70, "0");
                   AddRecord(71, index1.ToString());
                   bBox = layout.Limits;
                   AddRecord(10, bBox.Left);
                   AddRecord(20, bBox.Bottom);
                   AddRecord(11, bBox.Right);
                   AddRecord(21, bBox.Top);
                   AddRecord(12, 0);
                   AddRecord(22, 0);
                   AddRecord(32, 0);
                   // The extents (codes 14 to 35) come from the bounding box of the layout's
                   // entities.
                   bBox = layout.Entities.GetBoundingBox(true, false, true);

                   AddRecord(14, bBox.Min.x);
                   AddRecord(24, bBox.Min.y);
                   AddRecord(34, bBox.Min.z);
                   AddRecord(15, bBox.Max.x);
                   AddRecord(25, bBox.Max.y);
                   AddRecord(35, bBox.Max.z);
                   AddRecord(146, 0);
                   AddRecord(13, 0);
                   AddRecord(23, 0);
                   AddRecord(33, 0);
                   AddRecord(16, 1);
                   AddRecord(26, 0);
                   AddRecord(36, 0);
                   AddRecord(17, 0);
                   AddRecord(27, 1);
                   AddRecord(37, 0);
                   AddRecord(76, "0");
                   // Picks the block for this layout. When the active layout is the model, the
                   // first paper layout gets "*Paper_Space", the second "*Paper_Space0", and the
                   // third "*Paper_Space1". Each numbered one also gets a viewport handle with
                   // code 331.
                   if (MainDoc.ActiveLayOut.Name.ToLower(System.Globalization.CultureInfo.InvariantCulture) == "model")
                   {
                       if (index1 != 1)
                       {
                           AddRecord(330, BlockHandles.FindHandleFromBlockTable("*Paper_Space" + paperspacecount.ToString()));
                           AddRecord(331, viewporthandles.FindHandleFromBlockTable("*Paper_Space" + paperspacecount.ToString()));
                           paperspacecount++;
                       }
                       else
                       {
                           AddRecord(330, BlockHandles.FindHandleFromBlockTable("*Paper_Space"));
                       }

                   }
                   else if (layout.Name != MainDoc.ActiveLayOut.Name)
                   {
                       // With a paper layout active, that layout (or the split layout's paper
                       // layout when the active one is split) gets "*Paper_Space", and the others
                       // take numbered names in order.
                       if (MainDoc.ActiveLayOut is vdLayoutSplit && layout == GetSplitPaperLayout())
                           AddRecord(330, BlockHandles.FindHandleFromBlockTable("*Paper_Space"));
                       else
                       {
                           AddRecord(330, BlockHandles.FindHandleFromBlockTable("*Paper_Space" + paperspacecount.ToString()));
                           AddRecord(331, viewporthandles.FindHandleFromBlockTable("*Paper_Space" + paperspacecount.ToString()));
                           paperspacecount++;
                       }
                   }
                   else
                   {
                       AddRecord(330, BlockHandles.FindHandleFromBlockTable("*Paper_Space"));
                   }
                   index1++;
                   // Version 14 writes only the first eligible paper layout.
                   if (version == 14)
                       break;
               }
           }

           // The model layout object is always written. It uses tab order 0 and the "*Model_Space"
           // block, with printer settings from MainDoc.Model.
           AddRecord(0, "LAYOUT");
           AddRecord(5, MainDoc.Model.Handle.ToStringValue());
           AddRecord(102, "{ACAD_REACTORS");
           AddRecord(330, dicHandles[1]);// ACAD_LAYOUT Dictionary's handle
           AddRecord(102, "}");
           AddRecord(330, dicHandles[1]);// ACAD_LAYOUT  Dictionary's handle
           AddRecord(100, "AcDbPlotSettings");
           AddRecord(1, "MiviTro Printer Drawing");
           AddRecord(2, MainDoc.Model.Printer.PrinterName);
           AddRecord(4, "");
           AddRecord(6, "");
           AddRecord(40, MainDoc.Model.Printer.margins.Left * 0.254);
           AddRecord(41, MainDoc.Model.Printer.margins.Bottom * 0.254);
           AddRecord(42, MainDoc.Model.Printer.margins.Right * 0.254);
           AddRecord(43, MainDoc.Model.Printer.margins.Top * 0.254);
           AddRecord(44, MainDoc.Model.Printer.paperSize.Width * 0.254);
           AddRecord(45, MainDoc.Model.Printer.paperSize.Height * 0.254);
           AddRecord(46, 0);
           AddRecord(47, 0);
           AddRecord(48, MainDoc.Model.Printer.PrintWindow.Min.x);
           AddRecord(49, MainDoc.Model.Printer.PrintWindow.Min.y);
           AddRecord(140, MainDoc.Model.Printer.PrintWindow.Max.x);
           AddRecord(141, MainDoc.Model.Printer.PrintWindow.Max.y);
           AddRecord(142, MainDoc.Model.Printer.PrintScale.Numerator);
           AddRecord(143, MainDoc.Model.Printer.PrintScale.Denumerator);

           // Base flag 560; 128 is added when line weights resolve to on. Document mode follows
           // MainDoc.LineWeightDisplay, so Document with display on writes 688, and Off writes
           // 560.
           int _psflag = 560;
           bool _on = true;

           if (MainDoc.Model.Printer.LineWeights == vdPrint.PrinterLineWeights.Document)
           {
               _on = MainDoc.LineWeightDisplay;
           }
           else if (MainDoc.Model.Printer.LineWeights == vdPrint.PrinterLineWeights.On)
               _on = true;
           else
               _on = false;

           if (_on == true)
               _psflag += 128;
           AddRecord(70, _psflag);
           AddRecord(72, "1");
           AddRecord(73, MainDoc.Model.Printer.LandScape ? "1" : "0");
           AddRecord(74, "4");
           vxProp = MainDoc.ActiveLayOut.XPropertiesRef != null ? MainDoc.ActiveLayOut.XProperties.FindName("VD_EX_PRINTER_DWG_STYLE_SHEET") : null;
           if (vxProp != null)
               AddRecord(7, vxProp.PropValue.ToString());
           AddRecord(75, "0");
           AddRecord(147, 1);
           AddRecord(148, -MainDoc.Model.Printer.PrintWindow.Min.x);
           AddRecord(149, -MainDoc.Model.Printer.PrintWindow.Min.y);
           AddRecord(100, "AcDbLayout");
           AddRecord(1, MainDoc.Model.Name);
           AddRecord(70, "1");
           AddRecord(71, "0");
           bBox = MainDoc.Model.Limits;
           AddRecord(10, bBox.Left);
           AddRecord(20, bBox.Bottom);
           AddRecord(11, bBox.Right);
           AddRecord(21, bBox.Top);
           AddRecord(12, 0);
           AddRecord(22, 0);
           AddRecord(32, 0);
           bBox = MainDoc.Model.Entities.GetBoundingBox(true, false, true);
           AddRecord(14, bBox.Min.x);
           AddRecord(24, bBox.Min.y);
           AddRecord(34, bBox.Min.z);
           AddRecord(15, bBox.Max.x);
           AddRecord(25, bBox.Max.y);
           AddRecord(35, bBox.Max.z);
           AddRecord(146, 0);
           AddRecord(13, 0);
           AddRecord(23, 0);
           AddRecord(33, 0);
           AddRecord(16, 1);
           AddRecord(26, 0);
           AddRecord(36, 0);
           AddRecord(17, 0);
           AddRecord(27, 1);
           AddRecord(37, 0);
           AddRecord(76, "0");
           AddRecord(330, BlockHandles.FindHandleFromBlockTable("*Model_Space"));
           // Adds the model layout's extended properties after its last layout code.
           Addxproperties(MainDoc.Model);


           foreach (vdMultilineStyle mlstyle in MainDoc.MultilineStyles)
           {
               AddRecord(0, "MLINESTYLE");
               AddRecord(5, mlstyle.Handle.ToStringValue());
               AddRecord(102, "{ACAD_REACTORS");
               AddRecord(330, dicHandles[2]);// ACAD_MLINESTYLE Dictionary's handle
               AddRecord(102, "}");
               AddRecord(330, dicHandles[2]);// ACAD_MLINESTYLE Dictionary's handle
               AddRecord(100, "AcDbMlineStyle");

               AddRecord(2, mlstyle.Name);
               AddRecord(70, mlstyle.Flags.GetHashCode().ToString());
               AddRecord(3, mlstyle.Description);
               AddRecord(62, fixColor(mlstyle.FillColor));
               // Angles are stored in radians and written in degrees, so π/2 is written as 90.
               AddRecord(51, Globals.RadiansToDegrees(mlstyle.StartAngle));
               AddRecord(52, Globals.RadiansToDegrees(mlstyle.EndAngle));
               // The element count comes first, followed by one offset/color/linetype triple per
               // element, so the count must equal the number of triples.
               AddRecord(71, mlstyle.Elements.Count.ToString());
               foreach (vdMultilineStyleElement elem in mlstyle.Elements)
               {
                   AddRecord(49, elem.Offset);
                   AddRecord(62, fixColor(elem.ElementColor));
                   AddRecord(6, this.GetLineTypeName(elem.ElementLineType));
               }

           }

           foreach (KeyValuePair<vdImage, string> pair in mUnderlayPDF)
           {
               vdImage image = pair.Key;
               // One PDFDEFINITION per underlay, with handle pair.Value matching its dictionary
               // entry. The reactors also include the underlay image's handle, and code 2 is the
               // 1-based page.
               AddRecord(0, "PDFDEFINITION");
               AddRecord(5, pair.Value);
               AddRecord(102, "{ACAD_REACTORS");
               AddRecord(330, dicHandles[7]);// ACAD_PDFDEFINITIONS Dictionary's handle
               AddRecord(330, image.Handle.ToStringValue());
               AddRecord(102, "}");
               AddRecord(330, dicHandles[7]);// ACAD_PDFDEFINITIONS Dictionary's handle
               AddRecord(100, "AcDbUnderlayDefinition");
               AddRecord(1, image.ImageDefinition.FileName);           //pdf file path
               AddRecord(2, image.ImageDefinition.ActiveFrame + 1);    //pdf file page
           }

           //PlaceHolder
           if (version > 1999)
           {
               // Placeholder object for the "Normal" plot style, owned by slot 4. It exists only
               // when that dictionary does.
               AddRecord(0, "ACDBPLACEHOLDER");
               AddRecord(5, this.m_plothandle);
               AddRecord(102, "{ACAD_REACTORS");
               AddRecord(330, dicHandles[4]);// ACAD_PLOTSTYLENAME Dictionary's handle
               AddRecord(102, "}");
               AddRecord(330, dicHandles[4]);// ACAD_PLOTSTYLENAME Dictionary's handle
           }
           // The SERIALNO record uses the handle created in case 5 and is owned by slot 5.
           AddRecord(0, "XRECORD");
           AddRecord(5, xprophandle);
           AddRecord(102, "{ACAD_REACTORS");
           AddRecord(330, dicHandles[5]);// XRECORD Dictionary's handle
           AddRecord(102, "}");
           AddRecord(330, dicHandles[5]);// XRECORD Dictionary's handle
           AddRecord(100, "AcDbXrecord");
           AddRecord(280, "1");
           AddRecord(1000, "udnjVM6OT3ptXXPNDrqErnGX8");
           AddRecord(1070, "5");
           AddRecord(1070, "1");

           vdFileProperties fprop = MainDoc.FileProperties;

           // The DWGPROPS record takes its handle from slot 8 and names the root dictionary as
           // owner, matching the root entry written at the start.
           AddRecord(0, "XRECORD");
           AddRecord(5, dicHandles[8]);
           AddRecord(102, "{ACAD_REACTORS");
           AddRecord(330, dictHandle);// root Dictionary's handle
           AddRecord(102, "}");
           AddRecord(330, dictHandle);// root Dictionary's handle
           AddRecord(100, "AcDbXrecord");
           AddRecord(280, "1");
           AddRecord(1, "DWGPROPS COOKIE");
           AddRecord(2, fprop.Title);
           AddRecord(3, fprop.Subject);
           AddRecord(4, fprop.Author);
           // Code 6 gets the version of the assembly this class belongs to.
           var asm_name = new System.Reflection.AssemblyName(this.GetType().Assembly.FullName);
           AddRecord(6, asm_name.Version.ToString());
           AddRecord(7, "");
           AddRecord(8, "");
           AddRecord(9, "");
           // Custom property keys go to codes 302 to 309, so at most eight are written. With ten
           // keys, only the first eight appear and the loop passes over the rest.
           int i = 2;
           foreach (string key in fprop.CustomProperties)
           {
               if (300+i<310 )
               { 
                AddRecord(300 + i, key);
                i++;
               }
           }

           AddRecord(40, 0);
           AddRecord(41, 0);
           AddRecord(42, 0);
           AddRecord(1, "");
           AddRecord(90, "0");

           // Closes the OBJECTS section opened at the start.
           AddRecord(0, "ENDSEC");

       }

       /// <summary>
       /// Each mInsertsClipBoundaries entry maps a figure to a handle that becomes the insert's
       /// extension dictionary, chained as dictionary → ACAD_FILTER dictionary → SPATIAL_FILTER. An
       /// entry that is not an insert or has no clip boundary raises a generic error and returns,
       /// so any later entries are not written.
       /// </summary>
       void AddInsertsClipBoundaries()
       {
           foreach (KeyValuePair<vdFigure, string> pair in mInsertsClipBoundaries)
           {
               vdInsert insert = (pair.Key as vdInsert);
               string dictHandle = pair.Value;
               if (insert == null || insert.ClipBoundary == null)
               {
                   MainDoc.RaiseGenericError("vdDocument.Save", "Dxf Export Inserts clipBoundaries");
                   return;
               }

               //write dictionary
               AddRecord(0, "DICTIONARY");
               AddRecord(5, dictHandle);
               // The extension dictionary names the insert's handle as its owner.
               AddRecord(330, insert.Handle.ToStringValue());
               AddRecord(100, "AcDbDictionary");
               AddRecord(280, "1");
               AddRecord(281, "1");
               AddRecord(3, "ACAD_FILTER");

               // Both child handles are created here, so the hard-owner (360) reference and the
               // object written right after share the same string.
               string ghandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
               AddRecord(360, ghandle);

               //write dictionary2

               AddRecord(0, "DICTIONARY");
               AddRecord(5, ghandle);
               AddRecord(102, "{ACAD_REACTORS");
               AddRecord(330, dictHandle);
               AddRecord(102, "}");
               AddRecord(330, dictHandle);
               AddRecord(100, "AcDbDictionary");
               AddRecord(280, 1);
               AddRecord(281, 1);
               AddRecord(3, "SPATIAL");
               string dfhandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
               AddRecord(360, dfhandle);

               // The boundary's sample points are moved into world space by the boundary's ECS.
               // The extrusion is computed from the first three points, so at least three are
               // needed. The points are then mapped into the insert's local space by the inverse
               // of the insert's ECS.
               gPoints pnts = insert.ClipBoundary.GetSamplePoints(0, 0);

               insert.ClipBoundary.ECSMatrix.Transform(pnts);


               Vector vect = new Vector();
               vect.CalculateExtrution(pnts[0], pnts[1], pnts[2]);

               insert.ECSMatrix.GetInvertion().Transform(pnts);


               AddRecord(0, "SPATIAL_FILTER");
               AddRecord(5, dfhandle);
               AddRecord(102, "{ACAD_REACTORS");
               AddRecord(330, ghandle);
               AddRecord(102, "}");
               AddRecord(330, ghandle);
               AddRecord(100, "AcDbFilter");
               AddRecord(100, "AcDbSpatialFilter");

               // The point count comes first, followed by one x/y pair per point; z is not
               // written.
               AddRecord(70, pnts.Count);

               foreach (gPoint pnt in pnts)
               {
                   AddRecord(10, pnt.x);
                   AddRecord(20, pnt.y);
               }

               AddRecord(210, vect.x);
               AddRecord(220, vect.y);
               AddRecord(230, vect.z);
               // Origin (0,0,0), code 71 set to 1, and codes 72 and 73 set to 0.
               AddRecord(11, 0);
               AddRecord(21, 0);
               AddRecord(31, 0);
               AddRecord(71, 1);
               AddRecord(72, 0);
               AddRecord(73, 0);
               // Two runs of twelve values follow, each an identity 3x4 matrix written row by row
               // (1,0,0,0 / 0,1,0,0 / 0,0,1,0).
               AddRecord(40, 1);
               AddRecord(40, 0);
               AddRecord(40, 0);
               AddRecord(40, 0);
               AddRecord(40, 0);
               AddRecord(40, 1);
               AddRecord(40, 0);
               AddRecord(40, 0);
               AddRecord(40, 0);
               AddRecord(40, 0);
               AddRecord(40, 1);
               AddRecord(40, 0);
               AddRecord(40, 1);
               AddRecord(40, 0);
               AddRecord(40, 0);
               AddRecord(40, 0);
               AddRecord(40, 0);
               AddRecord(40, 1);
               AddRecord(40, 0);
               AddRecord(40, 0);
               AddRecord(40, 0);
               AddRecord(40, 0);
               AddRecord(40, 1);
               AddRecord(40, 0);
           }
       }

       /// <summary>
       /// Replays the embedded visual styles text as code/value line pairs. Every pair is passed to
       /// AddRecord except code 5. For code 5, it skips eleven lines, reads the twelfth as the
       /// style name, and looks up that name's handle in mVisualStyles. It then writes its own
       /// handle, reactor and owner codes, subclass marker and the name as code 2. The loop ends
       /// when the stream is exhausted.
       /// </summary>
       void AddVisualStyles(string allhandles)
       {
           string filecontext =talveRia.Resources.ResourcesEx.Visualstyles;
           MemoryStream memStream = new MemoryStream();
           StreamWriter sw = new StreamWriter(memStream);
           sw.Write(filecontext);
           sw.Flush();
           // Rewinds the stream after writing so the reader starts at the first line.
           memStream.Position = 0;

           StreamReader sreader = new StreamReader(memStream);
           string fileLine;
           string line = "";
           bool isnumeric = false;
           int currentCode = 0;
           string writeline = "";
           do
           {
               fileLine = sreader.ReadLine();
               line = sreader.ReadLine();
               isnumeric = int.TryParse(fileLine, out currentCode);
               // A code line of one character can only be a single-digit code, so 5 is the only
               // code that is handled specially. Longer codes, such as 100, reach the outer else
               // and are written unchanged.
               if (fileLine.Trim().Length == 1 && isnumeric == true)
               {
                   if (currentCode == 5)
                   {
                       // These eleven reads discard the lines between the code 5 value and the
                       // style name, whose own handle and owner data are replaced by the records
                       // written below.
                       sreader.ReadLine();
                       sreader.ReadLine();
                       sreader.ReadLine();
                       sreader.ReadLine();
                       sreader.ReadLine();
                       sreader.ReadLine();
                       sreader.ReadLine();
                       sreader.ReadLine();
                       sreader.ReadLine();
                       sreader.ReadLine();
                       sreader.ReadLine();
                       writeline = sreader.ReadLine();
                       AddRecord(5, mVisualStyles[writeline]);
                       AddRecord(102, "{ACAD_REACTORS");
                       AddRecord(330, allhandles);
                       AddRecord(102, "}");
                       AddRecord(330, allhandles);
                       AddRecord(100, "AcDbVisualStyle");
                       AddRecord(2, writeline);
                   }
                   else
                       AddRecord(currentCode, line);
               }
               else
               {
                   AddRecord(currentCode, line);
               }
           } while (sreader.EndOfStream == false);
       }

       /// <summary>
       /// Maps a render mode to a handle in mVisualStyles. Render and RenderOn share "Realistic",
       /// Wire2d and Wire2dGdiPlus share "2dWireframe", and any mode not listed also falls back to
       /// "2dWireframe".
       /// </summary>
       private string GetVisualStyleHandle(vdRender.Mode rendermode)
       {
           switch (rendermode)
           {
               case MiviTro.Render.vdRender.Mode.Hide:
                   return mVisualStyles["Hidden"];
               case MiviTro.Render.vdRender.Mode.Render:
                   return mVisualStyles["Realistic"];
               case MiviTro.Render.vdRender.Mode.RenderOn:
                   return mVisualStyles["Realistic"];
               case MiviTro.Render.vdRender.Mode.Shade:
                   return mVisualStyles["Shaded"];
               case MiviTro.Render.vdRender.Mode.ShadeOn:
                   return mVisualStyles["Shaded with edges"];
               case MiviTro.Render.vdRender.Mode.Wire2d:
                   return mVisualStyles["2dWireframe"];
               case MiviTro.Render.vdRender.Mode.Wire2dGdiPlus:
                   return mVisualStyles["2dWireframe"];
               case MiviTro.Render.vdRender.Mode.Wire3d:
                   return mVisualStyles["Wireframe"];
               default:
                   return mVisualStyles["2dWireframe"];

           }
       }


       /// <summary>
       /// Counts layouts with the same filter (not deleted, not split) that AddDictionary uses for
       /// the layout dictionary and the LAYOUT objects.
       /// </summary>
       private int GetLayoutCount()
       {
           int counter = 0;
           foreach (vdLayout layout in MainDoc.LayOuts)
           {
               if (!layout.Deleted && !(layout is MiviTro.Professional.vdPrimaries.vdLayoutSplit))
               {
                   counter = counter + 1;
               }
           }
           return counter;
       }


       /// <summary>
       /// Empties the collections AddDictionary and the rest of the save read from. Handlelist is
       /// set to null rather than emptied.
       /// </summary>
       private void ClearVariables()
       {
           BlockHandles.RemoveAll();
           viewporthandles.RemoveAll();
           imagedefarray.RemoveAll();
           Handlelist = null;
           dimsDict.Clear();
           dims.RemoveAll();
           mUnderlayPDF.Clear();
       }

    }
}
