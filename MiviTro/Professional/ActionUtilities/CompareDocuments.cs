/*
 * Compares two collections of drawing objects and builds a comparison drawing from two documents.
 * vdFigureComparer.GetDifferences2 pairs the items of two collections, first by a content hash and
 * then by a type-plus-handle hash, and fills one status per item. CompareDocuments.comparedrawings
 * takes the result of d1.Compare(d2) and tags each figure of both sources with its status. It
 * builds temporary documents from those figures, merges them into doc as two blocks, colors the
 * entities by status and frames the changed regions with rectangles, optionally letting the user
 * step through them with the keyboard. Changes to the source documents are recorded in undo groups
 * that are undone at the end, and BoxComparer sets the order in which the change rectangles are
 * visited.
 */
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
using System;
using System.Collections;
using MiviTro.Professional.Utilities;
using MiviTro.Generics;
using MiviTro.Geometry;
using System.IO;
using MiviTro.Professional.vdFigures;
using MiviTro.Render;
using MiviTro.Professional.Constants;
using System.Windows.Forms;
using System.Collections.Generic;

namespace MiviTro.Professional.ActionUtilities
{
    internal static class vdFigureComparer
    {
        /// <summary>
        /// Get the difference in two entitycollections.
        /// </summary>
        /// <returns>returns the number of differences</returns>
        internal static int GetDifferences2(IvdObjectCollection first, IvdObjectCollection second, ProgressMeter progress, out ObjectCompareStatus[] firstflags, out ObjectCompareStatus[] secondflags)
        {
            // Both out arrays stay null on every early -1 return, so callers must check the return
            // value before reading them.
            firstflags = null;
            secondflags = null;
            // -1 means "cannot compare", not a count. It covers null inputs, the same instance
            // twice, different collection or item types, and item types that lack an interface
            // cast to below.
            if (first == null && second == null)
                return -1;
            if (first == null || second == null)
                return -1;
            if (Object.ReferenceEquals(first,second))
                return -1;
            if (first.GetType() != second.GetType())
                return -1;
            if (first.ItemType != second.ItemType)
                return -1;
            Type itemtype = first.ItemType;
            // These name-based interface checks run before any item is read, so the casts to
            // IvdDeleted, ICompareHash and IVDHandle in both passes have a matching interface
            // behind them.
            if (itemtype.GetInterface("IvdDeleted",true)==null)
                return -1;
            if (itemtype.GetInterface("ICompareHash", true) == null)
                return -1;
            if (itemtype.GetInterface("IVDHandle", true) == null)
                return -1;
            int ndiffs=0;
            // Each slot lines up with the item index in its collection. A bare new
            // ObjectCompareStatus() with no fields set marks deleted items and items still
            // unmatched.
            firstflags = new ObjectCompareStatus[first.Count];
            secondflags = new ObjectCompareStatus[second.Count];
            // secondlist maps a content hash to a queue of {object, index} pairs, because several
            // items of second can share a hash. secondlisthandles maps a handle hash to exactly
            // one such pair.
            Dictionary<int, vdArray<object>> secondlist = new Dictionary<int, vdArray<object>>();
            Dictionary<int, object> secondlisthandles = new Dictionary<int, object>();
            // The first pass indexes second. Deleted items get a bare status with no source object
            // and are not indexed at all.
            for (int i = 0; i < second.Count; i++)
            {
                object f=second.Item(i);
                if (((IvdDeleted)f).Deleted)
                    secondflags[i] = new ObjectCompareStatus();
                else
                {
                    secondflags[i] = new ObjectCompareStatus() { sourceobject = f };
                    int key = ((ICompareHash)f).GetCompareHashCode();
                    // A content hash of zero marks the item Incomparable and it is not indexed, so
                    // no item of first can match it by hash or by handle.
                    if (key == 0)
                        secondflags[i] = new ObjectCompareStatus() { mStatus = ObjectCompareStatus.CompareStatusFlags.Incomparable, sourceobject = f };
                    else
                    {
                        if (!secondlist.ContainsKey(key))
                            secondlist.Add(key, new vdArray<object>(new object[] { new object[] { f, i } }));
                        else
                            secondlist[key].AddItem(new object[] { f, i });
                        int handle = getobjectHandleHash((IVDHandle)f);
                        // Dictionary.Add throws ArgumentException if two live, hashable items of
                        // second yield the same handle hash.
                        secondlisthandles.Add(handle, new object[] { f, i });
                    }
                }
            }
            
            if (progress != null)
                progress.start("Compare Drawings", first.Count);
            // The second pass walks first, trying a content match and then a handle match for each
            // live item, and reports one progress step per item.
            for (int i = 0; i < first.Count; i++)
            {
                if (progress != null)
                    progress.Progress();
                object f=first.Item(i);
                if (((IvdDeleted)f).Deleted)
                    firstflags[i] = new ObjectCompareStatus();
                else
                {
                    int key = ((ICompareHash)f).GetCompareHashCode();
                    if (key == 0)
                        firstflags[i] = new ObjectCompareStatus() { mStatus = ObjectCompareStatus.CompareStatusFlags.Incomparable, sourceobject = f };
                    else if (secondlist.ContainsKey(key))
                    {
                        // Takes the oldest unconsumed candidate and removes it below, so
                        // duplicates pair in order. Example: hash H at second indices 3 and 7; the
                        // first H item of first pairs with 3, the next with 7, and a third finds
                        // no hash entry and falls back to the handle lookup.
                        object[] val = (object[])secondlist[key][0];
                        int pos = (int)val[1];
                       

                        // Both sides point at each other through withobject. A Same pair adds
                        // nothing to ndiffs.
                        firstflags[i] = new ObjectCompareStatus() { mStatus = ObjectCompareStatus.CompareStatusFlags.Same, withobject = val[0], sourceobject = f };
                        secondflags[pos] = new ObjectCompareStatus() { mStatus = ObjectCompareStatus.CompareStatusFlags.Same, withobject = f, sourceobject = val[0] };

                        secondlist[key].RemoveAt(0);
                        if (secondlist[key].Count == 0)
                            secondlist.Remove(key);
                    }
                    else
                    {
                        //try to find it by its handle
                        int handle = getobjectHandleHash((IVDHandle)f); 
                        // Same type and HandleId but different content counts as one Different
                        // pair. This lookup leaves the handle entry in the dictionary.
                        if (secondlisthandles.ContainsKey(handle))
                        {
                            object[] val = (object[])secondlisthandles[handle];
                            int pos = (int)val[1];
                            firstflags[i] = new ObjectCompareStatus() { mStatus = ObjectCompareStatus.CompareStatusFlags.Different, withobject = val[0], sourceobject = f };
                            secondflags[pos] = new ObjectCompareStatus() { mStatus = ObjectCompareStatus.CompareStatusFlags.Different, withobject = f, sourceobject = val[0] };
                            ndiffs++;
                        }
                        else
                        {
                            // No match at all: the status carries only the source object and adds
                            // one difference.
                            firstflags[i] = new ObjectCompareStatus() { sourceobject = f };
                            ndiffs++;
                        }
                            
                    }
                }
            }
            if (progress != null)
                progress.stop();
            //find empty 
            foreach (ObjectCompareStatus status in secondflags)
            {
                if (status.IsEmpty)
                    ndiffs++;
            }
            return ndiffs;
        }

