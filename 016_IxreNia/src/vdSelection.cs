/*
 * Exposes selection sets, and the document's list of them, to COM clients. Figures are wrapped
 * through cvdFigure.Create and selections in a new cvdSelection on each call. cvdSelection gathers
 * figures by handle string, by point, by rectangle, fence or polygon, or by an interactive window.
 * Client coordinates are mapped from user space through world into view space before they reach
 * the native selection. Navigation, Count, the indexer and enumeration honour the shared
 * cvdDocument.mIgnoreDeleted flag, while cvdSelections applies no such filter.
 */
using System;
using System.Drawing;
using System.IO;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Render;
using MiviTro.Professional.Control;
using MiviTro.Professional.vdCommandLine;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Generics;
using MiviTro.Actions;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using System.Runtime.InteropServices;

namespace IxreNia
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("B3CB9A88-9733-4a9e-AD78-D521CC9CFC8A")]
	[ComVisible(true)]
	[ComDefaultInterface(typeof(IxveVo.vdSelection))]
	public class cvdSelection : IxreNia.cvdObject, IxveVo.vdSelection, System.Collections.IEnumerable
	{
		internal MiviTro.Professional.vdCollections.vdSelection Wrapper
		{
			get
			{
				return (MiviTro.Professional.vdCollections.vdSelection)this.mObj;
			}
		}

		internal cvdSelection(MiviTro.Professional.vdCollections.vdSelection wrapObj)
		{
			mObj = wrapObj;
		}

		private bool IgnoreDeleted
		{
			get
			{
                return cvdDocument.mIgnoreDeleted;
			}
		}

        public IxveVo.vdFigure Start
        {
            get
            {
                // The native cursor advances past deleted figures and stays on the one returned;
                // null means no live figure remains.
                object obj = this.Wrapper.ListPosition.Start();
                if (this.IgnoreDeleted)
                {
                    vdFigure com2 = obj as vdFigure;
                    while (com2 != null && com2.Deleted)
                        com2 = this.Wrapper.ListPosition.Next() as vdFigure;
                    obj = com2;
                }
                if (obj == null)return null;
                return cvdFigure.Create(obj as vdFigure);
            }
        }
        public IxveVo.vdFigure Last
        {
            get
            {
                // Same skipping, but backwards from the end with Previous.
                object obj = this.Wrapper.ListPosition.Last();
                if (this.IgnoreDeleted)
                {
                    vdFigure com2 = obj as vdFigure;
                    while (com2 != null && com2.Deleted)
                        com2 = this.Wrapper.ListPosition.Previous() as vdFigure;
                    obj = com2;
                }
                if (obj == null)return null;
                return cvdFigure.Create(obj as vdFigure);
            }
        }

        public IxveVo.vdFigure Next
        {
            get
            {
                object obj = this.Wrapper.ListPosition.Next();
                if (this.IgnoreDeleted)
                {
                    vdFigure com2 = obj as vdFigure;
                    while (com2 != null && com2.Deleted)
                        com2 = this.Wrapper.ListPosition.Next() as vdFigure;
                    obj = com2;
                }
                if (obj == null)return null;
                return cvdFigure.Create(obj as vdFigure);
            }
        }

        public IxveVo.vdFigure Previous
        {
            get
            {
                object obj = this.Wrapper.ListPosition.Previous();
                if (this.IgnoreDeleted)
                {
                    vdFigure com2 = obj as vdFigure;
                    while (com2 != null && com2.Deleted)
                        com2 = this.Wrapper.ListPosition.Previous() as vdFigure;
                    obj = com2;
                }
                if (obj == null)return null;
                return cvdFigure.Create(obj as vdFigure);
            }
        }

        public bool SetPosition(IxveVo.vdFigure entity)
        {
            // Passes the figure's WrapperObject, so no cast to a concrete wrapper class is needed.
            return this.Wrapper.ListPosition.SetPosition(entity.WrapperObject);
        }

		public IxveVo.vdFigure this[int Index]
		{
			get
			{
                // When the flag is set, Index counts only non-deleted figures. If no live figure
                // matches, control falls back to the native indexer.
                if (this.IgnoreDeleted)
                {
                    int localIndex = 0;
                    foreach (vdFigure ent in Wrapper)
                    {
                        if (ent.Deleted) continue;
                        if (localIndex == Index) return cvdFigure.Create(ent);
                        localIndex++;
                    }
                }
				return  cvdFigure.Create(this.Wrapper[Index]);
			}
		}

		public int Count
        {
            get
            {
                if (this.IgnoreDeleted)
                {
                    int count = 0;
                    foreach (vdFigure ent in Wrapper)
                    {
                        if (ent.Deleted) continue;
                        count++;
                    }
                    return count;
                }
                return Wrapper.Count;
            }
		}

		public IxveVo.vdFigure Add(string Name)
		{
			// Name is read as an entity handle string, not a figure name. It is turned into a
			// vdHandle and looked up among the document's figures.
			if (this.Wrapper.Document == null)
			{
				throw new vdGeneralException("Object is not Document register");
			}
			vdFigure entity;
			entity = this.Wrapper.Document.FindFromHandle(new vdHandle(Name), typeof(vdFigure)) as vdFigure;
			// A handle that is unknown or is not a vdFigure returns null and leaves the selection
			// unchanged.
			if (entity == null)
			{
				return null;
			}
			// Added with Nochecking, so the figure goes in without the visibility check that
			// SelectAtPoint requests.
			this.Wrapper.AddItem(entity, true, vdSelection.AddItemCheck.Nochecking);
			return cvdFigure.Create(entity);
		}

		public IxveVo.vdFigure FindName(string Name)
		{
			if (this.Wrapper.Document == null)
			{
				throw new vdGeneralException("Object is not Document register");
			}
			vdFigure entity;
			entity = this.Wrapper.Document.FindFromHandle(new vdHandle(Name), typeof(vdFigure)) as vdFigure;
			// Returns null when the figure resolved from the handle is not a member of this
			// selection; membership is not changed here.
			if (Wrapper.FindItem(entity)==false)
			{
				return null;
			}
			return cvdFigure.Create(entity);
		}

		public bool AddItem(IxveVo.vdFigure Object)
		{
            // Returns true regardless of outcome; figures are added without checks.
            this.Wrapper.AddItem(Object.WrapperObject as vdFigure, true, vdSelection.AddItemCheck.Nochecking);
			return true;
		}

		public bool RemoveItem(IxveVo.vdFigure Object)
		{
            return this.Wrapper.RemoveItem(Object.WrapperObject as vdFigure);
		}

		public string Name
		{
			get
			{
				return this.Wrapper.Name;
			}
			set
			{
				// Renaming to the current name, ignoring case, does nothing, so the duplicate
				// check below never rejects a selection for matching itself.
				if (String.Compare(this.Wrapper.Name, value, true) == 0)
				{
					return;
				}
				// Names must be unique among the document's selections; this line dereferences
				// Document, so the selection must belong to one.
				if (this.Wrapper.Document.Selections.FindName(value) != null)
				{
					throw new vdGeneralException("Table Name already exist");
				}
				this.Wrapper.Name = value;
			}
		}

		public void RemoveAll()
		{
			this.Wrapper.RemoveAll();
		}
		
		public void Free()
		{
			// Members are removed first, then the selection itself is unregistered from the
			// document's list.
			this.RemoveAll();
			this.Wrapper.Document.Selections.RemoveItem(this.Wrapper);
		}

		public void Update()
		{
			foreach (object entity in this.Wrapper)
			{
				(entity as vdFigure).Update();
			}
		}

		public void ClearAll()
		{
			// Unlike RemoveAll, this marks every member figure Deleted in the drawing before
			// emptying the set.
			foreach (object entity in this.Wrapper)
			{
				(entity as vdFigure).Deleted = true;
			}
			this.Wrapper.RemoveAll();
		}

		public void Select(Object Mode, Object FirstCorner, Object OtherCorner)
		{
			// A non-string mode, or one that no case below matches, returns without selecting.
			// Matching lowercases with the invariant culture, so "W" and "w" both select by
			// window.
			string str = Mode as string;
			if (str == null)
			{
				return;
			}
			switch (str.ToLower(System.Globalization.CultureInfo.InvariantCulture))
			{
				case "all":
					this.Wrapper.Select(RenderSelect.SelectingMode.All, null);
					break;
				case "last":
					this.Wrapper.Select(RenderSelect.SelectingMode.Last, null);
					break;
				case "prev":
					// Adds, without checks, every member of the set that the document's
					// Selections.Add returns for this fixed name.
					this.Wrapper.AddRange(this.Wrapper.Document.Selections.Add("VDRAW_PREVIOUS_SELSET"),vdSelection.AddItemCheck.Nochecking);
					break;
				case "f":
                    // Fence, window polygon and crossing polygon take their point list from
                    // FirstCorner alone; OtherCorner is not used. The points go through the
                    // user-to-world matrix multiplied by the world-to-view matrix, so the native
                    // selection receives view coordinates.
                    gPoints listf=Variants.Variant2GPoints(FirstCorner);
                    (this.Wrapper.Document.User2WorldMatrix * this.Wrapper.Document.World2ViewMatrix).Transform(listf);
                    this.Wrapper.Select(RenderSelect.SelectingMode.Fence, listf);
					break;
                case "wp":
                    gPoints listwp = Variants.Variant2GPoints(FirstCorner);
                    (this.Wrapper.Document.User2WorldMatrix * this.Wrapper.Document.World2ViewMatrix).Transform(listwp);
                    this.Wrapper.Select(RenderSelect.SelectingMode.WindowPolygon, listwp);
					break;
                case "cp":
                    gPoints listcp = Variants.Variant2GPoints(FirstCorner);
                    (this.Wrapper.Document.User2WorldMatrix * this.Wrapper.Document.World2ViewMatrix).Transform(listcp);
                    this.Wrapper.Select(RenderSelect.SelectingMode.CrossingWindowPolygon, listcp);
					break;
				case "w":
					{
                        // Rectangle modes build a two-point list from the corners, for example
                        // (0,0) and (10,5), and map it into view space the same way.
                        gPoints list=new gPoints();
                        list.Add(Variants.Variant2GPoint(FirstCorner));
                        list.Add(Variants.Variant2GPoint(OtherCorner));
                        (this.Wrapper.Document.User2WorldMatrix * this.Wrapper.Document.World2ViewMatrix).Transform(list);
                        this.Wrapper.Select(RenderSelect.SelectingMode.WindowRectangle, list);
						break;
					}
				// Crossing variant of the rectangle: same two corners, different SelectingMode.
				case "c":
					{
                        gPoints list = new gPoints();
                        list.Add(Variants.Variant2GPoint(FirstCorner));
                        list.Add(Variants.Variant2GPoint(OtherCorner));
                        (this.Wrapper.Document.User2WorldMatrix * this.Wrapper.Document.World2ViewMatrix).Transform(list);
                        this.Wrapper.Select(RenderSelect.SelectingMode.CrossingWindowRectangle, list);
						break;
					}
			}
		}

		public object GetBoundExtends()
		{
			// Returns the selection's bounding box converted to a COM variant.
			return Variants.Box2variant(this.Wrapper.GetBoundingBox());
		}

		public IxveVo.vdFigure SelectAtPoint(object point)
		{
            MiviTro.Professional.vdObjects.vdDocument doc = this.Wrapper.Document;

            // The point goes from user to world to view space, then to integer pixels for picking
            // with the render's scaled pick size and the EnableAddToSelections lock-layer method.
            gPoint pnt = doc.User2WorldMatrix.Transform(Variants.Variant2GPoint(point));
            pnt = doc.World2ViewMatrix.Transform(pnt);
            MiviTro.Professional.vdPrimaries.vdFigure localEntity = doc.ActionLayout.GetEntityFromPoint(doc.ActiveActionRender.View2PixelI(pnt), doc.ActiveActionRender.GlobalProperties.PickSizeScaled, false, MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableAddToSelections);
            // If no figure lies under the point, the method returns null and the selection is
            // unchanged. A hit is added with RemoveInVisibleEntities checking.
            if (localEntity == null) return null;
            this.Wrapper.AddItem(localEntity, true, vdSelection.AddItemCheck.RemoveInVisibleEntities);
            return cvdFigure.Create(localEntity);
		}

		public void Invalidate()
		{
			if (this.Wrapper.Document == null)
			{
				throw new vdGeneralException("Object is not Document register");
			}
			this.Wrapper.Invalidate();
		}

        public bool StartSelectAtWindow(object RefPoint, bool RemoveMode)
        {
            MiviTro.Professional.vdObjects.vdDocument doc = this.Wrapper.Document;
            gPoint pnt = Variants.Variant2GPoint(RefPoint);
            pnt = doc.User2WorldMatrix.Transform(pnt);
            pnt = doc.World2ViewMatrix.Transform(pnt);
            vdSelection tmpSelection = null; ;
            Box outBox;
            // Starts an interactive window selection anchored at RefPoint in view space; the
            // native call fills a temporary selection and a box.
            StatusCode res = doc.ActionUtility.getUserStartWindowSelection(true, pnt, out tmpSelection, out outBox);
            if (res == StatusCode.Success)
            {
                foreach (vdFigure item in tmpSelection)
                {
                    // RemoveMode subtracts the picked figures from this selection instead of
                    // adding them.
                    if (RemoveMode) this.Wrapper.RemoveItem(item);
                    else this.Wrapper.AddItem(item, true, vdSelection.AddItemCheck.RemoveInVisibleEntities);
                }
                // True only on success with at least one figure caught; a non-success status or an
                // empty window returns false.
                if (tmpSelection.Count > 0) return true;
            }
            return false;
        }

        public void Transformby(IxveVo.vdmatrix mat)
        {
            // Requires a cvdmatrix; any other implementation of the interface fails the cast.
            Wrapper.Transformby(((cvdmatrix)mat).Wrapper);
        }

        public void ShowGrips(bool nvalue)
        {
            // Sets the grip flag on each member figure individually.
            foreach (object entity in this.Wrapper)
            {
                (entity as vdFigure).ShowGrips = nvalue;
            }
        }

        public object RenderToBitmap(int ImageWidth, int ImageHeight)
        {
            // A null bitmap from the native render returns null. Otherwise the bitmap is converted
            // to an OLE picture that COM clients can use.
            Bitmap bmp = Wrapper.ToImage(Color.Empty, Wrapper.Document.ActiveRender, new Size(ImageWidth, ImageHeight), null);
            if (bmp == null)
                return null;
            return STDOLE.Utilities.BitmapToIPictureDisp(bmp);
        }

        public bool ApplyFilter(IxveVo.vdFilterObject filter)
        {
            return Wrapper.ApplyFilter(((cvdFilterObject)filter).Wrapper);
        }
        public IxveVo.VdConstHighLight HighLight
        {
            get
            {
                // Only the selection's boolean is read, so a selection set to vdHighLightedHidden
                // reports vdHighLightedNone.
                if (Wrapper.HighLight) return IxveVo.VdConstHighLight.vdHighLighted;
                return IxveVo.VdConstHighLight.vdHighLightedNone;
            }
            set 
            {
//Set high light property and synchronize all figures

                if (value == IxveVo.VdConstHighLight.vdHighLighted)
                    Wrapper.HighLight = true;
                else Wrapper.HighLight = false;

                // Undo recording is switched off around the loop so the per-figure changes are not
                // recorded. Push and pop share the same document check, which keeps them paired.
                if (Wrapper.Document != null)
                    Wrapper.Document.UndoHistory.PushEnable(false);
                foreach (vdFigure entity in Wrapper)
                {
                    entity.HighLight = Wrapper.HighLight;
                    // Every member is first made visible, so leaving the hidden state restores
                    // visibility. Only vdHighLightedHidden then hides it, with HighLight false.
                    entity.visibility = vdFigure.VisibilityEnum.Visible;
                    if (value == IxveVo.VdConstHighLight.vdHighLightedHidden)
                        entity.visibility = vdFigure.VisibilityEnum.Invisible;
                }
                if (Wrapper.Document != null)
                    Wrapper.Document.UndoHistory.PopEnable(); 
            }
        }

        public System.Collections.IEnumerator GetEnumerator()
        {
            int localIndex = 0;

            // Sized by the filtered Count, so the snapshot holds exactly the live figures.
            Array array = Array.CreateInstance(typeof(object), Count);
            foreach (vdFigure ent in Wrapper)
            {
                if (this.IgnoreDeleted && ent.Deleted) continue;
                Object obj = cvdFigure.Create(ent);
                array.SetValue(obj, localIndex);
                localIndex++;
            }
            return array.GetEnumerator();
        }
    }

	[ClassInterface(ClassInterfaceType.None)]
	[Guid("D0969380-9971-45ee-BCD9-F629A551D640")]
	[ComVisible(true)]
	[ComDefaultInterface(typeof(IxveVo.vdSelections))]
	public class cvdSelections : IxreNia.cvdObject, IxveVo.vdSelections, System.Collections.IEnumerable
	{
		internal MiviTro.Professional.vdCollections.vdSelections Wrapper
		{
			get
			{
				return (MiviTro.Professional.vdCollections.vdSelections)this.mObj;
			}
		}

		internal cvdSelections(MiviTro.Professional.vdCollections.vdSelections wrapObj)
		{
			mObj = wrapObj;
		}

		public IxveVo.vdSelection this[int Index]
		{
			get
			{
				// Indexes the native list directly; no deleted-item filtering applies at this
				// level.
				return new cvdSelection(this.Wrapper[Index]);
			}
		}

		public int Count
		{
			get
			{
				return this.Wrapper.Count;
			}
		}

		public IxveVo.vdSelection Add(string Name)
		{
			return new cvdSelection(this.Wrapper.Add(Name));
		}

		public IxveVo.vdSelection FindName(string Name)
		{
			vdSelection mysel = this.Wrapper.FindName(Name);
			if (mysel == null)
			{
				return null;
			}
			return new cvdSelection(mysel);
		}

		public bool AddItem(IxveVo.vdSelection Object)
		{
			this.Wrapper.AddItem(((cvdSelection)Object).Wrapper);
			return true;
		}

		public bool RemoveItem(IxveVo.vdSelection Object)
		{
			return this.Wrapper.RemoveItem(((cvdSelection)Object).Wrapper);
		}

		/// <summary>
		/// Remove from all vdSelection objects in document
		/// </summary>
		public void FreeAll()
		{
			// Each selection is emptied before the list is cleared, so every set ends empty as
			// well as unregistered.
			foreach (vdSelection mysel in this.Wrapper)
			{
				mysel.RemoveAll();
			}
			this.Wrapper.RemoveAll();
		}

		public IxveVo.vdSelection FilterSelect(string Name, IxveVo.vdFilterObject filter)
		{
			// The new set is created through the document's Selections list, then filled by the
			// native FilterSelect.
			vdSelection mysel = this.Wrapper.Document.Selections.Add(Name);
			mysel.FilterSelect(((cvdFilterObject)filter).Wrapper);
			return new cvdSelection(mysel);
		}

		public IxveVo.vdFilterObject CreateFilter(object Types, object Layers)
		{
			// Types and Layers arrive as variants, are converted to string arrays and appended to
			// the new filter's lists.
			vdFilterObject filter = new vdFilterObject();
			filter.Types.AddRange(Variants.Variant2StringsArray(Types));
			filter.Layers.AddRange(Variants.Variant2StringsArray(Layers));
			return new cvdFilterObject(filter);
		}

        public System.Collections.IEnumerator GetEnumerator()
        {
            int localIndex = 0;

            // Snapshot of new wrappers over every selection in the list, sized by the native
            // Count.
            Array array = Array.CreateInstance(typeof(Object), Wrapper.Count);
            foreach (vdSelection ent in Wrapper)
            {
                Object obj = new cvdSelection(ent);
                array.SetValue(obj, localIndex);
                localIndex++;
            }
            
            return array.GetEnumerator();
        }
	}
}
