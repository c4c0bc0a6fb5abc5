/*
 * Builds a preview of PDF pages laid out in a row or column and lets the user place it with the
 * cursor. The constructor stores the layout options and calls CreateEntity. CreateEntity picks a
 * page range from the page string and adds one item per page block to a new block, each offset
 * from the previous one by its width or height plus the gap. The whole block is wrapped in one
 * insert at the origin, and each cursor move changes only that insert's insertion point.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Utilities;
using MiviTro.Actions;
using MiviTro.Render;
using MiviTro.Geometry;

namespace MiviTro.Professional.CommandActions
{
    [System.Runtime.InteropServices.GuidAttribute("F1F03851-04E0-44B8-9D0F-689BF9EA282E")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(IBaseAction))]
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    internal class ActionCmdAttachPDFPages : Actions.ActionEntity
    {
        /// <summary>
        /// Source blocks, indexed by page number minus one.
        /// </summary>
        private vdBlocks blks;
        private vdBlock MainBlock;
        private vdInsert mValue;
        private string mPDFFilename = "";
        bool mIsHorizontal;
        double mDistance = 1;
        /// <summary>
        /// When true, each page is inserted as its block; otherwise only a rectangle of the block's
        /// extent is added.
        /// </summary>
        bool mFullView;
        /// <summary>
        /// Either "all" in any letter case or a range such as "2-4"; a string without '-' or whose
        /// numbers fail to parse selects every page.
        /// </summary>
        string mPages = "All";
        public ActionCmdAttachPDFPages(gPoint reference1, vdLayout layout, string fname, vdBlocks Blocks,double Distance,bool IsHorizontal, bool FullView,string Pages) : base(reference1, layout)
        {
            if (layout == null || layout.Document == null)
            {
                FinishAction(this);
            }
            ValueTypeProp = valueType.POINT;

            mIsHorizontal = IsHorizontal;
            mDistance = Distance;
            mFullView = FullView;
            this.mPDFFilename = fname;
            this.mPages = Pages;
            this.blks = Blocks;
            CreateEntity();
        }

        private void CreateEntity()
        {
            MainBlock = new vdBlock(Layout.Document, vdGlobals.GetFileNameWithoutExtension(this.mPDFFilename) + "_All");
            int ipages = 0;
            Box lastBox = null;
            gPoint lastPoint = null;

            int sIndex = 0;
            int eIndex = 0;
            if (this.mPages.ToLower() == "all")
            {
                sIndex = 0;
                eIndex = blks.Count - 1;
            }
            else
            {
                if (!mPages.Contains("-")) 
                {
                    sIndex = 0;
                    eIndex = blks.Count - 1;
                }
                else
                {
                    string[] numbers = mPages.Split('-');
                    // The try block below still runs and overwrites this fallback when the first
                    // two parts parse, so "1-2-3" selects indices 0 to 1.
                    if (numbers.Length != 2)
                    {
                        sIndex = 0;
                        eIndex = blks.Count - 1;
                    }
                    try
                    {
                        // Page numbers are 1-based, so "2-4" gives indices 1 to 3; the start is
                        // clamped at 0 and the end at the last block.
                        sIndex = int.Parse(numbers[0]) - 1;
                        if (sIndex < 0) sIndex = 0;
                        eIndex = int.Parse(numbers[1]) - 1;
                        if (eIndex >= blks.Count) eIndex = blks.Count - 1;
                    }
                    catch
                    {
                        sIndex = 0;
                        eIndex = blks.Count - 1;
                    }

                }

            }

            // If the start exceeds the end, as with "5-2" or a start past the last block, no page
            // is added and the block stays empty.
            for (int iset = sIndex; iset <= eIndex; iset++)
            {
                vdBlock _blk = blks[iset];
                if (mFullView)
                {
                    vdInsert _insNew = new vdInsert(Layout.Document);
                    _insNew.Block = _blk;
                    // ipages counts the pages already placed; the first sits at the origin, and
                    // later ones are offset from the previous item.
                    if (ipages > 0)
                    {
                        // Horizontal example: a previous page at (0,0) with width 210 and distance
                        // 1 puts this page at (211,0); vertical layout steps down by height plus
                        // distance.
                        if (mIsHorizontal)
                            _insNew.InsertionPoint = new gPoint(lastPoint.x + lastBox.Width + mDistance, lastPoint.y, lastPoint.z);
                        else _insNew.InsertionPoint = new gPoint(lastPoint.x, lastPoint.y - lastBox.Height - mDistance, lastPoint.z);
                    }
                    else _insNew.InsertionPoint = new gPoint();

                    MainBlock.Entities.AddItem(_insNew);
                    // The bounding box and insertion point of this item drive the offset of the
                    // next one.
                    lastBox = new Box(_insNew.BoundingBox);
                    lastPoint = new gPoint(_insNew.InsertionPoint);
                }
                else
                {
                    vdRect line = new vdRect(Layout.Document);
                    if (ipages > 0)
                    {
                        if (mIsHorizontal)
                            line.InsertionPoint = new gPoint(lastPoint.x + lastBox.Width + mDistance, lastPoint.y, lastPoint.z);
                        else line.InsertionPoint = new gPoint(lastPoint.x, lastPoint.y - lastBox.Height - mDistance, lastPoint.z);

                    }
                    else line.InsertionPoint = new gPoint();

                    line.Rotation = 0;
                    // The rectangle takes the width and height of the page block's entities
                    // without adding those entities.
                    Box _bx = _blk.Entities.GetBoundingBox(true,false);
                    line.Width = _bx.Width;
                    line.Height = _bx.Height;
                    MainBlock.Entities.AddItem(line);

                    lastBox = new Box(line.BoundingBox);
                    lastPoint = new gPoint(line.InsertionPoint);
                }

                ipages++;
            }
            // This insert places the combined block at the origin with rotation 0 and unit scale,
            // and is the entity the cursor moves.
            mValue = new vdInsert(Layout.Document, MainBlock, new gPoint(), 0.0, 1, 1, 1);
        }
        ///////////////////////////////////////////////////////////////////////
        public override bool HideRubberLine
        {
            get { return true; }
        }
        public override void KeyDown(KeyEventArgs e)
        {
            base.KeyDown(e);
            // Escape cancels the placement after the base handler has run.
            if (e.KeyValue == (int)System.Windows.Forms.Keys.Escape)
            {
                CancelAction(this);
                
            }
           
        }

        public override bool needUpdate
        {
            get
            {
                return true;
            }
        }
        public override vdFigure Entity
        {
            get { return this.mValue; }
        }
        /////////////////////////////////////////////////////////////////////////
        protected override void OnMyPositionChanged(gPoint newPosition)
        {
            if (mValue == null) return;
            // Only the insertion point moves; the page layout inside the block is fixed at
            // construction.
            mValue.InsertionPoint = newPosition;
        }
    }

}
