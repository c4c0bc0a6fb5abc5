/*
 * Moves table entries and figures between vdDocument instances and removes unused table entries,
 * with helpers that clear or trim the command-action stacks of the model and layouts. Copying
 * follows one pattern: each source entry is looked up by name in the matching table of this
 * document, where an existing entry is undeleted and then kept or overwritten with
 * MatchProperties, and a missing one is cloned into this document. MergeSelection and
 * CreateFromSelection copy the tables a selection depends on and then its figures, while
 * MergeTables merges the tables gathered from another document through PureMergeTables and can
 * also merge its layouts. The GetUsed methods, Purge and DeleteUnusedTables run a
 * vdTableDependeciesArgs through GetUsedTables, GetUnUsedTables or GetTableDependecies and read
 * back the collections it fills. Most edits are wrapped in undo groups or made with undo disabled,
 * and long loops report through MeterProgress start, Progress and stop calls.
 */
using System;
using System.Runtime.InteropServices;

using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.vdObjects
{
    public sealed partial class vdDocument
    {

        /// <summary>
        /// This method clears every undo loaded command from the memory.
        /// Note this method doesn't call the Undo function that is because
        ///all loaded undo commands cannot be undone because they are clear from
        ///the memory.
        /// </summary>
        /// <param name="KeepBaseAction">Specify <b>true</b> to ensure that all BaseActions are kept in the undo stack.</param>
        /// <param name="ClearGrips">Specify true to clear all Grips</param>
        /// <example>
        /// C#
        /// <code>
        ///
        /// vdDocument doc=new vdDocument();
        /// //create a new line
        /// vdLine line=new vdLine(doc);
        ///
        /// //Store Undo event
        /// doc.UndoHistory.StoreUndo(true);
        /// doc.Model.Entities.AddItem(line);
        /// //Store Undo event
        /// doc.UndoHistory.StoreUndo(true);
        ///
        /// //goes first step back , so the line will be removed
        /// doc.UndoHistory.Undo();
        /// doc.ActionRemoveAll(true,true);
        ///
        /// </code>
        /// </example>
        public void ActionRemoveAll(bool KeepBaseAction, bool ClearGrips)
        {
            // The model and every layout keep their own action stack, so each is cleared
            // separately; a missing model or layouts collection is skipped rather than failing.
            if (mModel != null)
                mModel.ActionRemoveAll(KeepBaseAction, ClearGrips);

            // Null slots in the layouts collection are skipped, so only real layouts are cleared.
            if (mLayOuts != null)
                foreach (vdLayout t in mLayOuts)
                    if (t != null)
                        t.ActionRemoveAll(KeepBaseAction, ClearGrips);

            // Once every stack is cleared, the document-level action counter goes back to zero so
            // it matches the now empty stacks.
            mCommandActionsCount = 0;
        }
        /// <summary>
        /// This method remove the last command from the current command stack.
        /// </summary>
        /// <param name="removeOnlyUserWaiting">Specify <b>true</b> to remove last command only if it is user action.</param>
        public void ActionRemoveLast(bool removeOnlyUserWaiting)
        {
            // When the active layout has an active viewport, that viewport's stack holds the
            // current command, so removal goes there; otherwise it goes to the layout's own stack.
            if (ActiveLayOut.ActiveViewPort != null)
            {
                // With removeOnlyUserWaiting set, nothing is removed unless the current action is
                // waiting for user input, so an action that is still running stays on the stack.
                if (removeOnlyUserWaiting && (!ActiveLayOut.ActiveViewPort.ActiveAction.UserWaiting))
                    return;

                ActiveLayOut.ActiveViewPort.ActionRemoveLast(true);
            }
            else
            {
                // Same user-waiting check as the viewport branch, applied to the layout's own
                // active action.
                if (removeOnlyUserWaiting && (!ActiveLayOut.ActiveAction.UserWaiting))
                    return;

                ActiveLayOut.ActionRemoveLast(true);
            }
        }

        /// <summary>
        /// Occurs when user or developer inserts a BaseAction in the current command stack before its executes.
        /// <para>Use this to get base action properties. When developer handles this event can take from the user the base action and assign it for example to derived type of action </para>
        /// <para>Developer can set Cancel=true on the Data.Cancel to avoid base action be added at the current base action stack</para>
        /// </summary>
        [ComVisible(false)]
        public void InitBaseAction(object sender, ref MiviTro.Actions.BaseAction action)
        {
            // With no handler attached, the action passes through unchanged.
            if (OnInitBaseAction != null)
            {
                // The event takes the action as a ref object, so it is boxed into a local to let a
                // handler swap in a different action, such as a derived type.
                object actobj = action;
                OnInitBaseAction(sender, ref actobj);
                // Whatever the handler left is cast back; if it is not a BaseAction, the caller
                // gets null.
                action = actobj as MiviTro.Actions.BaseAction;
            }
        }


        /// <summary>
        /// Creates a new document from a part of an existing document.
        /// </summary>
        ///<param name="set">The selection set that is used to create the document.</param>
        public vdDocument CreateFromSelection(vdSelection set)
        {
            // Only a selection that belongs to this document is accepted; a selection from any
            // other document returns null and nothing is created.
            if (set.Document != this)
                return null;

            // The new document starts empty: it takes on the top-most document's open flags and is
            // then cleared before anything is copied in.
            vdDocument document = new vdDocument(true);
            document.Openflags |= Document.TopMostDocumet.Openflags;
            document.ClearAll();

            // Undo recording is turned off while the copy is built, so the new document does not
            // start with an undo history of the merge; PopEnable below restores the earlier state.
            document.UndoHistory.PushEnable(false);

            if (this.Document != null)
            {
                // The precision setting is carried over before merging so copied data is stored
                // with the same precision as in the source.
                document.FileProperties.DoublePrecision = this.Document.FileProperties.DoublePrecision;
            }

            // The new document borrows the source document's progress meter while merging, so
            // progress appears where the caller is watching; the meter it had before is put back
            // afterwards.
            ProgressMeter prevmeter = document.InternalSetMeterProgress(set.Document.MeterProgress);

            // Document-level properties are matched first, then the selection's tables and figures
            // are merged in through MergeSelection.
            document.MatchProperties(this);
            document.MergeSelection(set);

            document.InternalSetMeterProgress(prevmeter);
            document.UndoHistory.PopEnable();

            return document;
        }


        /// <summary>
        /// Copies entities from another vdSelection in to current document .
        /// </summary>
        public bool MergeSelection(vdSelection set)
        {
            // Action handling is frozen for the whole merge and released by PopFreezeActions at
            // the end, so the two calls must stay paired.
            this.PushFreezeActionsTrue();
            // A dependency query over all table types is run on the selection, so only the layers,
            // blocks, styles and other entries that its figures use are copied, not the whole
            // source tables.
            vdTableDependeciesArgs tableArgs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.All);
            set.GetTableDependecies(tableArgs);

            // The sum is the step count passed to the progress meter, which advances once per
            // processed item in the loops below.
            long totalobj = set.Count + set.Document.ProxyClasses.Count +
                tableArgs.Layers.Count + tableArgs.Blocks.Count + tableArgs.DimStyles.Count +
                tableArgs.LineTypes.Count + tableArgs.ImageDefs.Count + tableArgs.HatchPatterns.Count + tableArgs.MultilineStyles.Count;

            MeterProgress.start("Creating Drawing", totalobj);

            // Tables are copied before any figure so that cloned figures can find their layers,
            // blocks and styles in this document under the same names.
            foreach (vdLayer layer in tableArgs.Layers)
            {
                MeterProgress.Progress();
                vdLayer newlayer = Layers.FindName(layer.Name);
                // A same-named layer already here is revived if it was deleted and overwritten
                // with the source layer's properties, so the existing object is kept rather than
                // replaced.
                if (newlayer != null)
                {
                    newlayer.Deleted = false;
                    newlayer.MatchProperties(layer, this);
                }
                else
                {
                    newlayer = layer.Clone(this) as vdLayer;
                    Layers.AddItem(newlayer);
                }

                // With a GUID handle table in use, the source object's GUID is given to its
                // counterpart here so both documents identify it the same way; an empty GUID
                // leaves the target's identity as is.
                if (FileProperties.UseGuidHandleTable && layer.Document != null)
                {
                    Guid guid = layer.Document.HandleTableGuid.GetObjectGuid(layer);
                    if (guid != Guid.Empty)
                        HandleTableGuid.InternalReplaceGuid(newlayer, guid);
                }
            }

            // Blocks follow the same find-or-clone and GUID-transfer steps as layers.
            foreach (vdBlock block in tableArgs.Blocks)
            {
                MeterProgress.Progress();
                vdBlock oldblock = Blocks.FindName(block.Name);
                if (oldblock != null)
                {
                    oldblock.Deleted = false;
                    oldblock.MatchProperties(block, this);
                }
                else
                {
                    oldblock = block.Clone(this) as vdBlock;
                    Blocks.AddItem(oldblock);
                }

                if (FileProperties.UseGuidHandleTable && block.Document != null)
                {
                    Guid guid = block.Document.HandleTableGuid.GetObjectGuid(block);
                    if (guid != Guid.Empty)
                        HandleTableGuid.InternalReplaceGuid(oldblock, guid);
                }
            }

            // Text styles follow the same find-or-clone and GUID-transfer steps.
            foreach (vdTextstyle textstyle in tableArgs.TextStyles)
            {
                MeterProgress.Progress();
                vdTextstyle oldtextstyle = TextStyles.FindName(textstyle.Name);
                if (oldtextstyle != null)
                {
                    oldtextstyle.Deleted = false;
                    oldtextstyle.MatchProperties(textstyle, this);
                }
                else
                {
                    oldtextstyle = textstyle.Clone(this) as vdTextstyle;
                    TextStyles.AddItem(oldtextstyle);
                }
                if (FileProperties.UseGuidHandleTable && textstyle.Document != null)
                {
                    Guid guid = textstyle.Document.HandleTableGuid.GetObjectGuid(textstyle);
                    if (guid != Guid.Empty)
                        HandleTableGuid.InternalReplaceGuid(oldtextstyle, guid);
                }
            }

            // Dimension styles follow the same find-or-clone and GUID-transfer steps.
            foreach (vdDimstyle dimstyle in tableArgs.DimStyles)
            {
                MeterProgress.Progress();
                vdDimstyle olddimstyle = DimStyles.FindName(dimstyle.Name);
                if (olddimstyle != null)
                {
                    olddimstyle.Deleted = false;
                    olddimstyle.MatchProperties(dimstyle, this);
                }
                else
                {
                    olddimstyle = dimstyle.Clone(this) as vdDimstyle;
                    DimStyles.AddItem(olddimstyle);
                }
                if (FileProperties.UseGuidHandleTable && dimstyle.Document != null)
                {
                    Guid guid = dimstyle.Document.HandleTableGuid.GetObjectGuid(dimstyle);
                    if (guid != Guid.Empty)
                        HandleTableGuid.InternalReplaceGuid(olddimstyle, guid);
                }
            }

            // Line types follow the same find-or-clone and GUID-transfer steps.
            foreach (vdLineType linetype in tableArgs.LineTypes)
            {
                MeterProgress.Progress();
                vdLineType oldlinetype = LineTypes.FindName(linetype.Name);
                if (oldlinetype != null)
                {
                    oldlinetype.Deleted = false;
                    oldlinetype.MatchProperties(linetype, this);
                }
                else
                {
                    oldlinetype = linetype.Clone(this) as vdLineType;
                    LineTypes.AddItem(oldlinetype);
                }
                if (FileProperties.UseGuidHandleTable && linetype.Document != null)
                {
                    Guid guid = linetype.Document.HandleTableGuid.GetObjectGuid(linetype);
                    if (guid != Guid.Empty)
                        HandleTableGuid.InternalReplaceGuid(oldlinetype, guid);
                }
            }


            // Multiline styles follow the same find-or-clone and GUID-transfer steps.
            foreach (vdMultilineStyle mlinestyle in tableArgs.MultilineStyles)
            {
                MeterProgress.Progress();
                vdMultilineStyle oldmlinestyle = MultilineStyles.FindName(mlinestyle.Name);
                if (oldmlinestyle != null)
                {
                    oldmlinestyle.Deleted = false;
                    oldmlinestyle.MatchProperties(mlinestyle, this);
                }
                else
                {
                    oldmlinestyle = mlinestyle.Clone(this) as vdMultilineStyle;
                    MultilineStyles.AddItem(oldmlinestyle);
                }
                if (FileProperties.UseGuidHandleTable && mlinestyle.Document != null)
                {
                    Guid guid = mlinestyle.Document.HandleTableGuid.GetObjectGuid(mlinestyle);
                    if (guid != Guid.Empty)
                        HandleTableGuid.InternalReplaceGuid(oldmlinestyle, guid);
                }
            }




            // Hatch patterns follow the same find-or-clone and GUID-transfer steps.
            foreach (vdHatchPattern patern in tableArgs.HatchPatterns)
            {
                MeterProgress.Progress();
                vdHatchPattern oldpatern = HatchPatterns.FindName(patern.Name);
                if (oldpatern != null)
                {
                    oldpatern.Deleted = false;
                    oldpatern.MatchProperties(patern, this);
                }
                else
                {
                    oldpatern = patern.Clone(this) as vdHatchPattern;
                    HatchPatterns.AddItem(oldpatern);
                }
                if (FileProperties.UseGuidHandleTable && patern.Document != null)
                {
                    Guid guid = patern.Document.HandleTableGuid.GetObjectGuid(patern);
                    if (guid != Guid.Empty)
                        HandleTableGuid.InternalReplaceGuid(oldpatern, guid);
                }
            }



            // Image definitions follow the same pattern, stored in the Images table.
            foreach (vdImageDef img in tableArgs.ImageDefs)
            {
                MeterProgress.Progress();
                vdImageDef oldimg = Images.FindName(img.Name);
                if (oldimg != null)
                {
                    oldimg.Deleted = false;
                    oldimg.MatchProperties(img, this);
                }
                else
                {
                    oldimg = img.Clone(this) as vdImageDef;
                    Images.AddItem(oldimg);
                }
                if (FileProperties.UseGuidHandleTable && img.Document != null)
                {
                    Guid guid = img.Document.HandleTableGuid.GetObjectGuid(img);
                    if (guid != Guid.Empty)
                        HandleTableGuid.InternalReplaceGuid(oldimg, guid);
                }
            }


            // Lights come from the whole source document rather than from the selection's
            // dependency set, so every source light is added or matched here.
            foreach (vdLight light in set.Document.Lights)
            {
                MeterProgress.Progress();
                vdLight oldlight = Lights.FindName(light.Name);
                if (oldlight != null)
                {
                    oldlight.Deleted = false;
                    oldlight.MatchProperties(light, this);
                }
                else
                {
                    oldlight = light.Clone(this) as vdLight;
                    Lights.AddItem(oldlight);
                }
                if (FileProperties.UseGuidHandleTable && light.Document != null)
                {
                    Guid guid = light.Document.HandleTableGuid.GetObjectGuid(light);
                    if (guid != Guid.Empty)
                        HandleTableGuid.InternalReplaceGuid(oldlight, guid);
                }
            }


            // Proxy classes are matched by CommonName and only added when missing; an existing
            // class with that name is left untouched.
            foreach (vdProxyClass pclass in set.Document.ProxyClasses)
            {
                MeterProgress.Progress();
                if (ProxyClasses.FindName(pclass.CommonName) == null)
                {
                    ProxyClasses.AddItem((vdProxyClass)pclass.Clone());
                }
            }


            // Default table entries are ensured after the tables are merged and before any figure
            // is copied, so figures that rely on defaults find them.
            EnsureDefaults();

            // The resolver copies the selection's figures into the active layout's entities and
            // keeps track of source-to-copy pairs, so a figure already copied as a reference of an
            // earlier one is not added twice.
            var resolver = new ResolveReferenceObjects(this.ActiveLayOut.Entities, set, 0);
            foreach (vdFigure clonefig in set)
            {
                MeterProgress.Progress();

                // A figure that was already brought in while resolving an earlier figure's
                // references is returned here; only when no copy exists yet is it added
                // explicitly.
                vdFigure copyfig = resolver.GetNewAddedOfItem(clonefig);
                if (copyfig == null)
                {
                    // A figure the resolver cannot add yields null and is skipped, so it also gets
                    // no group membership or GUID.
                    copyfig = resolver.AddReference(clonefig, false, false);
                    if (copyfig == null)
                        continue;
                }

                // Group membership is rebuilt in this document: each live group the source figure
                // belongs to is found or created here by name, and the copied figure is added to
                // it.
                if (clonefig.BelongsTo != null && clonefig.BelongsTo.Count > 0)
                {
                    foreach (vdGroup group in clonefig.BelongsTo)
                    {
                        // Deleted source groups are ignored, so a figure never brings back a group
                        // that was removed.
                        if (group.Deleted)
                            continue;
                        vdGroup newgroup = Groups.FindName(group.Name);
                        if (newgroup != null)
                        {
                            newgroup.Deleted = false;
                            newgroup.MatchProperties(group, this);
                        }
                        else
                        {
                            // A newly cloned group gets its name, description and selectable flag
                            // set again explicitly after cloning.
                            newgroup = group.Clone(this) as vdGroup;
                            newgroup.Name = group.Name;
                            newgroup.Description = group.Description;
                            newgroup.Selectable = group.Selectable;
                            Groups.AddItem(newgroup);
                        }
                        if (FileProperties.UseGuidHandleTable && group.Document != null)
                        {
                            Guid guid = group.Document.HandleTableGuid.GetObjectGuid(group);
                            if (guid != Guid.Empty)
                                HandleTableGuid.InternalReplaceGuid(newgroup, guid);
                        }
                        // The copy, not the source figure, joins the group, so membership points
                        // to objects in this document.
                        newgroup.AddItem(copyfig);
                    }
                }

                // The figure itself also takes over its source GUID when GUID handles are in use,
                // as table entries do above.
                if (FileProperties.UseGuidHandleTable && clonefig.Document != null)
                {
                    Guid guid = clonefig.Document.HandleTableGuid.GetObjectGuid(clonefig);
                    if (guid != Guid.Empty)
                        HandleTableGuid.InternalReplaceGuid(copyfig, guid);
                }
            }
            // Meter and freeze state are ended before the dependency args are disposed; the method
            // returns true on every path that reaches the end.
            MeterProgress.stop();
            this.PopFreezeActions();
            tableArgs.Dispose();
            return true;
        }


        /// <summary>
        /// Merges the entities table from the vdDocument document to the current document.
        /// </summary>
        /// <param name="document">The source document.</param>
        /// <param name="mergeLayouts">Merge also the layouts.</param>
        /// <param name="replaceExist">In case that the copied object already exist at the table ,
        /// if true it will replace the old existed, if false the old one will remain at the table unchanged.</param>
        public bool MergeTables(vdDocument document, bool mergeLayouts, bool replaceExist)
        {
            // The boolean is mapped to a merge mode: true means Redefine (overwrite same-named
            // entries), false means KeepExisting (leave them unchanged).
            return MergeTables(document, mergeLayouts, (replaceExist ? MergeTablesFlags.Redefine : MergeTablesFlags.KeepExisting));
        }


        /// <summary>
        /// Merges each table collected in tbargs into this document under one merge mode: a missing
        /// entry is cloned in; a same-named one is always undeleted, then left as is for
        /// KeepExisting, overwritten for Redefine, or, for any other mode, kept while the source
        /// entry is renamed with a unique postfix and cloned as a separate entry. Default entries
        /// of this document are never overwritten or duplicated; image definitions are handled
        /// without that default check. No undo grouping is done here; MergeTables provides it.
        /// </summary>
        internal void PureMergeTables(vdTableDependeciesArgs tbargs, vdDocument document, MergeTablesFlags mergeflags)
        {
            long totalobj =
                tbargs.Layers.Count + tbargs.Blocks.Count + tbargs.TextStyles.Count +
                tbargs.DimStyles.Count + tbargs.LineTypes.Count + tbargs.HatchPatterns.Count + tbargs.ImageDefs.Count + tbargs.MultilineStyles.Count + document.ProxyClasses.Count;

            MeterProgress.start("Merge Tables", totalobj);

            // One postfix is built per call from a fresh GUID, so every entry renamed in this
            // merge shares the same suffix and differs from names made by earlier merges.
            string postfix = "_" + MiviTro.Serialize.Activator.EncodeGuid(Guid.NewGuid());

            foreach (vdLayer layer in tbargs.Layers)
            {
                MeterProgress.Progress();
                vdLayer thislayer = Layers.FindName(layer.Name);
                if (thislayer != null)
                {
                    thislayer.Deleted = false;
                    // For example, with CreateNew and a layer named Walls in both documents, the
                    // existing Walls stays, the source layer is renamed Walls plus the postfix,
                    // and a clone under that name is added; with KeepExisting only the undelete
                    // happens.
                    if (mergeflags != MergeTablesFlags.KeepExisting && !Layers.IsDefault(thislayer))
                    {
                        if (mergeflags == MergeTablesFlags.Redefine)
                            thislayer.MatchProperties(layer, this);
                        else
                        {
                            // The rename is applied to the source entry itself before cloning, so
                            // the clone carries the new name; MergeTables undoes its recorded
                            // changes to the source document afterwards.
                            layer.Name += postfix;
                            Layers.Add(layer.Clone(this) as vdLayer);
                        }
                    }
                }
                else
                {
                    // An entry with no same-named counterpart here is cloned in regardless of the
                    // merge mode.
                    Layers.Add(layer.Clone(this) as vdLayer);
                }
            }

            // Blocks use the same three-way merge rule as layers.
            foreach (vdBlock block in tbargs.Blocks)
            {
                MeterProgress.Progress();
                vdBlock thisblock = Blocks.FindName(block.Name);
                if (thisblock != null)
                {
                    thisblock.Deleted = false;
                    if (mergeflags != MergeTablesFlags.KeepExisting && !Blocks.IsDefault(thisblock))
                    {
                        if (mergeflags == MergeTablesFlags.Redefine)
                            thisblock.MatchProperties(block, this);
                        else
                        {
                            block.Name += postfix;
                            Blocks.Add(block.Clone(this) as vdBlock);
                        }
                    }
                }
                else
                {
                    Blocks.Add(block.Clone(this) as vdBlock);
                }
            }



            // Text styles use the same three-way merge rule.
            foreach (vdTextstyle textstyle in tbargs.TextStyles)
            {
                MeterProgress.Progress();
                vdTextstyle thistextstyle = TextStyles.FindName(textstyle.Name);
                if (thistextstyle != null)
                {
                    thistextstyle.Deleted = false;
                    if (mergeflags != MergeTablesFlags.KeepExisting && !TextStyles.IsDefault(thistextstyle))
                    {
                        if (mergeflags == MergeTablesFlags.Redefine)
                            thistextstyle.MatchProperties(textstyle, this);
                        else
                        {
                            textstyle.Name += postfix;
                            TextStyles.Add(textstyle.Clone(this) as vdTextstyle);
                        }
                    }
                }
                else
                {
                    TextStyles.Add(textstyle.Clone(this) as vdTextstyle);
                }
            }



            // Dimension styles use the same three-way merge rule.
            foreach (vdDimstyle dimstyle in tbargs.DimStyles)
            {
                MeterProgress.Progress();
                vdDimstyle thisdimstyle = DimStyles.FindName(dimstyle.Name);
                if (thisdimstyle != null)
                {
                    thisdimstyle.Deleted = false;
                    if (mergeflags != MergeTablesFlags.KeepExisting && !DimStyles.IsDefault(thisdimstyle))
                    {
                        if (mergeflags == MergeTablesFlags.Redefine)
                            thisdimstyle.MatchProperties(dimstyle, this);
                        else
                        {
                            dimstyle.Name += postfix;
                            DimStyles.Add(dimstyle.Clone(this) as vdDimstyle);
                        }
                    }
                }
                else
                {
                    DimStyles.Add(dimstyle.Clone(this) as vdDimstyle);
                }
            }



            // Line types use the same three-way merge rule.
            foreach (vdLineType linetype in tbargs.LineTypes)
            {
                MeterProgress.Progress();
                vdLineType thislinetype = LineTypes.FindName(linetype.Name);
                if (thislinetype != null)
                {
                    thislinetype.Deleted = false;
                    if (mergeflags != MergeTablesFlags.KeepExisting && !LineTypes.IsDefault(thislinetype))
                    {
                        if (mergeflags == MergeTablesFlags.Redefine)
                            thislinetype.MatchProperties(linetype, this);
                        else
                        {
                            linetype.Name += postfix;
                            LineTypes.Add(linetype.Clone(this) as vdLineType);
                        }
                    }
                }
                else
                {
                    LineTypes.Add(linetype.Clone(this) as vdLineType);
                }
            }


            // Hatch patterns use the same three-way merge rule.
            foreach (vdHatchPattern hatch in tbargs.HatchPatterns)
            {
                MeterProgress.Progress();
                vdHatchPattern thishatch = HatchPatterns.FindName(hatch.Name);
                if (thishatch != null)
                {
                    thishatch.Deleted = false;
                    if (mergeflags != MergeTablesFlags.KeepExisting && !HatchPatterns.IsDefault(thishatch))
                    {
                        if (mergeflags == MergeTablesFlags.Redefine)
                            thishatch.MatchProperties(hatch, this);
                        else
                        {
                            hatch.Name += postfix;
                            HatchPatterns.Add(hatch.Clone(this) as vdHatchPattern);
                        }
                    }
                }
                else
                {
                    HatchPatterns.Add(hatch.Clone(this) as vdHatchPattern);
                }
            }



            foreach (vdImageDef imgdef in tbargs.ImageDefs)
            {
                MeterProgress.Progress();
                vdImageDef thisimgdef = Images.FindName(imgdef.Name);
                if (thisimgdef != null)
                {
                    thisimgdef.Deleted = false;
                    // Unlike the other tables, the image check tests only the merge mode, so a
                    // same-named image definition can be redefined or duplicated whether or not it
                    // is a default entry.
                    if (mergeflags != MergeTablesFlags.KeepExisting)
                    {
                        if (mergeflags == MergeTablesFlags.Redefine)
                            thisimgdef.MatchProperties(imgdef, this);
                        else
                        {
                            imgdef.Name += postfix;
                            Images.Add(imgdef.Clone(this) as vdImageDef);
                        }
                    }
                }
                else
                {
                    Images.Add(imgdef.Clone(this) as vdImageDef);
                }
            }



            // Multiline styles use the same three-way merge rule.
            foreach (vdMultilineStyle multilinestyle in tbargs.MultilineStyles)
            {
                MeterProgress.Progress();
                vdMultilineStyle thismultilinestyle = MultilineStyles.FindName(multilinestyle.Name);
                if (thismultilinestyle != null)
                {
                    thismultilinestyle.Deleted = false;
                    if (mergeflags != MergeTablesFlags.KeepExisting && !MultilineStyles.IsDefault(thismultilinestyle))
                    {
                        if (mergeflags == MergeTablesFlags.Redefine)
                            thismultilinestyle.MatchProperties(multilinestyle, this);
                        else
                        {
                            multilinestyle.Name += postfix;
                            MultilineStyles.Add(multilinestyle.Clone(this) as vdMultilineStyle);
                        }
                    }
                }
                else
                {
                    MultilineStyles.Add(multilinestyle.Clone(this) as vdMultilineStyle);
                }
            }

            // Proxy classes ignore the merge mode: one is only added when no class with the same
            // CommonName exists here.
            foreach (vdProxyClass pclass in document.ProxyClasses)
            {
                MeterProgress.Progress();
                if (ProxyClasses.FindName(pclass.CommonName) == null)
                {
                    ProxyClasses.AddItem((vdProxyClass)pclass.Clone());
                }
            }
            MeterProgress.stop();

        }


        /// <summary>
        /// Merges the tables from the vdDocument document to the current document.
        /// </summary>
        /// <param name="document">The source document.</param>
        /// <param name="mergeLayouts">Merge also the layouts.</param>
        /// <param name="mergeflags">How to merge the tables</param>
        public bool MergeTables(vdDocument document, bool mergeLayouts, MergeTablesFlags mergeflags)
        {
            // Merging a document into itself is refused and returns false without changing
            // anything.
            if (this == document) return false;

            // All changes to this document are grouped into one undo group, closed at the end, so
            // the merge can be undone in one step.
            this.UndoHistory.StoreUndoGroup(true);
            bool redefine = false;

            // Undo is forced on for the source document and a group is opened there, so edits made
            // to it during the merge, such as postfixed names, are recorded and can be rolled back
            // below.
            document.UndoHistory.PushEnable(true);
            document.UndoHistory.StoreUndoGroup(true);

            // The dependency args are built from the source document and disposed right after the
            // table merge; they are not needed for the layout step.
            vdTableDependeciesArgs tbargs = new vdTableDependeciesArgs(document);
            PureMergeTables(tbargs, document, mergeflags);
            tbargs.Dispose();
            tbargs = null;


            // Layouts are redefined for every mode except CreateNew and a zero flag value; with
            // CreateNew an existing layout is kept as is rather than duplicated under a new name.
            if (mergeflags == MergeTablesFlags.CreateNew)
                redefine = false;
            else
                redefine = mergeflags != 0;


            // When layouts are merged, the model's properties are matched first if redefining,
            // then each source layout is found by name here, revived and optionally matched, or
            // cloned in when missing.
            if (mergeLayouts)
            {
                if (redefine)
                    this.Model.MatchProperties(document.Model, this);

                foreach (vdLayout layout in document.LayOuts)
                {
                    vdLayout thislayout = LayOuts.FindName(layout.Name);
                    if (thislayout != null)
                    {
                        thislayout.Deleted = false;
                        if (redefine)
                            thislayout.MatchProperties(layout, this);
                    }
                    else
                    {
                        this.LayOuts.AddItem(layout.Clone(this) as vdLayout);
                    }
                }
            }

            // The source document's group is closed and then undone, reverting the changes
            // recorded on it during the merge; its undo state is then restored by PopEnable before
            // this document's group is closed.
            document.UndoHistory.StoreUndoGroup(false);
            document.UndoHistory.Undo();
            document.UndoHistory.PopEnable();
            this.UndoHistory.StoreUndoGroup(false);

            return true;
        }


        /// <summary>
        /// Requests only the multiline-style table, lets GetUsedTables fill the used entries, and
        /// takes the collection before disposing the args; the other GetUsed methods below work the
        /// same way for their own table.
        /// </summary>
        public vdMultilineStyles GetUsedMultiLineStyles()
        {
            vdTableDependeciesArgs tbargs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.MultiLineStyles);
            GetUsedTables(tbargs);
            vdMultilineStyles mlts = tbargs.MultilineStyles;
            tbargs.Dispose();
            return mlts;
        }

        /// <summary>
        /// Gets a collection that contains all used layers .
        /// </summary>
        public vdLayers GetUsedLayers()
        {
            // Only the layer table type is requested, so the used-table scan fills the Layers
            // collection that is returned.
            vdTableDependeciesArgs tbargs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.Layers);
            GetUsedTables(tbargs);
            vdLayers layers = tbargs.Layers;
            tbargs.Dispose();
            return layers;
        }

        /// <summary>
        /// Gets a collection that contains all used blocks .
        /// </summary>
        public vdBlocks GetUsedBlocks()
        {
            vdTableDependeciesArgs tbargs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.Blocks);
            GetUsedTables(tbargs);
            vdBlocks blocks = tbargs.Blocks;
            tbargs.Dispose();
            return blocks;
        }

        /// <summary>
        /// Gets a collection that contains all used dimstyles .
        /// </summary>
        public vdDimstyles GetUsedDimStyles()
        {
            vdTableDependeciesArgs tbargs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.DimStyles);
            GetUsedTables(tbargs);
            vdDimstyles dimstyles = tbargs.DimStyles;
            tbargs.Dispose();
            return dimstyles;
        }

        /// <summary>
        /// Gets a collection that contains all used linetypes .
        /// </summary>
        public vdLineTypes GetUsedLineTypes()
        {
            vdTableDependeciesArgs tbargs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.LineTypes);
            GetUsedTables(tbargs);
            vdLineTypes types = tbargs.LineTypes;
            tbargs.Dispose();
            return types;
        }

        /// <summary>
        /// Gets a collection that contains all used text styles .
        /// </summary>
        public vdTextstyles GetUsedTextStyles()
        {
            vdTableDependeciesArgs tbargs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.TextStyles);
            GetUsedTables(tbargs);
            vdTextstyles textstyles = tbargs.TextStyles;
            tbargs.Dispose();
            return textstyles;
        }

        /// <summary>
        /// Gets a collection that contains all used images.
        /// </summary>
        public vdImages GetUsedImages()
        {
            vdTableDependeciesArgs tbargs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.ImageDefs);
            GetUsedTables(tbargs);
            vdImages images = tbargs.ImageDefs;
            tbargs.Dispose();
            return images;
        }


        /// <summary>
        /// Gets a collection that contains all used hatch patterns.
        /// </summary>
        public vdHatchPatterns GetUsedPatterns()
        {
            vdTableDependeciesArgs tbargs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.HatchPatterns);
            GetUsedTables(tbargs);
            vdHatchPatterns patterns = tbargs.HatchPatterns;
            tbargs.Dispose();
            return patterns;
        }


        /// <summary>
        /// Gets if a object is depended to the outer drawing.
        /// </summary>
        /// <param name="outer">The outer drawing</param>
        /// <param name="obj">The object to check</param>
        /// <returns>True if the object depends on the outer drawing</returns>
        public static bool IsObjectDependOn(vdBaseObject outer, vdPrimary obj)
        {
            // The walker lists the references from outer to obj; a single reference is enough to
            // return true, and none returns false.
            return ObjectWalker.getObjectReferences(outer, obj, true).Count > 0;
        }


        /// <summary>
        /// Gets if a table entry of a document currently in use..
        /// </summary>
        /// <param name="obj">The table object to check</param>
        /// <param name="checkUndoIsInAction">if true it checks undo is in action and return false always</param>
        /// <returns>True if the object already in use</returns>
        internal bool InternalIsTableObjectDependOn(vdPrimary obj, bool checkUndoIsInAction)
        {
            // With the flag set, a running undo or redo always reports the object as unused,
            // without scanning dependencies.
            if (checkUndoIsInAction && this.UndoHistory.IsInAction)
                return false;

            // The args are built with obj as the target and all table types enabled; the
            // dependency scan sets IsObjectFound when something in the document uses obj.
            vdTableDependeciesArgs tbargs = new vdTableDependeciesArgs(obj, vdTableDependeciesArgs.TableTypes.All);
            this.Document.GetTableDependecies(tbargs);
            bool found = tbargs.IsObjectFound;
            tbargs.Dispose();
            return found;
        }

        /// <summary>
        /// Gets if a table entry of a document currently in use..
        /// </summary>
        /// <param name="obj">The table object to check</param>
        /// <returns>True if the object already in use</returns>

        public bool IsTableObjectDependOn(vdPrimary obj)
        {
            // The public check always scans, even while undo is in action.
            return InternalIsTableObjectDependOn(obj, false);
        }

        ///  <summary>
        ///  This method is used to remove unused tables from the drawing.
        ///  <para>Use this method with caution, layers, shapes, styles and other objects that are not used
        ///  are deleted from document.</para>
        ///  </summary>
        ///  <returns>Return the number of objects that are removed</returns>
        public int Purge()
        {
            // Counts table entries deleted by this call; external references cleared at the end
            // are not included.
            int total = 0;

            // Every deletion, including the external-reference purge, happens inside one undo
            // group named PURGE, so a single undo brings all removed entries back.
            UndoHistory.StoreUndoGroup(true, "PURGE");

            vdTableDependeciesArgs tableargs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.All);
            // GetUnUsedTables fills the args with entries no object refers to; each loop below
            // deletes them through InternalDeleteNoCheck, which is called without a further in-use
            // check.
            GetUnUsedTables(tableargs);
            long totcount = tableargs.Layers.Count + tableargs.Blocks.Count + tableargs.DimStyles.Count + tableargs.LineTypes.Count + tableargs.TextStyles.Count + tableargs.ImageDefs.Count + tableargs.HatchPatterns.Count + tableargs.MultilineStyles.Count;

            MeterProgress.start("Purging", totcount);

            // Default entries of a table are skipped in each loop, so they survive even when
            // nothing uses them and are not counted.
            foreach (vdBlock block in tableargs.Blocks)
            {
                MeterProgress.Progress();
                if (Blocks.IsDefault(block)) continue;
                block.InternalDeleteNoCheck();
                total++;
            }

            foreach (vdDimstyle dimstyle in tableargs.DimStyles)
            {
                MeterProgress.Progress();
                if (DimStyles.IsDefault(dimstyle)) continue;
                dimstyle.InternalDeleteNoCheck();
                total++;
            }

            foreach (vdLayer layer in tableargs.Layers)
            {
                MeterProgress.Progress();
                if (Layers.IsDefault(layer)) continue;
                layer.InternalDeleteNoCheck();
                total++;
            }

            foreach (vdLineType linetype in tableargs.LineTypes)
            {
                MeterProgress.Progress();
                if (LineTypes.IsDefault(linetype)) continue;
                linetype.InternalDeleteNoCheck();
                total++;
            }

            foreach (vdMultilineStyle mlinestyle in tableargs.MultilineStyles)
            {
                MeterProgress.Progress();
                if (MultilineStyles.IsDefault(mlinestyle)) continue;
                mlinestyle.InternalDeleteNoCheck();
                total++;
            }

            foreach (vdTextstyle textstyle in tableargs.TextStyles)
            {
                MeterProgress.Progress();
                if (TextStyles.IsDefault(textstyle)) continue;
                textstyle.InternalDeleteNoCheck();
                total++;
            }


            // Image definitions have no default check here, so every unused one is deleted and
            // counted.
            foreach (vdImageDef img in tableargs.ImageDefs)
            {
                MeterProgress.Progress();
                img.InternalDeleteNoCheck();
                total++;
            }


            foreach (vdHatchPattern hatch in tableargs.HatchPatterns)
            {
                MeterProgress.Progress();
                if (HatchPatterns.IsDefault(hatch)) continue;
                hatch.InternalDeleteNoCheck();
                total++;
            }

            MeterProgress.stop();

            // External references are purged after the table loops, still inside the undo group.
            ExternalReferences.Purge();
            UndoHistory.StoreUndoGroup(false, "PURGE");

            tableargs.Dispose();
            return total;
        }


        /// <summary>
        /// Deletes the passed table objects that are not used in the document.
        /// </summary>
        /// <param name="layers">Collection of unused layers</param>
        /// <param name="blocks">Collection of unused blocks</param>
        /// <param name="dimstyles">Collection of unused dimstyles</param>
        /// <param name="linetypes">Collection of unused linetypes</param>
        /// <param name="textstyles">Collection of unused textstyles</param>
        /// <param name="images">Collection of unused image definition</param>
        /// <param name="hatchpatterns">Collection of unused hatchpatterns</param>

        public void DeleteUnusedTables(vdLayers layers, vdBlocks blocks, vdDimstyles dimstyles, vdLineTypes linetypes, vdTextstyles textstyles, vdImages images, vdHatchPatterns hatchpatterns)
        {
            // The caller supplies candidate entries; each is deleted only if it is not already
            // deleted, not a default entry and not found among the entries the document actually
            // uses.
            UndoHistory.StoreUndoGroup(true);

            // Only the table types for which the caller passed a collection are requested, so
            // GetUsedTables fills just those.
            vdTableDependeciesArgs tableargs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.GetTableTypes(layers, blocks, dimstyles, linetypes, textstyles, images, hatchpatterns));
            GetUsedTables(tableargs);

            // A null used-layers collection means layers were not requested, and the whole layer
            // step is skipped; the same holds for each table below.
            if (tableargs.Layers != null)
                foreach (vdLayer layer in layers)
                    if (!layer.Deleted && !Layers.IsDefault(layer))
                        if (tableargs.Layers.FindItem(layer) == false)
                            layer.InternalDeleteNoCheck();

            if (tableargs.Blocks != null)
                foreach (vdBlock block in blocks)
                    if (!block.Deleted && !Blocks.IsDefault(block))
                        if (tableargs.Blocks.FindItem(block) == false)
                            block.InternalDeleteNoCheck();

            if (tableargs.DimStyles != null)
                foreach (vdDimstyle dimstyle in dimstyles)
                    if (!dimstyle.Deleted && !DimStyles.IsDefault(dimstyle))
                        if (tableargs.DimStyles.FindItem(dimstyle) == false)
                            dimstyle.InternalDeleteNoCheck();

            if (tableargs.LineTypes != null)
                foreach (vdLineType linetype in linetypes)
                    if (!linetype.Deleted && !LineTypes.IsDefault(linetype))
                        if (tableargs.LineTypes.FindItem(linetype) == false)
                            linetype.InternalDeleteNoCheck();

            if (tableargs.TextStyles != null)
                foreach (vdTextstyle textstyle in textstyles)
                    if (!textstyle.Deleted && !TextStyles.IsDefault(textstyle))
                        if (tableargs.TextStyles.FindItem(textstyle) == false)
                            textstyle.InternalDeleteNoCheck();

            // Image definitions are checked only for deletion and use, with no default-entry test.
            if (tableargs.ImageDefs != null)
                foreach (vdImageDef imagedef in images)
                    if (!imagedef.Deleted && (tableargs.ImageDefs.FindItem(imagedef) == false))
                        imagedef.InternalDeleteNoCheck();

            if (tableargs.HatchPatterns != null)
                foreach (vdHatchPattern hatchpattern in hatchpatterns)
                    if (!hatchpattern.Deleted && !HatchPatterns.IsDefault(hatchpattern))
                        if (tableargs.HatchPatterns.FindItem(hatchpattern) == false)
                            hatchpattern.InternalDeleteNoCheck();
            // The undo group is closed after all tables are processed, so the deletions undo
            // together.
            UndoHistory.StoreUndoGroup(false);
            tableargs.Dispose();
        }
    }
}
