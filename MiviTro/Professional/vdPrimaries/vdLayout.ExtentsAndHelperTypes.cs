/*
 * Provides a layout's extents query, its model and viewport flags, the ActionProperties setting
 * and the reading back of stored fields, along with small helper types used elsewhere in the
 * class. DeSerialize is the main path: the deserializer passes one field name and boxed value per
 * call, the base class gets the first chance, and the remaining names are matched in a fixed
 * chain. That chain writes some values through properties and others straight into backing fields.
 * ActionProperties lives on the Render object, and setting it runs a before-modify check, a
 * history entry and an after-modify event, in that order. ContainsViewPorts and GetExtents both
 * read the Entities collection, so they reflect whatever collection DeSerialize or other code last
 * assigned.
 */
namespace MiviTro.Professional.vdPrimaries
{
	using System;
    using System.ComponentModel;
	using System.Drawing;
	using MiviTro.Serialize;
	using MiviTro.Render;
	using MiviTro.Professional.vdCollections;
	using MiviTro.Professional.vdObjects;
	using MiviTro.Geometry;
	using MiviTro.Actions;
	using MiviTro.Professional.vdFigures;
	using MiviTro.Professional.Actions;

	/// <summary>
	/// This class implement the vdLayout/>.
	/// </summary>
	public partial class vdLayout : 
        MiviTro.Professional.vdObjects.vdPrimary, 
        MiviTro.Professional.UndoRedo.IInvalidate,
        IvdLayout,
        IvdRenderingView,
        MiviTro.Render.IgrPrinterProperties,
        MiviTro.Render.IHasDocument,
        MiviTro.Actions.IBaseActionContainer,
        MiviTro.Render.Ilayout
	{
	    /// <summary>
	    /// Class name of the layout type. Being const, its value is compiled into every caller that
	    /// references it.
	    /// </summary>
	    public const string classname = "vdLayout";
        /// <summary>
        /// Pairs a handle with a depth so that 3D selection candidates can be sorted. Ordering
        /// looks only at depth, so two entries with different handles but equal depth compare as
        /// equal. Because Array.Sort and List.Sort are not stable, such entries may end up in
        /// either order.
        /// </summary>
        internal class Select3dStack : IComparable<Select3dStack>
        {
            /// <summary>
            /// Identifier carried along with the depth. Neither CompareTo nor ToString reads it.
            /// </summary>
            internal uint handle;
            /// <summary>
            /// Sort key. Being unsigned, it cannot be negative, so 0 is the smallest possible
            /// depth.
            /// </summary>
            internal uint depth;

            /// <summary>
            /// Empty entry with handle and depth both 0. It sorts before every entry with a greater
            /// depth and ties with any other depth-0 entry.
            /// </summary>
            internal Select3dStack()
            {
                handle = 0;
                depth = 0;
            }

            /// <summary>
            /// Stores both values exactly as given, with no range check.
            /// </summary>
            internal Select3dStack(uint _handle, uint _depth)
            {
                handle = _handle;
                depth = _depth;
            }

            public override string ToString()
            {
                // Shows only the depth, so entries with equal depth but different handles print
                // identically in a debugger or log.
                return depth.ToString();
            }

            /// <summary>
            /// The other entry must be non-null, because its depth is read without a check. A null
            /// argument throws NullReferenceException instead of being ordered first.
            /// </summary>
            public int CompareTo(Select3dStack other)
            {
                // The unsigned depths are compared directly. The sign of the result gives the
                // order, for example depth 3 against depth 7 gives a negative value.
                return this.depth.CompareTo(other.depth);
            }
        }

		/// <summary>
		/// Plain value bundle of five scroll settings. As a struct it is copied on assignment, so
		/// changing a copy leaves the original unchanged. No code here checks that Value lies
		/// between Minimum and Maximum.
		/// </summary>
		public struct ScrollPropereties
		{
			public int Minimum;
			public int Maximum;
			/// <summary>
			/// LargeChange and SmallChange are step sizes. Nothing here relates them to the Minimum
			/// and Maximum range.
			/// </summary>
			public int LargeChange;
			public int SmallChange;
			public int Value;
		}

        [Browsable(false)]
		public double PrintScaleValue
		{
			get 
			{
				// Reads this.Printer and its PrintScale on every access and divides numerator by
				// denominator, so no value is cached and later printer changes show up at once.
				return this.Printer.PrintScale.Numerator / this.Printer.PrintScale.Denumerator;
			}
		}

		/// <summary>
		/// Layout if is a model layout return true.
		/// </summary>
        [Browsable(false)]
		public  bool IsModelLayout
		{
			// Mirrors IsModel. ContainsViewPorts uses the same flag to skip its scan.
			get{return this.IsModel;}
		}

		/// <summary>
		/// Returns if is a viewport object.
		/// </summary>
        [Browsable(false)]
		public  bool IsViewPort
		{
			// A layout is never itself a viewport, so this is false for every instance. Viewports
			// are the vdViewport entities that ContainsViewPorts looks for.
			get{return false;}
		}


		/// <summary>
		/// Returns true if the layout contains viewport objects.
		/// </summary>
        [Browsable(false)]
		public  bool ContainsViewPorts
		{
			get
			{
				// A model layout reports false at once without looking at its entities, even if
				// its collection held a vdViewport.
				if (this.IsModel)return false;
				// The foreach casts each item to vdFigure. An item of any other type would throw
				// InvalidCastException.
				foreach (vdFigure ent in this.Entities)
				{
					// Entities marked Deleted stay in the collection but are ignored. A layout
					// whose only viewport was deleted therefore reports false.
					if (ent.Deleted) continue;
					// Returns on the first live viewport, so the scan stops early. For example,
					// with a line, a deleted viewport and then a live viewport, it returns true at
					// the third item.
					if (ent is vdViewport) return true;
				}
				// Reached for an empty collection, or when no non-deleted vdViewport is present.
				return false;
			}
		}

		/// <summary>
		/// Returns the Box of all the entities in this layout.
		/// </summary>
		/// <returns>Returns the Box of all the entities in this layout.</returns>
		public MiviTro.Geometry.Box GetExtents()
		{
            // The bounding box computed by the Entities collection, with both flags fixed on every
            // call, is passed to the Box constructor, and that new Box is returned.
            return new MiviTro.Geometry.Box(this.Entities.GetBoundingBox(true, false));
		}

		internal  void Disconect()
		{
			// The owner is cleared before Dispose is called, so the layout already has no owner
			// when Dispose runs.
			this.InternalSetOwner(null);
			this.Dispose();
		}

		/// <summary>
		/// Controls some of BaseAction operations.
		/// </summary>
		[GlobalizedCategory("View")]
		[GlobalizedDisplayName("ActionProperties")]
		[GlobalizedDescription("Controls some of BaseAction operations.")]
		public MiviTro.Render.vdRenderGlobalProperties.ActionFlags ActionProperties
		{
			// The value is kept on the Render object rather than in this class, so both reads and
			// writes go through Render.
			get{return this.Render.ActionProperties;}
			set
			{
				// An equal value ends the setter at once, so a no-op assignment produces no event
				// and no history entry.
				if (this.ActionProperties.Equals(value)) return;
				// A false result from the before-modify event cancels the change. The history,
				// Render and the after-modify event are then all left untouched.
				if (!this.RaiseOnBeforeModify("ActionProperties", value)) return;
				// History is recorded with the new value while Render still holds the old one,
				// because the assignment comes on the next line.
				this.AddHistory("ActionProperties", value);
				this.Render.ActionProperties = value;
				// Raised only after Render holds the new value, so handlers that read
				// ActionProperties see the updated flags.
				this.RaiseOnAfterModify("ActionProperties");
			}
		}

		/// <summary>
		/// Kinds of input and window messages, numbered 0 to 19 without gaps. The explicit values
		/// keep each number fixed even if members are reordered, which matters wherever a value is
		/// cast to or from int.
		/// </summary>
		internal enum MessageType
		{
			OnIdle = 0,
			MouseHover = 1,
			DragDrop = 2,
			DragEnter = 3,
			DragLeave = 4,
			DragOver = 5,
			GotFocus = 6,
			LostFocus = 7,
			KeyDown = 8,
			KeyUp = 9,
			KeyPress = 10,
			MouseDown = 11,
			MouseUp = 12,
			MouseMove = 13,
			MouseClick = 14,
			MouseDoubleClick = 15,
			MouseEnter = 16,
			MouseLeave = 17,
			MouseWheel = 18,
			WndProc = 19
		}

	
		
		/// <summary>
		/// Callback signature that receives an ActionWrapperRender to paint with and returns
		/// nothing.
		/// </summary>
		internal delegate void ScreenPaintDelegate(ActionWrapperRender render);

        /// <summary>
        /// De-serializes the object
        /// </summary>
        /// <param name="deserializer">De serializer use this method to deserialize the object.</param>
        /// <param name="fieldname">The current field name.</param>
        /// <param name="value">The value to set.</param>
        public override  bool DeSerialize(DeSerializer deserializer,string fieldname,object value)
        {
            // The base class gets the first chance at every field. If it reports the field as
            // handled, nothing below runs, so a name known to both the base and this class is set
            // only by the base.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            // Names are compared in turn using ordinal, case-sensitive string equality, and at
            // most one branch runs. A name that matches none reaches the final else and returns
            // false, telling the deserializer the field was not consumed.
            if (fieldname == "IsBlackAndWhite")
            {
                // Stored on Render rather than on the layout itself. Each cast in this chain
                // unboxes or casts the value directly, so the value must already have the exact
                // type named.
                this.Render.IsBlackAndWhite = (bool)value;
            }
            else
                if (fieldname == "ColorPalette")
                {
                    // Also routed to Render, like IsBlackAndWhite.
                    this.Render.ColorPalette = (MiviTro.Render.vdRender.ColorDisplay)value;
                }
                else
                    if (fieldname == "RenderingFilter")
                    {
                        // Assigned through the property, so any logic in its setter also runs
                        // during loading.
                        this.RenderingFilter = (MiviTro.Render.vdRender.RenderingFilterFlag)value;
                    }
                    else
                        if (fieldname == "ViewSize")
                        {
                            // Unboxing needs the exact type. A boxed double loads, but a boxed int
                            // or float throws InvalidCastException, even though the number itself
                            // would convert.
                            this.ViewSize = (double)value;
                        }
                        else
                            if (fieldname == "ViewCenter")
                            {
                                // The stored point is assigned through the ViewCenter property.
                                this.ViewCenter = (MiviTro.Geometry.gPoint)value;
                            }
                            else
                                if (fieldname == "RenderMode")
                                {
                                    this.RenderMode = (MiviTro.Render.vdRender.Mode)value;
                                }
                                else
                                    if (fieldname == "ActionProperties")
                                    {
                                        // Goes through the ActionProperties setter in this class.
                                        // An unchanged value is skipped, and a false before-modify
                                        // result drops the loaded value. An accepted value adds a
                                        // history entry and raises the after-modify event, even
                                        // during loading.
                                        this.ActionProperties = (MiviTro.Render.vdRenderGlobalProperties.ActionFlags)value;
                                    }
                                    else
                                        if (fieldname == "World2ViewMatrix")
                                        {                                            
                                            // Each call handles a single field. The two matrices
                                            // are therefore assigned in the order the deserializer
                                            // presents them, not in the order of this chain.
                                            this.World2ViewMatrix = (MiviTro.Geometry.Matrix)value;                                           
                                        }
                                        else
                                            if (fieldname == "World2UserMatrix")
                                            {
                                                this.World2UserMatrix = (MiviTro.Geometry.Matrix)value;
                                            }
                                            else
                                                if (fieldname == "BkColorEx")
                                                {
                                                    // Colours arrive as a packed 32-bit ARGB int, and
                                                    // FromArgb takes alpha from the high byte. For
                                                    // example, 0xFF0000FF (int -16776961) gives alpha
                                                    // 255, red 0, green 0 and blue 255, which is opaque
                                                    // blue.
                                                    this.BkColorEx = System.Drawing.Color.FromArgb((int)value);
                                                }
                                                else
                                                    if (fieldname == "EdgeColor")
                                                    {
                                                        // Uses the same packed ARGB int format as BkColorEx.
                                                        this.EdgeColor = System.Drawing.Color.FromArgb((int)value);
                                                    }
                                                    else
                                                        if (fieldname == "BkGradientColor")
                                                        {
                                                            // The gradient colour is unpacked from an int the
                                                            // same way.
                                                            this.BkGradientColor = System.Drawing.Color.FromArgb((int)value);
                                                        }
                                                        else
                                                            if (fieldname == "BkGradientAngle")
                                                            {                                                                       
                                                                // The angle must arrive as a boxed double and is set
                                                                // through its property.
                                                                this.BkGradientAngle = (double)value;
                                                            }
                                                            else
                                                                if (fieldname == "CurveResolution")
                                                                {
                                                                    // Must be a boxed int. It is assigned through the
                                                                    // property, so any range handling in the setter
                                                                    // applies.
                                                                    this.CurveResolution = (int)value;
                                                                }
                                                                else
                                                                    if (fieldname == "Name")
                                                                    {
                                                                        // Name is written to the backing field mName
                                                                        // directly, bypassing any property setter, so no
                                                                        // setter-side checks or events run for it.
                                                                        this.mName = (string)value;
                                                                    }
                                                                    else
                                                                        if (fieldname == "Limits")
                                                                        {
                                                                            // Limits likewise goes straight into mLimits.
                                                                            this.mLimits = (MiviTro.Geometry.Box)value;
                                                                        }
                                                                        else
                                                                            if (fieldname == "mGridSpaceX")
                                                                            {                                                                       
                                                                                // Grid spacing and mode use the field names
                                                                                // themselves as stream names and are written to
                                                                                // those fields directly. GridStyle, by contrast,
                                                                                // maps to mGridDrawingStyle under a different name.
                                                                                this.mGridSpaceX = (double)value;
                                                                            }
                                                                            else
                                                                                if (fieldname == "mGridSpaceY")
                                                                                {
                                                                                    this.mGridSpaceY = (double)value ;
                                                                                }
                                                                                else
                                                                                    if (fieldname == "mGridMode")
                                                                                    {
                                                                                        this.mGridMode = (bool)value;
                                                                                    }
                                                                                    else
                                                                                        if (fieldname == "GridStyle")
                                                                                        {
                                                                                            this.mGridDrawingStyle = (MiviTro.Render.vdRender.GridDrawingStyle)value;
                                                                                        }
                                                                                        else
                                                                                            if (fieldname == "GridMeasure")
                                                                                            {
                                                                                                // Unlike the other fields, the loaded GridMeasured
                                                                                                // is passed to CopyFrom on the existing
                                                                                                // mGridMeasured instead of replacing the reference.
                                                                                                // The same instance therefore stays in place, and
                                                                                                // mGridMeasured must already exist when this runs.
                                                                                                this.mGridMeasured.CopyFrom((GridMeasured)value);
                                                                                            }
                                                                                            else
                                                                                                if (fieldname == "SnapStyle")
                                                                                                {
                                                                                                    // Snap style and the isometric setting go through
                                                                                                    // properties. The snap mode, flags, spacing and base
                                                                                                    // that follow are written to fields.
                                                                                                    this.SnapStyle = (MiviTro.Render.vdRender.VdConstSnapStyle)value;
                                                                                                }
                                                                                                else
                                                                                                    if (fieldname == "SnapIso")
                                                                                                    {
                                                                                                        this.SnapIso = (MiviTro.Render.vdRender.VdConstSnapIso)value;
                                                                                                    }
                                                                                                    else
                                                                                                        if (fieldname == "mSnapMode")
                                                                                                        {
                                                                                                            this.mSnapMode = (bool)value;
                                                                                                        }
                                                                                                        else
                                                                                                            if (fieldname == "mSnapModeAffect")
                                                                                                            {
                                                                                                                this.mSnapModeAffect =(MiviTro.Render.vdRender.SnapModeFlags)value;
                                                                                                            }
                                                                                                            else
                                                                                                                if (fieldname == "mSnapSpaceX")
                                                                                                                {
                                                                                                                    this.mSnapSpaceX = (double)value;
                                                                                                                }
                                                                                                                else
                                                                                                                    if (fieldname == "mSnapSpaceY")
                                                                                                                    {
                                                                                                                        this.mSnapSpaceY = (double)value;
                                                                                                                    }
                                                                                                                    else
                                                                                                                        if (fieldname == "SnapAngle")
                                                                                                                        {
                                                                                                                            // SnapAngle, unlike the neighbouring snap values, is
                                                                                                                            // set through its property.
                                                                                                                            this.SnapAngle = (double)value;
                                                                                                                        }
                                                                                                                        else
                                                                                                                            if (fieldname == "mSnapBase")
                                                                                                                            {
                                                                                                                                this.mSnapBase = (MiviTro.Geometry.gPoint)value;
                                                                                                                            }
                                                                                                                            else
                                                                                                                                if (fieldname == "mOrthoMode")
                                                                                                                                {
                                                                                                                                    // Ortho and polar tracking settings, from mOrthoMode
                                                                                                                                    // through mPolarTrackActionFlag, are written to
                                                                                                                                    // their fields directly under their field names.
                                                                                                                                    this.mOrthoMode = (bool)value; 
                                                                                                                                }
                                                                                                                                else
                                                                                                                                    if (fieldname == "mOrthoModeAxis")
                                                                                                                                    {
                                                                                                                                        this.mOrthoModeAxis= (MiviTro.Render.vdRender.OrthoModeAxisEnum)value; 
                                                                                                                                    }
                                                                                                                                    else
                                                                                                                                        if (fieldname == "mPolarTrack")
                                                                                                                                        {
                                                                                                                                            this.mPolarTrack = (bool)value;
                                                                                                                                        }
                                                                                                                                        else
                                                                                                                                            if (fieldname == "mPolarTrackAngle")
                                                                                                                                            {
                                                                                                                                                this.mPolarTrackAngle = (double)value;
                                                                                                                                            }
                                                                                                                                            else
                                                                                                                                                if (fieldname == "mPolarTrackLock")
                                                                                                                                                {
                                                                                                                                                    this.mPolarTrackLock = (bool)value;
                                                                                                                                                }
                                                                                                                                                else
                                                                                                                                                    if (fieldname == "mPolarTrackActionFlag")
                                                                                                                                                    {
                                                                                                                                                        this.mPolarTrackActionFlag =(MiviTro.Professional.Actions.PolarTrackActionFlags)value;
                                                                                                                                                    }
                                                                                                                                                    else
                                                                                                                                                        if (fieldname == "Printer")
                                                                                                                                                        {
                                                                                                                                                            // A null Printer is ignored: the existing mPrinter
                                                                                                                                                            // is kept, yet the method still returns true, so the
                                                                                                                                                            // field counts as consumed.
                                                                                                                                                            if (value!=null)
                                                                                                                                                            {
                                                                                                                                                                this.mPrinter = (MiviTro.Professional.vdObjects.vdPrint)value;
                                                                                                                                                                // Links the loaded printer back to this layout, so
                                                                                                                                                                // the printer and the layout refer to each other
                                                                                                                                                                // after loading.
                                                                                                                                                                this.mPrinter.SetLayout(this);
                                                                                                                                                            }
                                                                                                                                                        }
                                                                                                                                                        else
                                                                                                                                                            if (fieldname == "ShowHidenEdges")
                                                                                                                                                            {
                                                                                                                                                                // The spellings ShowHidenEdges and ViewportLTScale
                                                                                                                                                                // are the exact stream names, and both are set
                                                                                                                                                                // through properties.
                                                                                                                                                                this.ShowHidenEdges = (bool)value;
                                                                                                                                                            }
                                                                                                                                                            else
                                                                                                                                                                if (fieldname == "ViewportLTScale")
                                                                                                                                                                {
                                                                                                                                                                    this.ViewportLTScale = (MiviTro.Render.vdRender.ViewportLTScaleFlag)value;
                                                                                                                                                                }
                                                                                                                                                                else
                                                                                                                                                                    if (fieldname == "Sections")
                                                                                                                                                                    {
                                                                                                                                                                        // The section clips collection replaces the field
                                                                                                                                                                        // reference as a whole.
                                                                                                                                                                        this.mSections= (vdSectionClips)value;
                                                                                                                                                                    
                                                                                                                                                                    }
                                                                                                                                                                    else
                                                                                                                                                                        if (fieldname == "LensAngle")
                                                                                                                                                                        {
                                                                                                                                                                            // LensAngle, FocalLength and PerspectiveMod are set
                                                                                                                                                                            // through properties, one per call, in stream order.
                                                                                                                                                                            this.LensAngle=(double)value;
                                                                                                                                                                        }
                                                                                                                                                                        else
                                                                                                                                                                            if (fieldname == "FocalLength")
                                                                                                                                                                            {
                                                                                                                                                                                this.FocalLength=(double)value;
                                                                                                                                                                            }
                                                                                                                                                                            else
                                                                                                                                                                                if (fieldname == "PerspectiveMod")
                                                                                                                                                                                {
                                                                                                                                                                                    this.PerspectiveMod=(MiviTro.Render.vdRender.VdConstPerspectiveMod)value;
                                                                                                                                                                                }
                                                                                                                                                                                else
                                                                                                                                                                                    if (fieldname == "ShowUCSAxis")
                                                                                                                                                                                    {
                                                                                                                                                                                        this.ShowUCSAxis=(bool)value;
                                                                                                                                                                                    }
                                                                                                                                                                                    else
                                                                                                                                                                                        if (fieldname == "DisableShowPrinterPaper")
                                                                                                                                                                                        {
                                                                                                                                                                                            // Written to the field directly, unlike ShowUCSAxis
                                                                                                                                                                                            // just above.
                                                                                                                                                                                            this.mDisableShowPrinterPaper = (bool)value;
                                                                                                                                                                                        }
                                                                                                                                                                                        else
                                                                                                                                                                                            if (fieldname == "Entities")
                                                                                                                                                                                            {
                                                                                                                                                                                                // Replaces the whole entity collection reference.
                                                                                                                                                                                                // ContainsViewPorts and GetExtents then work on this
                                                                                                                                                                                                // new collection.
                                                                                                                                                                                                this.mEntities=(vdEntities)value;
                                                                                                                                                                                            }
                                                                                                                                                                                            else
                                                                                                                                                                                            {
                                                                                                                                                                                                // An unknown name is reported as not handled, so the
                                                                                                                                                                                                // caller can deal with it elsewhere.
                                                                                                                                                                                                return false;
                                                                                                                                                                                            }
            // Reached after any matched branch, including the Printer branch when its value was
            // null.
            return true;

        }

	}

}
