/*
 * Writes the DIMSTYLE table, the BLOCKS section and the ENTITIES section of a DXF file as
 * group-code/value pairs through AddRecord. AddBlocks writes these blocks in order: the model
 * space block, one paper space block per live non-split layout, the document's blocks, the
 * dimension blocks from dimsDict, and, when custom objects are not exploded, one "vdExplode_"
 * block per proxy figure in Handlelist. addentities and addblkentities pass each live figure to a
 * writer chosen by its figure type, and AddProxyEntity either writes a proxy's exploded pieces
 * inline or writes an INSERT of its "vdExplode_" block. Owner handles come from BlockHandles
 * lookups by block name, so the block table records must be registered there before these methods
 * run. New handles come from MainDoc.CreateNewHandle.
 */
using System;
using System.Collections;
using System.Globalization;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Professional.Constants;
using MiviTro.Generics;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdCommandLine;
using MiviTro.Serialize;


namespace talveRia
{
	public partial class vdDXFSAVE
	{
        /// <summary>
        /// Writes the table header, then a list of style handles, then one record per style. The
        /// header's handle is created first because every style record names it as owner in group
        /// 330. Both loops skip the same deleted styles, so the handle list and the records match
        /// one to one and in the same order.
        /// </summary>
        private void AddDimStyles()
        {
            AddRecord(0, "TABLE");
            AddRecord(2, "DIMSTYLE");
            // The table gets a new handle rather than a stored one; each DIMSTYLE record below
            // writes it as its owner.
            string curhandle = new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, curhandle);
            AddRecord(330, "0");
            AddRecord(100, "AcDbSymbolTable");
            // Group 70 counts only the styles not marked deleted, which matches the number of
            // records written below.
            AddRecord(70, this.MainDoc.DimStyles.GetNotDeletedItems().Length.ToString());

