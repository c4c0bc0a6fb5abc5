/*
 * Lets a property grid turn typed text into a layer, and defines the layer object that holds
 * display state (colour, linetype, line weight, frozen, on, lock, plot) and tracks, by figure Id,
 * the figures that use it. The two converters look the text up in the document's layers, fall back
 * to the Standard layer when nothing matches, and offer the layer list as drop-down values. Most
 * vdLayer setters follow the same sequence: return if the value is unchanged, let
 * RaiseOnBeforeModify veto, record history, store, raise the after-modify event, and for visual
 * properties refresh the referencing figures. The same reference dictionary drives IsUsed, which
 * in turn blocks deletion of a layer still in use. Serialization writes the raw fields, and
 * booleans only when they differ from their defaults.
 */
using System;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;

using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdPrimaries
{
    /// <summary>
    /// Converts exactly as LayerTypeConverter does, but derives straight from TypeConverter instead
    /// of vdPrimaryTableObjectConverter.
    /// </summary>
    public class LayerTypeConverterNoExpand : TypeConverter
    {
        /// <summary>
        /// Returning true lets a property grid show a drop-down filled from GetStandardValues.
        /// </summary>
        public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
        {
            return true;
        }
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
        {
            // Without a descriptor context no document can be located, so string conversion is
            // refused outright.
            if (context == null)
                return false;
            if (sourceType == typeof(string))
                return true;

            return base.CanConvertFrom(context, sourceType);
        }
        public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            if (value is string)
            {
                try
                {
                    string str = (string)value;
                    // The document is found from the context, that is, from the object whose
                    // property is being edited.
                    MiviTro.Professional.vdObjects.vdDocument doc = TypeConverterUtilities.getDocument(context);
                    object obj = null;
                    if (doc != null)
                        obj = doc.Layers.FindName(str);
                    // An unknown name selects the Standard layer instead of failing; when no
                    // document was found this dereference throws, and the catch below reports it.
                    if (obj == null)
                        obj = doc.Layers.Standard;
                    return obj;
                }
                catch
                {
                    // Every failure inside the try block becomes NotSupportedException carrying
                    // the input text, which is the exception a TypeConverter conversion reports on
                    // failure.
                    throw new NotSupportedException("Can not convert '" + (string)value + "' to Layer type");
                }
            }
            else
                return base.ConvertFrom(context, culture, value);
        }
        public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
        {
            MiviTro.Professional.vdObjects.vdDocument doc = TypeConverterUtilities.getDocument(context);
            // With no document the grid gets an empty list rather than null.
            if (doc == null)
                return new StandardValuesCollection(new string[] { });
            return new StandardValuesCollection(doc.Layers.GetNotDeletedItemsAndVisibleOnForms());
        }
    }

    /// <summary>
    /// This is the converter attached to vdLayer itself through the TypeConverter attribute on the
    /// class.
    /// </summary>
    public class LayerTypeConverter : vdPrimaryTableObjectConverter
    {
        public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
        {
            return true;
        }
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
        {
            if (context == null)
                return false;
            if (sourceType == typeof(string))
                return true;

            return base.CanConvertFrom(context, sourceType);
        }
        public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            // Anything other than a string is handed to the base converter unchanged.
            if (!(value is string))
                return base.ConvertFrom(context, culture, value);
            // The name is captured before the try block so the catch can still put it in the error
            // message.
            string layerName = (string)value;
            try
            {
                MiviTro.Professional.vdObjects.vdDocument document = TypeConverterUtilities.getDocument(context);
                object found = null;
                if (document != null)
                    found = document.Layers.FindName(layerName);
                // Same fallback as above: an unmatched name yields the Standard layer.
                if (found == null)
                    found = document.Layers.Standard;
                return found;
            }
            catch
            {
                throw new NotSupportedException("Can not convert '" + layerName + "' to Layer type");
            }
        }
        public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
        {
            MiviTro.Professional.vdObjects.vdDocument document = TypeConverterUtilities.getDocument(context);
            // Without a document the drop-down is empty rather than null.
            if (document == null)
                return new StandardValuesCollection(new string[] { });
            return new StandardValuesCollection(document.Layers.GetNotDeletedItemsAndVisibleOnForms());
        }
    }
}

