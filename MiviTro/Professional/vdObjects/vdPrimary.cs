using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using MiviTro.Generics;
using MiviTro.Professional.Components;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects 
{
	/// <summary>
	/// super class of all objects in the drawing database (entities, xproperties, structures, pens).<br></br>
	/// Represent a primary class that can be serialized and has modify event notification.<br></br> 
    /// The MiviTro.Serialize namespace can write/read any public read/write property of <b>any</b> object that inherits from <b>MiviTro.Serialize.BaseObject</b><br></br>
	/// </summary>
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdPrimary))]
    [Guid("F56C2643-9281-45b0-8C4C-42AA15998B0C")]
    
    public abstract class vdPrimary : vdObject, IvdDeleted, IvdPrimary
	{
        #region Alloc
        protected vdPrimary()
        {

        }
        /// <summary>
        /// With an owner the document manages memory. Otherwise the object updates its state and
        /// disposes its xproperties.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            if (Owner != null)//the memory is controlled by the document
                return;
            Update();
            if (mXProperties != null)
                mXProperties.Dispose();
        }
        #endregion

        /// <summary>
        /// The clone flags are values, not bit flags: 3 is not 1|2. Clone stores the flag as given.
        /// </summary>
        internal const byte CloneFlagMoveGrips=1;
        internal const byte CloneFlagOsnap=2;
        internal const byte CloneFlagActionMirror = 3;
        internal const byte CloneFlagFullCopy = 4;

		#region Attr

        byte mFlag;

        [Browsable(false)]
        public byte PrimaryFlag
        { 
            get { return mFlag; } 
        }

        bool mDeleted;
        [Browsable(false)]
        [GlobalizedDisplayName("Deleted")]
        [GlobalizedDescription("Get/Set a property that marks the object as Deleted or not.")]
        public virtual bool Deleted
        {
            get
            {
                return mDeleted;
            }
            set
            {
                if (mDeleted == value) return;
                // Only deletion, not undeletion, can be cancelled through the erase event. A true
                // result means a handler cancelled it.
                if (value && RaiseOnEraseObject()) return;
                if (!RaiseOnBeforeModify("Deleted", value)) return;

                AddHistory("Deleted", value);
                mDeleted = value;
                RaiseOnAfterModify("Deleted");
            }
        }
        
        string mLabel;
        /// <summary>
        /// Get/Set a label string for the object.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Label")]
        [GlobalizedDescription("Get/Set a label string for the object.")]
        [ScriptSerialize("")]
        public string Label
        {
            // A null label reads back as an empty string.
            get { if (mLabel == null)mLabel = ""; return mLabel; }
            set
            {
                if (mLabel == value) return;
                if (!RaiseOnBeforeModify("Label", value)) return;
                AddHistory("Label", value);
                if (value == null) mLabel = null;
                else mLabel = new String(value.ToCharArray());
                RaiseOnAfterModify("Label");
            }
        }
        [IgnoreFromObjectWalker()]
        internal vdXProperties mXProperties;

        /// <summary>
        /// The collection is created lazily. It gets this object as owner and the same document
        /// registration state, so it takes part in history and events.
        /// </summary>
        private void EnsureXproperties()
        {
            if (mXProperties == null)
            {
                mXProperties = new vdXProperties();
                mXProperties.InternalSetOwner(this);
                mXProperties.SetDocument(Document, !IsDocumentRegister);
            }

        }
        /// <summary>
        /// Gets the Collection of vdXproperties of the object.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("XProperties")]
        [GlobalizedDescription("Gets the Collection of vdXproperties of the object.")]
        public vdXProperties XProperties
        {
            get
            {
                EnsureXproperties();
                return mXProperties;
            }
        }
        /// <summary>
        /// INTERNAL USE.Get the property vdXproperties if Exists otherwise null.
        /// </summary>
        [Browsable(false)]
        [ScriptSerialize("")]
        public vdXProperties XPropertiesRef {
            get { return mXProperties; } 
        }
        
        public virtual bool IsTableObjectDependOn(vdPrimary table)
        {
            if (Deleted) return false;
            vdTableDependeciesArgs arg = new vdTableDependeciesArgs(table, vdTableDependeciesArgs.TableTypes.All);
            GetTableDependecies(arg);
            bool found = arg.IsObjectFound;
            // The dependency args object is disposed before its result is returned; the result is
            // copied out first.
            arg.Dispose();
            return found;
        }
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            if (args.IsObjectFound) return;
            if (Deleted) return;
            if (mXProperties != null)
                mXProperties.GetTableDependecies(args);

        }
