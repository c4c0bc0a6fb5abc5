using System;

using System.Runtime.InteropServices;
using MiviTro.Render;
using MiviTro.Geometry;
using System.ComponentModel;
using System.Security.Permissions;
using gPoint = MiviTro.Geometry.gPoint;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;


namespace MiviTro.Professional.vdPrimaries
{
	/// <summary>	
	/// The MiviTro layout split class.
	/// </summary> 
	[ComDefaultInterface(typeof(IvdLayoutSplit))]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("135F49DB-1D7A-43e4-889E-664315ACDCF4")]
	[ComVisible(true)]
	public class vdLayoutSplit : vdLayout, IvdLayoutSplit
	{
	    public const string classname = "vdLayoutSplit";
		#region SplitStyleEnum enumerator
		/// <summary>
		/// Defines the standard viewport types of a layout. 
		/// </summary>
		[ComVisible(true)]
		public enum SplitStyleEnum
		{
			/// <summary>
			///  A standard viewport which covers the whole space.
			/// </summary>
			Single,
			/// <summary>
			/// Splits the space to two equal viewports vertically.
			/// </summary>
			Two_Vertical,
			/// <summary>
			/// Splits the space to two equal viewports horizontally.
			/// </summary>
			Two_Horizontal,
			/// <summary>
			/// Splits the space to three viewports, one  occupying the whole right side of the space, and the other two viewports occupying the left side vertically.
			/// </summary>
			Three_Right,
			/// <summary>
			/// Splits the space to three viewports one occupying the left side of the screen, and the other two occupying the right side vertically.
			/// </summary>
			Three_Left,
			/// <summary>
			/// Splits the space to three viewports one wide, and  two below the first.
			/// </summary>
			Three_Above,
			/// <summary>
			/// Splits the space to three viewports one  wide, and two above the first.
			/// </summary>
			Three_Below,
			/// <summary>
			/// Splits the space to three standard viewports vertically.
			/// </summary>
			Three_Vertical,
			/// <summary>
			///  Splits the space to three standard viewports horizontally.
			/// </summary>
			Three_Horizontal,
			/// <summary>
			///  Splits the space in four equal viewports.
			/// </summary>
			Four_Equal,
			/// <summary>
			/// Splits the space to four viewports, the one occupying the right side of the screen, and the other three occupying the left side vertically.
			/// </summary>
			Four_Right,
			/// <summary>
			///  Splits the space to four viewports, the one occupying the left side of the screen, and the other three occupying the right side vertically.
			/// </summary>
			Four_Left,
		}
		#endregion
		/// <summary>
		/// While split actions are being performed
		/// </summary>
		internal int mNumSplitActions;
		internal enum SplitActionType
		{
			None, VSplit, HSplit
		}
		//split action. Used only in ActiveSplitStyle.
		internal class SplitAction : MiviTro.Actions.BaseAction
		{
			internal SplitActionType mSplitActionType;
			vdLayoutSplit mlayout;
			internal static System.Windows.Forms.Cursor VSplit = System.Windows.Forms.Cursors.VSplit;
			internal static System.Windows.Forms.Cursor HSplit = System.Windows.Forms.Cursors.HSplit;
			public SplitAction(vdLayoutSplit layout, SplitActionType sType)
			{
				mSplitActionType = sType;
				mlayout = layout;
				switch (mSplitActionType)
				{
					case SplitActionType.VSplit: ShowCursor(SplitAction.VSplit); break;
					case SplitActionType.HSplit: ShowCursor(SplitAction.HSplit); break;
				}
			}
			override public void Start()
			{
				base.Start();
			}
			override protected void End()
			{
				base.End();
				// This undoes the increment made in MouseDown before the action was added. Without
				// it, IsSplitAction would stay true, and ActiveViewPort would keep returning null
				// and ignoring sets.
				mlayout.mNumSplitActions--;
				mSplitActionType = SplitActionType.None;
			}
			/// <summary>
			/// (read only) Returns false for not supporting key events
			/// </summary>
			public override bool SendKeyEvents { get { return false; } }
			public override void KeyDown(System.Windows.Forms.KeyEventArgs e)
			{
				base.KeyDown(e);
				if (e.KeyValue == (int)System.Windows.Forms.Keys.Escape) CancelAction(this);
			}
			public override void MouseUp(System.Windows.Forms.MouseEventArgs e)
			{
				base.MouseUp(e);
				// The action is finished before the size is applied. On every path, End then
				// decrements mNumSplitActions, so IsSplitAction is false again when Invalidate
				// redraws the viewports.
				FinishAction(this);
				switch (mlayout.mSplitStyle)
				{
					// The drop point becomes the new size of viewport 0 as a fraction of the area.
					// The area is centred on the origin with height 1 and width AspectRatio, so x
					// / AspectRatio + 0.5 maps the left edge to 0 and the right edge to 1. For
					// example, with AspectRatio 2 and a drop at x = 0.4, the result is 0.4 / 2 +
					// 0.5 = 0.7.
					case SplitStyleEnum.Two_Vertical: mlayout.SplitWindowSize = MouseLocation.x / Render.AspectRatio + 0.5; mlayout.Invalidate(); break;
					// Screen y grows upward while viewport 0 sits at the top, so the sign is
					// flipped. A drop at y = 0.1 leaves 0.5 - 0.1 = 0.4 of the height to the top
					// viewport.
					case SplitStyleEnum.Two_Horizontal: mlayout.SplitWindowSize = -MouseLocation.y + 0.5; mlayout.Invalidate(); break;
					// In this style viewport 0 sits on the right, so its share is whatever lies
					// right of the divider. A drop at the centre line gives 1 - 0.5 = 0.5.
					case SplitStyleEnum.Three_Right: mlayout.SplitWindowSize = 1 - (MouseLocation.x / Render.AspectRatio + 0.5); mlayout.Invalidate(); break;
					case SplitStyleEnum.Three_Left: mlayout.SplitWindowSize = MouseLocation.x / Render.AspectRatio + 0.5; mlayout.Invalidate(); break;
					case SplitStyleEnum.Three_Above: mlayout.SplitWindowSize = -MouseLocation.y + 0.5; mlayout.Invalidate(); break;
					// Viewport 0 is at the bottom in Three_Below, so y is added rather than
					// subtracted. A drop at y = 0.2 gives 0.7.
					case SplitStyleEnum.Three_Below: mlayout.SplitWindowSize = MouseLocation.y + 0.5; mlayout.Invalidate(); break;
					case SplitStyleEnum.Four_Right: mlayout.SplitWindowSize = 1 - (MouseLocation.x / Render.AspectRatio + 0.5); mlayout.Invalidate(); break;
					case SplitStyleEnum.Four_Left: mlayout.SplitWindowSize = MouseLocation.x / Render.AspectRatio + 0.5; mlayout.Invalidate(); break;

				}
			}
			//forces current shape to appear
			protected override void PureDraw()
			{
				// The pen is half-transparent (alpha 128) and two pixels wider than the border, so
				// the line being dragged stays visible over the drawn outlines.
				Render.PushPenstyle(new vdGdiPenStyle(Render.GlobalProperties.SplitColor, 128, true, Render.PixelSize * (mlayout.mSplitWidth + 2)));
				switch (mSplitActionType)
				{
					case SplitActionType.VSplit: Render.DrawLine(this, new gPoint(MouseLocation.x, 0.5), new gPoint(MouseLocation.x, -0.5)); break;
					// A horizontal divider spans the whole width, from -AspectRatio/2 to
					// +AspectRatio/2. The view is centred on the origin with ViewSize 1.
					case SplitActionType.HSplit: Render.DrawLine(this, new gPoint(-0.5 * Render.AspectRatio, MouseLocation.y), new gPoint(0.5 * Render.AspectRatio, MouseLocation.y)); break;
					default: break;
				}
				Render.PopPenstyle();
			}
		}
		/// <summary>
		/// The raw border width. SplitBorderWidth clamps it to the range 0..2 on read, but the
		/// layout and hit-test code use this raw value.
		/// </summary>
		int mSplitWidth = 2;
		double mSplitWindowSize = 0.5;
		SplitStyleEnum mSplitStyle = SplitStyleEnum.Four_Equal;
		vdEntities mViewPorts = new vdEntities();
		/// <summary>
		/// Exactly four viewports always exist, whatever the style. Styles with fewer viewports
		/// hide the extra ones instead of removing them, so indices 0..3 stay valid.
		/// </summary>
		const int MaxVports = 4;
		/// <summary>
		/// Constructor
		/// </summary> 
		public vdLayoutSplit()
		{
			InitializeFields();
		}
		/// <summary>
		/// Constructor. Sets the owner vdDocument.
		/// </summary> 
		public vdLayoutSplit(vdDocument doc) : this()
		{
			SetUnRegisterDocument(doc);
		}
		/// <summary>
		/// Constructor. Sets the owner vdDocument and the name.
		/// </summary> 
		public vdLayoutSplit(vdDocument doc, string name)
			: this(doc)
		{
			Name = name;
			vdView nView = new vdView(doc.Model, "NoName");
			// mViewPorts already holds MaxVports entries here, because InitializeFields ran in the
			// base constructor chain. Every viewport therefore starts from the same model view.
			for (int i = 0; i < mViewPorts.Count; i++)
				this[i].SetFromView(nView);
		}
		/// <summary>
		/// Constructor. Sets the owner vdDocument , the name and the style.
		/// </summary> 
		public vdLayoutSplit(vdDocument doc, string name, SplitStyleEnum vportsStyle)
			: this(doc, name)
		{
			SplitStyle = vportsStyle;
		}

		//virtual initializer
		void InitializeFields()
		{
			// DeSerialize calls this method after replacing mViewPorts with the loaded collection.
			// When four loaded entries are present, they are kept rather than rebuilt.
			if (mViewPorts.Count == MaxVports)//called from Serialization, do not process
				return;
			mViewPorts.RemoveAll();
			//create fixed number of vdViewports
			for (int i = 0; i < MaxVports; i++)
			{
				vdViewport viewport = new vdViewport();
				mViewPorts.AddItem(viewport);
			}
			mViewPorts.InternalSetOwner(this);
			//do not serialize the viewports. They are hardcoded in the dll
			mViewPorts.Lock = true;
			// Laying out the viewports here means a new layout has valid sizes even before its
			// first draw.
			PrepareRenderStartDraw();
		}

		//modifies all viewports according to their style. 
		internal void ModifyViewports()
		{
			//freeze modify events so as not to raise events from any change in vPorts
			//also disable history
			if (Document != null)
			{
				// The three pushes are matched by the pops at the end, in reverse order. Any early
				// return added between them would leave the document with history disabled and
				// modify events frozen.
				Document.UndoHistory.PushEnable(false);
				Document.FreezeModifyEvents.Push(true);
				Document.LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.EnableAll);
			}
			// In render units the full area is AspectRatio wide and ViewSize high.
			// SetStandardLayoutRenderProperties sets ViewSize to 1, so an 800x600 view gives a
			// width of about 1.33.
			double Width = this.Render.AspectRatio * this.Render.ViewSize; //the width for the whole plot
			double propSize = 0.5; //this proportion of the specific measure to use
			// The SplitWindowSize getter clamps the value to 0..0.9. A value of 0 falls back to an
			// even split, because a zero-width main viewport would otherwise result.
			if (this.SplitWindowSize > 0)
				propSize = SplitWindowSize;
			// Every viewport is made visible first, and each style then hides the ones it does not
			// use. This undoes hiding left from an earlier style or from a maximized viewport.
			this[0].visibility = vdFigure.VisibilityEnum.Visible;
			this[1].visibility = vdFigure.VisibilityEnum.Visible;
			this[2].visibility = vdFigure.VisibilityEnum.Visible;
			this[3].visibility = vdFigure.VisibilityEnum.Visible;
			switch (SplitStyle)
			{
				case SplitStyleEnum.Single: //standard
					this[0].Center = new gPoint(0, 0);
					this[0].Width = Width;
					this[0].Height = this.Render.ViewSize;
					this[1].visibility = vdFigure.VisibilityEnum.Invisible;
					this[2].visibility = vdFigure.VisibilityEnum.Invisible;
					this[3].visibility = vdFigure.VisibilityEnum.Invisible;
					break;
				case SplitStyleEnum.Two_Vertical://1|2
					this[0].Width = propSize * Width;
					this[0].Height = this.Render.ViewSize;
					this[0].Center = new gPoint(-Width / 2 + this[0].Width / 2, 0);
					this[1].Width = Width - this[0].Width;
					this[1].Height = this.Render.ViewSize;
					this[1].Center = new gPoint(this[0].Center.x + this[0].Width / 2 + this[1].Width / 2, 0);
					this[2].visibility = vdFigure.VisibilityEnum.Invisible;
					this[3].visibility = vdFigure.VisibilityEnum.Invisible;
					break;
				case SplitStyleEnum.Two_Horizontal://1/2
					this[0].Width = Width;
					this[0].Height = propSize * this.Render.ViewSize;
					this[0].Center = new gPoint(0, this.Render.ViewSize / 2 - this[0].Height / 2);
					this[1].Width = Width;
					this[1].Height = this.Render.ViewSize - this[0].Height;
					this[1].Center = new gPoint(0, this[0].Center.y - this[0].Height / 2 - this[1].Height / 2);
					this[2].visibility = vdFigure.VisibilityEnum.Invisible;
					this[3].visibility = vdFigure.VisibilityEnum.Invisible;
					break;
				case SplitStyleEnum.Three_Right: //2, 3|4
					this[0].Width = propSize * Width;
					this[0].Height = this.Render.ViewSize;
					this[0].Center = new gPoint(Width / 2 - this[0].Width / 2, 0);
					this[1].Width = Width - this[0].Width;
					this[1].Height = this.Render.ViewSize / 2;
					// Viewports 1 and 2 share the column left of viewport 0 and split its height
					// in half, with centres at +ViewSize/4 and -ViewSize/4.
					this[1].Center = new gPoint(this[0].Center.x - this[0].Width / 2 - this[1].Width / 2, this.Render.ViewSize / 4);
					this[2].Width = Width - this[0].Width;
					this[2].Height = this.Render.ViewSize / 2;
					// This uses this[1].Width for the x offset. That is correct here only because
					// viewports 1 and 2 were given the same width on the line above.
					this[2].Center = new gPoint(this[0].Center.x - this[0].Width / 2 - this[1].Width / 2, -this.Render.ViewSize / 4);
					this[3].visibility = vdFigure.VisibilityEnum.Invisible;
					break;
				case SplitStyleEnum.Three_Left://3|4, 2
					this[0].Width = propSize * Width;
					this[0].Height = this.Render.ViewSize;
					this[0].Center = new gPoint(-Width / 2 + this[0].Width / 2, 0);
					this[1].Width = Width - this[0].Width;
					this[1].Height = this.Render.ViewSize / 2;
					this[1].Center = new gPoint(this[0].Center.x + this[0].Width / 2 + this[1].Width / 2, this.Render.ViewSize / 4);
					this[2].Width = Width - this[0].Width;
					this[2].Height = this.Render.ViewSize / 2;
					this[2].Center = new gPoint(this[0].Center.x + this[0].Width / 2 + this[1].Width / 2, -this.Render.ViewSize / 4);
					this[3].visibility = vdFigure.VisibilityEnum.Invisible;
					break;
				case SplitStyleEnum.Three_Above://1, 2|3
					this[0].Width = Width;
					this[0].Height = propSize * this.Render.ViewSize;
					this[0].Center = new gPoint(0, this.Render.ViewSize / 2 - this[0].Height / 2);
					this[1].Width = Width / 2;
					this[1].Height = this.Render.ViewSize - this[0].Height;
					// Viewports 1 and 2 each take half the width under viewport 0, with centres at
					// -Width/4 and +Width/4.
					this[1].Center = new gPoint(-Width / 4, this[0].Center.y - this[0].Height / 2 - this[1].Height / 2);
					this[2].Width = Width / 2;
					this[2].Height = this.Render.ViewSize - this[0].Height;
					this[2].Center = new gPoint(Width / 4, this[0].Center.y - this[0].Height / 2 - this[1].Height / 2);
					this[3].visibility = vdFigure.VisibilityEnum.Invisible;
					break;
				case SplitStyleEnum.Three_Below://2|3, 1
					this[0].Width = Width;
					this[0].Height = propSize * this.Render.ViewSize;
					this[0].Center = new gPoint(0, -this.Render.ViewSize / 2 + this[0].Height / 2);
					this[1].Width = Width / 2;
					this[1].Height = this.Render.ViewSize - this[0].Height;
					this[1].Center = new gPoint(-Width / 4, this[0].Center.y + this[0].Height / 2 + this[1].Height / 2);
					this[2].Width = Width / 2;
					this[2].Height = this.Render.ViewSize - this[0].Height;
					this[2].Center = new gPoint(Width / 4, this[0].Center.y + this[0].Height / 2 + this[1].Height / 2);
					this[3].visibility = vdFigure.VisibilityEnum.Invisible;
					break;
				case SplitStyleEnum.Three_Vertical://3/3/3
					// The three columns are each Width/3 wide, so their centres lie one column
					// apart: -Width/3, 0 and +Width/3.
					this[0].Center = new gPoint(-Width / 3, 0);
					this[0].Width = Width / 3;
					this[0].Height = this.Render.ViewSize;
					this[1].Center = new gPoint(0, 0);
					this[1].Width = Width / 3;
					this[1].Height = this.Render.ViewSize;
					this[2].Center = new gPoint(Width / 3, 0);
					this[2].Width = Width / 3;
					this[2].Height = this.Render.ViewSize;
					this[3].visibility = vdFigure.VisibilityEnum.Invisible;
					break;
				case SplitStyleEnum.Three_Horizontal://3-3-3
					this[0].Center = new gPoint(0, this.Render.ViewSize / 3);
					this[0].Width = Width;
					this[0].Height = this.Render.ViewSize / 3;
					this[1].Center = new gPoint(0, 0);
					this[1].Width = Width;
					this[1].Height = this.Render.ViewSize / 3;
					this[2].Center = new gPoint(0, -this.Render.ViewSize / 3);
					this[2].Width = Width;
					this[2].Height = this.Render.ViewSize / 3;
					this[3].visibility = vdFigure.VisibilityEnum.Invisible;
					break;
				case SplitStyleEnum.Four_Equal://all 4 viewports
					this[0].Center = new gPoint(-Width / 4, this.Render.ViewSize / 4);
					this[0].Width = Width / 2;
					this[0].Height = this.Render.ViewSize / 2;
					this[1].Center = new gPoint(Width / 4, this.Render.ViewSize / 4);
					this[1].Width = Width / 2;
					this[1].Height = this.Render.ViewSize / 2;
					this[2].Center = new gPoint(-Width / 4, -this.Render.ViewSize / 4);
					this[2].Width = Width / 2;
					this[2].Height = this.Render.ViewSize / 2;
					this[3].Center = new gPoint(Width / 4, -this.Render.ViewSize / 4);
					this[3].Width = Width / 2;
					this[3].Height = this.Render.ViewSize / 2;
					break;
				case SplitStyleEnum.Four_Right://2, 4|3|5
					this[0].Width = propSize * Width;
					this[0].Height = this.Render.ViewSize;
					this[0].Center = new gPoint(Width / 2 - this[0].Width / 2, 0);
					this[1].Width = Width - this[0].Width;
					this[1].Height = this.Render.ViewSize / 3;
					// The three stacked viewports are each ViewSize/3 high, so their centres lie
					// at +ViewSize/3, 0 and -ViewSize/3.
					this[1].Center = new gPoint(this[0].Center.x - this[0].Width / 2 - this[1].Width / 2, this.Render.ViewSize / 3);
					this[2].Width = Width - this[0].Width;
					this[2].Height = this.Render.ViewSize / 3;
					this[2].Center = new gPoint(this[0].Center.x - this[0].Width / 2 - this[1].Width / 2, 0);
					this[3].Width = Width - this[0].Width;
					this[3].Height = this.Render.ViewSize / 3;
					this[3].Center = new gPoint(this[0].Center.x - this[0].Width / 2 - this[1].Width / 2, -this.Render.ViewSize / 3);
					break;
				case SplitStyleEnum.Four_Left://3|4|5, 2
					this[0].Width = propSize * Width;
					this[0].Height = this.Render.ViewSize;
					this[0].Center = new gPoint(-Width / 2 + this[0].Width / 2, 0);
					this[1].Width = Width - this[0].Width;
					this[1].Height = this.Render.ViewSize / 3;
					this[1].Center = new gPoint(this[0].Center.x + this[0].Width / 2 + this[1].Width / 2, this.Render.ViewSize / 3);
					this[2].Width = Width - this[0].Width;
					this[2].Height = this.Render.ViewSize / 3;
					this[2].Center = new gPoint(this[0].Center.x + this[0].Width / 2 + this[1].Width / 2, 0);
					this[3].Width = Width - this[0].Width;
					this[3].Height = this.Render.ViewSize / 3;
					this[3].Center = new gPoint(this[0].Center.x + this[0].Width / 2 + this[1].Width / 2, -this.Render.ViewSize / 3);
					break;
			}
			// Each visible viewport is shrunk by twice the border width in pixels, leaving a gap
			// for the divider on both sides. With mSplitWidth 2 and a pixel size of 0.001, each
			// side loses 0.004.
			if (SplitStyle != SplitStyleEnum.Single)	//for all other than standard viewport, create borders too.
			{
				for (int i = 0; i < mViewPorts.Count; i++)
				{
					this[i].Width = this[i].Width - Render.PixelSize * (mSplitWidth * 2);
					this[i].Height = this[i].Height - Render.PixelSize * (mSplitWidth * 2);
				}
			}
			// A maximized viewport overrides the whole split. It takes the full area without the
			// border inset, and every other viewport is hidden.
			vdViewport tmp = GetMaximized();
			if (tmp != null)
			{
				tmp.Center = new gPoint(0, 0);
				tmp.Height = this.Render.ViewSize;
				tmp.Width = Width;
				for (int i = 0; i < mViewPorts.Count; i++)
				{
					if (this[i] != tmp)
						this[i].visibility = vdFigure.VisibilityEnum.Invisible;
				}
			}
			if (Document != null)
			{
				Document.LockLayerMethodStack.Pop();
				Document.FreezeModifyEvents.Pop();
				Document.UndoHistory.PopEnable();
			}
		}

		/// <summary>
		/// Get the number of the standard viewports drawn in this layout.		
		/// </summary>
		[Browsable(false)]
		public int NumViewPorts
		{
			get
			{
				switch (SplitStyle)
				{
					case SplitStyleEnum.Single: return 1;
					case SplitStyleEnum.Two_Vertical:
					case SplitStyleEnum.Two_Horizontal: return 2;
					case SplitStyleEnum.Three_Right:
					case SplitStyleEnum.Three_Left:
					case SplitStyleEnum.Three_Above:
					case SplitStyleEnum.Three_Below:
					case SplitStyleEnum.Three_Vertical:
					case SplitStyleEnum.Three_Horizontal:
						return 3;
					case SplitStyleEnum.Four_Equal:
					case SplitStyleEnum.Four_Right:
					case SplitStyleEnum.Four_Left:
						return 4;
					// This is reached only by a value outside the enum, for example a bad cast. A
					// return of 0 would make the ActiveViewPortId setter divide by zero.
					default: return 0;
				}
			}
		}
		/// <summary>
		/// Get/Set the id of the active viewport.
		/// </summary>
		[Browsable(false)]
		public int ActiveViewPortId
		{
			get
			{
				vdViewport tmp = this.ActiveViewPort;
				for (int i = 0; i < mViewPorts.Count; i++)
					if (mViewPorts[i] == tmp)
						return i;
				// When the active viewport is not one of the four, the getter falls back to id 0.
				return 0;
			}
			set
			{
				int viewportId = value;
				// Negative ids wrap around, so Ctrl+Tab from viewport 0 in a three-viewport style
				// gives -1 + 3 = 2. Larger values wrap by the modulo, for example 3 % 3 = 0.
				while (viewportId < 0)
					viewportId += NumViewPorts;
				this.ActiveViewPort = this[viewportId % NumViewPorts];
			}
		}
		/// <summary>
		/// Get/Set the standard viewport style of the layout.		
		/// </summary>
		[NeedRedraw]
		[GlobalizedCategory("Split")]
		[GlobalizedDisplayName("SplitStyle")]
		[GlobalizedDescription("Get/Set the standard viewport style of the layout.")]
		public SplitStyleEnum SplitStyle
		{
			get
			{
				return mSplitStyle;
			}
			set
			{
				if (this.SplitStyle.Equals(value)) return;
				if (!RaiseOnBeforeModify("SplitStyle", value)) return;
				AddHistory("SplitStyle", value);
				mSplitStyle = value;
				// Changing the style immediately lays the viewports out again. SplitWindowSize
				// does not do this and relies on the caller invalidating afterwards.
				this.PrepareRenderStartDraw();
				RaiseOnAfterModify("SplitStyle");
			}
		}
		/// <summary>
		/// Get/Set the size of the basic viewport 'this(0)' relative to the screen size.		
		/// </summary>
		[NeedRedraw]
		[GlobalizedCategory("Split")]
		[GlobalizedDisplayName("SplitWindowSize")]
		[GlobalizedDescription("Get/Set the size of the basic viewport 'this(0)' relative to the screen size.")]
		public double SplitWindowSize
		{
			get
			{
				// The stored value is kept raw but read clamped to 0..0.9, so at least a tenth of
				// the area always remains for the other viewports.
				return Math.Min(0.9, Math.Max(0, mSplitWindowSize));
			}
			set
			{
				// The comparison is against the clamped value. Setting 0.95 when 0.9 is already in
				// effect still stores 0.95 and records history.
				if (this.SplitWindowSize.Equals(value)) return;
				if (!RaiseOnBeforeModify("SplitWindowSize", value)) return;
				AddHistory("SplitWindowSize", value);
				mSplitWindowSize = value;
				RaiseOnAfterModify("SplitWindowSize");
			}
		}
		/// <summary>
		/// Returns the specified viewport.
		/// </summary>
		[Browsable(false)]
		public vdViewport this[int index]
		{
			get
			{
				if ((index < 0) || (index >= MaxVports))
					throw new ArgumentOutOfRangeException("vdArray:(index < 0 || index >= 4)");
				return mViewPorts[index] as vdViewport;
			}
		}
		/// <summary>
		/// Get/Set the width size of the viewport borders in pixels.		
		/// </summary>
		[NeedRedraw]
		[GlobalizedCategory("Split")]
		[GlobalizedDisplayName("SplitBorderWidth")]
		[GlobalizedDescription("Get/Set the width size of the viewport borders in pixels.")]
		public int SplitBorderWidth
		{
			get
			{
				return Math.Min(2, Math.Max(0, mSplitWidth));
			}
			set
			{
				if (this.SplitBorderWidth.Equals(value)) return;
				if (!RaiseOnBeforeModify("SplitBorderWidth", value)) return;
				AddHistory("SplitBorderWidth", value);
				mSplitWidth = value;
				RaiseOnAfterModify("SplitBorderWidth");
			}
		}
		/// <summary>
		/// Sets a vdDocument as owner of the vdFigure. Be careful with this method
		/// because it will set ONLY the owner of the object and it will NOT add the vdFigure 
		/// to the vdDocument.
		/// Use this methods in rare circumstances.
		/// </summary> 
		public override void InternalSetOwner(vdBaseObject owner)
		{
			base.InternalSetOwner(owner);
			// When the layout is detached, the viewports are detached too and the collection is
			// unlocked. When attached, the viewports are owned by this layout, not by the given
			// owner.
			vdBaseObject tmp = owner == null ? null : this;
			if (tmp == null)
				mViewPorts.Lock = false;
			mViewPorts.InternalSetOwner(tmp);
		}
		internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
			if (!base.SetDocument(document, isDocumentUnregister)) return false;
			mViewPorts.SetDocument(document, isDocumentUnregister);
			foreach (vdViewport vp in mViewPorts)
			{
				vp.setDocumentDefaults();
				// Each viewport is placed on the standard layer of the new document, so it does
				// not depend on a layer from the previous document.
				vp.Layer = Document.Layers.Standard;
			}
			PrepareRenderStartDraw();
			return true;
		}
		/// <summary>
		/// Get the collection of vdFigures drawn in this layout.
		/// </summary> 
		[ScriptSerialize]
		[GlobalizedCategory("Collections")]
		[GlobalizedDisplayName("Entities")]
		[GlobalizedDescription("Get the collection of vdFigures drawn in this layout.")]
		public override vdEntities Entities { get { return mViewPorts; } }
		/// <summary>
		/// Get/Set the Constants.VdConstSpaceMode of the vdView.
		/// </summary>
		/// <remarks>
		/// Possible values is the 'Constants.VdConstSpaceMode.SPACEMOD_MODEL' and 'Constants.VdConstSpaceMode.SPACEMOD_PAPER'.	
		/// </remarks>
		[Browsable(false)]
		public override Constants.VdConstSpaceMode SpaceMode
		{
			get
			{
				// While a divider is being dragged, the layout reports paper space. Mouse
				// locations are then in layout coordinates, which the SplitAction formulas expect.
				if (IsSplitAction)
					return Constants.VdConstSpaceMode.SPACEMOD_PAPER;
				return Constants.VdConstSpaceMode.SPACEMOD_MODEL;
			}
			set
			{
				if (IsSplitAction) return;
				// Only model space can be set. Any other value passed in is ignored.
				base.SpaceMode = Constants.VdConstSpaceMode.SPACEMOD_MODEL;
			}
		}
		vdViewport GetMaximized()
		{
			foreach (vdViewport vp in mViewPorts)
			{
				// A viewport hidden by the current style does not count as maximized, even if its
				// flag is still set from an earlier style.
				if ((vp.visibility == vdFigure.VisibilityEnum.Visible) && vp.ViewMaximized)
					return vp;
			}
			return null;
		}
		//returns the active viewport if it is valid
		//sets the active viewport
		/// <summary>
		/// Gets/Sets the ActiveViewport.
		/// </summary>		
		[Browsable(false)]
		public override vdViewport ActiveViewPort
		{
			get
			{
				// During a drag there is no active viewport, so input goes to the layout itself
				// and not into a viewport.
				if (IsSplitAction)
					return null;
				vdViewport tmp = base.ActiveViewPort;
				// When a hidden or missing viewport would be active, the maximized viewport is
				// used if there is one, and otherwise viewport 0.
				if ((tmp == null) || (!tmp.IsVisible()))
				{
					vdViewport maximized = GetMaximized();
					if (maximized != null)
						tmp = maximized;
					else
						tmp = this[0];
				}
				return tmp;
			}
			set
			{
				if (IsSplitAction)
					return;
				vdViewport oldActive = this.ActiveViewPort;
				vdViewport vpTmp = value;
				if (vpTmp == null) vpTmp = this[0];
				base.ActiveViewPort = vpTmp;
				// The outlines are redrawn only for a registered document and only when the active
				// viewport really changed, which avoids a repaint on every click.
				if (IsDocumentRegister && (oldActive != ActiveViewPort))//update outlines 
					DrawViewPortsOutLines(null, true);
			}
		}
		/// <summary>
		/// Returns always false.
		/// </summary>
		[Browsable(false)]
		public override bool GridMode
		{
			get
			{
				return false;
			}
		}
		/// <summary>
		/// Returns always null.
		/// </summary>
		[Browsable(false)]
		public override GridMeasured GridMeasure { get { return null; } }
		//overrides
		internal override void DrawGrid(vdRender render, bool IsBeforeDraw)
		{
		}
		//overrides
		internal override bool CanDrawPrinterPaper(vdRender render)
		{
			return false;
		}
		//overrides
		internal override void DrawSectionOffsetEntities(vdEntities entities, vdRender render, vdSectionClips sections,
			bool FireMeterProgress, ref vdRender.DrawStatus ret
		)
		{
		}

		/// <summary>
		/// This method is for internal use only. It is used just before the drawing.
		/// </summary>
		internal override void PrepareRenderStartDraw()
		{
			base.PrepareRenderStartDraw();
			SetStandardLayoutRenderProperties();
			ModifyViewports();
		}

		//make this layout a standard one
		void SetStandardLayoutRenderProperties()
		{
			Render.RenderMode = vdRender.Mode.Wire2dGdiPlus;
			Render.ViewCenter = new gPoint();
			Render.ViewSize = 1;
			Render.CurrentMatrix = new Matrix();
			Render.ShowUCSAxis = true;
			double width = Render.AspectRatio * Render.ViewSize; //the width for the whole plot
			Render.DrawingExtents = new Box(new gPoint(-width * 0.5, -Render.ViewSize * 0.5),
				   new gPoint(width * 0.5, Render.ViewSize * 0.5));
		}
		/// <summary>
		/// This method is for internal use only.		
		/// </summary>
		public void DrawViewPortsOutLines(vdRender render, bool HighLightActive = true)
		{
			if (Document.DisableRedraw) return;
			if ((render == null) && (Render.GraphicsContext != null))
			{
				// Without a render passed in, the viewports are laid out again before the screen
				// render is used, so the outlines match the current sizes.
				PrepareRenderStartDraw();
				render = this.Render;
			}
			if (render == null) return;
			bool isStarted = render.Started;
			// When no drawing is in progress, one is opened here on the memory bitmap, then ended
			// and copied to the control below. When drawing is already in progress, this method
			// only adds to it.
			if (!isStarted)
			{
				render.graphics = render.GraphicsContext.MemoryGraphics;
				render.MemoryBitmap = render.GraphicsContext.MemoryBitmap;
				render.StartDraw(true);
			}
			if (render.Started)
			{
				//draw outlines of the non-standard viewports
				if (SplitStyle != SplitStyleEnum.Single)
				{
					render.PushPenstyle(new vdGdiPenStyle(render.GlobalProperties.SplitColor, 255, true, render.PixelSize * (mSplitWidth + 2)));
					for (int i = 0; i < mViewPorts.Count; i++)
					{
						// Once a maximized viewport is reached, no further outlines are drawn.
						if (this[i].ViewMaximized)
							break;
						if (this[i].IsVisible())
							render.DrawBoundBox(this, this[i].ClipBoundaryPoints.GetBox());
					}
					render.PopPenstyle();
					if (HighLightActive && (ActiveViewPort != null) && (!ActiveViewPort.ViewMaximized))
					{
						render.PushPenstyle(new vdGdiPenStyle(render.GlobalProperties.SplitHighLightColor, 255, true, render.PixelSize * (mSplitWidth + 2)));
						render.DrawBoundBox(this, ActiveViewPort.ClipBoundaryPoints.GetBox());
						render.PopPenstyle();
					}
				}
				if (!isStarted)
				{
					render.EndDraw();
					render.Refresh(render.GraphicsContext.ControlGraphics, 0, 0);
					render.graphics = null;
					render.MemoryBitmap = null;
				}
			}
		}
		//overrides
		internal override void DrawOverAllAxis(vdRender render)
		{
			DrawViewPortsOutLines(render);
		}

		/// <summary>
		///Used internally only.
		/// </summary>
		public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
		{
			if (this == _from) return;
			base.MatchProperties(_from, thisdocument);
			vdLayoutSplit tmp = _from as vdLayoutSplit;
			if (tmp == null) return;
			// The active viewport is copied by index, not by reference, because the source
			// viewports belong to the other layout.
			int activeid = tmp.ActiveViewPortId;
			int _id = 0;
			for (int i = 0; i < mViewPorts.Count; i++)
			{
				this[i].MatchProperties(tmp[i], thisdocument);
				if (activeid == _id)
					this.ActiveViewPort = this[i];
				_id++;
			}
			// The style is set after the viewports are matched, so the change of style lays out
			// the copied viewports.
			SplitStyle = tmp.SplitStyle;
			SplitWindowSize = tmp.SplitWindowSize;
		}
		///<exclude/> 
		public override void Serialize(Serializer serializer)
		{
			base.Serialize(serializer);
			serializer.Serialize(SplitWindowSize, "SplitWindowSize");
			serializer.Serialize(SplitStyle, "SplitStyle");
			serializer.Serialize(mViewPorts, "mViewPorts");
		}
		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			if (base.DeSerialize(deserializer, fieldname, value)) return true;
			if (fieldname == "SplitWindowSize")
				SplitWindowSize = (double)value;
			else if (fieldname == "SplitStyle")
				SplitStyle = (SplitStyleEnum)value;
			else if (fieldname == "mViewPorts")
			{
				mViewPorts = (vdEntities)value;
				// The loaded collection can be null. In that case InitializeFields creates four
				// new viewports.
				if (mViewPorts != null)//Fix files that serialize null mViepPorts. 
				{
					mViewPorts.Lock = true;
				}
				else
					mViewPorts = new vdEntities();
				this.InitializeFields();
			}
			else return false;
			return true;
		}
		/// <summary>
		///  Convert layout to single layout.
		/// </summary>
		public vdLayout ConvertToSingleLayout()
		{
			if (Document != null)
				Document.UndoHistory.PushEnable(false);
			// The viewports are laid out first, so the clones keep their current on-screen sizes.
			// Only the visible ones are copied.
			this.PrepareRenderStartDraw();
			vdLayout newLayout = new vdLayout();
			newLayout.MatchPropertiesWithoutEntities(this, Document);
			for (int i = 0; i < mViewPorts.Count; i++)
			{
				if (this[i].visibility != vdFigure.VisibilityEnum.Invisible)
					newLayout.Entities.AddItem(this[i].Clone(Document) as vdFigure);
			}
			newLayout.Printer.PrintExtents();
			newLayout.Printer.PrintScaleToFit();
			vdLayouts topowner = Owner as vdLayouts;
			if (topowner != null)
			{
				int pos = topowner.GetObjectRealPosition(this);
				// The new layout is inserted at the position of this one before this one is
				// removed, so the order of the layouts is kept.
				topowner.InsertAt(pos, newLayout);
				topowner.RemoveItem(this);
			}
			if (Document != null)
				Document.UndoHistory.PopEnable();
			return newLayout;
		}
		public override void KeyDown(Object sender, System.Windows.Forms.KeyEventArgs e)
		{
			if (e.KeyValue == (int)System.Windows.Forms.Keys.Tab)
			{
				if ((Render.GraphicsContext != null) && (Render.GraphicsContext.control != null))
					Render.GraphicsContext.control.Focus();
				// Ctrl+Tab moves back one viewport and Tab moves forward. The setter wraps around
				// at both ends.
				if (e.Modifiers == System.Windows.Forms.Keys.Control)
					ActiveViewPortId--;
				else
					ActiveViewPortId++;
				return;
			}
			base.KeyDown(sender, e);
		}
		bool IsSplitAction
		{
			get
			{
				return (mNumSplitActions > 0);
			}
		}
		/// <summary>
		/// You need to implement one of the two overload methods(public void MouseDoubleClick(object sender,
		/// System.Windows.Forms.MouseEventArgs e) or Sub MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) )
		/// It allows you to act when the Mouse DoubleClick Windows. For details see the documentation of MouseDoubleClick method from 
		/// the Microsoft .NET tutorial.
		/// </summary>      
		public override void MouseDoubleClick(Object sender, System.Windows.Forms.MouseEventArgs e)
		{
			MiviTro.Actions.BaseAction tmpAction = GetActionForWindowMessage(sender, MessageType.MouseDoubleClick, e);
			if (tmpAction == null) return; //no action enabled. do not proceed.
			// Only the idle startup action allows maximizing. Inside a running command, the
			// double-click goes to nothing.
			if (!tmpAction.IsStartUpAction)//do not act
				return;
			vdViewport subView = null;
			if ((e.Button == System.Windows.Forms.MouseButtons.Left) || (e.Button == System.Windows.Forms.MouseButtons.Right))
				subView = GetViewportFromPoint(new System.Drawing.Point(e.X, e.Y));
			if (subView != null)//maximize the viewport that was clicked.
			{
				tmpAction.Hide();
				CancelAction(false);
				ActiveViewPort = subView;
				// A double-click toggles the maximized state, so a second double-click restores
				// the split.
				subView.ViewMaximized = !subView.ViewMaximized;
				this.Invalidate();
				return;
			}
			tmpAction.MouseDoubleClick(e);
		}


		/// <summary>
		/// You need to implement one of the two overload methods(public void MouseDown(object sender,
		/// System.Windows.Forms.MouseEventArgs e) or Sub MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) )
		/// It allows you to act when the Mouse Down Windows. For details see the documentation of MouseDown method from 
		/// the Microsoft .NET tutorial.
		///      
		/// </summary>      
		public override void MouseDown(Object sender, System.Windows.Forms.MouseEventArgs e)
		{
			// The second click of a double-click cancels any action and is otherwise ignored,
			// leaving it to MouseDoubleClick.
			if (e.Clicks > 1)
			{
				CancelAction(false);
				return;
			}
			MiviTro.Actions.BaseAction tmpAction = GetActionForWindowMessage(sender, MessageType.MouseDown, e);
			if (tmpAction == null) return; //no action enabled. do not proceed.
			if (tmpAction is SplitAction)//another action executing, do nothing
			{
				tmpAction.MouseDown(e);
				return;
			}
			if (tmpAction.IsStartUpAction)//do not act
			{
				SplitActionType sType = GetSplitActionTypeByPos(e);
				if ((sType != SplitActionType.None) && (!IsSplitAction))
				{
					// Any other active action is cancelled before the split drag starts.
					if (OverAllActiveActions.Count > 1) //fix options popup after a physical shape selection, when locator mousedown
						tmpAction.CancelAction(tmpAction);
					// This is incremented before ActionAdd, so IsSplitAction is already true while
					// the action starts. End decrements it again.
					mNumSplitActions++;
					ActionAdd(new SplitAction(this, sType));
					return;
				}
				//set active viewport
				vdViewport newActive = GetViewportFromPoint(new System.Drawing.Point(e.X, e.Y));
				if (ActiveViewPort != newActive)
				{
					ActiveViewPort = newActive;
					this.Refresh();
					// Running MouseDown again lets the pending actions see the click within the
					// newly active viewport.
					PreMouseDownAction(sender, null, e);//calls once more MouseDown so previous actions to interact with viewports
					return;
				}
				base.MouseDown(sender, e);
				return;

			}
			base.MouseDown(sender, e);
		}
		//updates the cursor depending on the position
		void UpdateCursor(System.Windows.Forms.MouseEventArgs e)
		{
			switch (GetSplitActionTypeByPos(e))
			{
				case SplitActionType.None: ShowCursor(null); break;
				case SplitActionType.VSplit: ShowCursor(SplitAction.VSplit); break;
				case SplitActionType.HSplit: ShowCursor(SplitAction.HSplit); break;
				default: ShowCursor(null); break;
			}
		}
		//returns the split action type as specified by its possition
		SplitActionType GetSplitActionTypeByPos(System.Windows.Forms.MouseEventArgs e)
		{
			SplitActionType ret = SplitActionType.None; //the cursor in use
			// The hit test works from the pixel rectangle of viewport 0. The divider is the band
			// of mSplitWidth + 2 pixels next to the edge of viewport 0 that faces the other
			// viewports.
			System.Drawing.Rectangle bound = this[0].ClipBoundaryPoints.GetBox().GetTransformRectangle(Render.World2Pixelmatrix); //the border between the viewports
			switch (SplitStyle)
			{
				case SplitStyleEnum.Two_Vertical:
					if ((e.X >= bound.Right) && (e.X <= bound.Right + (mSplitWidth + 2)))
						ret = SplitActionType.VSplit;
					break;
				case SplitStyleEnum.Two_Horizontal:
					if ((e.Y >= bound.Bottom) && (e.Y <= bound.Bottom + (mSplitWidth + 2)))
						ret = SplitActionType.HSplit;
					break;
				case SplitStyleEnum.Three_Right:
					if ((e.X <= bound.Left) && (e.X >= bound.Left - (mSplitWidth + 2)))
						ret = SplitActionType.VSplit;
					break;
				case SplitStyleEnum.Three_Left:
					if ((e.X >= bound.Right) && (e.X <= bound.Right + (mSplitWidth + 2)))
						ret = SplitActionType.VSplit;
					break;
				case SplitStyleEnum.Three_Above:
					if ((e.Y >= bound.Bottom) && (e.Y <= bound.Bottom + (mSplitWidth + 2)))
						ret = SplitActionType.HSplit;
					break;
				case SplitStyleEnum.Three_Below:
					if ((e.Y <= bound.Top) && (e.Y >= bound.Top - (mSplitWidth + 2)))
						ret = SplitActionType.HSplit;
					break;
				case SplitStyleEnum.Four_Right:
					if ((e.X <= bound.Left) && (e.X >= bound.Left - (mSplitWidth + 2)))
						ret = SplitActionType.VSplit;
					break;
				case SplitStyleEnum.Four_Left:
					if ((e.X >= bound.Right) && (e.X <= bound.Right + (mSplitWidth + 2)))
						ret = SplitActionType.VSplit;
					break;
			}
			return ret;
		}
		/// <summary>
		/// You need to implement one of the two overload methods(public void MouseEnter(object sender,
		/// System.EventArgs e) or Sub MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) )
		/// It allows you to act when the Mouse Enter Windows. For details see the documentation of MouseEnter method from 
		/// the Microsoft .NET tutorial.        
		/// </summary>              
		public override void MouseEnter(Object sender, System.EventArgs e)
		{
			base.MouseEnter(sender, e);
		}
		/// <summary>
		/// You need to implement one of the two overload methods(public void MouseLeave(object sender,
		/// System.EventArgs e) or Sub MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) )
		/// It allows you to act when the Mouse Leave Windows(at the 'client' if the MiviTro's layout ). For details see the documentation of 
		/// MouseEnter method from the Microsoft .NET tutorial.        
		/// </summary>              
		public override void MouseLeave(Object sender, System.EventArgs e)
		{
			base.MouseLeave(sender, e);
		}
		internal override void action_OnMouseLeave(MiviTro.Actions.BaseAction.BaseActionMouseEventArgs args)
		{
			base.action_OnMouseLeave(args);
		}


		/// <summary>
		/// You need to implement one of the two overload methods(public void MouseMove(object sender,
		/// System.Windows.Forms.MouseEventArgs e) or Sub MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) )
		/// It allows you to act when the Mouse move over the Windows. For details see the documentation of MouseMove method from 
		/// the Microsoft .NET tutorial.         
		/// </summary>
		public override void MouseMove(Object sender, System.Windows.Forms.MouseEventArgs e)
		{
			base.MouseMove(sender, e);
			MiviTro.Actions.BaseAction tmpAction = GetActionForWindowMessage(sender, MessageType.MouseMove, e);
			if (tmpAction == null) return; //no action enabled. do not proceed.
			// The cursor is not changed while an action has focus.
			if (tmpAction.IsFocused) return; //no inteference with focused action
			if (tmpAction.IsStartUpAction)
			{
				UpdateCursor(e);
				return;
			}
		}
	}
}