            // The AcDbDimStyleTable subclass marker and its group 71 are written only when version
            // is above 1999; lower versions get the plain symbol table header.
            if (version > 1999)
            {
                AddRecord(100, "AcDbDimStyleTable");
                AddRecord(71, this.MainDoc.DimStyles.Count.ToString());
            }
            foreach (vdDimstyle style in this.MainDoc.DimStyles)
            {
                if (style.Deleted) continue;
                // Each live style is listed by handle in group 340 before any style record is
                // written.
                AddRecord(340, style.Handle.ToStringValue());
            }
            foreach (vdDimstyle style in this.MainDoc.DimStyles)
            {
                if (style.Deleted) continue;
                AddRecord(0, "DIMSTYLE");
                // DIMSTYLE records carry their own handle in group 105 rather than group 5, which
                // is the DXF layout for this table.
                AddRecord(105, style.Handle.ToStringValue());
                AddRecord(330, curhandle);
                AddRecord(100, "AcDbSymbolTableRecord");
                AddRecord(100, "AcDbDimStyleTableRecord");
                string name = style.Name;
                // The name first passes through ValidateTableName and then StringToDXF, so the
                // written name can differ from style.Name.
                AddRecord(2, StringToDXF(ValidateTableName(name)));

                // A raw name containing '|' gets flag 16, the DXF bit for a symbol that depends on
                // an external reference. For example "Site|Standard" gives 70 = 16 and "Standard"
                // gives 70 = 0. The check uses the raw name, not the validated one.
                if (style.Name.Contains("|"))
                {
                    AddRecord(70, "16");
                }
                else
                {
                    AddRecord(70, "0");
                }

                AddRecord(41, style.ArrowSize);
                // The postfix string is written only when it is non-empty, so a reader keeps its
                // own default otherwise.
                if (!string.IsNullOrEmpty(style.PostString))
                {
                    AddRecord(3, style.PostString);
                }
                // Colours are written only when they are not ByLayer; fixColor turns the colour
                // object into the DXF colour value.
                if (!style.ExtLineColor.ByLayer)
                {
                    AddRecord(177, fixColor(style.ExtLineColor));
                }

                AddRecord(42, style.ExtLineDist2);
                AddRecord(44, style.ExtLineDist1);
                
                // Remembers whether the text background mask is on, so that the two extra
                // application groups are added after the style's own extended data.
                bool backGroundMaskColour = false;

                if (style.TextBackGroundMask == true)
                {
                    backGroundMaskColour = true; 
                    // Group 69 is 1 when the mask uses the background colour and 2 when it uses an
                    // explicit colour. In both cases the colour follows through fixColor.
                    if (style.TextBackGroundMaskColor.IsBackGround)
                    {
                        AddRecord(69, "1");
                    }
                    else
                    {
                        AddRecord(69, "2");
                    }
                    AddRecord(70, fixColor(style.TextBackGroundMaskColor));
                }
                // Both extension-line suppression flags follow the single ExtLineVisible setting.
                // Visible writes 0 to both 75 and 76, and hidden writes 1 to both.
                if (style.ExtLineVisible)
                {
                    AddRecord(75, "0");
                    AddRecord(76, "0");
                }
                else
                {
                    AddRecord(75, "1");
                    AddRecord(76, "1");
                }
                AddRecord(40, style.ScaleFactor);
                AddRecord(172, style.LineForced ? 1 : 0);
                // Boolean and enum values are written through GetHashCode. For a bool this gives 1
                // for true and 0 for false, and for an int-based enum it gives the underlying
                // number. Groups 281 and 282 are both taken from LineIsInvisible.
                AddRecord(281, style.LineIsInvisible.GetHashCode().ToString());
                AddRecord(282, style.LineIsInvisible.GetHashCode().ToString());
                AddRecord(275, style.DimAunit.GetHashCode().ToString());
                AddRecord(276, style.FractionalType.GetHashCode().ToString());
                AddRecord(277, style.DimLunit.GetHashCode().ToString());
                AddRecord(179, style.DimAdec.ToString());
                AddRecord(71, style.DimTol.GetHashCode().ToString());
                AddRecord(47, style.DimTp);
                AddRecord(48, style.DimTm);
                AddRecord(49, style.ExtLineFixedLength);
                AddRecord(290, style.EnableExtLineFixedLength.GetHashCode().ToString());
                // DimZin and DimaZin are written only when they are non-zero, so a zero value
                // leaves the reader's default in place.
                if (style.DimZin != 0)
                    AddRecord(78, style.DimZin.GetHashCode().ToString());

                if (style.DimaZin != 0)
                    AddRecord(79, style.DimaZin.GetHashCode().ToString());

                if (!style.DimLineColor.ByLayer)
                {
                    AddRecord(176, fixColor(style.DimLineColor));
                }
                if (!style.TextColor.ByLayer)
                {
                    AddRecord(178, fixColor(style.TextColor));
                }
                // Text height is written only when it is not zero within the equality tolerance,
                // and the linear scale factor only when it is not 1.0. Values inside the tolerance
                // count as the default and are omitted.
                if (!Globals.AreEqual(style.TextHeight, 0, equality))
                {
                    AddRecord(140, style.TextHeight);
                }
                AddRecord(147, style.TextDist);
                AddRecord(280, "0");
                AddRecord(77, style.TextVerJust.GetHashCode().ToString());
                AddRecord(73, style.TextHorRotation.GetHashCode().ToString());
                if (!Globals.AreEqual(style.LinearScaleFactor, 1.0, equality))
                {
                    AddRecord(144, style.LinearScaleFactor);
                }
                AddRecord(271, style.DecimalPrecision.ToString());
                // The dimension text style is looked up by its DXF-converted name among the
                // document's text styles. If nothing matches, the 340 reference is not written.
                vdTextstyle dimTextStyle = this.MainDoc.TextStyles.FindName(StringToDXF(style.TextStyle.Name));
                // Group 173 is set to 1 when a second arrow block exists, marking that the two
                // arrowheads differ.
                if(style.ArrowBlock2 != null)
                    AddRecord(173, 1);
                if (dimTextStyle != null)
                {
                    AddRecord(340, dimTextStyle.Handle.ToStringValue());
                }
                // Arrow block handles are written only when the first arrow block is set, is not
                // named "VDDIM_DEFAULT", exists in the document's blocks and has a handle in
                // BlockHandles. When a second arrow handle is also found, 343 and 344 hold the
                // first and second arrows; otherwise 342 holds the single arrow.
                if (style.ArrowBlock != null && style.ArrowBlock.Name != "VDDIM_DEFAULT")
                {
                    if (this.MainDoc.Blocks.FindName(style.ArrowBlock.Name) != null)
                    {
                        string handle = BlockHandles.FindHandleFromBlockTable(style.ArrowBlock.Name);
                        string handle2 = "";
                        if (style.ArrowBlock2 != null)
                            handle2 = BlockHandles.FindHandleFromBlockTable(style.ArrowBlock2.Name);
                        if (handle != "")
                        {
                            // No need to check the version.
                            // Code 342 or 343 should only written when DIMBLK(2 or 1) is set to one of AutoCAD's user-arrow blocks which started at release 13 (April, 1994).
                            if (handle2 != "")
                            {
                                AddRecord(343, handle);
                                AddRecord(344, handle2);
                            }
                            else
                            {
                                AddRecord(342, handle);
                            }
                        }
                    }
                }
                // Linetype handles for the dimension line and both extension lines are written
                // only for version 2007 or later, and each one only when its linetype is set.
                if (this.version >= 2007)
                {
                    if (style.DimLineLineType != null)
                    {
                        AddRecord(345, style.DimLineLineType.Handle.ToStringValue());
                    }
                    if (style.ExtLineLineType1 != null)
                    {
                        AddRecord(346, style.ExtLineLineType1.Handle.ToStringValue());
                    }
                    if (style.ExtLineLineType2 != null)
                    {
                        AddRecord(347, style.ExtLineLineType2.Handle.ToStringValue());
                    }
                }
                // Lineweights are written for version 2000 or later. A value that is not a defined
                // VdConstLineWeight member is replaced by the LW_BYBLOCK code, and the record is
                // skipped when the property itself is LW_BYBLOCK. So an undefined value is written
                // as the BYBLOCK code.
                if (this.version >= 2000)
                {
                    int lweight = style.DimLineLineWeight.GetHashCode();
                    if (!Enum.IsDefined(typeof(VdConstLineWeight), lweight))
                        lweight = VdConstLineWeight.LW_BYBLOCK.GetHashCode();
                    if (style.DimLineLineWeight != VdConstLineWeight.LW_BYBLOCK)
                        AddRecord(371, lweight.ToString());
                    lweight = style.ExtLineLineWeight.GetHashCode();
                    if (!Enum.IsDefined(typeof(VdConstLineWeight), lweight))
                        lweight = VdConstLineWeight.LW_BYBLOCK.GetHashCode();
                    if (style.ExtLineLineWeight != VdConstLineWeight.LW_BYBLOCK)
                    {
                        AddRecord(372, lweight.ToString());
                    }
                }
                // The style's own extended data is written first. When the mask is on, two more
                // application groups follow it, each an application name in 1001 with a 1070 and a
                // 1040 value.
                Addxproperties(style);
                if (backGroundMaskColour == true)
                {
                    AddRecord(1001, "ACAD_DSTYLE_DIMJAG");
                    AddRecord(1070, 1 * 256 + 132);
                    AddRecord(1040, 1.5);
                    AddRecord(1001, "ACAD_DSTYLE_DIMTALN");
                    AddRecord(1070, 1 * 256 + 136);
                    AddRecord(1040, 0.0);
                }
            }
            //ENDTAB

