/*
 * Exposes three COM-visible wrappers: one for a figure selection, one for the document's
 * collection of selections, and one for the text style table. Each wrapper keeps the underlying
 * object in the inherited mObj field and reads it back through a typed Wrapper property. The
 * static cvdDocument.mIgnoreDeleted flag is shared by every wrapper. It decides whether
 * navigation, indexing, Count and enumeration skip items whose Deleted flag is set. Start, Last,
 * Next and Previous all move the underlying list's single ListPosition cursor, so each result
 * depends on the calls made before it.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;

namespace IxreNia
{
    #region vdSelection

    /// <summary>
    /// COM clients use this class to read and change a vdSelection. It adds skipping of deleted
    /// figures, coordinate conversion from user space for selection modes, and highlight handling
    /// on top of the wrapped object.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("B3CB9A88-9733-4a9e-AD78-D521CC9CFC8A")]
    [ComDefaultInterface(typeof(IxveVo.vdSelection))]
    [ComVisible(true)]
    public class cvdSelection : cvdObject, IxveVo.vdSelection, System.Collections.IEnumerable
    {
        /// <summary>
        /// The constructor is the only place that sets mObj, so this cast holds for every member of
        /// the class.
        /// </summary>
        internal vdSelection Wrapper { get { return (vdSelection)mObj; } }
        internal cvdSelection(vdSelection wrapObj)
        {
            mObj = wrapObj;
        }

        /// <summary>
        /// This reads a static flag instead of per-instance state, so changing it at once changes
        /// Count, the indexer, navigation and enumeration for every wrapper.
        /// </summary>
        bool IgnoreDeleted { get { return cvdDocument.mIgnoreDeleted; } }

        #region vdSelection Members

        public IxveVo.vdFigure Start
        {
            get
            {
                // The cursor moves to the first item. When deleted figures are ignored, the loop
                // below steps forward until it reaches a figure that is not deleted or the list
                // ends. The cursor is left on the returned figure.
                object entity = Wrapper.ListPosition.Start();
                if (IgnoreDeleted)
                {
                    // If the current item is not a vdFigure, obj is null, so with the flag on such
                    // an item produces a null result rather than being skipped.
                    vdFigure obj = entity as vdFigure;
                    if (obj != null)
                        while (obj.Deleted)
                        {
                            // This advances the shared cursor, so a later call to Next continues
                            // after the figure returned here.
                            obj = Wrapper.ListPosition.Next() as vdFigure;
                            if (obj == null)
                                break;
                        }
                    // If the walk ran past the end, obj is null here and the property returns
                    // null.
                    entity = obj;
                }
                if (entity == null)
                    return null;

                return cvdFigure.Create(entity as vdFigure);
            }
        }

        public IxveVo.vdFigure Last
        {
            get
            {
                // This mirrors Start but begins at the end and walks backward with Previous past
                // deleted figures.
                object entity = Wrapper.ListPosition.Last();
                if (IgnoreDeleted)
                {
                    vdFigure obj = entity as vdFigure;
                    if (obj != null)
                        while (obj.Deleted)
                        {
                            obj = Wrapper.ListPosition.Previous() as vdFigure;
                            if (obj == null)
                                break;
                        }
                    entity = obj;
                }
                if (entity == null)
                    return null;

                return cvdFigure.Create(entity as vdFigure);
            }
        }

        public IxveVo.vdFigure Next
        {
            get
            {
                // The cursor advances one step, then moves on past any deleted figures. For
                // example, with the cursor on A and items A, B (deleted), C, this step reads B,
                // the loop reads C, and C is returned with the cursor left on C.
                object entity = Wrapper.ListPosition.Next();
                if (IgnoreDeleted)
                {
                    vdFigure obj = entity as vdFigure;
                    if (obj != null)
                        while (obj.Deleted)
                        {
                            obj = Wrapper.ListPosition.Next() as vdFigure;
                            if (obj == null)
                                break;
                        }
                    entity = obj;
                }
                if (entity == null)
                    return null;

                return cvdFigure.Create(entity as vdFigure);
            }
        }

        public IxveVo.vdFigure Previous
        {
            get
            {
                // The cursor steps back one item, then keeps stepping back past deleted figures,
                // the reverse of Next.
                object entity = Wrapper.ListPosition.Previous();
                if (IgnoreDeleted)
                {
                    vdFigure obj = entity as vdFigure;
                    if (obj != null)
                        while (obj.Deleted)
                        {
                            obj = Wrapper.ListPosition.Previous() as vdFigure;
                            if (obj == null)
                                break;
                        }
                    entity = obj;
                }
                if (entity == null)
                    return null;

                return cvdFigure.Create(entity as vdFigure);
            }
        }

        public bool SetPosition(IxveVo.vdFigure entity)
        {
            // Placing the cursor on the given figure makes the following Next or Previous start
            // from it. The argument is dereferenced at once, so it must not be null.
            return Wrapper.ListPosition.SetPosition(entity.WrapperObject);
        }


        public IxveVo.vdFigure this[int Index]
        {
            get
            {
                // With the flag on, Index counts only figures that are not deleted. For example,
                // with A, B (deleted), C, Index 1 returns C.
                if (IgnoreDeleted)
                {
                    int curIndex = 0;
                    foreach (vdFigure fig in Wrapper)
                    {
                        if (!fig.Deleted)
                        {
                            // The figure is returned as soon as the count of live figures reaches
                            // Index. Each call scans from the start, so it costs time linear in
                            // the list length.
                            if (curIndex == Index)
                                return cvdFigure.Create(fig);
                            curIndex++;
                        }
                    }
                }
                // This lookup is reached when the flag is off, or when the flag is on but fewer
                // live figures than Index + 1 exist. In that second case Index counts deleted
                // items too.
                return cvdFigure.Create(Wrapper[Index]);
            }
        }

        public int Count
        {
            get
            {
                if (IgnoreDeleted)
                {
                    // Each read walks the whole list to count figures that are not deleted, so a
                    // loop that reads Count on every step costs quadratic time.
                    int cnt = 0;
                    foreach (vdFigure fig in Wrapper)
                    {
                        if (fig.Deleted)
                            continue;
                        cnt++;
                    }
                    return cnt;
                }
                else
                {
                    return Wrapper.Count;
                }
            }
        }


        /// <summary>
        /// Adds new selection and if selection already exist with the specified name it returns null.For Vlisp functions purposes.
        /// </summary>
        /// <param name="Name">The name of the selection.</param>
        /// <returns>Newly created selection or null if selection with the corresponding name already exist.</returns>
        public IxveVo.vdFigure Add(string Name)
        {
            // Both lookups need a document, so a selection that is not registered with one throws
            // here.
            if (Wrapper.Document == null)
                throw new vdGeneralException("Object is not Document register");
            // Name is parsed as a vdHandle and resolved to a figure in the document, not to a
            // selection. Null comes back when no figure of that type has that handle.
            vdFigure fig = Wrapper.Document.FindFromHandle(new vdHandle(Name), typeof(vdFigure)) as vdFigure;
            if (fig == null)
                return null;
            // The figure is added with no check, unlike SelectAtPoint and StartSelectAtWindow,
            // which remove invisible entities.
            Wrapper.AddItem(fig, true, vdSelection.AddItemCheck.Nochecking);
            return cvdFigure.Create(fig);
        }


        /// <summary>
        /// If selection exist it returns the selection otherwise it returns null.
        /// </summary>
        /// <param name="Name">The name of the selection.</param>
        /// <returns>The selection with the specified name or null.</returns>
        public IxveVo.vdFigure FindName(string Name)
        {
            if (Wrapper.Document == null)
                throw new vdGeneralException("Object is not Document register");
            // This uses the same handle lookup as Add. A figure is returned only if it exists in
            // the document and is also a member of this selection.
            vdFigure fig = Wrapper.Document.FindFromHandle(new vdHandle(Name), typeof(vdFigure)) as vdFigure;
            if (!Wrapper.FindItem(fig))
                return null;
            return cvdFigure.Create(fig);
        }


        /// <summary>
        /// Add new Figured in table.
        /// </summary>
        /// <param name="Object">The Figured to add.</param>
        /// <returns>True if successful otherwise FALSE.</returns>
        public bool AddItem(IxveVo.vdFigure Object)
        {
            // The method always returns true. The argument is cast with as, so a wrapper that does
            // not hold a vdFigure passes null to the underlying AddItem.
            Wrapper.AddItem(Object.WrapperObject as vdFigure, true, vdSelection.AddItemCheck.Nochecking);
            return true;
        }


        /// <summary>
        /// Remove Figured of table.
        /// </summary>
        /// <param name="Object">The found Figured.</param>
        /// <returns>True if successful remove otherwise False.</returns>
        public bool RemoveItem(IxveVo.vdFigure Object)
        {
            // The result is whatever the underlying RemoveItem reports, for example whether the
            // figure was a member.
            return Wrapper.RemoveItem(Object.WrapperObject as vdFigure);
        }


        /// <summary>
        /// The name of the selection
        /// </summary>
        public string Name
        {
            get
            {
                return Wrapper.Name;
            }
            set
            {
                // The comparison ignores case, so renaming "Sel" to "SEL" returns early and leaves
                // the stored name unchanged.
                if (String.Compare(Wrapper.Name, value, true) == 0)
                    return;
                // Names must be unique among the document's selections, and this check needs
                // Document to be set.
                if (Wrapper.Document.Selections.FindName(value) != null)
                    throw new vdGeneralException("Table Name already exist");
                Wrapper.Name = value;
            }
        }

        /// <summary>
        /// Remove all entities from the selection.
        /// </summary>
        public void RemoveAll()
        {
            Wrapper.RemoveAll();
        }

        /// <summary>
        /// Removes all and frees this table from dynamic table.
        /// </summary>
        public void Free()
        {
            // The selection is emptied first, then detached from the document's selections. The
            // wrapper still refers to the detached vdSelection afterwards.
            RemoveAll();
            Wrapper.Document.Selections.RemoveItem(Wrapper);
        }

        /// <summary>
        /// Update current selection.
        /// </summary>
        public void Update()
        {
            // Each figure in the selection is asked to refresh itself. The selection itself is not
            // otherwise changed.
            foreach (vdFigure fig in Wrapper)
                fig.Update();
        }

        /// <summary>
        /// Remove all entities in selection and deleted
        /// </summary>
        public void ClearAll()
        {
            // Figures are flagged Deleted while the selection can still reach them. They stay in
            // the document, and after RemoveAll this selection no longer holds them.
            foreach (vdFigure fig in Wrapper)
                fig.Deleted = true;
            Wrapper.RemoveAll();
        }


        /// <summary>
        /// Selects entities using the specified selection mode.
        /// </summary>
        /// <param name="Mode">A string indicating selection.(PREV,ALL,LAST,F,WP,CP,W,C)</param>
        /// <param name="FirstCorner">A VARIANT or a three-element array containing the coordinates of a point.This point represents the first point of the window, crossing-window, polygon, or fence selection mode.</param>
        /// <param name="OtherCorner">A VARIANT or a three-element array containing the coordinates of a point. This point represents the second corner of the window or crossing-window selection mode.</param>
        public void Select(object Mode, object FirstCorner, object OtherCorner)
        {
            // A mode that is not a string returns silently. Matching ignores case through the
            // invariant culture, and a string that matches no case below does nothing.
            string sMode = Mode as string;
            if (sMode == null)
                return;
            switch (sMode.ToLower(System.Globalization.CultureInfo.InvariantCulture))
            {
                case "prev":
                    {
                        // The contents of the document's selection named VDRAW_PREVIOUS_SELSET are
                        // merged into this one without checks.
                        Wrapper.AddRange(Wrapper.Document.Selections.Add("VDRAW_PREVIOUS_SELSET"), vdSelection.AddItemCheck.Nochecking);
                        return;
                    }
                case "all":
                    {
                        Wrapper.Select(MiviTro.Render.RenderSelect.SelectingMode.All, null);
                        return;
                    }
                case "last":
                    {
                        Wrapper.Select(MiviTro.Render.RenderSelect.SelectingMode.Last, null);
                        return;
                    }
                case "f":
                    {
                        // For fence, window-polygon and crossing-polygon modes, FirstCorner holds
                        // the whole point list. The points are converted from user coordinates to
                        // view coordinates in place by the combined user-to-world and
                        // world-to-view matrix.
                        gPoints pts = Variants.Variant2GPoints(FirstCorner);
                        (Wrapper.Document.User2WorldMatrix * Wrapper.Document.World2ViewMatrix).Transform(pts);
                        Wrapper.Select(MiviTro.Render.RenderSelect.SelectingMode.Fence, pts);
                        return;
                    }
                case "wp":
                    {
                        gPoints pts = Variants.Variant2GPoints(FirstCorner);
                        (Wrapper.Document.User2WorldMatrix * Wrapper.Document.World2ViewMatrix).Transform(pts);
                        Wrapper.Select(MiviTro.Render.RenderSelect.SelectingMode.WindowPolygon, pts);
                        return;
                    }
                case "cp":
                    {
                        gPoints pts = Variants.Variant2GPoints(FirstCorner);
                        (Wrapper.Document.User2WorldMatrix * Wrapper.Document.World2ViewMatrix).Transform(pts);
                        Wrapper.Select(MiviTro.Render.RenderSelect.SelectingMode.CrossingWindowPolygon, pts);
                        return;
                    }
                case "w":
                    {
                        // For window and crossing modes only, OtherCorner is read, and the two
                        // corners become a two-point list in view coordinates.
                        gPoints pts = new gPoints();
                        pts.Add(Variants.Variant2GPoint(FirstCorner));
                        pts.Add(Variants.Variant2GPoint(OtherCorner));
                        (Wrapper.Document.User2WorldMatrix * Wrapper.Document.World2ViewMatrix).Transform(pts);
                        Wrapper.Select(MiviTro.Render.RenderSelect.SelectingMode.WindowRectangle, pts);
                        return;
                    }
                case "c":
                    {
                        // This is the same two-corner conversion as window mode. Crossing mode
                        // also picks up figures that only cross the rectangle.
                        gPoints pts = new gPoints();
                        pts.Add(Variants.Variant2GPoint(FirstCorner));
                        pts.Add(Variants.Variant2GPoint(OtherCorner));
                        (Wrapper.Document.User2WorldMatrix * Wrapper.Document.World2ViewMatrix).Transform(pts);
                        Wrapper.Select(MiviTro.Render.RenderSelect.SelectingMode.CrossingWindowRectangle, pts);
                        return;
                    }
            }
        }

        /// <summary>
        /// Get the bounding box of current entities.
        /// </summary>
        /// <remarks>Not useful for VBScripting read only</remarks>
        /// <returns>A variant holding the bounding box.</returns>
        public object GetBoundExtends()
        {
            // The box that bounds the current members is converted to a variant for COM callers.
            Box box = Wrapper.GetBoundingBox();
            return Variants.Box2variant(box);
        }

        /// <summary>
        /// Adds entity at the specified point.
        /// </summary>
        /// <param name="point">A Point sensitive Variant or a three-element array containing the coordinates of a point.This point is set with top right of the PickSize.and the array has to match the user coordinate system where the left bottom corner if the screen is 0,0,0.</param>
        /// <returns>The found entity otherwise NULL.</returns>
        public IxveVo.vdFigure SelectAtPoint(object point)
        {
            vdDocument doc = Wrapper.Document;

            // The point goes from user to world to view coordinates, then to integer pixels. The
            // pick is made within the scaled pick size, and the lock-layer option allows adding
            // figures to selections.
            gPoint pnt = doc.User2WorldMatrix.Transform(Variants.Variant2GPoint(point));
            pnt = doc.World2ViewMatrix.Transform(pnt);
            vdFigure fig = doc.ActionLayout.GetEntityFromPoint(doc.ActiveActionRender.View2PixelI(pnt)
                , doc.ActiveActionRender.GlobalProperties.PickSizeScaled, false, vdDocument.LockLayerMethodEnum.EnableAddToSelections);
            if (fig == null)
                return null;
            // The found figure is added with invisible entities removed, so the returned figure
            // may not end up in the selection.
            Wrapper.AddItem(fig, true, vdSelection.AddItemCheck.RemoveInVisibleEntities);
            return cvdFigure.Create(fig);
        }

        /// <summary>
        /// Invalidated views related to this table.
        /// </summary>
        /// <remarks>read only usually for null table</remarks>
        public void Invalidate()
        {
            if (Wrapper.Document == null)
                throw new vdGeneralException("Object is not Document register");
            Wrapper.Invalidate();
        }

        /// <summary>
        /// Starts entity selection at current viewport.
        /// </summary>
        /// <param name="RefPoint">First corner variant.</param>
        /// <param name="RemoveMode">Add or remove found items mode.</param>
        /// <returns>If any items found returns TRUE otherwise FALSE.</returns>
        public bool StartSelectAtWindow(object RefPoint, bool RemoveMode)
        {
            // RefPoint is converted from user to view coordinates and used as the first corner of
            // an interactive window selection. The other corner comes from the user.
            vdDocument doc = Wrapper.Document;
            gPoint pnt = Variants.Variant2GPoint(RefPoint);
            pnt = doc.User2WorldMatrix.Transform(pnt);
            pnt = doc.World2ViewMatrix.Transform(pnt);
            vdSelection sel = null;
            Box viewParBox;
            // Only a Success status changes this selection. Any other status returns false without
            // touching it.
            if (doc.ActionUtility.getUserStartWindowSelection(true, pnt, out sel, out viewParBox) == MiviTro.Actions.StatusCode.Success)
            {
                foreach (vdFigure fig in sel)
                {
                    // In remove mode, each found figure is taken out of this selection. Otherwise
                    // it is added with invisible entities removed.
                    if (RemoveMode)
                    {
                        Wrapper.RemoveItem(fig);
                        continue;
                    }
                    Wrapper.AddItem(fig, true, vdSelection.AddItemCheck.RemoveInVisibleEntities);
                }
                // The result reports whether the window found anything, not how many figures were
                // actually added or removed.
                if (sel.Count > 0)
                    return true;
            }
            return false;
        }

        /// <summary>
        /// Transform current entities.
        /// </summary>
        /// <param name="mat">The transfrom matrix.</param>
        public void Transformby(IxveVo.vdmatrix mat)
        {
            // The matrix must be this library's cvdmatrix wrapper, or the cast throws
            // InvalidCastException.
            Wrapper.Transformby(((cvdmatrix)mat).Wrapper);
        }

        /// <summary>
        /// Shows or hide Grips at current entites.
        /// </summary>
        /// <param name="nvalue">True to show or false to hide grips.</param>
        public void ShowGrips(bool nvalue)
        {
            // The grip flag is set on every member figure, and each figure keeps that value after
            // it leaves the selection.
            foreach (vdFigure fig in Wrapper)
                fig.ShowGrips = nvalue;
        }

        /// <summary>
        /// Creates a bitmap containing a rendered image of the selection.
        /// </summary>
        /// <param name="ImageWidth">The image width.</param>
        /// <param name="ImageHeight">The image height.</param>
        /// <returns>Bitmap object of the rendered image otherwise NULL.</returns>
        public object RenderToBitmap(int ImageWidth, int ImageHeight)
        {
            // The image uses an empty background colour, the document's active render and the
            // requested size. A null bitmap gives a null result, and any other bitmap is converted
            // to an IPictureDisp for COM callers.
            System.Drawing.Bitmap bit = Wrapper.ToImage(System.Drawing.Color.Empty, Wrapper.Document.ActiveRender, new System.Drawing.Size(ImageWidth, ImageHeight), null);
            if (bit == null)
                return null;
            return IxreNia.STDOLE.Utilities.BitmapToIPictureDisp(bit);
        }


        /// <summary>
        /// Filter the current entities at the selection.
        /// </summary>
        /// <param name="filter">The filetr to apply.</param>
        /// <returns>True if entities filtered.</returns>
        public bool ApplyFilter(IxveVo.vdFilterObject filter)
        {
            // The filter must be the library's cvdFilterObject wrapper, or the cast throws.
            return Wrapper.ApplyFilter(((cvdFilterObject)filter).Wrapper);
        }


        public IxveVo.VdConstHighLight HighLight
        {
            get 
            {
                // Only two states can be read back. After setting VdHightLightInvisible, the
                // wrapped flag is false, so the getter reports VdHightLightShowNormal.
                if (Wrapper.HighLight)
                    return IxveVo.VdConstHighLight.VdHightLightDot;
                return IxveVo.VdConstHighLight.VdHightLightShowNormal;
            }
            set 
            {
                if (value == IxveVo.VdConstHighLight.VdHightLightDot)
                    Wrapper.HighLight = true;
                else
                    Wrapper.HighLight = false;

                // Undo recording is turned off while each member's highlight and visibility
                // change, then restored by the matching PopEnable. Without a document neither call
                // is made.
                if (Wrapper.Document != null)
                    Wrapper.Document.UndoHistory.PushEnable(false);
                foreach (vdFigure fig in Wrapper)
                {
                    fig.HighLight = Wrapper.HighLight;
                    // Every figure is made Visible first. Only the Invisible value then hides it,
                    // so any other value also shows figures that were hidden.
                    fig.visibility = vdFigure.VisibilityEnum.Visible;
                    if (value == IxveVo.VdConstHighLight.VdHightLightInvisible)
                        fig.visibility = vdFigure.VisibilityEnum.Invisible;
                }
                if (Wrapper.Document != null)
                    Wrapper.Document.UndoHistory.PopEnable();
            }
        }

        #endregion

        #region IEnumerable Members

        public System.Collections.IEnumerator GetEnumerator()
        {
            int index = 0;
            // The array is sized by Count, which already honours the ignore-deleted flag, so it
            // matches the number of figures the loop below keeps.
            Array items = Array.CreateInstance(typeof(object), Count);
            foreach (vdFigure fig in Wrapper)
            {
                if (IgnoreDeleted)
                    if (fig.Deleted)
                        continue;
                // A new wrapper is created for each figure, and the enumerator walks this fixed
                // array. Changes made to the selection after this call are not seen.
                object obj = cvdFigure.Create(fig);
                items.SetValue(obj, index);
                index++;
            }
            return items.GetEnumerator();
        }

        #endregion

    }

    #endregion

    #region vdSelections

    /// <summary>
    /// COM clients use this class to reach the document's collection of selections. It creates a
    /// fresh cvdSelection wrapper each time it returns a selection.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("D0969380-9971-45ee-BCD9-F629A551D640")]
    [ComDefaultInterface(typeof(IxveVo.vdSelections))]
    [ComVisible(true)]
    public class cvdSelections : cvdObject, IxveVo.vdSelections, System.Collections.IEnumerable
    {
        internal vdSelections Wrapper { get { return (vdSelections)mObj; } }
        internal cvdSelections(vdSelections wrapObj)
        {
            mObj = wrapObj;
        }
        #region vdSelections Members

        public IxveVo.vdSelection this[int Index]
        {
            // A new wrapper is created on every access, so two reads of the same index give
            // different wrapper objects. No deleted-item filtering is applied here.
            get { return new cvdSelection(Wrapper[Index]); }
        }

        public int Count
        {
            get { return Wrapper.Count; }
        }

        public IxveVo.vdSelection Add(string Name)
        {
            // Whatever selection the underlying Add returns is wrapped without a null check.
            return new cvdSelection(Wrapper.Add(Name));
        }

        public IxveVo.vdSelection FindName(string Name)
        {
            // A null result is passed through as null rather than being wrapped.
            vdSelection table = Wrapper.FindName(Name);
            if (table == null)
                return null;
            return new cvdSelection(table);
        }

        public bool AddItem(IxveVo.vdSelection Object)
        {
            // The argument must be a cvdSelection, or the cast throws. The method always returns
            // true.
            Wrapper.AddItem(((cvdSelection)Object).Wrapper);
            return true;
        }

        public bool RemoveItem(IxveVo.vdSelection Object)
        {
            // The argument must be a cvdSelection for the same reason, and the result comes from
            // the underlying RemoveItem.
            return Wrapper.RemoveItem(((cvdSelection)Object).Wrapper);
        }

        public void FreeAll()
        {
            // Each selection is emptied before the collection is cleared. The member figures stay
            // in the document and are not flagged Deleted.
            foreach (vdSelection table in Wrapper)
                table.RemoveAll();
            Wrapper.RemoveAll();
        }

        /// <summary>
        /// Creates a named selectionbasedAdds new selection with a vdFilterObject(add new selection if does not exist).
        /// <seealso cref="IxveVo.vdFilterObject"/>
        /// </summary>
        /// <param name="Name">The name of the selection.</param>
        /// <param name="filter">A vdFilterObject object used to filter the contents of the selection.</param>
        /// <returns>Newly created selection.</returns>
        /// <remarks>Use CreateFilter methods to create new vdFilterObject.</remarks>
        public IxveVo.vdSelection FilterSelect(string Name, IxveVo.vdFilterObject filter)
        {
            // The selection is obtained through the document's Selections collection, not through
            // this wrapper directly. The filter then fills it from the document.
            vdSelection table = Wrapper.Document.Selections.Add(Name);
            table.FilterSelect(((cvdFilterObject)filter).Wrapper);
            return new cvdSelection(table);
        }

        /// <summary>
        /// Creates a filter to select from the database.
        /// </summary>
        /// <param name="Types">Types to include in the filter.</param>
        /// <param name="Layers">Layers to include in the filter.</param>
        /// <returns>A new vdFilterObject object</returns>
        /// <remarks>Not Usefull for VBScripting</remarks>
        public IxveVo.vdFilterObject CreateFilter(object Types, object Layers)
        {
            // Types and Layers are each converted from a variant to a string array and appended to
            // the new filter's lists.
            vdFilterObject filter = new vdFilterObject();
            filter.Types.AddRange(Variants.Variant2StringsArray(Types));
            filter.Layers.AddRange(Variants.Variant2StringsArray(Layers));
            return new cvdFilterObject(filter);
        }
        #endregion

        #region IEnumerable Members

        public System.Collections.IEnumerator GetEnumerator()
        {
            int index = 0;
            // All selections are copied into a fixed array at the time of the call. No
            // deleted-item filtering is applied.
            Array items = Array.CreateInstance(typeof(object), Wrapper.Count);
            foreach (vdSelection table in Wrapper)
            {
                object obj = new cvdSelection(table);
                items.SetValue(obj, index);
                index++;
            }
            return items.GetEnumerator();
        }

        #endregion
    }

    #endregion

    #region vdTextstyles
    /// <summary>
    /// COM clients use this class for the text style table. It applies the same cursor navigation
    /// and deleted-item skipping as cvdSelection, but creates wrappers with new cvdTextstyle.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("E9A64E7C-DF7B-4202-99A5-A7CFF3E4F687")]
    [ComDefaultInterface(typeof(IxveVo.vdTextstyles))]
    [ComVisible(true)]
    public class cvdTextstyles : cvdObject, IxveVo.vdTextstyles, System.Collections.IEnumerable
    {
        internal vdTextstyles Wrapper { get { return (vdTextstyles)mObj; } }
        internal cvdTextstyles(vdTextstyles wrapObj)
        {
            mObj = wrapObj;
        }

        /// <summary>
        /// This reads the same static flag as cvdSelection, so one setting controls both classes.
        /// </summary>
        bool IgnoreDeleted { get { return cvdDocument.mIgnoreDeleted; } }

        #region vdTextstyles Members

        public IxveVo.vdTextstyle Start
        {
            get
            {
                // The cursor moves to the first style, then forward past deleted styles when the
                // flag is on. An item that is not a vdTextstyle yields null.
                object ent = Wrapper.ListPosition.Start();
                if (IgnoreDeleted)
                {
                    vdTextstyle obj = ent as vdTextstyle;
                    if (obj != null)
                        while (obj.Deleted)
                        {
                            obj = Wrapper.ListPosition.Next() as vdTextstyle;
                            if (obj == null)
                                break;
                        }
                    ent = obj;
                }
                if (ent == null)
                    return null;

                return new cvdTextstyle(ent as vdTextstyle);
            }
        }

        public IxveVo.vdTextstyle Last
        {
            get
            {
                // The cursor moves to the last style, then backward past deleted styles.
                object ent = Wrapper.ListPosition.Last();
                if (IgnoreDeleted)
                {
                    vdTextstyle obj = ent as vdTextstyle;
                    if (obj != null)
                        while (obj.Deleted)
                        {
                            obj = Wrapper.ListPosition.Previous() as vdTextstyle;
                            if (obj == null)
                                break;
                        }
                    ent = obj;
                }
                if (ent == null)
                    return null;

                return new cvdTextstyle(ent as vdTextstyle);
            }
        }

        public IxveVo.vdTextstyle Next
        {
            get
            {
                // The cursor advances, then keeps advancing past deleted styles, and is left on
                // the returned style.
                object ent = Wrapper.ListPosition.Next();
                if (IgnoreDeleted)
                {
                    vdTextstyle obj = ent as vdTextstyle;
                    if (obj != null)
                        while (obj.Deleted)
                        {
                            obj = Wrapper.ListPosition.Next() as vdTextstyle;
                            if (obj == null)
                                break;
                        }
                    ent = obj;
                }
                if (ent == null)
                    return null;

                return new cvdTextstyle(ent as vdTextstyle);
            }
        }

        public IxveVo.vdTextstyle Previous
        {
            get
            {
                // The cursor steps back, then keeps stepping back past deleted styles.
                object ent = Wrapper.ListPosition.Previous();
                if (IgnoreDeleted)
                {
                    vdTextstyle obj = ent as vdTextstyle;
                    if (obj != null)
                        while (obj.Deleted)
                        {
                            obj = Wrapper.ListPosition.Previous() as vdTextstyle;
                            if (obj == null)
                                break;
                        }
                    ent = obj;
                }
                if (ent == null)
                    return null;

                return new cvdTextstyle(ent as vdTextstyle);
            }
        }

        public bool SetPosition(IxveVo.vdTextstyle entity)
        {
            // The argument must be a cvdTextstyle, or the cast throws. The cursor is then placed
            // on its wrapped style.
            return Wrapper.ListPosition.SetPosition(((cvdTextstyle)entity).Wrapper);
        }

        public IxveVo.vdTextstyle this[int Index]
        {
            get
            {
                // With the flag on, Index counts only live styles. For example, with S0, S1
                // (deleted), S2, Index 1 returns S2.
                if (IgnoreDeleted)
                {
                    int curIndex = 0;
                    foreach (vdTextstyle textstyle in Wrapper)
                    {
                        if (!textstyle.Deleted)
                        {
                            if (curIndex == Index)
                                return new cvdTextstyle(textstyle);
                            curIndex++;

                        }
                    }
                }
                // This lookup is reached when the flag is off or no live style matched, and it
                // uses the raw position including deleted styles.
                return new cvdTextstyle(Wrapper[Index]);
            }
        }

        public int Count
        {
            get
            {
                // Each read walks the whole table to count styles that are not deleted.
                if (IgnoreDeleted)
                {
                    int cnt = 0;
                    foreach (vdTextstyle textstyle in Wrapper)
                    {
                        if (textstyle.Deleted)
                            continue;
                        cnt++;
                    }
                    return cnt;
                }
                return Wrapper.Count;
            }
        }

        public IxveVo.vdTextstyle Add(string Name)
        {
            // The style created by the underlying Add is wrapped as it is returned.
            return new cvdTextstyle(Wrapper.Add(Name));
        }

        public IxveVo.vdTextstyle FindName(string Name)
        {
            // A null lookup result is passed through as null.
            vdTextstyle textstyle = Wrapper.FindName(Name);
            if (textstyle == null)
                return null;
            return new cvdTextstyle(textstyle);
        }

        public bool AddItem(IxveVo.vdTextstyle Object)
        {
            // The argument must be a cvdTextstyle, and the method always returns true.
            Wrapper.AddItem(((cvdTextstyle)Object).Wrapper);
            return true;
        }

        public bool RemoveItem(IxveVo.vdTextstyle Object)
        {
            return Wrapper.RemoveItem(((cvdTextstyle)Object).Wrapper);
        }

        #endregion

        #region IEnumerable Members

        public System.Collections.IEnumerator GetEnumerator()
        {
            int index = 0;
            // The array is sized by Count, which honours the flag, so it matches the styles the
            // loop keeps. The enumerator walks this fixed copy.
            Array items = Array.CreateInstance(typeof(object), Count);
            foreach (vdTextstyle textstyle in Wrapper)
            {
                if (IgnoreDeleted)
                    if (textstyle.Deleted)
                        continue;
                object obj = new cvdTextstyle(textstyle);
                items.SetValue(obj, index);
                index++;
            }
            return items.GetEnumerator();
        }

        #endregion
    }
    #endregion
}