namespace MiviTro.Professional.vdPrimaries
{
	/// <summary>
	/// The vdLayer represents an AutoCAD Layer. A basic document always contains one layer, the Standard Layer. All graphical objects are added to this layer
    /// until the user explicitly defines and uses other layers. If the document contains more than one Layers, the document's Standard Layer always has 
    /// the index 0. Use the vdLayers collection of the vdDocument class to add, remove or modify a vdLayer of a document. 
    /// Layers are used to group similar objects and to more effectively manipulate the objects drawn on those Layers.
	/// </summary>
    [TypeConverter(typeof(LayerTypeConverter))]
    [ComVisible(true), ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLayer)), Guid("5D3EBE9F-C953-4115-BEB6-4D5260B93404")]    
	public sealed class vdLayer : vdPrimary, IvdLayer, IgrLayer, IComparable
	{
	    /// <summary>
	    /// Class name constant exposed alongside the COM-visible type.
	    /// </summary>
	    public const string classname = "vdLayer";
        private bool mFrozen;
        private bool mLock;
        private string mDescription;
        /// <summary>
        /// A null mName is replaced by a placeholder the first time Name is read.
        /// </summary>
        private string mName;

        /// <summary>
        /// Returns a collection with all the objects referenced to this layer.
        /// </summary>
        /// <returns></returns>
        public vdEntities GetReferenceObjects()
        {
            // Builds a fresh vdEntities on each call, so adding to or removing from the result
            // leaves the layer's references untouched. The order follows the dictionary's
            // enumeration.
            vdEntities entityresult = new vdEntities();
            foreach (var visentry in mReferenceObjectsDictionary)
            {
                entityresult.AddItem(visentry.Value);
            }
            return entityresult;
        }
        /// <summary>
        /// Returns a collection with all the objects referenced to this layer use for the specified layoutOwner
        /// </summary>
        /// <param name="layoutOwner">the selected Layout</param>
        /// <returns></returns>
        public vdEntities GetReferenceObjects(vdLayout layoutOwner)
        {
            // A null layout means no filtering, so every reference is returned.
            if (layoutOwner == null)
                return GetReferenceObjects();
            vdEntities entityresult = new vdEntities();
            foreach (var visentry in mReferenceObjectsDictionary)
            {
                // Only figures whose direct owner is this layout's Entities collection are kept;
                // figures owned by any other collection are left out.
                if (visentry.Value.Owner == layoutOwner.Entities)
                    entityresult.AddItem(visentry.Value);
            }
            return entityresult;
        }
        bool ContainsReferenceObject(vdFigure fig)
        {
            if (fig == null)
                return false;
            // Membership is decided by figure Id, so two figure objects with the same Id count as
            // one entry.
            return mReferenceObjectsDictionary.ContainsKey(fig.Id);
        }
        internal void AddReferenceObject(vdFigure fig)
        {
            // Null figures, figures already present and figures not registered with a document are
            // all ignored, so the dictionary only ever holds registered figures keyed by their Id.
            if (fig == null)
                return;
            if (ContainsReferenceObject(fig))
                return;
            if (!fig.IsDocumentRegister)
                return;
            mReferenceObjectsDictionary.Add(fig.Id, fig);
        }
        internal void RemoveReferenceObject(vdFigure fig)
        {
            if (fig == null)
                return;
            // Removal is by Id; an absent figure is a no-op.
            if (!ContainsReferenceObject(fig))
                return;
            mReferenceObjectsDictionary.Remove(fig.Id);
        }
        void UpdateReferenceObjects()
        {
            // Only figures whose IsUpdated is false get Update called, so figures that are already
            // current are not recomputed. The visual setters and Deleted call this after they
            // change state.
            foreach (var vis in mReferenceObjectsDictionary)
            {
                if (vis.Value != null)
                    if (!vis.Value.IsUpdated)
                        vis.Value.Update();
            }
        }
        public void Invalidate()
        {
            // Unlike UpdateReferenceObjects, every non-null referenced figure is invalidated
            // regardless of its IsUpdated state.
            foreach (var vis in mReferenceObjectsDictionary)
            {
                if (vis.Value != null)
                    vis.Value.Invalidate();
            }
        }
        public vdLayer(vdDocument doc)
            : this()
        {
            // Chains to the parameterless constructor first, then attaches the document through
            // SetUnRegisterDocument.
            SetUnRegisterDocument(doc);
        }
        public vdLayer(vdDocument doc, string name)
            : this(doc)
        {
            // Goes through the Name setter, so validation and history still run; the collection
            // rename is skipped because no vdLayers owner exists yet.
            Name = name;
        }
        public vdLayer(vdDocument doc, string name, vdColor color)
            : this(doc, name)
        {
            // A null colour keeps the lazily created default PenColor.
            if (color != null)
                PenColor = color;
        }

        //constructor for default layer
        public vdLayer()
        {
        }

        /// <summary>
        /// New layers start on, listed on forms, plotted and at the document's default line weight.
        /// </summary>
        private bool mOn = true;
        private bool mVisibleOnForms = true;
        private VdConstLineWeight mLineWeight = VdConstLineWeight.LW_DOCUMENTDEFAULT; 
        private bool mPlot = true;

        /// <summary>
        /// Figures that use this layer, keyed by figure Id; the attribute keeps the object walker
        /// from following these links.
        /// </summary>
        [IgnoreFromObjectWalker]
        Dictionary<int, vdFigure> mReferenceObjectsDictionary = new Dictionary<int, vdFigure>();

		/// <summary>
        /// Name of the layer. Use this method carefully. The proper way to change a layer's name is from the vdLayers. Changes made
        /// to this method will not affect the hierarchy of the layers safely.
		/// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Name"),GlobalizedDescription("Get/Set the name of the layer.")]
        [ScriptSerialize] 
		public string Name
		{
			get
			{
				// The getter stores the placeholder, so every later read returns that same name
				// until a real one is set.
				if (mName == null)
					mName = "Unonymus";
				return mName;

			}
			set
			{
                // The comparison is case-sensitive, so a change of letter case alone, for example
                // "Walls" to "walls", counts as a real rename.
                if (string.Compare(value, mName, StringComparison.InvariantCulture) == 0)
					return;
                // A before-modify handler can cancel the change, in which case the setter returns
                // silently.
                if (!RaiseOnBeforeModify("Name", value))
                    return;

                // An invalid name throws InvalidTableNameException before any state is touched.
                if (!MiviTro.Professional.Exceptions.InvalidTableNameException.IsTableNameValid(value))
                    throw (new InvalidTableNameException());

                // Collection-level checks apply only while the layer is owned by a vdLayers
                // collection.
                if (this.Owner!=null && this.Owner is vdLayers)
                {
                    vdLayers layers = this.Owner as vdLayers;
                    // The default layer may only change the case of its name; any other new name
                    // throws CannotRenameException.
                    if (layers.IsDefault(this) && string.Compare(value, mName, StringComparison.InvariantCultureIgnoreCase) != 0)
                        throw new CannotRenameException(this, Name);
                    vdLayer tmp = layers.FindName(value);
                    // A different layer already holding the name blocks the rename; finding this
                    // same layer is accepted.
                    if (tmp != null && tmp != this)
                        throw new CannotRenameException(value);
                    // Runs before mName changes so the collection can move its entry from the old
                    // name to the new one.
                    layers.DictRename(this, Name, value);
                }
				// History is recorded before the field changes.
				AddHistory("Name", value);
                if (value == null)
					mName = null;
				else
                    mName = new string(value.ToCharArray());
                RaiseOnAfterModify("Name");
			}
		}
         

        /// <summary>
        /// PenColor of the layer.
		/// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("PenColor"),GlobalizedDescription("Get/Set the pencolor of the layer.")]
        [ScriptSerialize] 
		public vdColor PenColor
		{
			get
			{
				if (mPenColor == null)
				{
					// Created lazily and given this layer as its owner.
					mPenColor = new vdColor();
					mPenColor.InternalSetOwner(this);
				}
				return mPenColor;

			}
			set
			{
                if (!RaiseOnBeforeModify("PenColor", value))
                    return;
                AddHistory("PenColor", value);
                // The field keeps its existing vdColor instance and CopyFrom is called on it with
                // the value, so the caller's object is not stored and the owner link set at
                // creation is preserved.
                this.PenColor.CopyFrom(value);
                // A ByLayer colour on the layer itself is flagged IsForGround; DeSerialize applies
                // the same rule.
                if (mPenColor.ByLayer)
                    mPenColor.IsForGround = true;
                RaiseOnAfterModify("PenColor");
                // Referencing figures are refreshed because they depend on the layer's colour.
                UpdateReferenceObjects();
			}
		}

        /// <summary>
        /// Gets or sets the vdLineType object of the vdLayer.
        /// </summary>
        [TypeConverter(typeof(LineTypeConverterNoExpand))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LineType"),GlobalizedDescription("Get/Set the Linetype of the Layer.")]
        [ScriptSerialize]
        public vdLineType LineType
        {
            get
            {
                if (mLineType == null)
                {
                    // With no document the default is a standalone vdLineType; otherwise it is the
                    // document's Solid linetype.
                    if (Document == null)
                        mLineType = new vdLineType();
                    else
                        mLineType = Document.LineTypes.Solid;
                }
                return mLineType;
            }
            set
            {
                // Reference comparison; reading LineType here can itself create the lazy default.
                if (this.LineType == value)
                    return;
                if (!RaiseOnBeforeModify("LineType", value))
                    return;
                // A deleted linetype assigned to a layer that is not deleted is undeleted, so a
                // live layer never refers to a deleted linetype.
                if(!this.Deleted && value!=null && value.Deleted)
                {
                    value.Deleted = false;
                }
                AddHistory("LineType", value);
                mLineType = value;
                // ByLayer makes no sense on a layer, so it is stored as Solid, while history keeps
                // the value that was passed in.
                if (Document!=null && mLineType == Document.LineTypes.ByLayer)
                    mLineType = Document.LineTypes.Solid;
                RaiseOnAfterModify("LineType");
                UpdateReferenceObjects();
            }
        }

        /// <summary>
        /// Determines if the layer is frozen or not.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Frozen"),GlobalizedDescription("Get/Set a boolean value representing if a layer is frozen or not.")]
        [ScriptSerialize(false)] 
        public bool Frozen
		{
			get
			{
				return mFrozen;

			}
			set
			{
                if (this.Frozen.Equals(value))
					return;
                if (!RaiseOnBeforeModify("Frozen", value))
                    return;
			
				// Freezing the document's active layer throws InvalidPropertyValueException unless
				// EnableActiveLayerFrozen is set; unfreezing is never blocked.
				if (value && Document != null && !Document.EnableActiveLayerFrozen && this == Document.ActiveLayer)
						throw new MiviTro.Professional.Exceptions.InvalidPropertyValueException("Frozen");		
					
				AddHistory("Frozen", value);
					mFrozen = value;
				
                RaiseOnAfterModify("Frozen");
                // Referencing figures are refreshed, since frozen state affects how they are
                // drawn.
                UpdateReferenceObjects();
            }
		}
        /// <summary>
        /// Determines if a vdLayer is visible or not.		
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("On"), GlobalizedDescription("Get/Set a boolean value representing if a layer is On or Off.")]
        [ScriptSerialize(true)]
        public bool On
        {
            get
            {
                return this.mOn;

            }
            set
            {
                if (this.On.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("On", value))
                    return;
                AddHistory("On", value);
                mOn = value;
                RaiseOnAfterModify("On");
                // Referencing figures are refreshed so the visibility change reaches them.
                UpdateReferenceObjects();
            }
        }

        internal void SetFrozenNoErrorChecking(bool bfreeze)
        {
            // Sets the field directly, skipping the active-layer check, events, history and the
            // refresh of referencing figures.
            mFrozen = bfreeze;
        }
		/// <summary>
        /// The vdLayer is locked or not.		
		/// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Lock"),GlobalizedDescription("Get/Set a boolean value representing if the layer is frozen or not.")]
        [ScriptSerialize(false)] 
        public bool Lock
		{
			get
			{
				return this.mLock;

			}
			set
			{
                if (this.Lock.Equals(value))
					return;
                if (!RaiseOnBeforeModify("Lock", value))
                    return;

                AddHistory("Lock", value);
                mLock = value;
                // Lock, like Plot, raises events but does not refresh referencing figures.
                RaiseOnAfterModify("Lock");
			}
		}

        /// <summary>
        /// Gets or sets the Line Weight of the Layer.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LineWeight"),GlobalizedDescription("Get/Set the line weight of the layer.")]
        [ScriptSerialize] 
        public VdConstLineWeight LineWeight
        {
            get
            {                  
                return this.mLineWeight;
            }
            set
            {
                if (this.LineWeight.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("LineWeight", value))
                    return;
                AddHistory("LineWeight", value);
                mLineWeight = value;
                // LW_BYLAYER is stored as LW_DOCUMENTDEFAULT, mirroring the linetype rule; history
                // keeps the passed value.
                if (mLineWeight == VdConstLineWeight.LW_BYLAYER)
                    mLineWeight = VdConstLineWeight.LW_DOCUMENTDEFAULT;
                RaiseOnAfterModify("LineWeight");
                UpdateReferenceObjects();
            }
        }

        /// <summary>
        /// Returns true if the layer is the default or the active layer, or is referenced by a not deleted object.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        public bool IsUsed
        {
            // Reads Document.Layers without a null check, so the layer must belong to a document.
            // The default layer and the active layer count as used before any references are
            // examined.
            get
            {
                //check if it is the default layer
                if (Document.Layers.IsDefault(this))
                    return true;
                //check if it is the active layer
                if (Document.ActiveLayer == this)
                    return true;
                //check if it is reference
                if (this.mReferenceObjectsDictionary.Count == 0)
                    return false;
                foreach (var vis in this.mReferenceObjectsDictionary)
                {
                    vdFigure vdfig = vis.Value;
                    // A reference only counts when its figure is not deleted.
                    if (vdfig!=null && !vdfig.Deleted)
                    {
                        if (vdfig.Owner != null)
                        {
                            MiviTro.Professional.vdCollections.vdEntities ents = vdfig.Owner as MiviTro.Professional.vdCollections.vdEntities;
                            // A figure inside a deleted block's entity collection is skipped.
                            if (ents != null && ents.Owner!=null && ents.Owner is vdBlock && (ents.Owner as vdBlock).Deleted)
                                continue;
                        }
                        // An attribute owned by a deleted insert is skipped as well; the first
                        // figure that survives all of these checks returns true.
                        if (vdfig is MiviTro.Professional.vdFigures.vdAttrib)
                        {
                            MiviTro.Professional.vdCollections.vdAttribs attribs = vdfig.Owner as MiviTro.Professional.vdCollections.vdAttribs;
                            if (attribs!=null && attribs.Owner!=null && attribs.Owner is MiviTro.Professional.vdFigures.vdInsert && (attribs.Owner as MiviTro.Professional.vdFigures.vdInsert).Deleted)
                                continue;
                        }
                        return true;
                    }
                }
                return false;
            }
        }

		/// <summary>
        /// Get/Set the description of the layer.
		/// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Description"), GlobalizedDescription("Get/Set the description of the layer.")]
        [ScriptSerialize] 
        public string Description
		{
			get
			{
				// A null description reads as empty and is stored that way.
				if (mDescription == null)
					mDescription = ""; 
				return mDescription;
			}
			set
			{
                // Case-sensitive comparison, the same rule the Name setter uses.
                if (string.Compare(value, mDescription, StringComparison.InvariantCulture) == 0)
					return;
                if (!RaiseOnBeforeModify("Description", value))
                    return;
				
				AddHistory("Description", value);
                if (value == null)
					mDescription = null;
				else
                    mDescription = new string(value.ToCharArray());
                RaiseOnAfterModify("Description");
			}
		}


        public override bool Deleted 
        { 
            get 
            { 
                return base.Deleted; 
            } 
            set 
            {
                if (this.Deleted == value)
                    return;
                // Only deletion is guarded: a layer for which IsUsed is true throws
                // CannotDeleteException, except while the undo history is in an action, where the
                // check is skipped. Undeleting is never blocked.
                if(value && Document!=null && !Document.UndoHistory.IsInAction)
                    if(IsUsed)
                        throw new MiviTro.Professional.Exceptions.CannotDeleteException(this);
                base.Deleted = value;
                // Referencing figures are refreshed after the deleted state changes.
                UpdateReferenceObjects();
            } 
        }


        /// <summary>
        /// Determines if the layer will be printed or not.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Plot"),GlobalizedDescription("Get/Set a boolean value representing if the layer will be printed or not.")]
        [ScriptSerialize(false)] 
        public bool Plot
        {
            get
            {
                return this.mPlot;

            }
            set
            {
                // Plot raises events and records history but does not refresh referencing figures.
                if (this.Plot.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("Plot", value))
                    return;
                AddHistory("Plot", value);
                mPlot = value;
                RaiseOnAfterModify("Plot");
            }
        }

        /// <summary>
        /// Determines if the Layer will appear in the layer lists shown on forms.
        /// </summary>
        public bool VisibleOnForms 
        {
            get
            {
                return mVisibleOnForms;
            }
            set
            {
                // Set without events, history or undo support.
                mVisibleOnForms = value;
            }
        }
        #region IgrLayer
        [IgnoreFromObjectWalker]
        vdLineType mLineType;
        [IgnoreFromObjectWalker]
        vdColor mPenColor;
        #endregion

        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            // Stops immediately when AddSearchObject rejects this layer.
            if (!args.AddSearchObject(this))
                return;
            base.GetTableDependecies(args);
            // Once the searched object has been found, further dependencies are not collected.
            if (args.IsObjectFound)
                return;
            if (Deleted)
                return;
            // A layer that is not deleted contributes its colour and its linetype, and the
            // linetype's own dependencies are followed too.
            this.PenColor.GetTableDependecies(args);
            args.AddItem(this.LineType);
            if (this.LineType != null)
                this.LineType.GetTableDependecies(args);
        }

        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // The colour's owner is this layer while the layer has an owner, and is cleared when
            // the layer is detached.
            vdBaseObject tmp = owner == null ? null : this;
            if(mPenColor!=null)
                mPenColor.InternalSetOwner(tmp);
        }

        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            if (this == _from)
                return;
            base.MatchProperties(_from, thisdocument);
            vdLayer objfrom = _from as vdLayer;
            if (objfrom == null)
                return;
            // Copies go through the property setters, so each one raises events, records history
            // and can throw; Name throws if another layer in the owning collection already uses
            // that name.
            this.Name = objfrom.Name;
            this.PenColor = objfrom.PenColor;
            if (this.Document != null)
                this.LineType = this.Document.LineTypes.InsertCopyOf(objfrom.LineType);
            else if (objfrom.LineType != null)
                this.LineType = objfrom.LineType;
            this.Frozen = objfrom.Frozen;
            this.Lock = objfrom.Lock;
            this.LineWeight = objfrom.LineWeight;
            // Plot and Description are not copied.
            this.On = objfrom.On;
        }

        internal override bool  SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;
            // The colour follows the layer into the new document.
            this.PenColor.SetDocument(document,isDocumentUnregister);
            if (mLineType != null && mLineType.Document != this.Document)
                mLineType = this.Document.LineTypes.InsertCopyOf(mLineType);
            return true;
        }

        internal override bool InternalsetDocumentDefaults()
        {
            if (!base.InternalsetDocumentDefaults())
                return false;

            // A new layer takes the document's active linetype; ByLayer or null then fall back to
            // Solid. Document is read here before the later null check.
            this.mLineType = this.Document.ActiveLineType;
            if (Document != null && mLineType == Document.LineTypes.ByLayer)
                mLineType = Document.LineTypes.Solid;
            if (mLineType == null)
                mLineType = Document.LineTypes.Solid;
            return true;
        }

        public override void InitializeProperties()
        {
            // Resets colour index, frozen, lock, line weight and on state before the base
            // initialization runs; Plot, Description and Name are left as they are.
            this.PenColor.ColorIndex = 6;
            this.mFrozen = false;
            this.mLock = false;
            this.mLineWeight = VdConstLineWeight.LW_DOCUMENTDEFAULT;
            this.mOn = true;
            base.InitializeProperties();
        }

        /// <summary>
        /// Returns a string representing this object.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            return Name;
        }

        public int CompareTo(object obj)
        {
            // Null or non-layer arguments return 1, so they sort before this layer.
            if (obj == null || !(obj is vdLayer))
                return 1;
            // Compares names case-insensitively, so "walls" and "Walls" compare equal.
            return string.Compare(ToString(), obj.ToString(), true);
        }

		public override void Serialize(Serializer serializer)
		{
            // Writes raw fields rather than property values, so lazy defaults are not forced and
            // null fields are written as null.
            base.Serialize(serializer);
            serializer.Serialize(this.mName, "Name");
            serializer.Serialize(this.mPenColor, "PenColor");
            serializer.Serialize(this.mLineType, "LineType");
            serializer.Serialize(this.mLineWeight, "LineWeight");
            // Booleans are written only when they differ from their defaults (Frozen and Lock when
            // true, On and Plot when false); a reader that finds no entry keeps the field default.
            if (this.mFrozen) serializer.Serialize(this.mFrozen, "Frozen");
            if (this.mLock) serializer.Serialize(this.mLock, "Lock");
            if (!this.mOn) serializer.Serialize(this.mOn, "On");
            if (!this.mPlot) serializer.Serialize(this.mPlot, "Plot");
		}

		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Fields the base class handles are consumed first; a true return means the field was
            // recognised.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            if (fieldname == "Name")
                this.mName = (string)value;
            else if (fieldname == "PenColor")
            {
                this.mPenColor = (vdColor)value;
                // Applies the same ByLayer-to-foreground rule as the PenColor setter.
                if (mPenColor.ByLayer)
                    mPenColor.IsForGround = true;
            }
            else if (fieldname == "LineType")
            {
                this.mLineType = (vdLineType)value;
                // ByLayer is mapped to Solid only when a document is already attached at this
                // point.
                if (Document!=null && mLineType == Document.LineTypes.ByLayer)
                    mLineType = Document.LineTypes.Solid;
            }
            else if (fieldname == "LineWeight")
            {
                this.mLineWeight = (VdConstLineWeight)value;
                // LW_BYLAYER becomes LW_DOCUMENTDEFAULT, as in the LineWeight setter.
                if (mLineWeight == VdConstLineWeight.LW_BYLAYER)
                    mLineWeight = VdConstLineWeight.LW_DOCUMENTDEFAULT;
            }
            else if (fieldname == "Frozen")
                this.mFrozen = (bool)value;
            else if (fieldname == "Lock")
                this.mLock = (bool)value;
            else if (fieldname == "On")
                this.mOn = (bool)value;
            else if (fieldname == "Plot")
                this.mPlot = (bool)value;
            else
                return false;
            // Every branch except the final else reports the field as handled; unknown names
            // return false.
            return true;
        }
	}
}