            AddRecord(0, "ENDTAB");
        }

        /// <summary>
        /// Writes the paper space VIEWPORT entity for a layout. The render mode is mapped to group
        /// 281: Wire2d gives 0, Wire3d 1, Hide 2, Shade 3 and Render 5, and any other mode stays at
        /// 0.
        /// </summary>
        private void AddViewport(vdLayout lay, string name, int count, string belongs)
        {
            int rendermode = 0;
            if (lay.RenderMode == vdRender.Mode.Wire2d)
            {
                rendermode = 0;
            }
            else if (lay.RenderMode == vdRender.Mode.Wire3d)
            {
                rendermode = 1;
            }
            else if (lay.RenderMode == vdRender.Mode.Hide)
            {
                rendermode = 2;
            }
            else if (lay.RenderMode == vdRender.Mode.Shade)
            {
                rendermode = 3;
            }
            else if (lay.RenderMode == vdRender.Mode.Render)
            {
                rendermode = 5 ;
            }

            gPoint target;
            Vector dir;
            double twist;
            // The view target, view direction and twist angle are derived from the layout's
            // world-to-view matrix and view centre. They are written below as groups 17/27/37,
            // 16/26/36 and 51, with the twist converted from radians to degrees.
            MatrixViewProperties(lay.World2ViewMatrix, lay.ViewCenter, out target, out dir, out twist);

            AddRecord(0, "VIEWPORT");
            string hand = new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(5, hand);//handle
            // The new handle is stored with the block name in viewporthandles, so other code can
            // find this viewport by the name of its paper space block.
            viewporthandles.AddItem(new BlkRecord(name, hand));

            // belongs is the handle of the paper space block record that owns this viewport.
            AddRecord(330, belongs);//owner

            //Subclass marker (AcDbEntity)
            AddRecord(100, "AcDbEntity");

            AddRecord(67, "1");//create the viewport in paperspace
            AddRecord(8, "0");//layer
            AddRecord(100, "AcDbViewport");

            // The layout's view centre is used twice: as the viewport centre in groups 10/20 and
            // as the view centre in groups 12/22.
            gPoint cent = lay.ViewCenter;

            AddRecord(10, cent.x);
            AddRecord(20, cent.y);
            AddRecord(40, 24.970000);
            // The layout's view size is written as both the viewport height (41) and the view
            // height (45).
            AddRecord(41, lay.ViewSize);//height of plot - 41
            AddRecord(68, "1");//viewport status field
            AddRecord(69, "1");//viewport id
            AddRecord(12, cent.x);//View center points(in DCS). The default value is (0,0) - 12
            AddRecord(22, cent.y);
            AddRecord(13, 0.0);
            AddRecord(23, 0.0);
            AddRecord(14, 1);
            AddRecord(24, 1);
            AddRecord(15, 1);
            AddRecord(25, 1);
            AddRecord(16, dir.x);//View direction vector (WCS). The default value is (0,0,1) - 16
            AddRecord(26, dir.y);
            AddRecord(36, dir.z);
            AddRecord(17, target.x);//View target point (WCS) - 17
            AddRecord(27, target.y);
            AddRecord(37, target.z);
            AddRecord(42, 50.0000);//Lens length - 42
            AddRecord(43, 0);//43 Front clip plane
            AddRecord(44, 0);//44 Back clip plane
            AddRecord(45, lay.ViewSize);//45 view height
            AddRecord(50, 0.0);
            AddRecord(51, Globals.RadiansToDegrees(twist));
            AddRecord(72, "1000");// Circle zoom percent. Default value is 1000

            // The status flags are a fixed base value plus the numeric value of the layout's
            // perspective mode.
            AddRecord(90, (32800 + lay.PerspectiveMod.GetHashCode()).ToString());

            AddRecord(1, "");
            AddRecord(281, rendermode.ToString());//render mode;
            AddRecord(71, "1");
            AddRecord(74, "0");//ucs icon visibility
            AddRecord(110, 0);//ucs origin if perspective is off
            AddRecord(120, 0);//always zero
            AddRecord(130, 0);

            AddRecord(111, 1);//111 ucsxaxis
            AddRecord(121, 0);//0 ucsyaxis
            AddRecord(131, 0);//131

            AddRecord(112, 0);//112
            AddRecord(122, 1);//122
            AddRecord(132, 0);//132
            AddRecord(79, "0");//79 ortho mode
            AddRecord(146, 0);//146 elevation

            // A visual style handle is added for every render mode except Wire2d and
            // Wire2dGdiPlus, chosen by GetVisualStyleHandle from the mode.
            if (lay.RenderMode != vdRender.Mode.Wire2d &&
                lay.RenderMode != vdRender.Mode.Wire2dGdiPlus)
                AddRecord(348, GetVisualStyleHandle(lay.RenderMode));
        }
        /// <summary>
        /// Adds the entities to block
        /// </summary>
        /// <param name="FromWhere"></param>
        /// <param name="owner"></param>
        /// <param name="add67"></param>
        private void addblkentities(vdEntities FromWhere, string owner, bool add67)
        {
            // Used for entities inside block definitions. Each live figure goes to its type's
            // writer with the same owner and add67 flag. viewportcount numbers viewport entities
            // from 1 and grows only after a viewport. Proxy and unknown figures both go to
            // AddProxyEntity. This switch has no attrib case, so a figure classed as attrib writes
            // nothing here.
            int viewportcount = 1;
            foreach (vdFigure ent in FromWhere)
            {
                if (ent.Deleted)
                    continue;
                // Progress is reported once per live figure; deleted figures are skipped before
                // this call.
                MainDoc.MeterProgress.Progress();

                switch (GetFigureType(ent))
                {
                    case figuretype.line:
                        AddLine(ent, owner, add67);
                        break;
                    case figuretype.circle:
                        AddCircle(ent, owner, add67);
                        break;
                    case figuretype.arc:
                        AddArc(ent, owner, add67);
                        break;
                    case figuretype.ellipse:
                        AddEllipse(ent, owner, add67);
                        break;
                    case figuretype.polyline:
                        AddPolyline(ent, owner, add67);
                        break;
                    case figuretype.text:
                        AddText(ent, owner, add67);
                        break;
                    case figuretype.Mtext:
                        AddMText(ent, owner, add67, "");
                        break;
                    case figuretype.dimension:
                        AddDimension(ent, owner, add67);
                        break;
                    case figuretype.insert:
                        AddInsert(ent, owner, add67);
                        break;
                    case figuretype.polyhatch:
                        AddPolyhatch(ent, owner, add67);
                        break;
                    case figuretype.rect:
                        AddRect(ent, owner, add67);
                        break;
                    case figuretype.polyface:
                        AddPolyface(ent, owner, add67);
                        break;
                    case figuretype.multiline:
                        AddMultiline(ent, owner, add67);
                        break;
                    case figuretype.attdef:
                        AddAttrib(ent, owner, add67);
                        break;
                    case figuretype.image:
                        AddImage(ent, owner, add67);
                        break;
                    case figuretype.point:
                        AddPoint(ent, owner, add67);
                        break;
                    case figuretype.vd3dface:
                        Add3DFace(ent, owner, add67);
                        break;
                    case figuretype.Infinity:
                        AddInfinity(ent, owner, add67);
                        break;
                    case figuretype.Leader:
                        AddLeader(ent, owner, add67);
                        break;
                    case figuretype.helix:
                        AddHelix(ent, owner, add67);
                        break;
                    case figuretype.viewport:
                        AddEntityViewport(ent, owner, viewportcount, add67);
                        viewportcount++;
                        break;
                    case figuretype.Proxy:
                        AddProxyEntity(ent, owner, viewportcount, add67);
                        break;
                    case figuretype.ArcText:
                        AddArcAlignedText(ent, owner, add67);
                        break;
                    case figuretype.unknown:
                        AddProxyEntity(ent, owner, viewportcount, add67);
                        break;
                }
            }
        }