        /// <summary>
        /// Mixes the runtime type's hash and HandleId's hash with the 17/23 multiply-add pattern,
        /// so equal handle ids on different types usually produce different keys. unchecked lets
        /// the first product wrap instead of throwing.
        /// </summary>
        private static int getobjectHandleHash(IVDHandle obj)
        {
            int hash = unchecked(17 * 23 + obj.GetType().GetHashCode());
            return hash * 23 + obj.HandleId.GetHashCode();
        }
    }

    internal static class CompareDocuments
    {
        /// <summary>
        /// Closes and undoes the undo groups opened on d1 and d2, and gives back their meters.
        /// </summary>
        private static void restoreSources(vdDocument d1, vdDocument d2, ProgressMeter m, ProgressMeter m2)
        {
            // Closes the group opened with StoreUndoGroup(true) and undoes it, rolling back what
            // was recorded since then, such as the CompareStatus tags. PopEnable then restores the
            // undo-enable state pushed before. d2 is handled before d1, the reverse of the setup
            // order.
            d2.UndoHistory.StoreUndoGroup(false);
            d2.UndoHistory.Undo();
            d2.UndoHistory.PopEnable();
            d1.UndoHistory.StoreUndoGroup(false);
            d1.UndoHistory.Undo();
            d1.UndoHistory.PopEnable();
            // InternalSetMeterProgress returned the previous meters, which are handed back here.
            d1.InternalSetMeterProgress(m);
            d2.InternalSetMeterProgress(m2);
        }
     