#endregion

        #region method
        /// <summary>
        /// internal use
        /// </summary>
        public void InternalDeleteNoCheck()
        {
            if (mDeleted) return;
            if (RaiseOnEraseObject()) return;
            if (!RaiseOnBeforeModify("Deleted", true)) return;

            // The history entry stores false, the value before deletion, rather than the new value
            // as the Deleted setter does.
            AddHistoryEx("Deleted", false);
            mDeleted = true;
            RaiseOnAfterModify("Deleted");
        }
        /// <summary>
        /// Raise the onErase event. The associated event handlers will be called before erasing the primary object.
        /// </summary>
        /// <returns>true if one or more associated event handlers set vdEventArgs.Cancel=true.</returns>
        public bool RaiseOnEraseObject()
        {
            if (Document != null)
                return Document.RaiseOnEraseObject(this);
            return false;
        }
		internal vdPrimary Clone(vdDocument thisdocument,byte flag)
		{
			// The parameterless constructor of the runtime type is needed; types without one yield
			// null.
			vdPrimary clone = this.GetType().GetConstructor(MiviTro.Serialize.Activator.EmptyTypes).Invoke(null) as vdPrimary;
			if (clone == null) return null;
            clone.mFlag=flag;
			if (thisdocument == null)
				clone.SetUnRegisterDocument(Document);
			else
				clone.SetUnRegisterDocument(thisdocument);
			// Document defaults are applied before copying properties, so the copied values
			// override the defaults.
			if (clone.Document != null)
				clone.setDocumentDefaults();
			clone.MatchProperties(this,thisdocument);
			return clone;
		}
		/// <summary>
		/// Deep Clone this object and if you want to assign to memory controle to document. 
        /// You must supply the thisdocument parameter otherwise you must call SetDocument method.
		/// </summary>
		/// <returns>The cloned object</returns>
		public vdPrimary Clone(vdDocument thisdocument)
		{
            return Clone(thisdocument,0);
		}

        /// <summary>
        /// Copy all the properties of the from object to this, keeping this object's document
        /// (a free object takes the document of from).
        /// </summary>
		public void MatchProperties(vdPrimary from)
		{
			MatchProperties(from, null);
		}

        /// <summary>
        /// Copy all the properties of the from object to this
        /// </summary>
        /// <param name="from"></param>
		public virtual void MatchProperties(vdPrimary from,vdDocument thisdocument)
		{
			if (this == from)return ;
			if (from == null)return;

			// With no target document, an object that already has a document keeps it. Only a free
			// object inherits the source's document.
			if (thisdocument == null)
			{
				if (Document == null)
					SetUnRegisterDocument(from.Document);
			}
			else SetUnRegisterDocument(thisdocument);

            this.Deleted=from.Deleted;
            this.Label=from.Label;

            // Xproperties are copied only as the document's MatchXproperties setting allows. With
            // no document they are always copied.
            bool copy = true;
            if (Document != null)
            {
                switch (Document.MatchXproperties)
                {
                    case vdDocument.MatchXpropertiesFlag.All:
                        break;
                    case vdDocument.MatchXpropertiesFlag.None:
                        copy = false;
                        break;
                    case vdDocument.MatchXpropertiesFlag.TypeSameAndInsert:
                        copy = (this.GetType() == from.GetType()) || (this is vdInsert);
                        break;
                    default:
                        break;
                }
            }
            if (copy)
            {
                // Existing xproperties are cleared even when the source has none, so the target
                // ends up mirroring the source.
                if (mXProperties != null)
                    mXProperties.RemoveAll();

                if (from.mXProperties != null)
                {
                    EnsureXproperties();
                    foreach (vdXProperty pr in from.mXProperties)
                        mXProperties.AddItem((vdXProperty)pr.Clone());
                }
            }
		}
		
		/// <summary>
		/// Match the properties of current context (layer,linetype,textStyle,dimstyle,OwnerDocument extended properties).
		/// This method resets the pen of the object to the default values of the owner document.
		/// </summary>
		/// <returns></returns>
		public bool setDocumentDefaults()
		{
			if (this.Document==null) return false;
			// Undo recording is suspended so that default assignments do not become undo steps.
			// Push and Pop must stay paired.
			this.Document.UndoHistory.PushEnable(false);
			bool ret=InternalsetDocumentDefaults();
			this.Document.UndoHistory.PopEnable();
			return ret;
		}

		internal virtual bool InternalsetDocumentDefaults()
		{
			if (this.Document==null) return false;
			return true;
		}
		
        public override void InternalSetOwner(vdBaseObject owner)
        {
            // Update runs when the object is detached from an owner.
            if (owner == null && Owner != null)
            {
                Update();
            }

            base.InternalSetOwner(owner);
            // Xproperties stay owned by this object while it has an owner, and lose their owner
            // together with it.
            vdBaseObject Owner2 =owner!=null? this:null;
            if (mXProperties != null)
                mXProperties.InternalSetOwner(Owner2);

        }
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister)) 
                return false;
            
            if (mXProperties != null)
                mXProperties.SetDocument(document, isDocumentUnregister);
            return true;
        }
        internal virtual void UpdateActionControl(System.Windows.Forms.Control control)
        { 
        }
        public override void InitializeProperties()
        {
            Update();
            this.Label = "";
            if (mXProperties != null)
                this.mXProperties.RemoveAll();
            InternalsetDocumentDefaults();
        }
        /// <summary>
        /// Update some internal variables
        /// </summary>
        public virtual void Update()
        { 
        }

        #endregion
        #region serialization

        public override void Serialize(Serializer serializer)
		{
            // Each object written advances the document's progress meter.
            vdproActivator vp_activator = serializer.actiVator as vdproActivator;
            if (vp_activator != null)
            {
                if (vp_activator.mDocument != null)
                    vp_activator.mDocument.MeterProgress.Progress();
            }

            base.Serialize(serializer);

            // Empty labels and empty collections are omitted from the output. Loading then keeps
            // the defaults: an empty label and no collection.
            if (mLabel != "")
				serializer.Serialize(mLabel, "Label");

			if (mXProperties != null && mXProperties.Count > 0)
                        serializer.Serialize(mXProperties, "XProperties");
		}

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Progress advances only for fields handled by the base class.
            if (base.DeSerialize(deserializer, fieldname, value))
            {
                vdproActivator vp_activator = deserializer.actiVator as vdproActivator;
                if (vp_activator != null)
                {
                    if (vp_activator.mDocument != null)
                        vp_activator.mDocument.MeterProgress.Progress();
                }
                return true;
            }

            if (fieldname == "Label")
                mLabel = (string)value;
            else if (fieldname == "XProperties")
                mXProperties = (vdXProperties)value;
            else
                return false;
            return true;
        }
     
		#endregion
		
	}  
}