        /// <summary>
        /// Block section
        /// </summary>
        private void AddBlocks()
        {
            // count counts the layout blocks written so far, and j numbers the extra paper space
            // blocks, so the suffixes run 0, 1, 2 with no gaps.
            int count = 0;
            int j = 0;
            int k = 0;

            AddRecord(0, "SECTION");
            AddRecord(2, "BLOCKS");

            //Define the modelspace block
            AddRecord(0, "BLOCK");
            // The model space block gets a new handle, and its owner is the block record that
            // BlockHandles holds for "*Model_Space". No entities go between BLOCK and ENDBLK,
            // because model space figures are written in the ENTITIES section by addentities.
            AddRecord(5, new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue());

            string owner = BlockHandles.FindHandleFromBlockTable("*Model_Space");

            AddRecord(330, owner);
            AddRecord(100, "AcDbEntity");		// Subclass marker
            AddRecord(8, StringToDXF(ValidateTableName(this.MainDoc.ActiveLayer.Name)));
            AddRecord(100, "AcDbBlockBegin");
            AddRecord(2, "*Model_Space");
            AddRecord(70, "0");
            AddRecord(71, "0");
            AddRecord(10, 0.0);
            AddRecord(20, 0.0);
            AddRecord(30, 0.0);
            AddRecord(3, "*Model_Space");
            AddRecord(1, "");

            AddRecord(0, "ENDBLK");
            AddRecord(5, new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue());
            AddRecord(330, owner);
            AddRecord(100, "AcDbEntity");

            AddRecord(67, "1");
            AddRecord(8, StringToDXF(ValidateTableName(this.MainDoc.ActiveLayer.Name)));
            AddRecord(100, "AcDbBlockEnd");


            int totalblocks = this.MainDoc.Blocks.GetNotDeletedItems().Length;
            string paperspacename = "";
            bool makeviewport;
            foreach (vdLayout lay in this.MainDoc.LayOuts)
            {
                if (lay.Deleted) continue;
                // Split layouts get no block of their own. For version 14 the loop stops after the
                // first layout block, so only one paper space block is written.
                if (lay is vdLayoutSplit)
                    continue;
                
                if (version == 14 && count == 1) break;
                makeviewport = false;
                // When the Model layout is active, the first qualifying layout becomes
                // "*Paper_Space" and later ones become "*Paper_Space" plus j. For example, with
                // layouts A, B and C: A gives *Paper_Space, B gives *Paper_Space0 and C gives
                // *Paper_Space1. The comparison is case-insensitive through the invariant culture.
                if (this.MainDoc.ActiveLayOut.Name.ToLower(CultureInfo.InvariantCulture) == "model")
                {
                    if (count == 0)
                    {
                        paperspacename = "*Paper_Space";
                    }
                    else
                    {
                        paperspacename = "*Paper_Space" + j.ToString();
                        makeviewport = true;
                    }
                }
                else
                {
                    // For version 14 every layout reaching this point is named "*Paper_Space", and
                    // the break above limits it to one.
                    if (version == 14)
                        paperspacename = "*Paper_Space";
                    else
                    {
                        // Otherwise the active layout is named *Paper_Space, or the layout named
                        // Layout1 when the active layout is a split layout. All other layouts are
                        // numbered.
                        if (lay.Name == this.MainDoc.ActiveLayOut.Name  || (this.MainDoc.ActiveLayOut is vdLayoutSplit && lay == GetSplitPaperLayout()))
                            paperspacename = "*Paper_Space";
                        else
                        {
                            paperspacename = "*Paper_Space" + j.ToString();
                            makeviewport = true;
                            
                        }
                    }
                }
                // count grows for every layout block written, whether or not it gets a viewport,
                // and that is what moves naming into the numbered branch after the first layout.
                count++;

                AddRecord(0, "BLOCK");
                AddRecord(5, new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue());

                // The owner is looked up by the computed block name, so BlockHandles must already
                // hold an entry for each "*Paper_Space" name produced here.
                owner = BlockHandles.FindHandleFromBlockTable(paperspacename);

                AddRecord(330, owner);
                AddRecord(100, "AcDbEntity"); 	// Subclass marker
                AddRecord(8, StringToDXF(ValidateTableName(this.MainDoc.ActiveLayer.Name)));
                AddRecord(100, "AcDbBlockBegin");
                AddRecord(2, paperspacename);
                AddRecord(70, "0");
                AddRecord(71, "0");
                AddRecord(10, 0.0);
                AddRecord(20, 0.0);
                AddRecord(30, 0.0);
                AddRecord(3, paperspacename);
                AddRecord(1, "");
                // Only numbered layouts get their viewport and entities inside the block. The
                // "*Paper_Space" block stays empty here, because its viewport and entities go into
                // the ENTITIES section through addentities. j grows only in this branch.
                if (makeviewport)
                {
                    AddViewport(lay, paperspacename, j + 1, owner);
                    // Layout entities are written with add67 true, so each one is marked as paper
                    // space.
                    addblkentities(lay.Entities, owner, true);
                    j++;
                }

                AddRecord(0, "ENDBLK");
                AddRecord(5, new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, owner);
                AddRecord(100, "AcDbEntity");

                AddRecord(67, "1");
                AddRecord(8, StringToDXF(ValidateTableName(this.MainDoc.ActiveLayer.Name)));
                AddRecord(100, "AcDbBlockEnd");
                k++;

            }
            totalblocks = this.MainDoc.Blocks.GetNotDeletedItems().Length;
            //Write now the rest of the blocks
            k = 0;
            // Document blocks reuse their own stored handle on BLOCK, while ENDBLK gets a new one.
            // Each block's owner is the block record that BlockHandles holds for its name.
            foreach (vdBlock blk in this.MainDoc.Blocks)
            {
                if (blk.Deleted)
                    continue;

                MainDoc.MeterProgress.Progress();
                AddRecord(0, "BLOCK");
                AddRecord(5, blk.Handle.ToStringValue());

                owner = BlockHandles.FindHandleFromBlockTable(blk.Name);

                AddRecord(330, owner);
                AddRecord(100, "AcDbEntity");

                AddRecord(8, "0");
                AddRecord(100, "AcDbBlockBegin");
                AddRecord(2, StringToDXF(ValidateTableName(blk.Name)));
                // Flag 70 is 4 for an external reference and 2 when the block holds an attribute
                // definition; the xref test is checked first. For example, an xref that contains
                // attribute definitions still gets 4.
                if (blk.IsXref)
                {
                    AddRecord(70, "4");
                }
                else if (blk.Contains(typeof(vdAttribDef)))
                {
                    AddRecord(70, "2");
                }
                else
                {
                    AddRecord(70, "0");
                }

                // Group 71 is 1 only for an xref that is marked unloaded; every other block writes
                // 0.
                if (blk.IsXref && blk.IsXrefUnloaded)
                {
                    AddRecord(71, "1");
                }
                else
                {
                    AddRecord(71, "0");
                }

                gPoint origin = blk.Origin;
                AddRecord(10, origin.x);
                AddRecord(20, origin.y);
                AddRecord(30, origin.z);
                AddRecord(3, StringToDXF(ValidateTableName(blk.Name)));
                // An xref block writes its external path in group 1 and none of its entities. Any
                // other block writes an empty group 1 followed by its entities.
                if (blk.IsXref)
                {
                    string path = blk.ExternalReferencePath;
                    AddRecord(1, path);
                }
                else
                {
                    AddRecord(1, "");
                    addblkentities(blk.Entities, owner, false);
                }
                AddRecord(0, "ENDBLK");
                AddRecord(5, new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, owner);
                AddRecord(100, "AcDbEntity");
                AddRecord(8, "0");
                AddRecord(100, "AcDbBlockEnd");

                k++;

            }

            // Writes one block for each live dimension that has a non-null entry in dimsDict.
            // These blocks get flag 1, the DXF anonymous-block bit. The name is written as stored,
            // without ValidateTableName or StringToDXF, and the base point is written as the text
            // "0.0".
            foreach (vdDimension dim in this.dims)
            {
                if (dim.Deleted) continue;

                vdBlock blk = null;
                if (dimsDict.TryGetValue(dim, out blk))
                    if (blk != null)
                    {
                        AddRecord(0, "BLOCK");
                        AddRecord(5, blk.Handle.ToStringValue());

                        owner = BlockHandles.FindHandleFromBlockTable(blk.Name);

                        AddRecord(330, owner);
                        AddRecord(100, "AcDbEntity");

                        AddRecord(8, "0");
                        AddRecord(100, "AcDbBlockBegin");
                        AddRecord(2, blk.Name);
                        AddRecord(70, "1");
                        AddRecord(71, "0");

                        AddRecord(10, "0.0");
                        AddRecord(20, "0.0");
                        AddRecord(30, "0.0");
                        AddRecord(3, blk.Name);
                        AddRecord(1, "");

                        addblkentities(blk.Entities, owner, false);

                        AddRecord(0, "ENDBLK");
                        AddRecord(5, new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue());
                        AddRecord(330, owner);
                        AddRecord(100, "AcDbEntity");
                        AddRecord(8, "0");
                        AddRecord(100, "AcDbBlockEnd");

                    }
            }

            string name = "";
            // When custom objects are not exploded on save, each proxy figure in Handlelist is
            // exploded into a block named "vdExplode_" plus its handle. AddProxyEntity writes an
            // INSERT that references a block by that same naming rule. A proxy whose explosion is
            // null or empty gets no block.
            if (!MainDoc.ExplodeCustomObjectsOnSave)
            {
            foreach (DictionaryEntry de in Handlelist)
            {
                if (de.Value is IvdProxyFigure)
                {
                    vdFigure ent = de.Value as vdFigure;
                    if (ent != null)
                    {
                        vdEntities ravents = ent.Explode();
                        if (ravents != null)
                        {
                            if (ravents.Count >= 1)
                            {
                                // The extended properties of every exploded piece are cleared
                                // before writing, since KeepFirst is false.
                                RemoveXproperties(ravents, false);
                                AddRecord(0, "BLOCK");
                                // The block record gets a new handle, while the owner comes from
                                // the BlockHandles entry registered under the "vdExplode_" name.
                                string hand = new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue();
                                AddRecord(5, hand);

                                name = "vdExplode_" + ent.Handle.ToStringValue();
                                owner = BlockHandles.FindHandleFromBlockTable(name);
                                AddRecord(330, owner);
                                AddRecord(100, "AcDbEntity");

                                AddRecord(8, "0");
                                AddRecord(100, "AcDbBlockBegin");
                                AddRecord(2, name);
                                AddRecord(70, "0");
                                AddRecord(71, "0");

                                AddRecord(10, "0.0");
                                AddRecord(20, "0.0");
                                AddRecord(30, "0.0");
                                AddRecord(3, name);
                                AddRecord(1, "");

                                addblkentities(ravents, owner, false);

                                AddRecord(0, "ENDBLK");
                                AddRecord(5, new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue());
                                AddRecord(330, owner);
                                AddRecord(100, "AcDbEntity");
                                AddRecord(8, "0");
                                AddRecord(100, "AcDbBlockEnd");
                            }
                        }
                    }
                }
            }
            }
            AddRecord(0, "ENDSEC");
        }

