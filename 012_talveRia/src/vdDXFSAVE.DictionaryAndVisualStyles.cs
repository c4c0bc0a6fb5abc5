/*
 * Exports a vdDocument to a DXF text stream. SaveDXFToStream picks an output version, sets the
 * number format and the progress meter, and for versions above 12 writes the header, classes,
 * tables, blocks, entities and finally the OBJECTS section built by AddDictionary. Every record
 * goes through AddRecord as a group code followed by a value. Handles for new objects come from
 * MainDoc.CreateNewHandle during the write, and the visual style name-to-handle map in
 * mVisualStyles must exist before AddDictionary, AddVisualStyles or GetVisualStyleHandle run.
 * AddDictionary reserves one handle per child dictionary while writing the root and later writes
 * each child under that same handle.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.IO;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Generics;

namespace talveRia
{
    public partial class vdDXFSAVE
    {
        /// <summary>
        /// objects section and dictionaries
        /// </summary>
        private void AddDictionary()
        {
            // Stays empty until case 5 of the slot loop assigns the SERIALNO handle. The XRECORD
            // near the end of this method reuses it, so that loop must run first.
            string serialhandle = "";

            // For each LAYOUT object, model included, bbrect holds the entity extents and limits
            // holds the drawing limits. Both are overwritten per layout.
            MiviTro.Geometry.Box bbrect, limits;

            // Highest slot written by the dictionary loop below. It is 5 normally and 6 when
            // images exist, so the image dictionary slot is included.
            int sizem1;
            // Child dictionary handles by slot: 0 groups, 1 layouts, 2 multiline styles, 3 plot
            // settings, 4 plot style names, 5 the MIVITRO_OBJECTS record, 6 images, 7 DWGPROPS, 8
            // visual styles. Slots 4 and 6 get a handle only under the same version or image test
            // that later decides whether their object is written.
            string[] handles = new string[10];
            string serialDictionaryHandle;
            //Sections
            AddRecord(0, "SECTION");
            AddRecord(2, "OBJECTS");

            // In the root dictionary each entry is a code 3 name followed by a code 350 pointer to
            // a handle reserved here. The objects those handles name are written further down in
            // this method.
            AddRecord(0, "DICTIONARY");
            //main dictionary  handle
            string mainhandle = new MiviTro.Professional.vdObjects.vdHandle(
                MainDoc.CreateNewHandle()).ToStringValue();

            AddRecord(5, mainhandle);

            // Owner "0" marks the root as having no parent. Each child dictionary below points
            // back to mainhandle instead.
            AddRecord(330, "0");
            AddRecord(100, "AcDbDictionary");
            AddRecord(281, "1");
            //
            //Groups dictionary
            AddRecord(3, "ACAD_GROUP");
            // Each reserved handle is formatted with vdHandle.ToStringValue, the same call used
            // for the handles of existing groups, layouts and styles below.
            handles[0] = new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(350, handles[0]);
            //
            //if has images add to dic
            if (MainDoc.Images.Count > 0)
            {
                //Imagedict dictionary
                AddRecord(3, "ACAD_IMAGE_DICT");
                handles[6] = new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                AddRecord(350, handles[6]);
            }
            //

            //Layout dictionary
            AddRecord(3, "ACAD_LAYOUT");
            handles[1] = new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(350, handles[1]);
            //
            //Multiline style dictionary
            AddRecord(3, "ACAD_MLINESTYLE");
            handles[2] = new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(350, handles[2]);
            //
            //Plotstyle settings
            AddRecord(3, "ACAD_PLOTSETTINGS");
            handles[3] = new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(350, handles[3]);
            //
            if (version > 1999)
            {
                //Plotstyle name
                AddRecord(3, "ACAD_PLOTSTYLENAME");
                handles[4] = new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                AddRecord(350, handles[4]);
            }
            //
            //record of mivitro
            AddRecord(3, "MIVITRO_OBJECTS");
            handles[5] = new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(350, handles[5]);
            //
            AddRecord(3, "DWGPROPS");
            handles[7] = new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(350, handles[7]);
            //
            AddRecord(3, "ACAD_VISUALSTYLE");
            handles[8] = new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(350, handles[8]);


            // The visual style dictionary is written right after the root and before the slot
            // loop, with one entry per key of mVisualStyles. AddVisualStyles then writes one
            // VISUALSTYLE object per style under those same handles.
            AddRecord(0, "DICTIONARY");
            AddRecord(5, handles[8]);
            // The {ACAD_REACTORS ... } pair and the 330 that follows name mainhandle as both
            // reactor and owner. The same pattern repeats for every child object below, each with
            // its own parent handle.
            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, mainhandle);
            AddRecord(102, "}");
            AddRecord(330, mainhandle);
            AddRecord(100, "AcDbDictionary");
            AddRecord(281, "1");
            //Visual Styles
            foreach (string key in mVisualStyles.Keys)
            {
                AddRecord(3, key);
                AddRecord(350, mVisualStyles[key]);
            }
            // Each VISUALSTYLE written by AddVisualStyles receives mainhandle as its reactor and
            // owner.
            AddVisualStyles(mainhandle);
            //

            AddRecord(0, "DICTIONARY");
            AddRecord(5, mDictionaryhandle);
            AddRecord(330, allLayershandle);
            AddRecord(100, "AcDbDictionary");
            AddRecord(280, 1);
            AddRecord(281, 1);

            // Each of the three sub-dictionary handles is created here and then passed, together
            // with mDictionaryhandle as parent, to AddSmallDict or AddTreeDictionaryForFilters.
            serialDictionaryHandle = new MiviTro.Professional.vdObjects.vdHandle(
                MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(3, "ACAD_LAYERFILTERS");
            AddRecord(360, serialDictionaryHandle);

            string ilayerState = new MiviTro.Professional.vdObjects.vdHandle(
                MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(3, "ACAD_LAYERSTATES");
            AddRecord(360, ilayerState);

            string iActLayerDic = new MiviTro.Professional.vdObjects.vdHandle(
                 MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(3, "ACLYDICTIONARY");
            AddRecord(360, iActLayerDic);

            AddSmallDict(serialDictionaryHandle, mDictionaryhandle);
            AddSmallDict(ilayerState, mDictionaryhandle);
            AddTreeDictionaryForFilters(iActLayerDic, mDictionaryhandle);

            string iReactorFilter = "";
            // Writes one IMAGEDEF_REACTOR per entry in imagedefarray, using the handle stored in
            // the record and owned by rec.ImageHandle. The IMAGEDEF objects written later list
            // these same handles as reactors by matching rec.DefName to the image name.
            foreach (ImageRecord rec in imagedefarray)
            {
                AddRecord(0, "IMAGEDEF_REACTOR");
                iReactorFilter = rec.Handle;
                AddRecord(5, iReactorFilter);
                AddRecord(330, rec.ImageHandle);
                AddRecord(100, "AcDbRasterImageDefReactor");
                AddRecord(90, 2);
                AddRecord(330, rec.ImageHandle);
              
            }

            // The loop bound is inclusive. With sizem1 = 5, slots 0 to 5 are written in six
            // passes; with 6, image slot 6 is added as a seventh.
            sizem1 = 5;
            if (MainDoc.Images.Count > 0)
                sizem1 = 6;
            //

            for (int i = 0; i < sizem1 + 1; i++)
            {
                //calculate progress
                MainDoc.MeterProgress.Progress();
                //
                if ((version > 1999) || (!(i == 4)))
                {
                    //
                    if (i != 4)
                    {
                        AddRecord(0, "DICTIONARY");
                    }
                    else
                    {
                        AddRecord(0, "ACDBDICTIONARYWDFLT");
                    }
                    //
                    AddRecord(5, handles[i]);
                    AddRecord(102, "{ACAD_REACTORS");
                    AddRecord(330, mainhandle);
                    AddRecord(102, "}");
                    AddRecord(330, mainhandle);
                    AddRecord(100, "AcDbDictionary");
                    AddRecord(281, "1");
                    //
                    switch (i)
                    {
                        case 0:
                            // Deleted groups are left out here and in the GROUP objects below, so
                            // each dictionary entry has a matching object. Names pass through
                            // StringToDXF in both places.
                            foreach (vdGroup grp in MainDoc.Groups)
                            {
                                if (!grp.Deleted)
                                {
                                    AddRecord(3, StringToDXF(grp.Name));
                                    AddRecord(350, grp.Handle.ToStringValue());
                                }
                            }
                            break;
                        case 1:
                            // Split and deleted layouts are not listed. For version 14 the break
                            // leaves the foreach after the first listed layout, not the switch, so
                            // the model entry below is still added.
                            foreach (vdLayout wlt in MainDoc.LayOuts)
                            {
                                if (!wlt.Deleted)
                                {
                                    if (!(wlt is vdLayoutSplit))
                                    {
                                        AddRecord(3, wlt.Name);
                                        AddRecord(350, wlt.Handle.ToStringValue());
                                        if (version == 14)
                                        {
                                            break;
                                        }
                                    }
                                }
                            }

                            // The model layout is added as the last entry, after the paper
                            // layouts.
                            AddRecord(3, MainDoc.Model.Name);
                            AddRecord(350, MainDoc.Model.Handle.ToStringValue());
                            break;
                        case 2:

                            foreach (vdMultilineStyle mls in MainDoc.MultilineStyles)
                            {
                                AddRecord(3, mls.Name);
                                AddRecord(350, mls.Handle.ToStringValue());
                            }
                            break;
                        // "Normal" and the default pointer (340) both name m_plothandle, which is
                        // the ACDBPLACEHOLDER written later under the same version test.
                        case 4:
                            AddRecord(3, "Normal");
                            AddRecord(350, m_plothandle);
                            AddRecord(100, "AcDbDictionaryWithDefault");
                            AddRecord(340, m_plothandle);
                            break;
                        case 5:
                            //serial points to xrecord 
                            AddRecord(3, "SERIALNO");
                            // The handle created here is kept in serialhandle and becomes the
                            // handle of the XRECORD written near the end of this method.
                            serialhandle = new MiviTro.Professional.vdObjects.vdHandle(
                                MainDoc.CreateNewHandle()).ToStringValue();
                            AddRecord(350, serialhandle);
                            break;
                        case 6:
                            // Only non-deleted, non-embedded images are listed, which is the same
                            // filter the IMAGEDEF loop uses. Dots in the name become underscores,
                            // so "site.png" gives the entry name "site_png".
                            foreach (vdImageDef ent in MainDoc.Images)
                            {
                                if (!ent.Deleted)
                                {
                                    if (!ent.IsEmbeded)
                                    {
                                        string iname = ent.Name.Replace('.', '_');
                                        AddRecord(3, iname);
                                        AddRecord(350, ent.Handle.ToStringValue());
                                    }
                                }
                            }
                            break;
                    }
                }
            }

            // Writes one GROUP object per non-deleted group, owned by the groups dictionary in
            // handles[0]. Member figures follow as code 340 handles in the group's own order.
            foreach (vdGroup grp in MainDoc.Groups)
            {
                if (!grp.Deleted)
                {
                    AddRecord(0, "GROUP");
                    AddRecord(5, grp.Handle.ToStringValue());
                    AddRecord(102, "{ACAD_REACTORS");
                    AddRecord(330, handles[0]);
                    AddRecord(102, "}");
                    AddRecord(330, handles[0]);
                    AddRecord(100, "AcDbGroup");
                    AddRecord(300, StringToDXF(grp.Description));
                    // A name starting with "*" sets flag 70 to 1; for example "*A3" gives 1 and
                    // "Doors" gives 0. Flag 71 follows Selectable.
                    if (grp.Name.StartsWith("*"))
                    {
                        AddRecord(70, "1");
                    }
                    else
                    {
                        AddRecord(70, "0");
                    }
                    if (grp.Selectable)
                    {
                        AddRecord(71, "1");
                    }
                    else
                    {
                        AddRecord(71, "0");
                    }

                    foreach (vdFigure fig in grp)
                    {
                        AddRecord(340, fig.Handle.ToStringValue());
                    }
                }
            }

            foreach (vdImageDef img in MainDoc.Images)
            {
                if (!img.Deleted)
                {
                    if (!img.IsEmbeded)
                    {
                        AddRecord(0, "IMAGEDEF");
                        AddRecord(5, img.Handle.ToStringValue());
                        AddRecord(102, "{ACAD_REACTORS");
                        AddRecord(330, handles[6]);
                        // Reactors list handles[6] first, then every reactor record whose DefName
                        // equals this image's name. An image definition used by two images
                        // therefore lists two reactor handles.
                        foreach (ImageRecord rec in imagedefarray)
                        {
                            if (rec.DefName == img.Name)
                            {
                                AddRecord(330, rec.Handle);
                            }
                        }
                        AddRecord(102, "}");
                        AddRecord(330, handles[6]);
                        AddRecord(100, "AcDbRasterImageDef");
                        AddRecord(90, "0");
                        AddRecord(1, img.FileName);
                        AddRecord(10, img.Width.ToString());
                        AddRecord(20, img.Height.ToString());
                        AddRecord(280, "1");
                        AddRecord(281, "0");
                    }
                }
            }

            //
            int tabsorder = 1;
            int viewnamenumber=0;
            foreach (vdLayout wlt in MainDoc.LayOuts)
            {
                // Split and deleted layouts produce no LAYOUT object, which matches their absence
                // from the layout dictionary.
                if (!(wlt is vdLayoutSplit))
                {
                    if (!wlt.Deleted)
                    {
                        MainDoc.MeterProgress.Progress();
                        AddRecord(0, "LAYOUT");
                        AddRecord(5, wlt.Handle.ToStringValue());
                        AddRecord(102, "{ACAD_REACTORS");
                        AddRecord(330, handles[1]);
                        AddRecord(102, "}");
                        AddRecord(330, handles[1]);
                        //Plotsettings
                        AddRecord(100, "AcDbPlotSettings");
                        AddRecord(1, "");
                        AddRecord(2, wlt.Printer.PrinterName);
                        AddRecord(4, "");
                        AddRecord(6, "");
                        // Margins and paper size are multiplied by 0.254 before writing, so a
                        // margin of 100 is written as 25.4.
                        AddRecord(40, wlt.Printer.margins.Left * 0.254);
                        AddRecord(41, wlt.Printer.margins.Bottom * 0.254);
                        AddRecord(42, wlt.Printer.margins.Right * 0.254);
                        AddRecord(43, wlt.Printer.margins.Top * 0.254);
                        AddRecord(44, wlt.Printer.paperSize.Width * 0.254);
                        AddRecord(45, wlt.Printer.paperSize.Height * 0.254);
                        AddRecord(46, 0);
                        AddRecord(47, 0);
                        AddRecord(48, wlt.Printer.PrintWindow.Min.x);
                        AddRecord(49, wlt.Printer.PrintWindow.Min.y);
                        AddRecord(140, wlt.Printer.PrintWindow.Max.x);
                        AddRecord(141, wlt.Printer.PrintWindow.Max.y);
                        AddRecord(142, wlt.Printer.PrintScale.Numerator);
                        AddRecord(143, wlt.Printer.PrintScale.Denumerator);

                        // Flag 70 starts at 560, and the PrinterLineWeights mode adds 128 to give
                        // 688. Paper layouts use only this test, while the model layout below also
                        // consults the document's line weight display.
                        int iScaleType = 560;

                        if (wlt.Printer.LineWeights == vdPrint.PrinterLineWeights.PrinterLineWeights)
                        {
                            iScaleType += 128;
                        }
                        AddRecord(70,iScaleType);
                        AddRecord(72, "1");
                        AddRecord(73, wlt.Printer.LandScape ? "1" : "0");
                        AddRecord(74, "4");

                        // The style sheet name is read from an extended property of the active
                        // layout, not of wlt. Code 7 is written only when that property exists,
                        // and a null XPropertiesRef skips the lookup.
                        vdXProperty iExtPlotter = MainDoc.ActiveLayOut.XPropertiesRef == null ? null : MainDoc.ActiveLayOut.XProperties.FindName("VD_EX_PRINTER_DWG_STYLE_SHEET");
                        if (iExtPlotter!=null)
                         AddRecord(7, iExtPlotter.PropValue.ToString());
                        AddRecord(75, "16");
                        AddRecord(147, 1);
                        // Codes 148 and 149 are the negated print window minimum; a Min of (10, 5)
                        // is written as -10 and -5.
                        AddRecord(148, -wlt.Printer.PrintWindow.Min.x);
                        AddRecord(149, -wlt.Printer.PrintWindow.Min.y);
                        AddRecord(100, "AcDbLayout");
                        AddRecord(1, wlt.Name);
                        // Code 70 is 1 when the layout scales linetypes by viewport, otherwise 0.
                        if (wlt.ViewportLTScale== vdRender.ViewportLTScaleFlag.ViewportScaledLTScale)
                        {
                            AddRecord(70, "1");
                        }
                        else
                        {
                            AddRecord(70, "0");
                        }

                        AddRecord(71, tabsorder.ToString());
                        limits = wlt.Limits;
                        AddRecord(10, limits.Left);
                        AddRecord(20, limits.Bottom);
                        AddRecord(11, limits.Right);
                        AddRecord(21, limits.Top);
                        AddRecord(12, 0.0);
                        AddRecord(22, 0.0);
                        AddRecord(32, 0.0);
                        // Extents come from the layout's entities through GetBoundingBox. The UCS
                        // fields around them are fixed at origin 0,0,0, X axis 1,0,0 and Y axis
                        // 0,1,0.
                        bbrect = wlt.Entities.GetBoundingBox(true, false, true);
                        AddRecord(14, bbrect.Min.x);
                        AddRecord(24, bbrect.Min.y);
                        AddRecord(34, bbrect.Min.z);
                        AddRecord(15, bbrect.Max.x);
                        AddRecord(25, bbrect.Max.y);
                        AddRecord(35, bbrect.Max.z);
                        AddRecord(146, 0.0);
                        AddRecord(13, 0.0);
                        AddRecord(23, 0.0);
                        AddRecord(33, 0.0);
                        AddRecord(16, 1.0);
                        AddRecord(26, 0.0);
                        AddRecord(36, 0.0);
                        AddRecord(17, 0.0);
                        AddRecord(27, 1.0);
                        AddRecord(37, 0.0);
                        AddRecord(76, "0");
                        // Block pointers depend on the active layout. If the model is active, the
                        // first written layout gets "*Paper_Space" and later ones get numbered
                        // names from "*Paper_Space0". Otherwise the active layout gets
                        // "*Paper_Space", as does the split paper layout when a split layout is
                        // active. Every other layout takes the next number plus a matching
                        // viewport handle in 331. Example: with Layout2 active among Layout1,
                        // Layout2 and Layout3, they get "*Paper_Space0", "*Paper_Space" and
                        // "*Paper_Space1".
                        if (MainDoc.ActiveLayOut.Name.ToLower(System.Globalization.CultureInfo.InvariantCulture) ==
                            ("model"))
                        {
                            if (tabsorder != 1)
                            {
                                // VIEWPORT
                                AddRecord(330, BlockHandles.FindHandleFromBlockTable("*Paper_Space" +
                                    viewnamenumber));
                                AddRecord(331, viewporthandles.FindHandleFromBlockTable("*Paper_Space" +
                                    viewnamenumber));
                                viewnamenumber++;
                            }
                            else
                            {
                                AddRecord(330, BlockHandles.FindHandleFromBlockTable("*Paper_Space"));
                            }
                        }
                        else if (wlt.Name != MainDoc.ActiveLayOut.Name)
                        {
                            if (MainDoc.ActiveLayOut is vdLayoutSplit && wlt == GetSplitPaperLayout())
                            {
                                AddRecord(330, BlockHandles.FindHandleFromBlockTable("*Paper_Space"));
                            }
                            else
                            {
                                AddRecord(330, BlockHandles.FindHandleFromBlockTable("*Paper_Space" +
                                    viewnamenumber));
                                AddRecord(331, viewporthandles.FindHandleFromBlockTable("*Paper_Space" +
                                    viewnamenumber));
                                viewnamenumber++;
                            }
                        }
                        else
                        {
                            AddRecord(330, BlockHandles.FindHandleFromBlockTable("*Paper_Space"));
                        }

                        // For version 14 the break ends the loop after the first written layout,
                        // which matches the single paper entry in the layout dictionary.
                        tabsorder++;
                        if (version == 14)
                        {
                            break;
                        }
                    }
                }
            }
            //
            AddRecord(0, "LAYOUT");
            AddRecord(5, MainDoc.Model.Handle.ToStringValue());
            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, handles[1]);
            AddRecord(102, "}");
            AddRecord(330, handles[1]);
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
            // Unlike paper layouts, the model's extra 128 depends on the line weight mode.
            // Centimeter follows MainDoc.LineWeightDisplay, PrinterLineWeights always adds it, and
            // any other mode leaves 560.
            int scale_type = 560;

            bool use_printer_lineweignt = true;
            if (MainDoc.Model.Printer.LineWeights == vdPrint.PrinterLineWeights.Centimeter)
            {
                use_printer_lineweignt = MainDoc.LineWeightDisplay;
            }
            else if (MainDoc.Model.Printer.LineWeights == vdPrint.PrinterLineWeights.PrinterLineWeights)
            {
                use_printer_lineweignt = true;
            }
            else
            {
                use_printer_lineweignt = false;
            }

            if (use_printer_lineweignt)
            {
                scale_type += 128;
            }
            AddRecord(70, scale_type);
            AddRecord(72, "1");
            AddRecord(73, MainDoc.Model.Printer.LandScape ? "1" : "0");
            AddRecord(74, "4");

            vdXProperty xproperty = MainDoc.ActiveLayOut.XPropertiesRef == null ? null : MainDoc.ActiveLayOut.XProperties.FindName("VD_EX_PRINTER_DWG_STYLE_SHEET");
            if (xproperty != null)
                AddRecord(7, xproperty.PropValue.ToString());
            // Code 75 is 0 here, while paper layouts write 16.
            AddRecord(75, "0");
            AddRecord(147, 1);
            AddRecord(148, -MainDoc.Model.Printer.PrintWindow.Min.x);
            AddRecord(149, -MainDoc.Model.Printer.PrintWindow.Min.y);
            AddRecord(100, "AcDbLayout");
            AddRecord(1, MainDoc.Model.Name);
            AddRecord(70, "1");
            AddRecord(71, "0");
            limits = MainDoc.Model.Limits;
            AddRecord(10, limits.Left);
            AddRecord(20, limits.Bottom);
            AddRecord(11, limits.Right);
            AddRecord(21, limits.Top);
            AddRecord(12, 0.0);
            AddRecord(22, 0.0);
            AddRecord(32, 0.0);
            bbrect = MainDoc.Model.Entities.GetBoundingBox(true, false, true);
            AddRecord(14, bbrect.Min.x);
            AddRecord(24, bbrect.Min.y);
            AddRecord(34, bbrect.Min.z);
            AddRecord(15, bbrect.Max.x);
            AddRecord(25, bbrect.Max.y);
            AddRecord(35, bbrect.Max.z);
            AddRecord(146, 0.0);
            AddRecord(13, 0.0);
            AddRecord(23, 0.0);
            AddRecord(33, 0.0);
            AddRecord(16, 1.0);
            AddRecord(26, 0.0);
            AddRecord(36, 0.0);
            AddRecord(17, 0.0);
            AddRecord(27, 1.0);
            AddRecord(37, 0.0);
            AddRecord(76, "0");
            AddRecord(330, BlockHandles.FindHandleFromBlockTable("*Model_Space"));

           
            // The model's extended properties are written right after its LAYOUT object and before
            // the multiline styles.
            Addxproperties(MainDoc.Model);

            // Each MLINESTYLE is owned by handles[2]. Every style in the collection is written
            // with no deleted check, which matches the unfiltered dictionary entries in slot 2.
            foreach (vdMultilineStyle mls in MainDoc.MultilineStyles)
            {
                AddRecord(0, "MLINESTYLE");
                AddRecord(5, mls.Handle.ToStringValue());
                AddRecord(102, "{ACAD_REACTORS");
                AddRecord(330, handles[2]);
                AddRecord(102, "}");
                AddRecord(330, handles[2]);
                AddRecord(100, "AcDbMlineStyle");
                AddRecord(2, mls.Name);
                AddRecord(70, mls.Flags.GetHashCode().ToString());
                AddRecord(3, mls.Description);
                AddRecord(62, fixColor(mls.FillColor));
                // Angles are held in radians and written in degrees, so a StartAngle of π/2 gives
                // 90.
                AddRecord(51, Globals.RadiansToDegrees(mls.StartAngle));
                AddRecord(52, Globals.RadiansToDegrees(mls.EndAngle));
                // The element count comes before the elements. Each element is written as a 49
                // offset, a 62 color and a 6 linetype name.
                AddRecord(71, mls.Elements.Count.ToString());

                foreach (vdMultilineStyleElement mie in mls.Elements)
                {
                    AddRecord(49, mie.Offset);
                    AddRecord(62, fixColor(mie.ElementColor));
                    AddRecord(6, GetLineTypeName(mie.ElementLineType));
                }
            }

            // The placeholder takes m_plothandle, the target of "Normal" in the slot 4 dictionary,
            // and is written under the same version test.
            if (version > 1999)
            {
                AddRecord(0, "ACDBPLACEHOLDER");
                AddRecord(5, m_plothandle);
                AddRecord(102, "{ACAD_REACTORS");
                AddRecord(330, handles[4]);
                AddRecord(102, "}");
                AddRecord(330, handles[4]);
            }

            // Mivitro xrecord
            AddRecord(0, "XRECORD");
            AddRecord(5, serialhandle);
            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, handles[5]);
            AddRecord(102, "}");
            AddRecord(330, handles[5]);
            AddRecord(100, "AcDbXrecord");
            AddRecord(280, "1");
            AddRecord(1000, "udnjVM6OT3ptXXPNDrqErnGX8");
            AddRecord(1070, "5");
            AddRecord(1070, "1");


            // DWGPROPS record stored under handles[7] and owned by the root, holding empty strings
            // and zero values.
            AddRecord(0, "XRECORD");
            AddRecord(5, handles[7]);
            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, mainhandle);
            AddRecord(102, "}");
            AddRecord(330, mainhandle);
            AddRecord(100, "AcDbXrecord");
            AddRecord(280, "1");
            AddRecord(1, "DWGPROPS COOKIE");
            AddRecord(2, "");
            AddRecord(3, "");
            AddRecord(4, "");
            AddRecord(6, "");
            AddRecord(7, "");
            AddRecord(8, "");
            AddRecord(9, "");
            AddRecord(40, 0.0);
            AddRecord(41, 0.0);
            AddRecord(42, 0.0);
            AddRecord(1, "");
            AddRecord(90, "0");

            // ENDSEC closes the OBJECTS section opened at the start of this method.
            // SaveDXFToStream writes a comment and the end of file after it.
            AddRecord(0, "ENDSEC");

        }

        /// <summary>
        /// Copies the "Visualstyles" resource into the output, reading it as alternating group code
        /// and value lines. A code line equal to "5" starts a style: its value line and the next 11
        /// lines are dropped. The line after those is taken as the style name, and fresh handle,
        /// reactor, owner, subclass and name records replace the dropped ones. Every other pair is
        /// written with its parsed code. Style names in the resource must be keys of mVisualStyles,
        /// or the lookup throws.
        /// </summary>
        private void AddVisualStyles(string allhandles)
        {
            string styles = talveRia.Properties.Resources.ResourceManager.GetString("Visualstyles");
            StringReader reader = new StringReader(styles);
            // A code line that is not an integer leaves code at 0, because TryParse sets its out
            // value to 0 on failure.
            int code = 0;
            do
            {
                string codeline = reader.ReadLine();
                string valueline = reader.ReadLine();
                bool isnumeric = int.TryParse(codeline, out code);
                // Because of Trim and the length check, a line such as " 5" starts a style, but
                // "05" or "105" do not.
                if (codeline.Trim().Length == 1 && isnumeric && code == 5)
                {
                    //skip the style header up to its name
                    for (int skip = 0; skip < 11; skip++)
                    {
                        reader.ReadLine();
                    }
                    string stylename = reader.ReadLine();
                    AddRecord(5, mVisualStyles[stylename]);
                    AddRecord(102, "{ACAD_REACTORS");
                    AddRecord(330, allhandles);
                    AddRecord(102, "}");
                    AddRecord(330, allhandles);
                    AddRecord(100, "AcDbVisualStyle");
                    AddRecord(2, stylename);
                }
                else
                {
                    AddRecord(code, valueline);
                }
            } while (reader.Peek() != -1);
        }

        /// <summary>
        /// Maps a render mode to a visual style handle from mVisualStyles, so it needs
        /// CreateVisualStylesDictionary to have run first. Phong and PhongWiredframe both map to
        /// "Realistic", and User plus any unlisted mode fall back to "2dWireframe".
        /// </summary>
        private string GetVisualStyleHandle(MiviTro.Render.vdRender.Mode rendermode)
        {
            switch (rendermode)
            {
                case MiviTro.Render.vdRender.Mode.HiddenLine:
                    return mVisualStyles["Hidden"];
                case MiviTro.Render.vdRender.Mode.Phong:
                    return mVisualStyles["Realistic"];
                case MiviTro.Render.vdRender.Mode.PhongWiredframe:
                    return mVisualStyles["Realistic"];
                case MiviTro.Render.vdRender.Mode.Shaded:
                    return mVisualStyles["Shaded"];
                case MiviTro.Render.vdRender.Mode.ShadedWiredframe:
                    return mVisualStyles["Shaded with edges"];
                case MiviTro.Render.vdRender.Mode.Wiredframe_2D:
                    return mVisualStyles["2dWireframe"];
                case MiviTro.Render.vdRender.Mode.User:
                    return mVisualStyles["2dWireframe"];
                case MiviTro.Render.vdRender.Mode.Wiredframe_3D:
                    return mVisualStyles["Wireframe"];
                default:
                    return mVisualStyles["2dWireframe"];
            }
        }

        //returns number of layouts
        private int GetLayoutCount()
        {
            // Counts layouts that are neither deleted nor split. SaveDXFToStream creates one
            // layout when the result is 0.
            int viewnamenumber = 0;
            foreach (vdLayout wlt in MainDoc.LayOuts)
            {
                if (!wlt.Deleted)
                {
                    if (!(wlt is vdLayoutSplit))
                    {
                        viewnamenumber++;
                    }
                }
            }
            return viewnamenumber;
        }

        /// <summary>
        /// Writes input_MainDoc to the base stream of the given writer and returns true on success.
        /// On any exception the new writer is closed if it was created, the message goes to
        /// RaiseGenericError, the meter stops and false is returned.
        /// </summary>
        public bool SaveDXFToStream(vdDocument input_MainDoc, StreamWriter stream)
        {
            file = null;
            try
            {
                // A new StreamWriter wraps stream.BaseStream; the caller's writer itself is not
                // written to.
                file = new StreamWriter(stream.BaseStream);

                //format of doubles
                if (input_MainDoc.FileProperties.DoublePrecision > 15)
                {
                    doubleformat = "R";
                }
                else
                {
                    doubleformat = string.Format("0.{0}", new string('0', input_MainDoc.FileProperties.DoublePrecision));
                }
                // MainDoc must be set before GetLayoutCount, calcall and the font lookups, because
                // all of them read it.
                MainDoc = input_MainDoc;
                if ((GetLayoutCount() == 0))
                {
                    Create1Layout();
                }
                //
                long iLen = calcall();
                MainDoc.MeterProgress.start("Exporting Drawing", iLen);
                //
                
                shxfonts = MainDoc.GetSHXFonts();
                ttffonts = MainDoc.GetTTFFonts();
             

                // determine the output file Version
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

                // save drawing according to its dxf file version
                bool bOk = true;
                // Version 12 goes through a separate writer whose result decides bOk. Every other
                // version leaves bOk true unless an exception is thrown.
                if (version == 12)
                {
                    //save dxf version 12 and prior 
                    bOk = SaveDXF12();
                }
                else
                {
                    //create handles visualstyles handles
                    mVisualStyles = CreateVisualStylesDictionary();
                    //create sorted list of handles to save 
                    Handlelist = MainDoc.GetSortedHandleTable();
                    //write header 
                    AddHeader();
                    //write classes
                    AddClasses();
                    //table header
                    StartTables();
                    //
                    Addvport();
                    AddLinetypes();
                    AddLayers();
                    AddTextStyles();
                    AddView_UCS();
                    AddAPPID();
                    AddBlockRecords();
                    AddDimStyles();
                    EndTables();
                    //
                    AddBlocks();
                    //
                    addentities(MainDoc.Model.Entities, generalhandle, true, true);
                    AddDictionary();
                    //
                    System.Reflection.AssemblyName assemblyName = new System.Reflection.AssemblyName(this.GetType().Assembly.FullName);
                    AddRecord(999, "Created By MiviTro :" + assemblyName.Version.ToString());
                    EndFile();
                }

                // The meter is stopped before the final handle write, whether or not the save
                // succeeded.
                MainDoc.MeterProgress.stop();
                //save internal handle numbers
                if (bOk)
                {
                    // Runs only when bOk is true; a false result from SaveDXF12 returns false
                    // without it.
                    AddMaxHandle_CloseFile();
                    return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                if (file != null)
                {
                    file.Close();
                }
                input_MainDoc.RaiseGenericError("vdDocument.Save", "Dxf Export =  : " + ex.Message);
                input_MainDoc.MeterProgress.stop();
                return false;
            }
        }

        /// <summary>
        /// Builds the 24 visual style names, each with a new handle taken from
        /// MainDoc.CreateNewHandle in listed order, so each call uses 24 handles. The keys must
        /// match the style names in the "Visualstyles" resource and the names GetVisualStyleHandle
        /// asks for.
        /// </summary>
        Dictionary<string, string> CreateVisualStylesDictionary()
        {
            return new Dictionary<string, string>()
            {
                {"2dWireframe", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue()},
                { "Basic", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
                { "Brighten", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "ColorChange", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Conceptual", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Dim", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "EdgeColorOff", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Facepattern", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Flat", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "FlatWithEdges", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Gouraud", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "GouraudWithEdges", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Hidden", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "JitterOff", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Linepattern", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "OverhangOff", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Realistic", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Shaded", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Shaded with edges", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Shades of Gray", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Sketchy", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Thicken", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "Wireframe", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() },
{ "X-Ray", new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle()).ToStringValue() }
            };
        }

    }

}