        /// <summary>
        /// Returns the difference count from d1.Compare(d2), a negative value if they cannot be
        /// compared, or -1 if the temporary documents cannot be built. doc is cleared with New and
        /// receives the result; navigate turns on the keyboard loop over changed regions.
        /// </summary>
        public static int comparedrawings(vdDocument doc, vdDocument d1, vdDocument d2, bool navigate)
        {			
			int ticks = Environment.TickCount;
            IvdCompareResults results = d1.Compare(d2);
            int change = results.NumberofDiffs;
            // A negative count returns before any document state is touched, so nothing needs
            // restoring.
            if (change < 0) return change;
            // All documents report progress to doc's meter while the old meters are kept in m and
            // m2.
            ProgressMeter m = d1.InternalSetMeterProgress(doc.MeterProgress);
            ProgressMeter m2 = d2.InternalSetMeterProgress(doc.MeterProgress);
            // Undo recording is switched on and a group is opened on each source, so the tags
            // written below can be rolled back together.
            d1.UndoHistory.PushEnable(true);
            d1.UndoHistory.StoreUndoGroup(true);
            d2.UndoHistory.PushEnable(true);
            d2.UndoHistory.StoreUndoGroup(true);
			// The total equals one Progress call per figure in the eight loops below.
			int totalwork = results.Drawing1Common.Count+results.Drawing1Exclusive.Count+results.Drawing1Modified.Count+results.Drawing1Incomparable.Count+results.Drawing2Common.Count+results.Drawing2Exclusive.Count+results.Drawing2Modified.Count+results.Drawing2Incomparable.Count;
			doc.MeterProgress.start("Adding compare info to entities",totalwork );
			foreach (vdFigure fig in results.Drawing1Common)
			{
				// The coloring loop later reads this same key back from the figures of block1 and
				// block2. Exclusive figures are tagged Empty.
				fig.XProperties["CompareStatus"] = ObjectCompareStatus.CompareStatusFlags.Same;
				doc.MeterProgress.Progress();
			}
			foreach (vdFigure fig in results.Drawing1Exclusive)
			{
				fig.XProperties["CompareStatus"] = ObjectCompareStatus.CompareStatusFlags.Empty;
				doc.MeterProgress.Progress();
			}
			foreach (vdFigure fig in results.Drawing1Modified)
			{
				fig.XProperties["CompareStatus"] = ObjectCompareStatus.CompareStatusFlags.Different;
				doc.MeterProgress.Progress();
			}
			foreach (vdFigure fig in results.Drawing1Incomparable)
			{
				fig.XProperties["CompareStatus"] = ObjectCompareStatus.CompareStatusFlags.Incomparable;
				doc.MeterProgress.Progress();
			}

			foreach (vdFigure fig in results.Drawing2Common)
			{
				fig.XProperties["CompareStatus"] = ObjectCompareStatus.CompareStatusFlags.Same;
				doc.MeterProgress.Progress();
			}
			foreach (vdFigure fig in results.Drawing2Exclusive)
			{
				fig.XProperties["CompareStatus"] = ObjectCompareStatus.CompareStatusFlags.Empty;
				doc.MeterProgress.Progress();
			}
			foreach (vdFigure fig in results.Drawing2Modified)
			{
				fig.XProperties["CompareStatus"] = ObjectCompareStatus.CompareStatusFlags.Different;
				doc.MeterProgress.Progress();
			}
			foreach (vdFigure fig in results.Drawing2Incomparable)
			{
				fig.XProperties["CompareStatus"] = ObjectCompareStatus.CompareStatusFlags.Incomparable;
				doc.MeterProgress.Progress();
			}

			doc.MeterProgress.stop();

            // Each selection holds every classified figure of its source, so figures absent from
            // the results are left out of the comparison drawing.
            vdSelection sel1 = new vdSelection();
            sel1.IgnoreGroups = true;
            sel1.SetUnRegisterDocument(d1);
            sel1.AddRange(results.Drawing1Common, vdSelection.AddItemCheck.Nochecking);
            sel1.AddRange(results.Drawing1Exclusive, vdSelection.AddItemCheck.Nochecking);
            sel1.AddRange(results.Drawing1Modified, vdSelection.AddItemCheck.Nochecking);
            sel1.AddRange(results.Drawing1Incomparable, vdSelection.AddItemCheck.Nochecking);
            vdSelection sel2 = new vdSelection();
            sel2.IgnoreGroups = true;
            sel2.SetUnRegisterDocument(d2);
            sel2.AddRange(results.Drawing2Common, vdSelection.AddItemCheck.Nochecking);
            sel2.AddRange(results.Drawing2Exclusive, vdSelection.AddItemCheck.Nochecking);
            sel2.AddRange(results.Drawing2Modified, vdSelection.AddItemCheck.Nochecking);
            sel2.AddRange(results.Drawing2Incomparable, vdSelection.AddItemCheck.Nochecking);

            vdDocument doc1 = null, doc2 = null;
            // doc2 is only attempted when doc1 succeeded. On any failure the partial documents are
            // disposed and the sources restored before returning -1, leaving d1 and d2 as they
            // began.
            try { doc1 = d1.CreateFromSelection(sel1); }
            catch { doc1 = null; }
            try { if (doc1 != null) doc2 = d2.CreateFromSelection(sel2); }
            catch { doc2 = null; }
            if (doc1 == null || doc2 == null)
            {
                if (doc1 != null) doc1.Dispose();
                if (doc2 != null) doc2.Dispose();
                restoreSources(d1, d2, m, m2);
                return -1;
            }
            // The temporary documents' own meters are saved and given back just before they are
            // disposed.
            ProgressMeter m11 = doc1.InternalSetMeterProgress(doc.MeterProgress);
            ProgressMeter m22 = doc2.InternalSetMeterProgress(doc.MeterProgress);
            // doc is emptied, then undo is disabled and modify events frozen while it is built.
            // Both are popped in reverse order at the end.
            doc.New();
            doc.UndoHistory.PushEnable(false);
            doc.FreezeModifyEvents.Push(true);
            // Gives a name such as "Compare A.ext with B.ext" from the two file names without
            // their folders.
            doc.FileName = string.Format("Compare " + Path.GetFileName(d1.FileName) + " with " + Path.GetFileName(d2.FileName));
            vdBlock block1 = null, block2 = null;
            // A failed AddFromDocument leaves its block null. Coloring, inserts and navigation are
            // then skipped, but doc keeps its new name and the count is still returned.
            try { block1 = doc.Blocks.AddFromDocument("drawing1", doc1, vdDocument.MergeTablesFlags.CreateNew); }
            catch { }
            try { block2 = doc.Blocks.AddFromDocument("drawing2", doc2, vdDocument.MergeTablesFlags.CreateNew); }
            catch { }
            doc.Prompt("\r\nDisposing..");
            doc1.InternalSetMeterProgress(m11);
            doc2.InternalSetMeterProgress(m22);
            doc1.Dispose();
            doc2.Dispose();

            // Same steps as restoreSources: undoes the tagging on the sources and gives back their
            // meters.
            d2.UndoHistory.StoreUndoGroup(false);
            d2.UndoHistory.Undo();
            d2.UndoHistory.PopEnable();

            d1.UndoHistory.StoreUndoGroup(false);
            d1.UndoHistory.Undo();
            d1.UndoHistory.PopEnable();

            d1.InternalSetMeterProgress(m);
            d2.InternalSetMeterProgress(m2);

            doc.Prompt(null);
            if (block1 != null && block2 != null)
            {
                doc.GlobalRenderProperties.Wire2dUseFontOutLines = vdRenderGlobalProperties.Wire2dUseFontOutLinesFlag.UseNativeTTFLists;

                // The handle table lets the later loop reach every object in doc. The meter total
                // counts one step for each entity of both blocks, each handle entry and each
                // block.
                SortedList list = doc.GetSortedHandleTable();
                doc.MeterProgress.start("Coloring entities", block1.Entities.Count + block2.Entities.Count + list.Count + doc.Blocks.Count);
                // Regions of Empty or Different figures from both drawings, grown as overlapping
                // boxes are added.
                vdArray<Box> changed_boxes = new vdArray<Box>();
                foreach (vdFigure fig in block1.Entities)
                {
                    doc.MeterProgress.Progress();
                    if (fig.XProperties["CompareStatus"] != null)
                    {
                        ObjectCompareStatus.CompareStatusFlags status=(ObjectCompareStatus.CompareStatusFlags)fig.XProperties["CompareStatus"];
                        switch(status)
                        {
                            case ObjectCompareStatus.CompareStatusFlags.Empty: fig.PenColor = new vdColor(doc.FileProperties.CompareDocumentSettings.NoMatchingObjectsColor1); break;
                            case ObjectCompareStatus.CompareStatusFlags.Same: fig.PenColor = new vdColor(doc.FileProperties.CompareDocumentSettings.SameObjectsColor); break;
                            case ObjectCompareStatus.CompareStatusFlags.Incomparable: fig.PenColor = new vdColor(doc.FileProperties.CompareDocumentSettings.IncomparableObjectsColor); break;
                            case ObjectCompareStatus.CompareStatusFlags.Different:
                                fig.PenColor = new vdColor(doc.FileProperties.CompareDocumentSettings.NoMatchingObjectsColor1);
                                fig.FadeEffect = doc.FileProperties.CompareDocumentSettings.DifferentObjectsFadeEffect;
                                break;
                        }
                        // Same and Incomparable figures are colored but add no region.
                        if (status== ObjectCompareStatus.CompareStatusFlags.Same) continue;
                        if (status == ObjectCompareStatus.CompareStatusFlags.Incomparable) continue;
                        Box box1 = new Box(fig.BoundingBox);
                        bool done = false;

                        // The new box is passed to AddBox of the first listed box it overlaps in
                        // 2D. It is appended as a new region only if none overlaps.
                        for (int k = 0; k < changed_boxes.Count; k++)
                        {
                            Box box = changed_boxes[k];
                            if (box.IntersectsWith2D(box1))
                            {
                                box.AddBox(box1);
                                done = true;
                                break;
                            }
                        }
                        if (!done) changed_boxes.AddItem(box1);
                    }
                }
                // Same coloring and region building for drawing 2, with its own no-match color.
                foreach (vdFigure fig in block2.Entities)
                {
                    doc.MeterProgress.Progress();
                    if (fig.XProperties["CompareStatus"] != null)
                    {
                        ObjectCompareStatus.CompareStatusFlags status = (ObjectCompareStatus.CompareStatusFlags)fig.XProperties["CompareStatus"];
                        switch (status)
                        {
                            case ObjectCompareStatus.CompareStatusFlags.Empty: fig.PenColor = new vdColor(doc.FileProperties.CompareDocumentSettings.NoMatchingObjectsColor2); break;
                            case ObjectCompareStatus.CompareStatusFlags.Same: fig.PenColor = new vdColor(doc.FileProperties.CompareDocumentSettings.SameObjectsColor); break;
                            case ObjectCompareStatus.CompareStatusFlags.Incomparable: fig.PenColor = new vdColor(doc.FileProperties.CompareDocumentSettings.IncomparableObjectsColor); break;
                            case ObjectCompareStatus.CompareStatusFlags.Different:
                                fig.PenColor = new vdColor(doc.FileProperties.CompareDocumentSettings.NoMatchingObjectsColor2);
                                fig.FadeEffect = doc.FileProperties.CompareDocumentSettings.DifferentObjectsFadeEffect;
                                break;
                        }
                        if (status == ObjectCompareStatus.CompareStatusFlags.Same) continue;
                        if (status == ObjectCompareStatus.CompareStatusFlags.Incomparable) continue;
                        Box box1 = new Box(fig.BoundingBox);
                        bool done = false;

                        for (int k = 0; k < changed_boxes.Count; k++)
                        {
                            Box box = changed_boxes[k];
                            if (box.IntersectsWith2D(box1))
                            {
                                box.AddBox(box1);
                                done = true;
                                break;
                            }
                        }
                        if (!done) changed_boxes.AddItem(box1);
                    }
                }

                // Parts that carry their own colors (hatch fills, attributes, dimension and leader
                // lines, polyface gradients, color codes in MText) are switched to ByBlock. They
                // then take their color from the owning figure instead of hiding the status color.
                foreach (DictionaryEntry ent in list)
                {
                    doc.MeterProgress.Progress();
                    vdFigure fig = ent.Value as vdFigure;
                    if (fig != null)
                    {
                        if (fig is IvdHatchFigure && ((IvdHatchFigure)fig).HatchProperties!=null)
                        {
                            ((IvdHatchFigure)fig).HatchProperties.FillColor = new vdColor(vdColor.ColorType.ByBlock);
                            ((IvdHatchFigure)fig).HatchProperties.FillBkColor = new vdColor(vdColor.ColorType.ByBlock);
                            ((IvdHatchFigure)fig).HatchProperties.gradientColor2 = new vdColor(vdColor.ColorType.ByBlock);
                        }
                        else if (fig is vdInsert)
                        {
                            foreach (vdFigure fig1 in (fig as vdInsert).Attributes)
                                fig1.PenColor = new vdColor(vdColor.ColorType.ByBlock);
                        }
                        else if (fig is vdDimension)
                        {
                            (fig as vdDimension).DimLineColor = new vdColor(vdColor.ColorType.ByBlock);
                            (fig as vdDimension).ExtLineColor = new vdColor(vdColor.ColorType.ByBlock);
                            (fig as vdDimension).TextColor = new vdColor(vdColor.ColorType.ByBlock);
                        }
                        else if (fig is vdLeader)(fig as vdLeader).LineColor = new vdColor(vdColor.ColorType.ByBlock);
                        else if (fig is vdPolyface)
                        {
                            vdPolyface poly = fig as vdPolyface;
                            // FaceList is handled in groups of five, and the fifth entry of each
                            // group is set to -1; with 10 entries, indices 4 and 9 change.
                            // Assigning FaceList to itself runs the property setter after the
                            // in-place edits.
                            for (int j = 4; j < poly.FaceList.Count; j += 5) poly.FaceList[j] = -1;
                            poly.FaceList = poly.FaceList;
                            poly.GradientColors = new ElevatedGradientColors();
                        }
                        else if (fig is vdMText)
                        {
                            (fig as vdMText).TextString = vdMText.FIxColorDigits((fig as vdMText).TextString,true);
                        }
                        // Update is called after the edits so each changed figure applies them.
                        fig.Update();
                    }
                }
                // Multiline elements are switched to ByBlock for the same reason.
                foreach (vdMultilineStyle mstyle in doc.MultilineStyles)
                {
                    foreach (vdMultilineStyleElement el in mstyle.Elements) el.ElementColor = new vdColor(vdColor.ColorType.ByBlock);
                }
                // Every other non-xref block gets ByBlock pens, so nested content takes the color
                // of the insert that places it.
                foreach (vdBlock block in doc.Blocks)
                {
                    doc.MeterProgress.Progress();
                    if (block.IsXref == false && block != block1 && block != block2)
                        foreach (vdFigure fig in block.Entities)
                        {
                            fig.PenColor = new vdColor(vdColor.ColorType.ByBlock);
                        }
                }
                doc.MeterProgress.stop();

                // Both blocks are inserted at the origin with no rotation and unit scale, so the
                // two drawings overlay in the same coordinates.
                doc.Model.Entities.AddItem(new vdInsert(doc, block1, new gPoint(), 0, 1, 1, 1));
                doc.Model.Entities.AddItem(new vdInsert(doc, block2, new gPoint(), 0, 1, 1, 1));
                ticks = Environment.TickCount - ticks;
                doc.Prompt("\r\nRender drawing..");
                doc.ZoomExtents();
                doc.Prompt(null);
                doc.Prompt(string.Format("\r\nCompare results:"+results.ToString()));
				doc.Prompt(null);

                // The model's extents after the inserts serve as the grid frame for ordering the
                // regions.
                Box allExtents = doc.Model.Entities.GetBoundingBox(true, false);

                // Sorting fixes the navigation order. Each region then gets a rectangle in
                // RectangleColor.
                changed_boxes.Sort(new BoxComparer(allExtents));
                foreach (Box box in changed_boxes)
                {
                    doc.Model.Entities.AddItem(new vdRect(doc, box.Min, box.Width, box.Height, 0) { PenColor = new vdColor(doc.FileProperties.CompareDocumentSettings.RectangleColor) });
                }
                doc.Redraw(true);
                doc.IsModified = true;
                // pos indexes changed_boxes. The loop reads keys until Escape or Enter, or until
                // doc is disposed.
                int pos = 0;
                if (navigate && changed_boxes.Count > 0)
                {
                    doc.Prompt("Press Arrow keys to navigate or Esc to exit");
                    while (!doc.IsDisposed)
                    {
                        Keys keyboard = doc.ActionUtility.getUserKeyValue();
                        // Up, Right and Space step forward; Down and Left step back. Any other key
                        // leaves pos and re-zooms the current region. Example with 3 regions:
                        // starting at 0, Right shows region 1 and Left from 0 wraps to 2.
                        if (keyboard == Keys.Up || keyboard == Keys.Right || keyboard == Keys.Space) pos++;
                        else if (keyboard == Keys.Down || keyboard == Keys.Left) pos--;
                        else if (keyboard == Keys.Escape || keyboard == Keys.Enter) break;
                        if (pos < 0) pos = changed_boxes.Count - 1;
                        else if (pos >= changed_boxes.Count) pos = 0;
                        // The region is copied so the stored box is not changed. It is moved into
                        // view coordinates and passed to AddWidth with its larger side before
                        // zooming to it.
                        Box vertex = new Box(changed_boxes[pos]);
                        vertex.TransformBy(doc.World2ViewMatrix);
                        vertex.AddWidth(Math.Max(vertex.Height, vertex.Width));
                        doc.ZoomWindow(vertex.Min,vertex.Max);
                        doc.Redraw(false);
                    }
                    doc.Prompt(null);
                }
            }

            // Reverses the pushes made after doc.New. This runs whether or not the blocks were
            // created.
            doc.FreezeModifyEvents.Pop();
            doc.UndoHistory.PopEnable();
            doc.IsModified = true;
            // Returns the count from Compare, not the number of regions.
            return change;
        }

