using MiviTro.Geometry;
using System;
using System.Collections.Generic;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.PropertyList;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Exceptions;
using System.Runtime.InteropServices;
using System.ComponentModel;
using MiviTro.Professional.vdFigures;

namespace MiviTro.Professional.vdPrimaries
{
	/// <summary>
	/// This class defines a vdBlock object. 
	/// This object is an independent drawing consists of a collection of entities,
	/// from simple figures to more complex objects such as dimensions and OLE objects.
	/// All the entities belong to the same block are measured the same way, so vdBlock object
	/// is a tool for separation of drawing parts depending on the user's needs.
	/// </summary>
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IvdBlock))]
	[TypeConverter(typeof(BlockTypeConverter))]
	[Guid("9A10165B-5166-44EC-89A1-38AF03542932")]
	public sealed class vdBlock : vdPrimary, IvdBlock, IvdPrimary, IvdObject, IvdBaseObject, IBaseObject, IComparable, ICompareHash
	{
	    public const string classname = "vdBlock";
		#region Private Data

		/// <summary>
		/// internal defines the collection of vdFigures that belongs to this object.
		/// </summary>
		vdEntities mEntities = new vdEntities();
		
		/// <summary>
		/// internal defines the name of this vdBlock object .
		/// </summary>
		string mName;

		/// <summary>
		/// internal is used to indicate if the block is an external reference to a program
		///  file and in that case xrefpath is the external filename of the file otherwise it
		///  is an empty string .
		/// </summary>
		string mXrefpath;

		/// <summary>
		/// is when the file is external reference and it check if it loads at startup.
		/// </summary>
		bool mIsXrefUnloaded;

		/// <summary>
		/// internal is used when calculating block coordinates in relation to a mBase point
		/// not 0,0,0 because in this case we want ECS equals to display mod.
		/// </summary>
		gPoint mOrigin = new gPoint();

		private bool mFreezeUpdateReferenceObjects = false;

		[IgnoreFromObjectWalker]
		Dictionary<int, vdBaseObject> mReferenceObjectsDictionary = new Dictionary<int, vdBaseObject>();

		/// <summary>
		/// Is a method to get the count of objects that reference this block.
		/// </summary>
		/// <param name="ignoreDeleted"> if is true, will ignore the objects that is marked as delete(IvdDelete interface) </param>
		public int GetNumReferences(bool ignoreDeleted)
		{
			if (!ignoreDeleted)
				return mReferenceObjectsDictionary.Count;
			else
			{
				int count = 0;
				foreach (var item in mReferenceObjectsDictionary)
				{
					// Objects that do not implement IvdDeleted are always counted.
					var obj = item.Value as IvdDeleted;
					if (obj != null)
						if (obj.Deleted)
							continue;
					count++;
				}
				return count;
			}
		}

		private bool ContainsReferenceObject(vdBaseObject obj)
		{
			if (obj == null)
				return false;
			return mReferenceObjectsDictionary.ContainsKey(obj.Id);
		}

		internal void AddReferenceObject(vdBaseObject obj)
		{
			if (obj == null) return;
			if (ContainsReferenceObject(obj)) return;
			// Only document-registered objects are tracked, keyed by Id. Adding the same Id twice
			// is ignored.
			if (!obj.IsDocumentRegister) return;
			mReferenceObjectsDictionary.Add(obj.Id, obj);
		}

		internal void RemoveReferenceObject(vdBaseObject obj)
		{
			if (obj == null) return;
			if (!ContainsReferenceObject(obj)) return;
			mReferenceObjectsDictionary.Remove(obj.Id);			
			// When the last reference goes and the block has no owner collection, its figures'
			// lists are deleted. An owned block keeps its figures.
			if (mReferenceObjectsDictionary.Count == 0)
			{
				if (Owner == null)
				{
					foreach (vdFigure fig in mEntities)
					{
						fig.DeleteList();
					}
				}
			}
		}

		/// <summary>
		/// Is a Method getting Array Of vdBaseObjects that reference this block.
		/// </summary>
		public vdBaseObject[] GetReferenceObjects()
		{
			// Returns null rather than an empty array when nothing references the block. Callers
			// must check for null.
			if (mReferenceObjectsDictionary.Count == 0)
				return null;
			vdBaseObject[] array = new vdBaseObject[this.mReferenceObjectsDictionary.Count];
			this.mReferenceObjectsDictionary.Values.CopyTo(array, 0);
			return array;
		}

		/// <summary>
		/// Is a Flag to stop updating of block figures from Referenced objects. 
		/// </summary>
		internal bool FreezeUpdateReferenceObjects
		{
			get
			{
				return mFreezeUpdateReferenceObjects;
			}
			set
			{
				mFreezeUpdateReferenceObjects = value;
			}
		}

		bool isUpdating;

		bool mIsUpdated = true;

		internal int mpenstylehashcode;

		/// <summary>
		///  Is a Method to update the figures and objects that Reference this block.
		///  Used for updating attributes or bounding.
		/// </summary>
		internal void UpdateReferenceObjects()
		{
			// Re-entry is guarded in three ways. The freeze flag suspends updates, isUpdating
			// stops recursion when a referencing object's Update calls back here, and mIsUpdated
			// skips the work when nothing has been marked stale since the last Update.
			if (mFreezeUpdateReferenceObjects == true) return;
			if (isUpdating) return;
			if (mIsUpdated) return;
			isUpdating = true;
			// The cached extent must be cleared before the referencing objects update, because
			// they read BoundingBox, which rebuilds the cache only when it is empty.
			mBounds.Empty();
			if (!IsXref)
				Entities.UpdateBounds();
			foreach (var item in this.mReferenceObjectsDictionary)
			{
				var obj = item.Value as MiviTro.Professional.UndoRedo.IUpdate;
				if (obj != null)
					obj.Update();
			}
			isUpdating = false;
		}

		/// <summary>
		/// internal defines the wheather the block will be streched when is transformed..
		/// </summary>
		StretchBlockFlag mStretchBlock = StretchBlockFlag.Stretch;

		/// <summary>
		/// Defines whether the block is stretched or not when it is transformed.
		/// </summary>
		[TypeConverter(typeof(EnumTypeConverter))]
		[System.ComponentModel.EditorAttribute(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[ComVisible(true)]
		public enum StretchBlockFlag
		{
			Stretch = 0,
			NoStretch = 1,
		};

		#endregion

		#region Public Properties

		/// <summary>
		///  Gets or sets the unit for the source content of the block.
		///  For example: 
		///  Cm for block of furniture.
		///  Inch for block of hydraulic elements.
		/// </summary>
		[GlobalizedCategory("Units"),
		GlobalizedDisplayName("InsUnits"),
		GlobalizedDescription("Get/Set a value used for scaling when inserting block into a drawing."),
		ScriptSerialize]
		public vdDocument.InsUnitsEnum InsUnits 
		{
			get
			{
				return this.mInsUnits;
			}
			set
			{
				if (this.InsUnits.Equals(value)) return;
				if (!this.RaiseOnBeforeModify("InsUnits", value)) return;
				this.AddHistory("InsUnits", value);
				this.mInsUnits = value;
				this.RaiseOnAfterModify("InsUnits");
			}
		}

		/// <summary>
		///  Gets the scale factor between drawing and block object.
		/// </summary>
		[GlobalizedCategory("Units"),
		GlobalizedDisplayName("InsUnitScale"),
		GlobalizedDescription("Returns the scale factor between drawing and block object.")]
		public double InsUnitScale
		{
			get
			{
				vdDocument.InsUnitsEnum inums = this.InsUnits;
				vdDocument.InsUnitsEnum blockinsunits = inums;
				vdDocument doc = this.Document;
				if (doc != null) blockinsunits = doc.InsUnits;
				// A Unitless value on either side means no conversion, so the scale is 1.0. With
				// no document, both sides are the block's own unit and the ratio is also 1.0.
				if (inums == vdDocument.InsUnitsEnum.Unspecified || blockinsunits == vdDocument.InsUnitsEnum.Unspecified) return 1.0;
				try
				{
					// Ratio of the block's unit factor to the document's unit factor, both looked
					// up by enum ordinal. If the block is in centimeters and the document is in
					// meters, this returns the block's per-unit factor divided by the meter
					// factor. An ordinal with no table entry falls into the catch and yields 1.0.
					return vdDocument.InsUnitScale[inums.GetHashCode()] / vdDocument.InsUnitScale[blockinsunits.GetHashCode()];
				}
				catch
				{
					return 1.0;
				}
			}
		}

		/// <summary>
		/// internal defines the coordinates for the mBase point of the bounding box 
		/// for the figures in this block .
		/// </summary>
		Box mBounds = new Box();

		/// <summary>
		/// Gets or sets the wheather the block will be streched when transforming  .
		/// </summary>
		[GlobalizedCategory("Misc"),
		GlobalizedDisplayName("StretchBlock"),
		GlobalizedDescription("Specifies if the object will be streched or not."),
		 ScriptSerialize]
		public StretchBlockFlag StretchBlock
		{
			get { return mStretchBlock; }
			set
			{
				if (StretchBlock == value) return;
				if (!RaiseOnBeforeModify("StretchBlock", value)) return;
				AddHistory("StretchBlock", value);
				mStretchBlock = value;
				RaiseOnAfterModify("StretchBlock");
			}
		}

		#endregion

		#region Public properties

		/// <summary>
		/// Constructor for the class. Initialize values.
		/// </summary>
		public vdBlock(vdDocument doc)
			: this()
		{
			SetUnRegisterDocument(doc);
		}

		/// <summary>
		/// Constructor for the class. Initialize values.
		/// </summary>
		public vdBlock(vdDocument doc, string name)
			: this(doc)
		{
			Name = name;
		}
		/// <summary>
		/// Constructor for the class. Initialize values.
		/// </summary>
		public vdBlock()
			: base()
		{
			Entities.InternalSetOwner(this);
		}
		#endregion


		#region overridden

		/// <summary>
		///  If deleted, will destroy entities.
		/// </summary>
		public override void Dispose()
		{
			base.Dispose();
			// Only a block with no owner disposes its entities. An owned block leaves them in
			// place.
			if (Owner != null)
				return;
			if (mEntities != null)
				mEntities.Dispose();
		}

		private bool mIsLock;

		internal bool IsLock
		{
			get
			{
				return mIsLock;
			}
			set
			{
				mIsLock = value;
			}
		}

		/// <summary>
		/// Gets all the entities held inside a block.
		/// </summary>
		[GlobalizedDisplayName("Entities"),
		GlobalizedDescription("Get the collection of entities contained to the vdBlock object."),
		 ScriptSerialize]
		public vdEntities Entities
		{
			get
			{
				if (!IsXref)
				{
					return mEntities;
				}
				else
				{
					// For an xref the entities come from the loaded external model. If loading
					// fails, the local collection is returned instead.
					vdDocument doc = ExternalReference;
					if (doc == null)
						return mEntities;
					else
						return doc.Model.Entities;
				}
			}
		}
		
		/// <summary>
		/// Gets a String containing the name for the block in the vdBlocks collection.
		/// </summary>
		[GlobalizedCategory("Misc"),
		GlobalizedDisplayName("Name"),
		GlobalizedDescription("Get/Set the name of the vdBlock object."),
		 ScriptSerialize]
		public string Name
		{
			get
			{
				// A null name is replaced in the field directly rather than through the setter, so
				// reading it does not record history or raise modify events.
				if (mName == null)//avoid changing the modified property
					mName = "Unonymus";
				return mName;
			}
			set
			{
				if (string.Compare(value, mName, StringComparison.Ordinal) == 0) return;
				if (!this.RaiseOnBeforeModify("Name", value)) return;
				if (!InvalidTableNameException.IsTableNameValid(value)) throw new InvalidTableNameException();
				//will raise an exception if the block is the baseblock.
				if (Owner != null)
				{
					if (Owner is vdBlocks)
					{
						vdBlocks mBlocks = Owner as vdBlocks;
						// The default block may change only the letter case of its name. A name
						// already used by another block in the collection is rejected.
						if (mBlocks.IsDefault(this) && (string.Compare(value, mName, StringComparison.OrdinalIgnoreCase) != 0))
							throw new CannotRenameException(this, mName);
						vdBlock _blk = mBlocks.FindName(value);
						if ((_blk != null) && (!object.ReferenceEquals(_blk, this)))
							throw new CannotRenameException(value);
						// The collection's dictionary is renamed before the field changes, while
						// mName still holds the old key.
						mBlocks.DictRename(this, mName, value);
					}
				}
				AddHistory("Name", value);
				if (value == null)
					this.mName = null;
				else
					this.mName = new String(value.ToCharArray()); // can't get a substring reference to the string .NET uses substring
				RaiseOnAfterModify("Name");
			}
		}

		/// <summary>
		/// Gets or Sets a gPoint object representing the origin point of the vdBlock object.
		/// This point is used when drawing with respect to an origin point not (0,0,0).
		/// Initially this point is (0,0,0), is not used and ECS is equal to Display .
		/// Used only by graphics Kernel.
		/// This is the instertion point of the block from Editor.
		/// </summary>
		[GlobalizedCategory("Misc"),
		GlobalizedDisplayName("Origin"),
		GlobalizedDescription("Get/Set the origin point of the vdBlock object."),
		 ScriptSerialize]
		public gPoint Origin
		{
			get
			{
				if (IsXref && ExternalReference != null)
				{
					return ExternalReference.BasePoint;
				}
				else
					return mOrigin;
			}
			set
			{
				if (Origin.AreEqual(value)) return;
				if (!this.RaiseOnBeforeModify("Origin", value)) return;
				this.AddHistory("Origin", value);
				// When an xref document is loaded, this writes into that document's BasePoint
				// rather than the local origin.
				this.Origin.CopyFrom(value);
				RaiseOnAfterModify("Origin");
			}
		}

		/// <summary>
		/// Gets or Sets String containing the path to an external file to be used as an 
		/// external reference for this block.
		/// when this is not null__Empty then our object is external reference to this path.
		/// </summary>
		[System.ComponentModel.EditorAttribute(typeof(vdFileOpenDialog), typeof(System.Drawing.Design.UITypeEditor)),
		GlobalizedCategory("Misc"),
		GlobalizedDisplayName("ExternalReferencePath"),
		GlobalizedDescription("Get/Set External Reference path when the vdBlock IsXref true."),
		 ScriptSerialize("")]
		public string ExternalReferencePath
		{
			get
			{
				if (mXrefpath == null)//avoid changing the modified property
					mXrefpath = "";
				return mXrefpath;
			}
			set
			{
				if (ExternalReferencePath.Equals(value)) return;
				if (!this.RaiseOnBeforeModify("ExternalReferencePath", value)) return;
				this.AddHistory("ExternalReferencePath", value);
				this.mXrefpath = value;
				// When the path is cleared, the local entities are re-attached to this block and
				// its document, because they were bypassed while this was an xref.
				if (!IsXref)
				{
					mEntities.InternalSetOwner(this);
					mEntities.SetDocument(this.Document, !this.IsDocumentRegister);
				}
				this.RaiseOnAfterModify("ExternalReferencePath");
			}
		}
		/// <summary>
		/// is true if the xref is not loaded.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		public bool IsXrefUnloaded
		{
			get
			{
				return mIsXrefUnloaded;
			}
			set
			{
				if (IsXrefUnloaded.Equals(value)) return;
				if (!this.RaiseOnBeforeModify("IsXrefUnloaded", value)) return;
				this.AddHistory("IsXrefUnloaded", value);
				this.mIsXrefUnloaded = value;
				this.RaiseOnAfterModify("IsXrefUnloaded");
			}
		}
		/// <summary>
		/// Gets a Boolean whether the vdBlock object is external reference or not.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		public bool IsXref
		{
			get
			{
				return mXrefpath != null && mXrefpath != "";
			}
		}
		/// <summary>
		/// Gets the vdDocumet of the External ReferencePath String .
		/// If the document cannot be loaded it returns null.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		public vdDocument ExternalReference
		{
			get
			{
				if (!IsXref) return null;
				if (Document == null) return null;
				if (Deleted) return null;
				int savedDefaultPdfPage = vdFileProperties.mDefaultPDFPage;
				if (this.XPropertiesRef != null)
				{
					vdXProperty pg = this.XPropertiesRef.FindName("PDFPAGE");
					if (pg != null && pg.PropValue is int)
					{
						// The shared default PDF page is swapped to this block's PDFPAGE value
						// only for the load below. It is restored right after, so other xrefs keep
						// the saved default.
						vdFileProperties.mDefaultPDFPage = (int)this.XPropertiesRef["PDFPAGE"];
					}
				}
				// Adding the path again is how the loaded document is fetched, so every read of
				// this property goes through the document's external reference collection.
				vdDocument doc_ = Document.ExternalReferences.Add(mXrefpath, this.IsXrefUnloaded);
				// Restore the shared default page even when the load returned null, so one block's
				// page setting cannot leak into later loads.
				vdFileProperties.mDefaultPDFPage = savedDefaultPdfPage;
				if (doc_ == null) return null;
				if (doc_.mIsXrefFileNotFound) return null;
				return doc_;
			}
		}

		/// <summary>
		/// Gets/Sets a Boolean value secifying if the object is defined as Deleted in a drawing.
		/// </summary>
		public override bool Deleted
		{
			get
			{
				return base.Deleted;
			}
			set
			{
				if (Deleted == value) return;
				//if itabs if the default table object base block then it cannot be deleted.
				if (value == true)
				{
					if (Document != null)
					{
						// The default block and blocks that other table objects depend on cannot
						// be deleted. Trying throws.
						if (Document.Blocks.IsDefault(this) || Document.InternalIsTableObjectDependOn(this, true))
							throw new CannotDeleteException(this);
					}
				}
				base.Deleted = value;
			}
		}

		/// <summary>
		/// Collects the table objects this block depends on, including those used by its entities.
		/// </summary>
		public override void GetTableDependecies(vdTableDependeciesArgs args)
		{
			if (!args.AddSearchObject(this)) return;
			if (IsXref) return;
			base.GetTableDependecies(args);
			if (args.IsObjectFound) return;
			if (this.Deleted) return;
			this.Entities.GetTableDependecies(args);
		}

		internal bool IsBlockFigVisible(vdFigure fig)
		{
			// Any visibility check marks the block as stale, so the next UpdateReferenceObjects
			// call does real work.
			mIsUpdated = false;
			if (fig == null) return false;
			if (fig is vdInsert)
			{
				// An insert that places this same block would recurse forever when its bounds are
				// computed, so it is treated as invisible.
				if (((vdInsert)fig).Block == this) return false;
			}
			// lockdublicate breaks the cycle when fig.IsVisible() comes back into this method for
			// the same block. A nested call reports false.
			if (lockdublicate)
				return false; //model space to page space redundancy
			lockdublicate = true;
			bool isVisible = fig.IsVisible();
			lockdublicate = false;
			if (isVisible)
				return true;
			else if (fig.Deleted) return false;
			else if (fig.Layer == null) return false;
			else if (fig.Document == null) return false;
			else if (fig.visibility == vdFigure.VisibilityEnum.Invisible) return false;
			else if (fig.BoundingBox.IsEmpty) return false;
			else if (fig.Document.Layers.Standard == fig.Layer) return true;
			return isVisible;
		}

		/// <summary>
		/// Is a method to Get the bounding box of the block.
		/// </summary>
		public Box BoundingBox()
		{
			// mBounds is a cache. Update and UpdateReferenceObjects empty it, and only an empty
			// box triggers a rebuild from the visible figures. A block with no visible figures
			// rebuilds on every call.
			if (!mBounds.IsEmpty)
				return mBounds;
			mBounds.Empty();
			foreach (vdFigure fig in this.Entities)
			{
				if (IsBlockFigVisible(fig))
					mBounds.AddBox(fig.BoundingBox);
			}
			return mBounds;
		}
		#endregion

		#region other


		/// <summary>
		/// reloads the vdBlock external reference document (reload transased figures).
		/// </summary>
		public void XrefReLoad()
		{
			if (ExternalReference != null)
				ExternalReference.NeedXrefReload = true;
		}
		/// <summary>
		/// Sets to an existing vdPrimary object object the properties of the vdObject defined as parameter.
		/// </summary>
		/// <param name="_from"> is the vdObject from whom the properties will be set.</param>
		/// <param name="thisdocument">is the document the block have already been added</param>
		public bool MatchPropertiesWithoutEntities(vdPrimary _from, vdDocument thisdocument)
		{
			base.MatchProperties(_from, thisdocument);
			vdBlock fromBlock = _from as vdBlock;
			if (fromBlock == null) return false;
			Name = fromBlock.Name;
			Origin = fromBlock.Origin;
			ExternalReferencePath = fromBlock.ExternalReferencePath;
			IsXrefUnloaded = fromBlock.IsXrefUnloaded;
			StretchBlock = fromBlock.StretchBlock;
			return true;
		}
		/// <summary>
		/// Sets to an existing vdPrimary object object the properties of the vdObject defined as parameter.
		/// </summary>
		/// <param name="_from"> is the vdObject from whom the properties will be set.</param>
		/// <param name="thisdocument">is the document the block have already been added</param>
		public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
		{
			if (this == _from) return;
			if (!MatchPropertiesWithoutEntities(_from, thisdocument)) return;
			vdBlock fromBlock = _from as vdBlock;
			if (fromBlock == null) return;
			// Existing figures are erased, and clones made in the target document are added from
			// the source's local collection (not the xref view).
			mEntities.EraseAll();
			foreach (vdFigure fig in fromBlock.mEntities)
			{
				mEntities.AddItem(fig.Clone(thisdocument) as vdFigure);
			}
			this.VisibleOnForms = fromBlock.VisibleOnForms;
			this.mInsUnits = fromBlock.mInsUnits;
		}

		/// <summary>
		/// Sets to an existing vdObject object the document the entity is going to be added
		/// </summary>
		internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
			if (!base.SetDocument(document, isDocumentUnregister)) return false;
			if (!IsXref)
				this.Entities.SetDocument(document, isDocumentUnregister);
			return true;
		}

		/// <summary>
		/// Sets to an existing vdPrimary object object the default values.
		/// </summary>
		public override void InitializeProperties()
		{
			if (!IsXref)
				Entities.RemoveAll();
			Origin.CopyFrom(new gPoint());
			StretchBlock = StretchBlockFlag.Stretch;
			if (!IsXref)
				Entities.InternalSetOwner(this);
			base.InitializeProperties();
		}

		/// <summary>
		/// sets the current owner for the entity.
		/// Owner is the collection of vdObjects contained to a directory .
		/// </summary>
		/// <param name="owner">the new owner of the block</param>
		public override void InternalSetOwner(vdBaseObject owner)
		{
			base.InternalSetOwner(owner);
			// A null owner detaches the entities as well. Otherwise they stay owned by this block,
			// not by the new owner.
			vdBaseObject own = owner == null ? null : this;
			if (!IsXref)
				Entities.InternalSetOwner(own);
		}
		/// <summary>
		/// internal method called aveytime the entity changes owner.
		/// </summary>
		protected override void OnOwnerChanged()
		{
			base.OnOwnerChanged();
		}
		/// <summary>
		/// Returns the vdBlock Name .
		/// </summary>
		public override string ToString()
		{
			return Name;
		}

		/// <summary>
		/// Updates the vdBlock figures,bounding box ect. Must be called before drawing a block for 
		/// good bounding calculations.
		/// </summary>
		public override void Update()
		{
			base.Update();
			// Entities are updated only outside a nested update. Even so, the cache reset below
			// always runs, so the bounds get rebuilt on the next read.
			if (isUpdating) return;
			bool _old = isUpdating;
			isUpdating = true;
			if (!IsXref)
				Entities.Update();
			isUpdating = _old;
			IsLock = false;
			mBounds.Empty();
			mpenstylehashcode = 0;
			mIsUpdated = true;
		}
		/// <summary>
		/// Used to compare the entities internal.
		/// </summary>
		public bool Contains(Type type)
		{
			if (IsXref) return false;
			foreach (vdFigure fig in mEntities)
			{
				if (fig.GetType().Equals(type))
					return true;
			}
			return false;
		}

		/// <summary>
		/// Creates and returns a vdDocument object holding all the objects of a block
		/// VisiblesOnly are set.This method can be used as an advanced explode tool.
		/// A block can be transformed to a document and explode from vdDocument level to vdObject levels .
		/// </summary>
		public vdDocument ToDocument()
		{
			if (Document == null) return null;
			if (IsXref)
			{
				return ExternalReference;
			}
			else
			{
				vdSelection sel = new vdSelection();
				sel.SetUnRegisterDocument(Document);
				// All layers are enabled for the duration of AddRange, so figures on locked layers
				// are included too. The push and pop must stay paired.
				Document.LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.EnableAll);
				sel.AddRange(Entities, vdSelection.AddItemCheck.Nochecking);
				Document.LockLayerMethodStack.Pop();
				vdDocument doc = Document.CreateFromSelection(sel);
				doc.BasePoint = this.Origin;
				return doc;
			}
		}

		#endregion

		private bool lockdublicate;

		public bool VisibleOnForms
		{
			get
			{
				return mVisibleOnForms;
			}
			set
			{
				mVisibleOnForms = value;
			}
		}

		bool mVisibleOnForms = true;

		#region attributes
		/// <summary>
		/// Is a Method to synchronize block's attribute defintions to all doccuments' attributes that using the block.
		/// </summary>
		public bool AttributeSync()
		{
			if (Document == null)
				return false;
			// A block whose name is empty or only whitespace is not synchronized.
			if (this.Name.Trim() == "")
				return false;
			vdBaseObject[] insertions = GetReferenceObjects();
			if (insertions == null)
				return true;
			if (insertions.Length == 0)
				return true;
			foreach (vdBaseObject item in insertions)
			{
				vdInsert ins = item as vdInsert;
				foreach (vdFigure ent in this.Entities)
				{
					vdAttribDef def = ent as vdAttribDef;
					if (def != null)
					{
						// Every attribute definition in the block is expected to have a matching
						// tag in each insert. An insert without the tag is skipped.
						vdAttrib attrib = ins.Attributes.FindTagName(def.TagString);
						if (attrib == null)
							continue;
						attrib.MatchProperties(def, null);
						attrib.TagString = def.TagString;
						attrib.InVisibleMode = def.InVisibleMode;
						attrib.IsConstant = def.IsConstant;
						attrib.IsLockedPosition = def.IsLockedPosition;
						// The attribute is copied from the definition in block space, then moved
						// into the insert's coordinate system.
						attrib.Transformby(ins.ECSMatrix);
						attrib.Update();
						ins.Update();
						ins.Invalidate();
					}
				}
			}
			return true;
		}
		#endregion

		#region Serializing and on/off

		vdDocument.InsUnitsEnum mInsUnits;

		/// <summary>
		/// Serialize Data to a serializer.
		/// </summary>
		public override void Serialize(Serializer serializer)
		{
			base.Serialize(serializer);
			serializer.Serialize(mName, "Name");
			// An xref saves only its path. The entities come from the external file on load.
			if (!IsXref)
				serializer.Serialize(mEntities, "Entities");
			serializer.Serialize(mOrigin, "Origin");
			if (mXrefpath != null && mXrefpath != "")
			{
				serializer.Serialize(mXrefpath, "ExternalReferencePath");
			}
			serializer.Serialize(mIsXrefUnloaded, "IsXrefUnloaded");
			serializer.Serialize(StretchBlock, "StretchBlock");
			serializer.Serialize(mInsUnits, "InsUnits");
		}

		/// <summary>
		///  DeSerialize a property value from a deserializer.
		/// </summary>
		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			if (base.DeSerialize(deserializer, fieldname, value))
				return true;
			else if (fieldname == "Name") mName = (string)value;
			else if (fieldname == "Entities") mEntities = (vdEntities)value;
			else if (fieldname == "Origin") mOrigin = (gPoint)value;
			else if (fieldname == "ExternalReferencePath") mXrefpath = (string)value;
			else if (fieldname == "IsXrefUnloaded") mIsXrefUnloaded = (bool)value;
			else if (fieldname == "StretchBlock") mStretchBlock = (StretchBlockFlag)value;
			else if (fieldname == "InsUnits") mInsUnits = (vdDocument.InsUnitsEnum)value;
			else
				return false;
			return true;
		}


		#endregion

		#region IComparable Members

		/// <summary>
		/// Compares this block to a given object(which must be another vdBlock 
		/// for any reasonable use of the operation) by comparing Blocks' names .
		/// </summary>
		/// <param name="obj"> it mus be a type of vdBlock</param>
		/// <returns> returns the sign of the comparison .</returns>
		public int CompareTo(object obj)
		{
			if (obj == null || !(obj is vdBlock))
				return 1;
			else
				return string.Compare(ToString(), obj.ToString(), true);
		}

		#endregion

		#region xref



		/// <summary>
		/// Is a method to Bind a block from his xref.It binds the block to the main document.
		/// </summary>
		public bool Bind()
		{
			if (Deleted) return false;
			if (!IsXref) return false;
			if (IsXrefUnloaded) return false;
			vdDocument doc = this.ExternalReference;
			if (doc == null) return false;
			if (Document == null) return false;
			if (!Document.Blocks.FindItem(this)) return false;
			vdBlock bref = null;
			string str_cur = ExternalReferencePath;
			try
			{
				// The path is cleared first so that IsXref is false while the external content is
				// merged in under the same name. AddFromDocument is expected to return this same
				// instance.
				ExternalReferencePath = "";
				bref = Document.Blocks.AddFromDocument(Name, doc,
					vdDocument.MergeTablesFlags.CreateNew);
			}
			catch
			{
			}
			// Binding counts as done only when the merge returned this block. If it did not, or it
			// threw (the catch swallows it), the old path is put back so the block stays an xref.
			bool bres = object.ReferenceEquals(bref, this);
			if (!object.ReferenceEquals(bref, this))
			{
				ExternalReferencePath = str_cur;
			}
			return bres;
		}
		#endregion

		#region ICompareHash Members

		public int GetCompareHashCode()
		{
			int hash = 17;
			// The name part ignores case, to match CompareTo. An entity hash of 0 makes the whole
			// hash 0.
			hash = hash * 23 + Name.ToUpperInvariant().GetHashCode();
			if (!IsXref)
			{
				int hash2 = Entities.GetCompareHashCode();
				if (hash2 == 0)
					return 0;
				hash = hash * 23 + hash2;
			}
			return hash;
		}

		#endregion
	}

	/// <summary>
	/// Defines the converter of vdDimstyle object.
	/// </summary>
	public class DimstyleTypeConverterNoExpand : TypeConverter
	{
		/// <summary>
		/// Gets a boolean value indicating whether this converter can provide a standard set of values that can be picked from a list using the specified context.
		/// </summary>
		public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
		{
			return true;
		}


		/// <summary>
		///  Returns whether this converter can convert an object of the given type to the type of this converter, 
		/// using the specified context.
		/// </summary>
		public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
		{
			if (context == null) return false;
			if (sourceType == typeof(string)) return true;
			return base.CanConvertFrom(context, sourceType);
		}
		/// <summary>
		/// Converts the given object to the type of this converter, using the specified context and culture information.
		/// </summary>
		public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
		{
			if (value is string)
			{
				try
				{
					string val = (string)value;
					var d = TypeConverterUtilities.getDocument(context);
					object dim = null;
					if (d != null)
					{
						dim = d.DimStyles.FindName(val);
					}
					// If there is no document, d is null here. The resulting exception is turned
					// into NotSupportedException by the catch.
					if (dim == null)
						dim = d.DimStyles.Standard;
					return dim;
				}
				catch
				{
					throw new NotSupportedException("Can not convert '" + ((string)value) + "' to type Dimstyle");
				}
			}
			return base.ConvertFrom(context, culture, value);
		}
		/// <summary>
		/// Gets a collection of standard values for the data type this validator is designed for.
		/// </summary>
		public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
		{
			var d = TypeConverterUtilities.getDocument(context);
			if (d == null)
				return new StandardValuesCollection(new string[0]);
			else
				return new StandardValuesCollection(d.DimStyles.GetNotDeletedItemsAndVisibleOnForms());
		}
	}

	public class DimstyleTypeConverter : vdPrimaryTableObjectConverter
	{
		/// <summary>
		/// Gets a boolean value indicating whether this converter can provide a standard set of values that can be picked from a list using the specified context.
		/// </summary>
		public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
		{
			return true;
		}


		/// <summary>
		///  Returns whether this converter can convert an object of the given type to the type of this converter, 
		/// using the specified context.
		/// </summary>
		public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
		{
			if (context == null) return false;
			if (sourceType == typeof(string)) return true;
			return base.CanConvertFrom(context, sourceType);
		}
		/// <summary>
		/// Converts the given object to the type of this converter, using the specified context and culture information.
		/// </summary>
		public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
		{
			if (value is string)
			{
				try
				{
					string val = (string)value;
					var d = TypeConverterUtilities.getDocument(context);
					object dim = null;
					if (d != null)
					{
						dim = d.DimStyles.FindName(val);
					}
					// A name that is not found falls back to the Standard dimension style.
					if (dim == null)
						dim = d.DimStyles.Standard;
					return dim;
				}
				catch
				{
					throw new NotSupportedException("Can not convert '" + ((string)value) + "' to type Dimstyle");
				}
			}
			return base.ConvertFrom(context, culture, value);
		}
		/// <summary>
		/// Gets a collection of standard values for the data type this validator is designed for.
		/// </summary>
		public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
		{
			var d = TypeConverterUtilities.getDocument(context);
			if (d == null)
				return new StandardValuesCollection(new string[0]);
			else
				return new StandardValuesCollection(d.DimStyles.GetNotDeletedItemsAndVisibleOnForms());
		}
	}
}
