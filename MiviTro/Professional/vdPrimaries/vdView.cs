/*
 * Holds a named, saved camera state: center, size, lens angle, focal length, perspective and
 * render mode, aspect ratio and world-to-view matrix. It also holds per-view frozen-layer
 * settings. Most setters follow one sequence: return early if the value is unchanged, let
 * RaiseOnBeforeModify veto, record the new value with AddHistory, store it, then raise
 * RaiseOnAfterModify. SetFromLayout and SetFromViewPort copy a rendering view's current settings
 * through those setters, and ZoomWindow refits center and size the same way. ApplyFrozenLayers and
 * CheckFigureVisibility apply the frozen-layer settings when layers are drawn. Serialize writes
 * fields by name and skips default values, and DeSerialize assigns fields directly without going
 * through the setters.
 */
using System;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using System.ComponentModel;

using MiviTro.Professional.Exceptions;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;

namespace MiviTro.Professional.vdPrimaries
{
    /// <summary>
    /// <para>Summary description for vdView.</para>
    /// <br>Level: Basic</br>
    /// <br>Description: You manipulate vdView class members when dealing with section View.</br>
    /// </summary>
    [TypeConverter(typeof(vdViewTypeConverter))]
    [ComVisible(true), ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdView))]
    [Guid("5CEE52C0-5E4D-4635-A8CD-374F6EF02E16")]
    public class vdView : vdPrimary, IFrozenLayers, IvdView
    {
        public const string classname = "vdView";
        private string mName;
        private string mDescription;
        /// <summary>
        /// These two initial values are the defaults that Serialize compares against and omits, so
        /// if one changes here the check in Serialize must change with it.
        /// </summary>
        private double mViewLensAngle = 60.0;
        private double mViewFocalLength = 0.05;

        /// <summary>
        /// Starts at the enum's zero value, which Serialize does not write.
        /// </summary>
        private vdRender.VdConstPerspectiveMod mViewPerspectiveMod;

        /// <summary>
        /// The ViewCenter setter copies into this same instance through CopyFrom, so the getter
        /// always returns the live object; only DeSerialize replaces the reference.
        /// </summary>
        private gPoint mViewCenter = new gPoint(0, 0, 0);
        /// <summary>
        /// The ViewSize setter refuses values equal to zero within Globals.DefaultLinearEquality,
        /// so only DeSerialize can store a zero here.
        /// </summary>
        private double mViewSize = 10;

        /// <summary>
        /// Read through ViewLayout, which falls back to the document's Model layout while this
        /// field is null.
        /// </summary>
        [IgnoreFromObjectWalker()]
        private vdLayout mViewLayout;

        private vdRender.Mode mViewRenderMode;
        /// <summary>
        /// The ViewNamedUCS getter creates this on first read, so the property never returns null,
        /// although Serialize may still write a null field.
        /// </summary>
        [IgnoreFromObjectWalker()]
        private vdNamedUCS mViewNamedUCS;

        /// <summary>
        /// Changed in place by the setter through CopyFrom. Serialize writes it only when
        /// IsUnitMatrix is false.
        /// </summary>
        private Matrix mViewWorldToViewMatrix = new Matrix();

        /// <summary>
        /// Width divided by height of the render area it was copied from. ZoomWindow uses it to
        /// size a virtual window that is 1000 units high.
        /// </summary>
        private double mAspectRatioX = 1.0;

        /// <summary>
        /// A plain flag: its setter raises no events and records no history.
        /// </summary>
        private bool mVisibleOnForms = true;

        private bool mIgnoreFrozenLayers;
        /// <summary>
        /// Exposed as StringArray by FrozenLayerList. The setter clears and refills this instance
        /// rather than replacing it, so the getter returns the live list.
        /// </summary>
        private TableNameArray mFrozenLayerList = new TableNameArray();

        /// <summary>
        /// vdView constructor.
        /// </summary>
        public vdView()
        {

        }

        /// <summary>
        /// vdView constructor.
        /// </summary>
        /// 
        /// <param name="name" type="string">Required. A string specifying the name of the new vdView.</param>
        public vdView(string name)
        {
            // Writes the field directly, so this name skips the validity and duplicate checks in
            // the Name setter.
            mName = name;
        }

        /// <summary>
        /// vdView constructor.
        /// </summary>
        /// 
        /// <param name="doc" type="MiviTro.Professional.vdObjects.vdDocument">Required. A vdDocument object that specifies the document that holds this given view.</param>
        public vdView(vdDocument doc) : this()
        {
            SetUnRegisterDocument(doc);
        }

        /// <summary>
        /// vdView constructor.
        /// </summary>
        /// 
        /// <param name="doc" type="MiviTro.Professional.vdObjects.vdDocument">Required. A vdDocument object that specifies the document that holds this given view.</param>
        /// <param name="name" type="string">Required. A string specifying the name of the new vdView.</param>
        public vdView(vdDocument doc, string name) : this(doc)
        {
            // Goes through the Name setter, so an invalid name throws InvalidTableNameException
            // here.
            Name = name;
        }

        /// <summary>
        /// vdView constructor.
        /// </summary>
        /// 
        /// <param name="layout" type="vdLayout">Required. A vdLayout object that initializes this vdView.</param>
        /// <param name="name" type="string">Required. A string specifying the name of the new vdView.</param>
        public vdView(vdLayout layout, string name) : this()
        {
            // A null layout is tolerated: no document is attached and SetFromLayout returns at
            // once, leaving only the name set.
            if (layout != null)
                SetUnRegisterDocument(layout.Document);
            Name = name;
            // Runs after the name is set, and copies the layout's camera settings through the
            // property setters.
            SetFromLayout(layout);
        }

        /// <summary>
        /// vdView constructor.
        /// </summary>
        /// 
        /// <param name="viewport" type="vdViewport">Required. A vdViewport object that initializes this vdView.</param>
        /// <param name="name" type="string">Required. A string specifying the name of the new vdView.</param>
        public vdView(vdViewport viewport, string name) : this()
        {
            if (viewport != null)
                SetUnRegisterDocument(viewport.Document);
            Name = name;
            // Copies the viewport's camera and frozen-layer settings; a null viewport leaves the
            // defaults in place.
            SetFromViewPort(viewport);
        }

        /// <summary>
        /// Get/Set the name of the object.
        /// </summary>           
        [GlobalizedCategory("General"),
        GlobalizedDisplayName("Name"),
        GlobalizedDescription("Get/Set the name of the object.")
        ]
        [ScriptSerialize("", SortId = -1)]
        public string Name
        {
            get
            {
                // A null name reads as "Anonymous" and is stored back, so after the first read the
                // field is no longer null.
                if (mName == null)
                    mName = "Anonymous";
                return mName;
            }
            set
            {
                // The culture-invariant comparison is case-sensitive, so "Top" to "top" counts as
                // a change and goes through every check below.
                if (string.Compare(value, mName, StringComparison.InvariantCulture) == 0)
                    return;
                // A before-modify handler can cancel the rename, and the call then returns without
                // an exception.
                if (!RaiseOnBeforeModify("Name", value))
                    return;
                if (!Professional.Exceptions.InvalidTableNameException.IsTableNameValid(value))
                    throw new Professional.Exceptions.InvalidTableNameException();
                // Uniqueness is checked only when the owner is a vdViews collection; a match on
                // another view throws before any history or state changes.
                if (this.Owner != null && this.Owner is vdViews)
                {
                    vdView vw = (this.Owner as vdViews).FindName(value);
                    if (vw != null && vw != this)
                        throw new Professional.Exceptions.CannotRenameException(value);
                }
                this.AddHistory("Name", value);
                // Null is kept as null, and the getter later turns it into "Anonymous". Any other
                // value is stored as a new string built from its characters.
                if (value == null)
                    mName = null;
                else
                    mName = new string(value.ToCharArray());
                RaiseOnAfterModify("Name");
            }
        }
        /// <summary>
        /// Get/Set a Description string for the object.
        /// </summary>          
        [GlobalizedCategory("General"),
        GlobalizedDisplayName("Description"),
        GlobalizedDescription("Get/Set a Description string for the object.")
        ]
        [ScriptSerialize("")]
        public string Description
        {
            get 
            { 
                // A null description reads as an empty string and is stored that way.
                if (mDescription == null)
                    mDescription = "";
                return mDescription; 
            }
            set 
            {
                // Uses string equality, so null and "" count as different values here.
                if (mDescription == value)
                    return;
                if (!RaiseOnBeforeModify("Description", value))
                    return;
                this.AddHistory("Description", value);
                if (value == null)
                    mDescription = null;
                else
                    mDescription = new string(value.ToCharArray());
                RaiseOnAfterModify("Description");
            }
        }

        /// <summary>
        /// Get/Set the PerspectiveMod of the view.
        /// </summary>
        [GlobalizedCategory("View"),
        GlobalizedDisplayName("ViewPerspectiveMod"),
        GlobalizedDescription("Get/Set the PerspectiveMod of the view.")
        ]
        [ScriptSerialize]
        public vdRender.VdConstPerspectiveMod ViewPerspectiveMod
        {
            get { return mViewPerspectiveMod; }
            set
            {
                if (mViewPerspectiveMod == value)
                    return;
                if (!RaiseOnBeforeModify("ViewPerspectiveMod", value))
                    return;
                this.AddHistory("ViewPerspectiveMod", value);
                mViewPerspectiveMod = value;
                RaiseOnAfterModify("ViewPerspectiveMod");
            }
        }

        /// <summary>
        /// Get/Set the Layout object of the View.
        /// </summary>
        [GlobalizedCategory("View"),
        GlobalizedDisplayName("ViewLayout"),
        GlobalizedDescription("Get/Set the Layout object of the View.")
        ]
        [ScriptSerialize]
        public vdLayout ViewLayout
        {
            get 
            {
                // With no document, nothing is substituted, so the getter can return null.
                if (Document != null && mViewLayout == null)
                    mViewLayout = Document.Model;
                return mViewLayout; 
            }
            set 
            {
                // Values that Document.LayOuts.FindItem does not find are dropped silently, before
                // the equality and veto checks. With no document, any layout is accepted.
                if (Document != null && !Document.LayOuts.FindItem(value))
                    return;
                if (mViewLayout == value)
                    return;
                if (!RaiseOnBeforeModify("ViewLayout", value))
                    return;
                this.AddHistory("ViewLayout", value);
                mViewLayout = value;
                RaiseOnAfterModify("ViewLayout");
            }
        }

        /// <summary>
        /// Get/Set the render mode for the view.
        /// </summary>
        [GlobalizedCategory("View"),
        GlobalizedDisplayName("ViewRenderMode"),
        GlobalizedDescription("Get/Set the render mode for the view.")
        ]
        [ScriptSerialize]
        public vdRender.Mode ViewRenderMode
        {
            get { return mViewRenderMode; }
            set
            {
                if (mViewRenderMode == value)
                    return;
                if (!RaiseOnBeforeModify("ViewRenderMode", value))
                    return;
                this.AddHistory("ViewRenderMode", value);
                mViewRenderMode = value;
                RaiseOnAfterModify("ViewRenderMode");
            }
        }

        /// <summary>
        /// Get/Set the Lens Angle of the View in degrees.
        /// </summary>
        [GlobalizedCategory("View"),
        GlobalizedDisplayName("ViewLensAngle"),
        GlobalizedDescription("Get/Set the Lens Angle of the View in degrees.")
        ]
        [ScriptSerialize]
        public double ViewLensAngle
        {
            get { return mViewLensAngle; }
            set
            {
                // Compares the raw input with the stored, normalized angle, so an input that
                // normalizes to the current value still raises the events and adds history.
                if (mViewLensAngle.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("ViewLensAngle", value))
                    return;
                this.AddHistory("ViewLensAngle", value);
                // The angle goes to radians, is normalized by Globals.FixAngle, and comes back to
                // degrees. The history entry above holds the raw input, not this stored result.
                mViewLensAngle = Globals.RadiansToDegrees(Globals.FixAngle(Globals.DegreesToRadians(value)));
                RaiseOnAfterModify("ViewLensAngle");
            }
        }
        
        /// <summary>
        /// Get/Set the Focal Length for the View.
        /// </summary>
        [GlobalizedCategory("View"),
        GlobalizedDisplayName("ViewFocalLength"),
        GlobalizedDescription("Get/Set the Focal Length for the View.")
        ]
        [ScriptSerialize]
        public double ViewFocalLength
        {
            get { return mViewFocalLength; }
            set
            {
                if (mViewFocalLength.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("ViewFocalLength", value))
                    return;
                this.AddHistory("ViewFocalLength", value);
                mViewFocalLength = value;
                RaiseOnAfterModify("ViewFocalLength");
            }
        }

        /// <summary>
        /// Get/Set the view center of the view.
        /// </summary>
        [GlobalizedCategory("View"),
        GlobalizedDisplayName("ViewCenter"),
        GlobalizedDescription("Get/Set the view center of the view.")
        ]
        [ScriptSerialize]
        public gPoint ViewCenter
        {
            get 
            { 
                return mViewCenter; 
            }
            set 
            {
                if (mViewCenter.Equals(value)) return;
                if (!RaiseOnBeforeModify("ViewCenter", value))
                    return;
                this.AddHistory("ViewCenter", value);
                mViewCenter.CopyFrom(value);
                RaiseOnAfterModify("ViewCenter");
            }
        }


        /// <summary>
        /// Get/Set the Viewsize of the view.
        /// </summary>
        [GlobalizedCategory("View"),
        GlobalizedDisplayName("ViewSize"),
        GlobalizedDescription("Get/Set the Viewsize of the view.")
        ]
        [ScriptSerialize]
        public double ViewSize
        {
            get 
            { 
                return mViewSize;
            }
            set 
            {
                if (mViewSize.Equals(value)) return;
                // A size of zero within tolerance is ignored silently; negative values are
                // accepted.
                if (Globals.AreEqual(value, 0.0, Globals.DefaultLinearEquality)) return;
                if (!RaiseOnBeforeModify("ViewSize", value))
                    return;
                this.AddHistory("ViewSize", value);
                mViewSize = value;
                RaiseOnAfterModify("ViewSize");
            }
        }

        /// <summary>
        /// Get/Set the aspect ratio that determines the field of view in the x-direction. 
        /// 
        /// </summary>
        [GlobalizedCategory("View"),
        GlobalizedDisplayName("AspectRatioX"),
        GlobalizedDescription("Get/Set the aspect ratio that determines the field of view in the x-direction.")
        ]
        public double AspectRatioX
        {
            get { return mAspectRatioX; }
            set
            {
                // Serialize and DeSerialize here neither write nor read this value.
                if (AspectRatioX.Equals(value)) return;
                // A ratio of zero within tolerance is ignored, so ZoomWindow never gets a
                // zero-width window from this setter.
                if (Globals.AreEqual(value, 0.0, Globals.DefaultLinearEquality)) return;
                if (!RaiseOnBeforeModify("AspectRatioX", value))
                    return;
                this.AddHistory("AspectRatioX", value);
                mAspectRatioX = value;
                RaiseOnAfterModify("AspectRatioX");
            }
        }
     
        /// <summary>
        /// Get/Set a Matrix that represents the WorldToView matrix of the view.
        /// 
        /// E.g. Matrix m = vdObj.ViewWorldToViewMatrix;
        /// gPoint viewPoint = modelPoint;
        /// m.TransformBy(viewPoint);
        /// </summary>
        [GlobalizedCategory("View"),
        GlobalizedDisplayName("ViewWorldToViewMatrix"),
        GlobalizedDescription("Get/Set a Matrix that represents the WorldToView matrix of the view.")
        ]
        [ScriptSerialize]
        public Matrix ViewWorldToViewMatrix
        {
            get
            {
                return mViewWorldToViewMatrix;
            }
            set
            {
                // Matrices within 0.000001 of each other count as equal, so tiny numeric
                // differences add no history.
                if (mViewWorldToViewMatrix.IsEqualMatrix(value, 0.000001))
                    return;
                if (!RaiseOnBeforeModify("ViewWorldToViewMatrix", value))
                    return;
                this.AddHistory("ViewWorldToViewMatrix", value);
                mViewWorldToViewMatrix.CopyFrom(value);
                RaiseOnAfterModify("ViewWorldToViewMatrix");
            }
        }

        /// <summary>
        /// Get/Set the named UCS for the view.
        /// </summary>
        [GlobalizedCategory("View"),
        GlobalizedDisplayName("ViewNamedUCS"),
        GlobalizedDescription("Get/Set the named UCS for the view.")
        ]
        public vdNamedUCS ViewNamedUCS
        {
            get 
            {
                // The first read creates a fresh vdNamedUCS, so callers can use the result without
                // a null check.
                if (mViewNamedUCS == null)
                    mViewNamedUCS = new vdNamedUCS();
                return mViewNamedUCS; 
            }
            set 
            {
                if (mViewNamedUCS == value)
                    return;
                if (!RaiseOnBeforeModify("ViewNamedUCS", value))
                    return;
                this.AddHistory("ViewNamedUCS", value);
                mViewNamedUCS = value;
                RaiseOnAfterModify("ViewNamedUCS");
            }
        }

        /// <summary>
        /// Get/Set a boolean value representing if the vdView will be viewed in Mivitro forms.
        /// </summary>
        [Browsable(false),
        GlobalizedCategory("General"),
        GlobalizedDisplayName("VisibleOnForms"),
        GlobalizedDescription("Get/Set a boolean value representing if the vdView will be viewed in Mivitro forms.")
        ]
        [ScriptSerialize(true)]
        public bool VisibleOnForms 
        {
            get
            {
                return mVisibleOnForms;
            }
            // Unlike the other setters, this one has no equality check, veto, history or events.
            set { mVisibleOnForms = value; }
        }

        /// <summary>
        /// Get/Set a boolean value that Ignores or not the default frozen property of document layers.
        /// </summary>
        [GlobalizedCategory("View"),
        GlobalizedDisplayName("IgnoreFrozenLayers"),
        GlobalizedDescription("Get/Set a boolean value that Ignores or not the default frozen property of document layers.")
        ]
        [ScriptSerialize]
        public bool IgnoreFrozenLayers
        {
            get{return mIgnoreFrozenLayers;}
            set
            {
                if (IgnoreFrozenLayers.Equals(value))return;
                if (!RaiseOnBeforeModify("IgnoreFrozenLayers", value)) return;
                this.AddHistory("IgnoreFrozenLayers", value);
                mIgnoreFrozenLayers = value;
                RaiseOnAfterModify("IgnoreFrozenLayers");
            }
        }

        /// <summary>
        /// Get/Set a string array contaning the names of the layers to be frozen in the view.
        /// </summary>
        [GlobalizedCategory("View"),
        GlobalizedDisplayName("FrozenLayerList"),
        GlobalizedDescription("Get/Set a string array contaning the names of the layers to be frozen in the view."),
        Editor(typeof(vdFrozenListEditor), typeof(UITypeEditor))]
        [ScriptSerialize]
        public StringArray FrozenLayerList
        {
            get { return mFrozenLayerList; }
            set
            {
                // Only reference equality is checked, so an equal list held in a different
                // instance still clears and rebuilds the stored list.
                if (value == mFrozenLayerList)
                    return;
                if (!RaiseOnBeforeModify("FrozenLayerList", value))
                    return;
                this.AddHistory("FrozenLayerList", value);
                // The stored list is emptied in place before copying, so passing null leaves it
                // empty.
                mFrozenLayerList.RemoveAll();
                if (value == null)
                    return;
                foreach (string str in value)
                    mFrozenLayerList.AddItem(str);

                RaiseOnAfterModify("FrozenLayerList");
            }
        }

        /// <summary>
        /// Pushes this view's frozen-layer settings onto the layers of another document.
        /// </summary>
        internal void ApplyFrozenLayers(vdDocument doc)
        {
            // Does nothing for this view's own document; only other documents have their layer
            // flags changed.
            if (this.Document == doc)
                return;
            // Every layer is unfrozen first and the listed names are frozen afterwards, so a name
            // in FrozenLayerList stays frozen even when IgnoreFrozenLayers is true.
            if (IgnoreFrozenLayers)
                foreach (vdLayer layer in doc.Layers)
                    layer.Frozen = false;

            foreach (string fln in FrozenLayerList)
            {
                // Names are looked up exactly as stored, and names that do not match a layer are
                // skipped.
                vdLayer layer = doc.Layers.FindName(fln);
                if (layer != null)
                    layer.Frozen = true;
            }
        }

        /// <summary>
        /// Returns true when the figure should be drawn. Inside the method, vis briefly means
        /// hidden, which is why the result is negated at the end.
        /// </summary>
        internal bool CheckFigureVisibility(vdFigure fig)
        {
            bool vis = fig.visibility == vdFigure.VisibilityEnum.Visible;
            if (!vis)
                return vis;
            vdLayer lay = fig.Layer;
            // From here vis is true when the layer hides the figure. It starts from the layer's
            // own Frozen flag, and IgnoreFrozenLayers cancels that flag.
            vis = lay.Frozen;
            if (vis && this.IgnoreFrozenLayers)
                vis = false;
            // An unfrozen layer can still be hidden by the list. In the top-most document the
            // plain layer name is looked up. Otherwise the key is the document's file name without
            // extension, a bar, and the layer name, so layer Walls in a document named Plan is
            // looked up as Plan|Walls.
            if (!vis && this.FrozenLayerList != null)
                if (this.Document.IsTopMostDocumet)
                    vis = this.FrozenLayerList.Contains(lay.Name, true);
                else
                    vis = this.FrozenLayerList.Contains(vdGlobals.GetFileNameWithoutExtensionNoCopy(this.Document.FileName) + '|' + lay.Name, true);
            // Example: a visible figure on unfrozen layer Walls, with Walls in the list of the
            // top-most document, gives vis true, so the method returns false and the figure is not
            // drawn.
            return !vis;
        }

        /// <summary>
        /// Zooms the view using the lower left and the upper right corner. The passed corners must be expressed in mcs coordinates.
        /// 
        /// E.g. 
        /// vdView view = doc.Layout.Views.AddNamedView("test1");
        /// view.ZoomWindow(new gPoint(30, 30, 0), new gPoint(50, 50, 0));
        /// </summary>
        public void ZoomWindow(gPoint w1, gPoint w2)
        {
            // Builds the box from the two corners as given, so they can be passed in any order
            // that Box accepts.
            Box box = new Box(w1, w2);
            gPoint viewCenter = new gPoint(this.ViewCenter);
            double viewSize = this.ViewSize;
            // Fits the box into a virtual window 1000 units high and 1000 times AspectRatioX wide,
            // truncated to an int. A ratio of 1.5 gives 1500 by 1000. If no fit is found, the
            // method returns and the view is unchanged.
            if (!vdRender.GetFittingViewSize(box, (int)(1000*this.AspectRatioX), 1000,
                this.ViewFocalLength, this.ViewLensAngle, out viewCenter, out viewSize))
                return;
            // Both values go through their setters, so each one can be vetoed separately and
            // records its own history entry.
            this.ViewSize = viewSize;
            this.ViewCenter = viewCenter;
        }

        /// <summary>
        /// Sets the render attributes of this vdView from a vdRenderView.
        /// (vdLayout and vdViewport are vdRenderView objects)
        /// </summary>
        public void SetFrom(IvdRenderingView rview)
        {
            // Only vdLayout and vdViewport are handled; any other IvdRenderingView is ignored
            // without error.
            if (rview is vdLayout)
                SetFromLayout(rview as vdLayout);
            else if (rview is vdViewport)
                SetFromViewPort(rview as vdViewport);
        }

        /// <summary>
        /// Sets the render attributes of this vdView from a vdRenderViewport.
        /// </summary>
        public void SetFromViewPort(vdViewport viewport)
        {
            if (viewport == null)
                return;

            // The layout is always the document's Model, not the layout the viewport belongs to.
            ViewLayout = viewport.Document.Model;
            ViewCenter = viewport.ViewCenter;
            ViewLensAngle = viewport.LensAngle;
            ViewFocalLength = viewport.FocalLength;
            ViewPerspectiveMod = viewport.PerspectiveMod;
            ViewRenderMode = viewport.RenderMode;
            ViewSize = viewport.ViewSize;
            // Dividing as doubles keeps the fraction: an 800 by 600 render gives 1.333 rather than
            // 1.
            AspectRatioX = (double)viewport.Render.Width / (double)viewport.Render.Height;
            ViewWorldToViewMatrix = viewport.World2ViewMatrix;
            // Only the viewport path copies the frozen-layer settings; SetFromLayout leaves them
            // as they were.
            IgnoreFrozenLayers = viewport.IgnoreFrozenLayers;
            FrozenLayerList = viewport.FrozenLayerList;
        }

        /// <summary>
        /// Sets the render attributes of this vdView from a vdRenderLayout.
        /// </summary>
        public void SetFromLayout(vdLayout lay)
        {
            if (lay == null)
                return;

            // The ViewLayout setter ignores a layout that is not in this view's document, while
            // the other settings below are still copied.
            ViewLayout = lay;
            ViewCenter = lay.ViewCenter;
            ViewLensAngle = lay.LensAngle;
            ViewFocalLength = lay.FocalLength;
            ViewPerspectiveMod = lay.PerspectiveMod;
            ViewRenderMode = lay.RenderMode;
            ViewSize = lay.ViewSize;
            AspectRatioX = (double)lay.Render.Width / (double)lay.Render.Height;
            ViewWorldToViewMatrix = lay.World2ViewMatrix; 
        }

        /// <summary>
        /// Serializes this object.
        /// </summary>           
        public override void Serialize(Serializer serializer)
        {
            // Base fields are written first, then this class's own named fields.
            base.Serialize(serializer);

            serializer.Serialize(this.mName, "Name");
            // Fields left at their defaults are not written. On load, DeSerialize leaves them at
            // their initial values, so the defaults here and the initializers must match.
            if (this.mDescription != "")
                serializer.Serialize(this.mDescription, "Description");
            if (this.mViewPerspectiveMod != 0)
                serializer.Serialize((object)this.mViewPerspectiveMod, "ViewPerspectiveMod");
            // Writes the field, not the property, so the Model fallback used by the ViewLayout
            // getter is not saved.
            serializer.Serialize(mViewLayout, "ViewLayout");
            if (this.mViewRenderMode != 0)
                serializer.Serialize((object)this.mViewRenderMode, "ViewRenderMode");
            if (this.mViewLensAngle != 60.0)
                serializer.Serialize((object)this.mViewLensAngle, "ViewLensAngle");
            if (this.mViewFocalLength != 0.05)
                serializer.Serialize((object)this.mViewFocalLength, "ViewFocalLength");
            serializer.Serialize(this.mViewCenter, "ViewCenter");
            serializer.Serialize((object)this.mViewSize, "ViewSize");
            serializer.Serialize(this.mViewNamedUCS, "ViewNamedUCS");
            
            // The matrix is written only when it is not the unit matrix.
            if (!this.mViewWorldToViewMatrix.IsUnitMatrix())
                serializer.Serialize(this.mViewWorldToViewMatrix, "ViewWorldToViewMatrix");

            if (this.mIgnoreFrozenLayers)
                serializer.Serialize((object)this.mIgnoreFrozenLayers, "IgnoreFrozenLayers");

            // Each frozen layer name is written as its own FrozenLayerName entry, which
            // DeSerialize appends one at a time.
            if (this.FrozenLayerList != null && this.FrozenLayerList.Count > 0)
                foreach (string str in this.FrozenLayerList)
                    serializer.Serialize(str, "FrozenLayerName");
        }

        /// <summary>
        /// Deserialize this object.
        /// </summary>           
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // The base class handles a field first; when it accepts the field, this method stops
            // there.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            // Fields are assigned directly, skipping validation, normalization, veto, history and
            // events. ViewCenter and the matrix replace their instances rather than being copied
            // into them.
            if (fieldname == "Name")
                this.mName = (string)value;
            else if (fieldname == "Description")
                this.mDescription = (string)value;
            else if (fieldname == "ViewPerspectiveMod")
                this.mViewPerspectiveMod = (vdRender.VdConstPerspectiveMod)value;
            else if (fieldname == "ViewLayout")
                this.mViewLayout = (vdLayout)value;
            else if (fieldname == "ViewRenderMode")
                this.mViewRenderMode = (vdRender.Mode)value;
            else if (fieldname == "ViewLensAngle")
                this.mViewLensAngle = (double)value;
            else if (fieldname == "ViewFocalLength")
                this.mViewFocalLength = (double)value;
            else if (fieldname == "ViewCenter")
                this.mViewCenter = (gPoint)value;
            else if (fieldname == "ViewSize")
                this.mViewSize = (double)value;
            else if (fieldname == "ViewNamedUCS")
                this.mViewNamedUCS = (vdNamedUCS)value;
            else if(fieldname == "ViewWorldToViewMatrix")
                this.mViewWorldToViewMatrix = (Matrix)value;
            else if (fieldname == "IgnoreFrozenLayers")
                this.mIgnoreFrozenLayers = (bool)value;
            else if (fieldname == "FrozenLayerName")
                this.mFrozenLayerList.AddItem((string)value);
            else
                return false;
            // Returning false for names not listed above lets the caller deal with a field this
            // class does not handle.
            return true;
        }

        /// <summary>
        /// Represents this object into a string.
        /// </summary>           
        public override string ToString()
        {
            // Goes through the Name getter, so a view with a null name shows "Anonymous" and
            // stores it.
            return Name;
        }

    }
}