        /// <summary>
        /// ending tables section
        /// </summary>
        private void EndTables()
        {
            // Writes only the ENDSEC record that closes the tables section, so the table writers
            // must run before it.
            AddRecord(0, "ENDSEC");
        }
        /// <summary>
        /// Adds the entities; when AddInitial is set, also writes the entities section
        /// with the paper space viewport and its entities
        /// </summary>
        /// <param name="FromWhere"></param>
        /// <param name="owner"></param>
        /// <param name="add67"></param>
        /// <param name="AddInitial"></param>
        private void addentities(vdEntities FromWhere, string owner, bool add67, bool AddInitial)
        {
            // Writes figures with the same type dispatch as addblkentities, but attrib and attdef
            // figures are both handled here. When AddInitial is true, it also opens the ENTITIES
            // section first and, after the figures, writes the paper space viewport and entities
            // and closes the section. AddProxyEntity calls it with AddInitial false, so exploded
            // pieces are written into the section already open.
            int viewportcount = 1;
            int n = FromWhere.Count;
            int realcount = 0;
            if (AddInitial)
            {
                AddRecord(0, "SECTION");
                AddRecord(2, "ENTITIES");
            }
            foreach (vdFigure ent in FromWhere)
            {
                if (ent.Deleted)
                    continue;
                // Progress is reported once per live figure, matching the block writer.
                MainDoc.MeterProgress.Progress();
                switch (GetFigureType(ent))
                {
                    case figuretype.line:
                        AddLine(ent, owner, add67);
                        break;
                    case figuretype.circle:
                        AddCircle(ent, owner, add67);
                        break;
                    case figuretype.arc:
                        AddArc(ent, owner, add67);
                        break;
                    case figuretype.ellipse:
                        AddEllipse(ent, owner, add67);
                        break;
                    case figuretype.polyline:
                        AddPolyline(ent, owner, add67);
                        break;
                    case figuretype.polyface:
                        AddPolyface(ent, owner, add67);
                        break;
                    case figuretype.text:
                        AddText(ent, owner, add67);
                        break;
                    case figuretype.Mtext:
                        AddMText(ent, owner, add67, "");
                        break;
                    case figuretype.dimension:
                        AddDimension(ent, owner, add67);
                        break;
                    case figuretype.insert:
                        AddInsert(ent, owner, add67);
                        break;
                    case figuretype.multiline:
                        AddMultiline(ent, owner, add67);
                        break;
                    case figuretype.polyhatch:
                        AddPolyhatch(ent, owner, add67);
                        break;
                    case figuretype.image:
                        AddImage(ent, owner, add67);
                        break;
                    case figuretype.rect:
                        AddRect(ent, owner, add67);
                        break;
                    case figuretype.attrib:
                    case figuretype.attdef:
                        AddAttrib(ent, owner, add67);
                        break;
                    case figuretype.point:
                        AddPoint(ent, owner, add67);
                        break;
                    case figuretype.vd3dface:
                        Add3DFace(ent, owner, add67);
                        break;
                    case figuretype.Infinity:
                        AddInfinity(ent, owner, add67);
                        break;
                    case figuretype.Leader:
                        AddLeader(ent, owner, add67);
                        break;
                    case figuretype.helix:
                        AddHelix(ent, owner, add67);
                        break;
                    case figuretype.viewport:
                        // viewportcount starts at 1 and grows only after a viewport entity, so
                        // proxies that follow are passed the next number.
                        AddEntityViewport(ent, owner, viewportcount, add67);
                        viewportcount++;
                        break;
                    case figuretype.Proxy:
                        AddProxyEntity(ent, owner, viewportcount, add67);
                        break;
                    case figuretype.ArcText:
                        AddArcAlignedText(ent, owner, add67);
                        break;
                    case figuretype.unknown:
                        AddProxyEntity(ent, owner, viewportcount, add67);
                        break;
                }
                realcount++;
            }
            if (AddInitial)
            {
                // Picks the layout whose contents fill "*Paper_Space", using the same choice as
                // AddBlocks. With Model active, the first layout that is neither deleted nor split
                // is taken. A split layout is then replaced by GetSplitPaperLayout.
                vdLayout ActiveLayout = MainDoc.ActiveLayOut;
                // When the model layout is active, the first live layout that is not split
                // supplies the *Paper_Space contents. A split layout is replaced by the layout
                // named Layout1, or else the first paper layout.
                if (ActiveLayout.Name.ToLower(CultureInfo.InvariantCulture) == "model")
                {
                    foreach (vdLayout lay in MainDoc.LayOuts)
                    {
                        if (lay.Deleted || lay is vdLayoutSplit) continue;
                        ActiveLayout = lay;
                        break;
                    }
                }
                
                if(ActiveLayout is vdLayoutSplit)
                    ActiveLayout = GetSplitPaperLayout();

                string layoutname = "*Paper_Space";
                // h0 is the handle of the "*Paper_Space" block record. The viewport and the
                // layout's entities are written with it as owner and with add67 true, so they land
                // in paper space inside the ENTITIES section.
                string h0 = BlockHandles.FindHandleFromBlockTable(layoutname);
                AddSections(owner);
                // The viewport for "*Paper_Space" is passed 0 as its count, while numbered layout
                // blocks pass j + 1.
                AddViewport(ActiveLayout, layoutname, 0, h0);
                addblkentities(ActiveLayout.Entities, h0, true);
                AddRecord(0, "ENDSEC");
            }
        }

