/*
 * Holds the intermediate objects used while a drawing is loaded into a vdDocument: plain holders
 * for vertices, visual styles, images, multiline joints, xrecords and dictionaries, plus two lists
 * that work together on linking. BlocksTableList collects entries that carry a flag, two handles
 * and a name. DXFResolveList.Resolve calls SearchList on it to turn a handle into a block name
 * before looking that block up in the document. Entries are handled one at a time in list order.
 * What each one does depends only on its flag and on what the document and block list hold at that
 * moment.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;

namespace talveRia
{
    /// <summary>
    /// Plain value holder for one vertex. The constructor copies its nine arguments into the
    /// matching fields and does nothing else.
    /// </summary>
    public class vdDXFvertex
    {
        public double m_vertex1;
        public double m_vertex2;
        public double m_vertex3;
        public double m_vertex4;
        public double m_bulge;
        public double m_startwidth;
        public double m_endwidth;
        public string m_layer;
        public int m_colorindex;

        /// <summary>
        /// The constructor does not set this, so it stays false until a caller assigns it.
        /// </summary>
        public bool SetStandardFlag;

        public vdDXFvertex(double vertex1, double vertex2, double vertex3, double vertex4, double bulge, double startwidth, double endwidth, string layer, int colorindex)
        {
            m_vertex1 = vertex1;
            m_vertex2 = vertex2;
            m_vertex3 = vertex3;
            m_vertex4 = vertex4;
            m_bulge = bulge;
            m_startwidth = startwidth;
            m_endwidth = endwidth;
            m_layer = layer;
            m_colorindex = colorindex;
        }
    }

    /// <summary>
    /// One entry of BlocksTableList. Resolve searches DXFBlock entries by m_handle1 to get m_handle
    /// as an arrow block name, and by m_handle to get m_name as a block name. Entries with another
    /// flag are skipped by those searches.
    /// </summary>
    internal class BlocksTable
    {
        public checkBlocksorLayout m_flag;
        public string m_handle;
        public string m_handle1;
        public string m_name;

        public BlocksTable(checkBlocksorLayout flag, string handle, string handle1, string name)
        {
            m_flag = flag;
            m_handle = handle;
            m_handle1 = handle1;
            m_name = name;
        }
    }

    /// <summary>
    /// Entries are kept in the order they were added, and SearchList walks them from the start, so
    /// each lookup costs one pass over the list.
    /// </summary>
    internal class BlocksTableList : vdArray<BlocksTable>
    {
        /// <summary>
        /// Returns the fieldToReturn value from the first entry with the given flag whose
        /// fieldToSearch value equals strSearch, or null when nothing matches. Both names must be
        /// public string fields of BlocksTable, since they are read by reflection.
        /// </summary>
        public string SearchList(checkBlocksorLayout flag, string strSearch, string fieldToSearch, string fieldToReturn)
        {
            Type objType;
            foreach (BlocksTable r in this)
            {
                if (r.m_flag == flag)
                {
                    // The field is looked up by name on each entry's runtime type. A name that
                    // BlocksTable does not declare makes GetField return null, and the GetValue
                    // call then throws instead of the search returning null.
                    objType = r.GetType();
                    // String equality with == is ordinal and case-sensitive, so "Arrow" does not
                    // match "ARROW". A null strSearch matches an entry whose field is null.
                    if ((string)objType.GetField(fieldToSearch).GetValue(r) == strSearch)
                    {
                        return (string)objType.GetField(fieldToReturn).GetValue(r);
                    }
                }
            }
            // Resolve tests every result for null before calling FindName, so a miss leaves the
            // target property unchanged.
            return null;
        }
    }

    /// <summary>
    /// Deferred link recorded during import and applied by DXFResolveList.Resolve once all tables,
    /// blocks and entities exist. Each flag gives m_handle, m_stylename and m_segment their own
    /// meaning.
    /// </summary>
    internal class DXFResolve
    {
        /// <summary>
        /// Selects the branch in Resolve. A flag with no case there makes the entry do nothing.
        /// </summary>
        internal checkResolve m_flag;
        /// <summary>
        /// Serves as a line type segment index for LineTypeWithText and as the arrow selector 1, 2
        /// or 3 for DimArrowBlock. Other flags ignore it.
        /// </summary>
        internal int m_segment;
        /// <summary>
        /// A handle string for most flags. For HeaderValues it names the setting instead, such as
        /// "ActiveLayer".
        /// </summary>
        internal string m_handle;
        /// <summary>
        /// The name looked up in the document's tables. For DimensionBlock and InvInsert it may
        /// instead be a block record handle that SearchList maps to a block name.
        /// </summary>
        internal string m_stylename;
        /// <summary>
        /// The constructor does not set this. Resolve reads it only for DimensionBlock, where a
        /// Matrix is applied to the block entities and any other value is ignored.
        /// </summary>
        internal object mData;

        public DXFResolve(checkResolve flag, string handle, string name, int segment)
        {
            m_flag = flag;
            m_handle = handle;
            m_stylename = name;
            m_segment = segment;
        }
    }

    /// <summary>
    /// Entries are applied in the order they were added, so a later entry that writes the same
    /// property wins.
    /// </summary>
    internal class DXFResolveList : vdArray<DXFResolve>
    {
        /// <summary>
        /// Must run after loading, because it looks up objects by handle and name in the finished
        /// document. Entries with missing targets are skipped, except for header settings, where a
        /// failed name lookup may assign null.
        /// </summary>
        public void Resolve(vdDocument Doc, BlocksTableList blockslist)
        {
            vdDimstyle d;
            vdObject r;
            vdDimension dim;
            vdInsert ins;
            foreach (DXFResolve rr_loopVariable in this)
            {
                DXFResolve rr = rr_loopVariable;
                switch (rr.m_flag)
                {
                    case checkResolve.LineTypeWithText:
                        {
                            // The as cast gives null unless the found object is a vdTextstyle, and
                            // the entry is then skipped.
                            vdTextstyle Style = Doc.FindFromHandle(new vdHandle(rr.m_handle), typeof(MiviTro.Professional.vdPrimaries.vdTextstyle)) as vdTextstyle;
                            if (Style != null)
                            {
                                // m_stylename names the line type here. For example, m_segment 2
                                // on a line type with three segments sets the style on its third
                                // segment, while m_segment 3 on the same line type changes
                                // nothing.
                                MiviTro.Professional.vdPrimaries.vdLineType l = Doc.LineTypes.FindName(rr.m_stylename);
                                // m_segment indexes the line type segment that takes the text
                                // style. Out-of-range indexes are ignored.
                                if (l != null && l.Segments.Count > rr.m_segment)
                                    l.Segments[rr.m_segment].ShapeStyle = Style.GrTextStyle;
                            }

                        }
                        break;

                    case checkResolve.DimArrowBlock:
                        {
                            // If the dim style name is not found, the entry is skipped whole,
                            // including the empty-handle default.
                            MiviTro.Professional.vdPrimaries.vdDimstyle mydimstyle = Doc.DimStyles.FindName(rr.m_stylename);
                            if (mydimstyle != null)
                            {
                                // An empty handle means the default arrow block.
                                if (rr.m_handle == "")
                                {
                                    mydimstyle.ArrowBlock = Doc.Blocks.VDDIM_DEFAULT;
                                }
                                else
                                {
                                    // Segments 1 and 2 set ArrowBlock and segment 3 sets
                                    // ArrowBlock2. The block handle is mapped through m_handle1 to
                                    // the entry's m_handle, which is then used as the block name.
                                    // A block named "_none" is swapped for the library's none
                                    // block.
                                    if (rr.m_segment == 1)
                                    {
                                        // When SearchList finds nothing, ArrowBlock keeps its
                                        // earlier value, yet the _none check below still runs on
                                        // that earlier block.
                                        string tblockname = blockslist.SearchList(checkBlocksorLayout.DXFBlock, rr.m_handle, "m_handle1", "m_handle");
                                        if (tblockname != null)
                                            mydimstyle.ArrowBlock = Doc.Blocks.FindName(tblockname);
                                        // The comparison ignores case, so blocks named "_NONE" or
                                        // "_None" are swapped as well.
                                        if ((mydimstyle.ArrowBlock != null) && mydimstyle.ArrowBlock.Name.Equals("_none", StringComparison.OrdinalIgnoreCase))
                                            mydimstyle.ArrowBlock = Doc.Blocks.VDDIM_NONE;
                                    }
                                    else
                                    {
                                        // Segment 2 takes the same steps as segment 1 and also
                                        // writes ArrowBlock, so if one style has both entries, the
                                        // one later in the list decides.
                                        if (rr.m_segment == 2)
                                        {
                                            string tblockname = blockslist.SearchList(checkBlocksorLayout.DXFBlock, rr.m_handle, "m_handle1", "m_handle");
                                            if (tblockname != null)
                                                mydimstyle.ArrowBlock = Doc.Blocks.FindName(tblockname);
                                            if ((mydimstyle.ArrowBlock != null) && mydimstyle.ArrowBlock.Name.Equals("_none", StringComparison.OrdinalIgnoreCase))
                                                mydimstyle.ArrowBlock = Doc.Blocks.VDDIM_NONE;
                                        }
                                        else
                                        {
                                            // With a nonempty handle, any segment other than 1, 2
                                            // or 3 changes nothing.
                                            if (rr.m_segment == 3)
                                            {
                                                string tblockname = blockslist.SearchList(checkBlocksorLayout.DXFBlock, rr.m_handle, "m_handle1", "m_handle");
                                                if (tblockname != null)
                                                    mydimstyle.ArrowBlock2 = Doc.Blocks.FindName(tblockname);
                                                if ((mydimstyle.ArrowBlock2 != null) && mydimstyle.ArrowBlock2.Name.Equals("_none", StringComparison.OrdinalIgnoreCase))
                                                    mydimstyle.ArrowBlock2 = Doc.Blocks.VDDIM_NONE;
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        break;

                    case checkResolve.HeaderValues:
                        // The setting name is matched exactly and case-sensitively. A name not
                        // listed below does nothing.
                        switch (rr.m_handle)
                        {
                            case "ActiveLayer":
                                {
                                    MiviTro.Professional.vdPrimaries.vdLayer l = Doc.Layers.FindName(rr.m_stylename);

                                    // A missing layer leaves the active layer unchanged. This
                                    // break leaves only the inner switch, and the outer break then
                                    // ends the entry.
                                    if (l == null)
                                        break;

                                    // A frozen layer is thawed before it becomes active.
                                    if (l.Frozen == true)
                                        l.Frozen = false;

                                    Doc.ActiveLayer = l;
                                }
                                break;

                            case "ActiveDimStyle":
                                Doc.ActiveDimStyle = Doc.DimStyles.FindName(rr.m_stylename);
                                break;

                            case "ActiveTextStyle":
                                Doc.ActiveTextStyle = Doc.TextStyles.FindName(rr.m_stylename);
                                break;

                            case "ActiveLineType":
                                // Uppercasing with the invariant culture lets "ByLayer", "bylayer"
                                // and "BYLAYER" all select the same built-in line type,
                                // independent of the machine's culture. Other names are looked up
                                // as given.
                                switch (rr.m_stylename.ToUpper(System.Globalization.CultureInfo.InvariantCulture))
                                {
                                    case "BYLAYER":
                                        Doc.ActiveLineType = Doc.LineTypes.ByLayer;
                                        break;

                                    case "BYBLOCK":
                                        Doc.ActiveLineType = Doc.LineTypes.ByBlock;
                                        break;

                                    case "CONTINUOUS":
                                        // "CONTINUOUS" selects the library's Solid line type
                                        // directly, with no table lookup by that name.
                                        Doc.ActiveLineType = Doc.LineTypes.Solid;
                                        break;

                                    default:
                                        Doc.ActiveLineType = Doc.LineTypes.FindName(rr.m_stylename);
                                        break;
                                }
                                break;

                            case "ActiveMultiLineStyle":
                                {
                                    // A missing multiline style is created first. An empty name
                                    // falls back to the Standard style's name.
                                    if (Doc.MultilineStyles.FindName(rr.m_stylename) == null)
                                    {
                                        // The entry's own m_stylename is overwritten here, so the
                                        // Add call and the lookup below both use the Standard
                                        // name.
                                        if (rr.m_stylename == "")
                                            rr.m_stylename = Doc.MultilineStyles.Standard.Name;
                                        Doc.MultilineStyles.Add(rr.m_stylename);
                                    }
                                    // The style is looked up again after any Add, so the active
                                    // style is the instance held in MultilineStyles.
                                    Doc.ActiveMultiLineStyle = Doc.MultilineStyles.FindName(rr.m_stylename);
                                }
                                break;
                        }
                        break;

                    case checkResolve.DimStyleTextStyle:
                        // Both the dim style name and the text style handle must resolve.
                        // Otherwise the dim style keeps its current text style.
                        d = Doc.DimStyles.FindName(rr.m_stylename);
                        r = Doc.FindFromHandle(new vdHandle(rr.m_handle), typeof(MiviTro.Professional.vdPrimaries.vdTextstyle));
                        if (d != null && r != null)
                            d.TextStyle = r as MiviTro.Professional.vdPrimaries.vdTextstyle;
                        break;

                    case checkResolve.DimensionBlock:
                        // The handle identifies the dimension entity. m_stylename identifies its
                        // block, either by name or, through the fallback below, by block record
                        // handle.
                        dim = Doc.FindFromHandle(new vdHandle(rr.m_handle), typeof(MiviTro.Professional.vdFigures.vdDimension)) as MiviTro.Professional.vdFigures.vdDimension;
                        if (dim != null)
                        {
                            MiviTro.Professional.vdPrimaries.vdBlock blk = Doc.Blocks.FindName(rr.m_stylename);
                            if (blk == null)
                            {
                                // When the name is not found as a block name, it is treated as a
                                // block record handle and mapped to the block name.
                                string name = blockslist.SearchList(checkBlocksorLayout.DXFBlock, rr.m_stylename, "m_handle", "m_name");
                                if (name != null)
                                    blk = Doc.Blocks.FindName(name);
                            }
                            // Empty blocks are not attached. The optional matrix in mData is
                            // applied to the entities before the block is taken out of the block
                            // table and becomes the dimension's own block.
                            if (blk != null && blk.Entities.Count > 0)
                            {
                                Matrix m = rr.mData as Matrix;
                                if (m != null)
                                    blk.Entities.Transformby(m);

                                // Once the block is removed from Doc.Blocks, later FindName calls
                                // for this name miss it, so a second entry naming the same block
                                // cannot attach it again.
                                Doc.Blocks.RemoveItem(blk);
                                dim.UserBlock = blk;
                            }
                        }
                        break;

                    case checkResolve.InvInsert:
                        // The as cast gives null unless the handle belongs to a vdInsert, and the
                        // entry is then skipped.
                        ins = Doc.FindFromHandle(new vdHandle(rr.m_handle), typeof(vdInsert)) as vdInsert;
                        if (ins != null)
                        {
                            string blkname = rr.m_stylename;

                            MiviTro.Professional.vdPrimaries.vdBlock blk = Doc.Blocks.FindName(blkname);
                            if (blk == null)
                            {
                                // This is the same handle-to-name fallback as for dimensions: the
                                // DXFBlock entry whose m_handle equals m_stylename supplies its
                                // m_name.
                                string name = blockslist.SearchList(checkBlocksorLayout.DXFBlock, rr.m_stylename, "m_handle", "m_name");
                                if (name != null)
                                {
                                    blk = Doc.Blocks.FindName(name);
                                    blkname = name;
                                }
                            }
                            // An insert keeps its current block when the resolved block is missing
                            // or empty.
                            if (blk != null && blk.Entities.Count > 0)
                            {
                                // Unlike DimensionBlock, the block is not removed from Doc.Blocks
                                // here.
                                ins.Block = blk;
                            }
                        }
                        break;
                }
            }
        }
    }

    /// <summary>
    /// Pairs a handle with a name. Both start as empty strings, not null.
    /// </summary>
    internal class VisualStyle
    {
        public string mHandle = "";
        public string mName = "";
    }

    /// <summary>
    /// Links a visual style handle, kept as a string, to an object. Nothing here resolves the
    /// handle.
    /// </summary>
    internal class VisualStyleDict
    {
        public string m_VisualStyleHandle;
        public vdObject m_Layout;

        public VisualStyleDict(string VisualStyleHandle, vdObject Lay)
        {
            this.m_VisualStyleHandle = VisualStyleHandle;
            this.m_Layout = Lay;
        }
    }

    internal class VisualStyleList : vdArray<VisualStyleDict>
    {
    }

    /// <summary>
    /// Pairs an image with its dictionary handle, which is stored as text and not resolved here.
    /// </summary>
    internal class ImageTable
    {
        public string m_DictionaryHandle;
        public vdImage m_img;

        public ImageTable(string DictionaryHandle, vdImage img)
        {
            this.m_DictionaryHandle = DictionaryHandle;
            this.m_img = img;
        }
    }

    internal class ImageTableList : vdArray<ImageTable>
    {

    }

    /// <summary>
    /// Keeps a multiline together with its joints. The multiline can be replaced through the
    /// property setter, while the joints are fixed at construction.
    /// </summary>
    internal class mMultilineJoints
    {
        private vdMultiline mMulti;
        private MultiLineJoints mJoints;

        public mMultilineJoints(vdMultiline multi, MultiLineJoints joints)
        {
            this.Multiline = multi;
            this.mJoints = joints;
        }

        public vdMultiline Multiline
        {
            get { return mMulti; }
            set { mMulti = value; }
        }

        public MultiLineJoints Joints
        {
            get { return mJoints; }
        }
    }

    /// <summary>
    /// Public holder for an xrecord's handle and a list of handle strings. The list starts empty.
    /// </summary>
    public class vdXRecord
    {
        public string mHandle;
        public vdArray<string> m330handles = new vdArray<string>();
    }

    /// <summary>
    /// mEntryname and mEntryHandle are separate lists, and nothing in this class keeps their
    /// lengths or order matched. mRecords holds DxfRecord items, and all three lists start empty.
    /// </summary>
    internal class vdDictionary
    {
        public string mHandle;
        public string mOwnerHandle;
        public DictionaryTypeEnum mType;
        public vdArray<string> mEntryname = new vdArray<string>();
        public vdArray<string> mEntryHandle = new vdArray<string>();
        public vdArray<DxfRecord> mRecords = new vdArray<DxfRecord>();
    }
}
