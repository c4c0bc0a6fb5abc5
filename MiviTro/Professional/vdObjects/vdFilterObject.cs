using System;
using System.Runtime.InteropServices;
using System.Globalization;
using Microsoft.Win32;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Dialogs;
using vdCollections = MiviTro.Professional.vdCollections;
using vdFigures = MiviTro.Professional.vdFigures;
using vdPrimaries = MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
	/// <summary>
	/// Represents a filter object
	/// </summary>
	[ComVisible(true)]
	[Guid("20A4283B-2167-4F61-BDFD-AAB9B1CD57EF")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IvdFilterObject))]
    public sealed class vdFilterObject : BaseObject, IvdFilterObject
	{
        #region Constructors/Destructors
        /// <summary>
        /// Default constructor
        /// </summary>
		public vdFilterObject()
		{
		}
        #endregion

        #region Public/Protected Members
        /// <summary>
        /// When false, Matches rejects any figure that is not directly in a layout's entity list,
        /// such as figures owned by blocks.
        /// </summary>
        private bool mNestedObjects;
        /// <summary>
        /// Represents the method to use in order validate your own property
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="fig"></param>
        /// <param name="AddTo"></param>
        public delegate void FilterPropertyEventHandler(vdFilterObject sender, vdPrimaries.vdFigure fig, ref bool AddTo);
        /// <summary>
        /// You can use your own property to filter object
        /// </summary>
        public event FilterPropertyEventHandler FilterProperty;
        #endregion

        #region Private Members
        /// <summary>
        /// An empty list places no restriction on that criterion. Each matching method returns true
        /// as soon as it sees Count == 0.
        /// </summary>
        private vdCollections.StringArray mLayOuts = new vdCollections.StringArray();
        private vdCollections.StringArray mLayers = new vdCollections.StringArray();
        private vdCollections.StringArray mTypes = new vdCollections.StringArray();
        private vdCollections.StringArray mLabels = new vdCollections.StringArray();
        private vdCollections.StringArray mPenStyles = new vdCollections.StringArray();
        private vdCollections.StringArray mTextStyles = new vdCollections.StringArray();
        private vdCollections.StringArray mDimStyles = new vdCollections.StringArray();
        private vdCollections.StringArray mBlocks = new vdCollections.StringArray();
        private vdCollections.StringArray mPenColors = new vdCollections.StringArray();
        private vdCollections.StringArray mXProperties = new vdCollections.StringArray();
        /// <summary>
        /// -1 ignores visibility, 0 matches only invisible figures and 1 matches only visible ones.
        /// Any other value matches nothing.
        /// </summary>
        private short mVisible = -1;
        /// <summary>
        /// -1 ignores the deleted state, 0 matches only active figures and 1 matches only deleted
        /// ones. Any other value matches nothing.
        /// </summary>
        private short mDeleted = -1;
        #endregion

        #region Special Members
        /// <summary>
        /// A collection of layouts names which the entities are searched.
        /// </summary>
        public vdCollections.StringArray LayOuts { get { return mLayOuts; } }
        /// <summary>
        /// A collection of layers names which the entities are searched.
        /// </summary>
        public vdCollections.StringArray Layers { get { return mLayers; } }
        /// <summary>
        /// A collection of types names which the entities are searched.
        /// </summary>
        public vdCollections.StringArray Types { get { return mTypes; } }
        /// <summary>
        /// A collection of labels which the entities are searched.
        /// </summary>
        public vdCollections.StringArray Labels { get { return mLabels; } }
        /// <summary>
        /// A collection of text styles which the entities are searched.
        /// </summary>
        public vdCollections.StringArray TextStyles { get { return mTextStyles; } }
        /// <summary>
        /// A collection of dimension styles which the entities are searched.
        /// </summary>
        public vdCollections.StringArray DimStyles { get { return mDimStyles; } }
        /// <summary>
        /// A collection of blocks names which the entities are searched.
        /// </summary>
        public vdCollections.StringArray Blocks { get { return mBlocks; } }
        /// <summary>
        /// A collection of pen styles names which the entities are searched.
        /// </summary>
        public vdCollections.StringArray PenStyles { get { return mPenStyles; } }
        /// <summary>
        /// A collection of pen colors which the entities are searched.
        /// </summary>
        public vdCollections.StringArray PenColors { get { return mPenColors; } }
        /// <summary>
        /// A collection of xproperties which the entities are searched.
        /// </summary>
        public vdCollections.StringArray XProperties { get { return mXProperties; } }
        /// <summary>
        /// Determines whether the nested objects inside INSERTs , Symbols should be used.
        /// </summary>
        public bool NestedObjects { get { return mNestedObjects; } set { mNestedObjects = value; } }
        /// <summary>
        /// Find Visible or Invisible Entities
        /// </summary>
        public short Visible { get { return mVisible; } set { mVisible = value; } }
        /// <summary>
        /// Find Active or Deleted Entities
        /// </summary>
        public short Deleted { get { return mDeleted; } set { mDeleted = value; } }
        #endregion
        #region Matches Function
        /// <summary>
        /// A figure with no owner counts as not nested. Only a figure whose owner is a vdEntities
        /// list owned by a vdLayout counts as top-level. Every other owner chain counts as nested.
        /// </summary>
        private bool IsNestedFigure(vdPrimaries.vdFigure obj)
        {
            if (obj.Owner == null)
                return false;
            if (obj.Owner is vdCollections.vdEntities && obj.Owner.Owner != null && obj.Owner.Owner is vdPrimaries.vdLayout)
                //if it is entity of layout then return false .else return true
                return false;
            return true;
        }
        /// <summary>Matches</summary>
        /// <param name="obj">The figures that is about to be checked in order to check if it matches with the current settings of the FilterObject.</param>
        public bool Matches(vdPrimaries.vdFigure obj)
        {
            // A null figure never matches. This check must come before IsNestedFigure, which reads
            // obj.Owner.
            if (obj == null)
                return false;
            if (!NestedObjects && IsNestedFigure(obj))
                return false;

            // The && chain short-circuits. MatchProperties comes last, so the FilterProperty event
            // is only raised for figures that already passed every other criterion.
            return MatchBlocks(obj) && MatchDimStyles(obj) && MatchLabels(obj) && MatchLayers(obj) && MatchLayouts(obj)
                && MatchPenColors(obj) && MatchPenStyles(obj) && MatchTextStyles(obj) && MatchTypes(obj) && MatchXProperties(obj)
                && MatchVisibility(obj) && MatchDeleted(obj) && MatchProperties(obj);

        }
        private bool MatchProperties(vdPrimaries.vdFigure obj)
        {
            // With no handler attached, the custom property test always passes.
            if (FilterProperty == null)
                return true;
            // AddTo starts as true, so a handler only has to set it to false to reject the figure.
            bool AddTo = true;
            FilterProperty(this, obj, ref AddTo);
            if (!AddTo)
                return false;
            return true;        
        }
        private bool MatchLayouts(vdPrimaries.vdFigure obj)
        {
            if (LayOuts.Count == 0)
                return true;

            if (obj.Owner == null)
                return false;

            // The layout is found either as the direct owner or as the owner's owner, such as a
            // layout's entity list. Deeper nesting yields no layout, and the figure fails.
            vdPrimaries.vdLayout l = obj.Owner as vdPrimaries.vdLayout;
            if (l == null) l = obj.Owner.Owner as vdPrimaries.vdLayout;
            if (l == null)
                return false;
            if (LayOuts.Contains(l.Name, true))
                return true;
            return false;

        }
        private bool MatchLayers(vdPrimaries.vdFigure obj)
        {
            if (Layers.Count == 0)
                return true;

            // When Layers is non-empty, a figure without a layer never matches.
            vdPrimaries.vdLayer l = obj.Layer;
            if (l == null)
                return false;
            if (Layers.Contains(l.Name, true))
                return true;
            return false;

        }
        private bool MatchTypes(vdPrimaries.vdFigure obj)
        {
            if (Types.Count == 0)
                return true;

            // The runtime class name is compared in upper case using the invariant culture, so a
            // vdText figure is compared as "VDTEXT" whatever the current locale is.
            string type = obj.GetType().Name.ToUpper(CultureInfo.InvariantCulture);
            if (Types.Contains(type, true))
                return true;
            return false;

        }
        private bool MatchLabels(vdPrimaries.vdFigure obj)
        {
            if (Labels.Count == 0)
                return true;

            if (obj.Label == null)
                return false;
            if (Labels.Contains(obj.Label, true))
                return true;
            return false;
        }
        private bool MatchTextStyles(vdPrimaries.vdFigure obj)
        {
            if (TextStyles.Count == 0)
                return true;

            // Only vdText and vdMText carry a text style here. Any other figure type fails once
            // TextStyles is non-empty.
            vdFigures.vdText text = obj as vdFigures.vdText;
            vdFigures.vdMText mtext = obj as vdFigures.vdMText;
            string name = null;

            if (text != null && text.Style != null)
                name = text.Style.Name;

            if (mtext != null && mtext.Style != null)
                name = mtext.Style.Name;

            if (name == null)
                return false;

            if (TextStyles.Contains(name, true))
                return true;
            return false;
        }
        private bool MatchDimStyles(vdPrimaries.vdFigure obj)
        {
            if (DimStyles.Count == 0)
                return true;

            // Only vdDimension figures can pass a non-empty DimStyles list.
            vdFigures.vdDimension dim = obj as vdFigures.vdDimension;
            string name = null;

            if (dim != null && dim.Style != null)
                name = dim.Style.Name;

            if (name == null)
                return false;

            if (DimStyles.Contains(name, true))
                return true;
            return false;
        }
        private bool MatchBlocks(vdPrimaries.vdFigure obj)
        {
            if (Blocks.Count == 0)
                return true;

            // Only vdInsert figures with a block can pass a non-empty Blocks list.
            vdFigures.vdInsert ins = obj as vdFigures.vdInsert;
            string name = null;

            if (ins != null && ins.Block != null)
                name = ins.Block.Name;

            if (name == null)
                return false;

            if (Blocks.Contains(name, true))
                return true;
            return false;
        }
        private bool MatchPenStyles(vdPrimaries.vdFigure obj)
        {
            if (PenStyles.Count == 0)
                return true;

            vdPrimaries.vdLineType l = obj.LineType;
            if (l == null)
                return false;
            if (PenStyles.Contains(l.Name, true))
                return true;
            return false;

        }
        private bool MatchPenColors(vdPrimaries.vdFigure obj)
        {
            if (PenColors.Count == 0)
                return true;

            vdColor p = obj.PenColor;
            if (p == null)
                return false;
            // Colours are compared by their ToString text, so each PenColors entry must be written
            // in that same text form.
            if (PenColors.Contains(p.ToString(), true))
                return true;
            return false;

        }
        private bool MatchXProperties(vdPrimaries.vdFigure obj)
        {
            if (XProperties.Count == 0)
                return true;

            // Unlike the other lists, XProperties is an OR test: one name found on the figure is
            // enough. A figure whose XPropertiesRef is null never matches.
            foreach (string s in XProperties)
                if (obj.XPropertiesRef != null && obj.XProperties.FindName(s) != null)
                    return true;

            return false;
        }
        private bool MatchVisibility(vdPrimaries.vdFigure obj)
        {
            // With the default -1, visibility is never tested.
            if (Visible == -1) return true;
            //Is InVisible
            if (Visible == 0 && !obj.IsVisible())
                return true;
            //is Visible
            if (Visible == 1 && obj.IsVisible())
                return true;
            return false;
        }
        private bool MatchDeleted(vdPrimaries.vdFigure obj)
        {
            // With the default -1, the deleted state is never tested.
            if (Deleted == -1) return true;
            //is Active
            if (Deleted == 0 && !obj.Deleted)
                return true;
            //is Deleted
            if (Deleted == 1 && obj.Deleted)
                return true;
            return false;
        }
        #endregion
    }
}