        /// <summary>
        /// Orders boxes by a 5-by-5 cell index over the overall extents, row-major from the minimum
        /// corner. Boxes in the same cell are ordered by midpoint x.
        /// </summary>
        private class BoxComparer : IComparer<Box>
        {
            double columnsize, rowsize;
            double div=5;
            Box ext=new Box();
            public BoxComparer(Box overall)
            {
                ext = new Box(overall);
                columnsize = ext.Width / div;
                rowsize = ext.Height / div;
            }
            private int BoxPos(Box box)
            {
                gPoint pt = box.MidPoint;
                // Rounds to the nearest grid line. Example: extents 0..100 and midpoint (37, 63)
                // give column round(1.85)=2 and row round(3.15)=3, so the position is 3*5+2=17.
                int column = (int)Math.Round((pt.x - ext.Min.x) / columnsize);
                int row = (int)Math.Round((pt.y - ext.Min.y) / rowsize);
                return row * (int)div + column;
            }

            public int Compare(Box x, Box y)
            {
                int pos1 = BoxPos(x);
                int pos2 = BoxPos(y);
                // The x difference is truncated to int, so midpoints less than one unit apart
                // compare equal: 10.4 against 10.9 gives (int)-0.5 = 0.
                if (pos1 == pos2) return (int)(x.MidPoint.x - y.MidPoint.x);
                return pos1-pos2;
            }
        }
    }

}
