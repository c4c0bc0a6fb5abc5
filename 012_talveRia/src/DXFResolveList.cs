/*
 * Applies references that were recorded as handles or names and could not be set when first read,
 * once the document's objects exist. Resolve walks the list once, in order. For each entry it uses
 * the entry's flag to find targets, either by handle in the document or by name in its style and
 * block tables. It can also fall back to the supplied block list to turn a handle or name into a
 * block name. Entries whose target or referenced object is not found are passed over without
 * error, and the fields m_handle, m_stylename and m_segment mean different things under each flag.
 */
using System;

using MiviTro.Generics;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;



namespace talveRia
{
    class DXFResolveList : vdArray<DXFResolve>
    {
        
        /// <summary>
        /// Lookups see only what Doc holds when this runs, so an entry that names a style, layer or
        /// block not yet added to Doc is skipped or resolves to null.
        /// </summary>
        public  void Resolve(vdDocument Doc, BlocksTableList blockslist)
        {
            foreach (DXFResolve res in this)
            {
                switch (res.m_flag)
                {
                    // Here m_handle is a text style's handle, m_stylename a line type name and
                    // m_segment an index into that line type's segments; the chosen segment takes
                    // the text style's GrTextStyle as its shape style.
                    case checkResolve.LineTypeWithText:
                        vdTextstyle ts = Doc.FindFromHandle(new vdHandle(res.m_handle), typeof(vdTextstyle)) as vdTextstyle;
                        if (ts != null)
                        {
                            // The line type is looked up by name, and an unknown name is
                            // skipped.
                            vdLineType lineType = Doc.LineTypes.FindName(res.m_stylename);
                            // Bounds check on the segment index: with 3 segments, m_segment 0 to 2
                            // is applied and 3 or more is ignored.
                            if (lineType != null && lineType.Segments.Count > res.m_segment)
                            {
                                lineType.Segments[res.m_segment].ShapeStyle = ts.GrTextStyle;
                            }
                        }       
                        break;
                    // m_stylename names the dimension style and m_segment picks the arrow: 1 and 2
                    // both set ArrowBlock, 3 sets ArrowBlock2, and any other value changes
                    // nothing. An empty m_handle sets ArrowBlock to the default block whatever
                    // m_segment is.
                    case checkResolve.DimArrowBlock:
                        {
                            vdDimstyle dimStyle = Doc.DimStyles.FindName(res.m_stylename);
                            if (dimStyle != null)
                            {
                                if (res.m_handle == "")
                                {
                                    dimStyle.ArrowBlock = Doc.Blocks.VDDIM_DEFAULT;
                                }
                                else if (res.m_segment == 1)
                                {
                                    // SearchList gets the recorded handle and two field names and
                                    // returns a block name or null; on null ArrowBlock keeps its
                                    // current value, which the next line still checks.
                                    string s = blockslist.SearchList(checkBlocksorLayout.DXFBlock, res.m_handle, "m_handle1", "m_handle");
                                    if (s != null)
                                    {
                                        dimStyle.ArrowBlock = Doc.Blocks.FindName(s);
                                    }
                                    // A block named _none, in any letter case, is swapped for the
                                    // document's VDDIM_NONE block.
                                    if (dimStyle.ArrowBlock != null && dimStyle.ArrowBlock.Name.Equals("_none", StringComparison.InvariantCultureIgnoreCase)) dimStyle.ArrowBlock = Doc.Blocks.VDDIM_NONE;
                                }
                                else if (res.m_segment == 2)
                                {
                                    string s = blockslist.SearchList(checkBlocksorLayout.DXFBlock, res.m_handle, "m_handle1", "m_handle");
                                    if (s != null)
                                    {
                                        dimStyle.ArrowBlock = Doc.Blocks.FindName(s);
                                    }
                                    if (dimStyle.ArrowBlock != null && dimStyle.ArrowBlock.Name.Equals("_none", StringComparison.InvariantCultureIgnoreCase)) dimStyle.ArrowBlock = Doc.Blocks.VDDIM_NONE;
                                }
                                else if (res.m_segment == 3)
                                {
                                    string s = blockslist.SearchList(checkBlocksorLayout.DXFBlock, res.m_handle, "m_handle1", "m_handle");
                                    if (s != null)
                                    {
                                        // Same lookup as for segments 1 and 2, but it sets the
                                        // second arrow.
                                        dimStyle.ArrowBlock2 = Doc.Blocks.FindName(s);
                                    }
                                    if (dimStyle.ArrowBlock2 != null && dimStyle.ArrowBlock2.Name.Equals("_none", StringComparison.InvariantCultureIgnoreCase)) dimStyle.ArrowBlock2 = Doc.Blocks.VDDIM_NONE;
                                }
                            }
                        }
                        break;
                    // For header entries m_handle holds the setting's name and m_stylename its
                    // value; setting names not listed below are ignored.
                    case checkResolve.HeaderValues:
                        switch (res.m_handle)
                        {
                            case "ActiveDimStyle":
                                // The FindName result is assigned even when it is null, unlike
                                // ActiveLayer below, which keeps the current layer when the name
                                // is not found.
                                Doc.ActiveDimStyle = Doc.DimStyles.FindName(res.m_stylename);
                                break;
                            case "ActiveTextStyle":
                                Doc.ActiveTextStyle = Doc.TextStyles.FindName(res.m_stylename);
                                break;
                            case "ActiveLayer":
                                vdLayer l = Doc.Layers.FindName(res.m_stylename);
                                if (l != null)
                                {
                                    // A frozen layer is thawed before it becomes the active layer.
                                    if (l.Frozen)
                                    {
                                        l.Frozen = false;
                                    }
                                    Doc.ActiveLayer = l;
                                }
                                break;
                            case "ActiveLineType":
                                // Names are compared in upper case, so "Continuous" maps to the
                                // Solid line type and "ByLayer" to ByLayer; other names go through
                                // FindName.
                                switch (res.m_stylename.ToUpper(System.Globalization.CultureInfo.InvariantCulture))
                                {
                                    case "BYLAYER":
                                        Doc.ActiveLineType = Doc.LineTypes.ByLayer;
                                        break;
                                    case "BYBLOCK":
                                        Doc.ActiveLineType = Doc.LineTypes.ByBlock;
                                        break;
                                    case "CONTINUOUS":
                                        Doc.ActiveLineType = Doc.LineTypes.Solid;
                                        break;
                                    default:
                                        Doc.ActiveLineType = Doc.LineTypes.FindName(res.m_stylename);
                                        break;
                                }
                                break;
                            case "ActiveMultiLineStyle":
                                // A missing style is added before the final lookup. An empty name
                                // is first rewritten in the entry to the Standard style's name, so
                                // "" ends up selecting Standard.
                                if (Doc.MultilineStyles.FindName(res.m_stylename) == null)
                                {
                                    if (res.m_stylename == "") res.m_stylename = Doc.MultilineStyles.Standard.Name;
                                    Doc.MultilineStyles.Add(res.m_stylename);
                                }
                                Doc.ActiveMultiLineStyle = Doc.MultilineStyles.FindName(res.m_stylename);
                                break;
                        }
                        break;
                    case checkResolve.DimStyleTextStyle:
                        // m_stylename names the dimension style and m_handle is the text style's
                        // handle; both must be found or the dimension style is left unchanged.
                        vdDimstyle dim = Doc.DimStyles.FindName(res.m_stylename);
                        vdObject obj = Doc.FindFromHandle(new vdHandle(res.m_handle), typeof(vdTextstyle));
                        if (dim != null && obj!=null)
                        {
                            dim.TextStyle = obj as vdTextstyle;
                        }
                        break;
                    // m_handle identifies the dimension and m_stylename the block, which is tried
                    // first as a block name and then mapped to a name through the block list.
                    case checkResolve.DimensionBlock:
	                     vdDimension vdDim = Doc.FindFromHandle(new vdHandle(res.m_handle), typeof(vdDimension)) as vdDimension;
                        if (vdDim!=null)
                        {
                                vdBlock block = Doc.Blocks.FindName(res.m_stylename);
                                if (block == null)
                                {
                                    string s = blockslist.SearchList(checkBlocksorLayout.DXFBlock, res.m_stylename, "m_handle", "m_name");
                                    if (s != null)
                                    {
                                        block = Doc.Blocks.FindName(s);
                                    }
                                }
                                // Only a block that has entities is used; it is taken out of
                                // Doc.Blocks before it becomes the dimension's UserBlock.
                                if (block != null && block.Entities.Count > 0)
                                {
                                    Doc.Blocks.RemoveItem(block);
                                    vdDim.UserBlock = block;
                                }
                        }
                        break;
                    // Same block search as the dimension case, but the block stays in Doc.Blocks
                    // and becomes the insert's Block; an empty or unfound block leaves the insert
                    // unchanged.
                    case checkResolve.InvInsert:
                        vdInsert vdIns = Doc.FindFromHandle(new vdHandle(res.m_handle), typeof(vdInsert)) as vdInsert;
                        if (vdIns!=null)
                        {
                            vdBlock block = Doc.Blocks.FindName(res.m_stylename);
                            if (block == null)
                            {
                                string s = blockslist.SearchList(checkBlocksorLayout.DXFBlock, res.m_stylename, "m_handle", "m_name");
                                if (s != null)
                                {
                                    block = Doc.Blocks.FindName(s);
                                }
                            }
                            if (block != null && block.Entities.Count > 0)
                            {
                                vdIns.Block = block;
                            }
                        }
                        break;
                }
            }
        }
    }
}