        private void AddSections(string owner)
        {
        }

        /// <summary>
        /// Returns the layout that stands in for a split layout. A layout found by the name
        /// "Layout1" is returned as is, before the deleted and split checks that apply to the
        /// fallback loop. Without that name it returns the first layout that is neither deleted nor
        /// split, and null if there is none.
        /// </summary>
        private vdLayout GetSplitPaperLayout()
        {
            vdLayout found = MainDoc.LayOuts.FindName("Layout1");
            if (found != null) return found;
            foreach (vdLayout tlay in MainDoc.LayOuts)
            {
                if (tlay.Deleted || tlay is vdLayoutSplit) continue;
                return tlay;
            }
            return null;
        }

        /// <summary>
        /// Clears the extended properties of each figure whose XPropertiesRef is non-null. When
        /// KeepFirst is true, the figure at index 0 keeps its properties. The figures in the passed
        /// collection are changed in place.
        /// </summary>
        private void RemoveXproperties(vdEntities ents, bool KeepFirst)
        {
            for (int i = 0; i < ents.Count; i++)
            {
                if (i == 0 && KeepFirst == true)
                    continue;
                vdFigure fig = ents[i];
                if (fig.XPropertiesRef != null)
                    fig.XProperties.RemoveAll();
            }
        }

        /// <summary>
        /// Writes a proxy figure from its explosion; nothing is written when the explosion is null
        /// or empty. With ExplodeCustomObjectsOnSave, the pieces are written inline through
        /// addentities, and only the first keeps its extended properties. Otherwise an INSERT at
        /// the origin references the "vdExplode_" block, whose definition AddBlocks writes.
        /// </summary>
        private void AddProxyEntity(vdFigure entity, string owner, int viewportcount, bool add67)
        {
            vdEntities ravents = entity.Explode();
            if (ravents != null)
            {
                if (ravents.Count > 0)
                {
                    if (this.MainDoc.ExplodeCustomObjectsOnSave)
                    {
                        RemoveXproperties(ravents, true);
                        addentities(ravents, owner, add67, false);
                    }
                    else
                    {
                        string handle;
                        // An empty handle string is replaced by a new handle, so the block name
                        // and the SEQEND owner never use an empty value.
                        if (entity.Handle.ToStringValue() == "")
                            handle = new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue();
                        else
                            handle = entity.Handle.ToStringValue();


                        Vector normal = new Vector();
                        Matrix ortomatrix = new Matrix();
                        ortomatrix.ApplyWCS2ECS(normal);
                        AddRecord(0, "INSERT");

                        addcommonproperties(entity, owner, "AcDbBlockReference", add67);
                        // The block name is "vdExplode_" followed by the handle chosen above, the
                        // same naming rule that AddBlocks uses for each proxy's block.
                        string name = "vdExplode_" + handle;
                        AddRecord(2, name);

                        AddRecord(10, "0.0");
                        AddRecord(20, "0.0");
                        AddRecord(30, "0.0");

                        Addxproperties(entity);
                        AddURLTool(entity);
                        // The extra parameter record is added only when the figure has a non-empty
                        // label or a non-zero pen width.
                        if (entity.Label != "" || entity.PenWidth != 0.0)
                        {
                            AddVDEXTRAPARAM(entity, owner, add67);
                        }
                        // The SEQEND record closes the INSERT. Its group 330 names the handle
                        // chosen above, and its layer is the figure's layer name after validation
                        // and DXF conversion.
                        AddRecord(0, "SEQEND");
                        AddRecord(5, new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue());
                        AddRecord(330, handle);
                        AddRecord(100, "AcDbEntity");
                        AddRecord(8, StringToDXF(ValidateTableName(entity.Layer.Name)));
                    }
                }
            }
        }
    }
}
