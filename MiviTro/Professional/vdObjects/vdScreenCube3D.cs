/*
 * Draws a navigation cube with a compass ring in a corner of the view and turns hovering, clicks
 * and drags on it into view changes for the active rendering view. The OwnerObject setter builds a
 * block whose entity 0 is a cube3d and entity 1 a compass, and the Cube and Compass getters depend
 * on that order. MouseMove stores the id under the pointer in each figure's selectedUserId, which
 * their Draw methods read to highlight. A left click in MouseUp maps that id to a view direction,
 * builds a new vdView and raises the document's ViewCubeClick event before applying it.
 * SetLayoutAction picks, for each mouse message, whether to start a pan or a screen-cube rotation,
 * or to make this block the active action.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Render;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Professional.ActionUtility;
using MiviTro.Actions;
using MiviTro.Generics;
using MiviTro.DrawElements;
namespace MiviTro.Professional.vdObjects
{
	internal class vdScreenCube3D : vdScreenBlock
	{

		/// <summary>
		/// When false, IsBlockVisible hides the block in views whose render is 2D wireframe.
		/// </summary>
		internal bool mWire2dOn = false;
		/// <summary>
		/// When false, IsBlockVisible hides the block when its render view is a vdViewport.
		/// </summary>
		internal bool mViewportsOn = false;


		/// <summary>
		/// Side length in pixels of the square block: the size in inches times 96, divided by the
		/// global screen scale. For example, Large gives 2.5 * 96 = 240 pixels at scale 1. Each
		/// read also passes the inch size to the cube, which picks its label set, so Width and
		/// Height reads keep the labels in step with Size.
		/// </summary>
		private int SizePixel
		{
			get
			{
				// Default of 2 inches for any Size value not listed below.
				double inch = 2.0;
				switch (Size)
				{
					case vdViewCube.CubeSize.Small:
						inch = 1.0;
						break;
					case vdViewCube.CubeSize.Normal:
						inch = 2.0;
						break;
					case vdViewCube.CubeSize.Large:
						inch = 2.5;
						break;
				}
				if (Cube != null)
					Cube.ModifySize(inch);
				return (int)((inch * 96) / vdRenderGlobalProperties.ScreenScale);
			}
		}
		/// <summary>
		/// When false, MouseUp keeps the previous view size after turning the view, instead of the
		/// size that comes from zooming to the extents.
		/// </summary>
		internal bool mZoomExtentsOnViewChange = true;
		vdViewCube.CubeSize mSize = vdViewCube.CubeSize.Normal;
		public vdViewCube.CubeSize Size
		{
			get { return mSize; }
			set { mSize = value; }
		}

		/// <summary>
		/// Sets up a perspective camera with a 20-degree lens and half alpha blending. OwnerObject
		/// is assigned last, and its setter builds the cube and compass block using Document.
		/// </summary>
		public vdScreenCube3D(object owner)
		{
			PerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectON;
			LensAngle = 20;
			UseAction = true;
			AlphaBlending = 127;
			OwnerObject = owner;
		}


		/// <summary>
		/// Adds three ways to hide the block on top of the base result: both figures invisible, a
		/// 2D wireframe render without mWire2dOn, or a vdViewport render view without mViewportsOn.
		/// </summary>
		internal override bool IsBlockVisible()
		{
			bool baseret = base.IsBlockVisible();
			if (baseret)
			{
				if (Cube != null && Compass != null && Cube.visibility == vdFigure.VisibilityEnum.Invisible
					&& Compass.visibility == vdFigure.VisibilityEnum.Invisible)
					return false;
				if (Renderview != null)
				{
					if (Renderview.Render.IsWire2d && !mWire2dOn)
						return false;

					if (Renderview is vdFigures.vdViewport && !mViewportsOn)
						return false;
				}
			}
			return baseret;
		}

		public override int Width
		{
			get
			{
				return SizePixel;
			}
		}
		public override int Height
		{
			get
			{
				return SizePixel;
			}
		}



		/// <summary>
		/// A ViewCS setting is treated as WorldCS; other values pass through unchanged.
		/// </summary>
		public override TranformationFlag Tranformation
		{
			get
			{
				TranformationFlag ret = base.Tranformation;
				if (ret == TranformationFlag.ViewCS)
					ret = TranformationFlag.WorldCS;
				return ret;
			}
		}

		/// <summary>
		/// Always shaded, whatever render mode the host view uses.
		/// </summary>
		public override vdRender.Mode Rendermode
		{
			get
			{
				return vdRender.Mode.Shade;
			}
		}
		/// <summary>
		/// Fixed and axis-origin placement are replaced by the top-right corner; other corner
		/// settings pass through.
		/// </summary>
		public override LocationFlag Location
		{
			get
			{
				LocationFlag ret = base.Location;
				if (ret == LocationFlag.Fixed || ret == LocationFlag.FollowAxisOrigin)
					return LocationFlag.RightTop;
				return ret;
			}
		}


		/// <summary>
		/// Assignments are ignored. The block is only created by the OwnerObject setter, which
		/// writes base.Block directly.
		/// </summary>
		public override vdBlock Block
		{
			get
			{
				return base.Block;
			}
			set
			{

			}
		}
		/// <summary>
		/// Setting the same owner again does nothing. Any other change drops the old block. A
		/// non-null owner then gets a new block holding the cube first and the compass second,
		/// which is the order the Cube and Compass getters index by.
		/// </summary>
		internal override object OwnerObject
		{
			get
			{
				return base.OwnerObject;
			}
			set
			{
				if (value == OwnerObject)
					return;
				base.OwnerObject = value;
				if (OwnerObject == null)
				{
					base.Block = null;
					return;
				}
				base.Block = null;
				if (value == null)
					return;
				vdBlock block = new vdBlock(Document);
				block.Entities.AddItem(new cube3d(Document));
				block.Entities.AddItem(new compass(Document));
				base.Block = block;
			}
		}


		/// <summary>
		/// Draws both figures with a pen of lineweight 50 and with SHX fonts excluded from OpenGL
		/// lists. Both settings are saved or pushed first and restored at the end in reverse order,
		/// so the host render's settings are back as they were.
		/// </summary>
		internal override void DrawBlockEntities(vdRender render, Geometry.Matrix user2world)
		{
			vdGdiPenStyle ps = new vdGdiPenStyle(render);
			ps.SetLwWidth(50, null);
			render.PushPenstyle(ps);
			var op = render.GlobalProperties.OpenglUseFontOutLines;
			render.GlobalProperties.OpenglUseFontOutLines = vdRenderGlobalProperties.OpenGLUseFontOutLinesFlag.ExcludeSHXFromLists;

			if (Cube.visibility == vdFigure.VisibilityEnum.Visible)
			{
				// Shifts the cube so that the x and y centre of its transformed bounding box lands
				// on the origin; z is left as it is. The compass is drawn without this shift.
				Geometry.Matrix mt = new MiviTro.Geometry.Matrix(user2world);
				Box box = new Box(Cube.BoundingBox);
				box.TransformBy(user2world);
				gPoint pt = new gPoint(box.MidPoint.x, box.MidPoint.y);
				mt.TranslateMatrix(pt * -1);
				render.PushMatrix(mt);
				Cube.Draw(render);
				render.PopMatrix();
			}
			if (Compass.visibility == vdFigure.VisibilityEnum.Visible)
			{
				Compass.Draw(render);
			}
			render.GlobalProperties.OpenglUseFontOutLines = op;
			render.PopPenstyle();
		}
		/// <summary>
		/// The view size comes only from the compass: it equals the ring diameter, 2 * sqrt(2) ≈
		/// 2.83. The camera sits on the z axis far enough back for the lens cone to span that
		/// width. With the 20-degree lens the half angle is 10° and tan ≈ 0.176, so z ≈ 1.414 /
		/// 0.176 ≈ 8.02 and the camera ends at z ≈ 9.44.
		/// </summary>
		internal override void getViewSize(Box entitiesBox, Matrix world2view, out gPoint CameraPosition, out double viewsize)
		{

			viewsize = compass.outerrad * 2;
			CameraPosition = new gPoint(0, 0, 0);
			//center the cube in view
			double angle = Globals.DegreesToRadians(LensAngle) / 2.0;
			double viewHalfSize = viewsize / 2.0;
			//pyramide is: y=z*tan(LensAngle/2)
			double z = viewHalfSize / Math.Tan(angle);
			CameraPosition.z = viewHalfSize + z;
		}

		/// <summary>
		/// When the base reports the change, the hover highlight on both figures is cleared, so no
		/// stale highlight is drawn after the switch.
		/// </summary>
		public override bool Activated()
		{
			bool ret = base.Activated();
			if (ret)
			{
				if (Compass != null)
					Compass.selectedUserId = -1;
				if (Cube != null)
					Cube.selectedUserId = -1;
			}
			return ret;
		}
		/// <summary>
		/// Same highlight reset as Activated, done on deactivation.
		/// </summary>
		public override bool DeActivated()
		{
			bool ret = base.DeActivated();
			if (ret)
			{
				if (Compass != null)
					Compass.selectedUserId = -1;
				if (Cube != null)
					Cube.selectedUserId = -1;
			}
			return ret;
		}

		/// <summary>
		/// Does nothing if the block is already shown. Otherwise it clears both hover ids, lets the
		/// base show the block, then sets the default cursor.
		/// </summary>
		public override void Show()
		{
			if (IsVisible)
				return;
			if (Compass != null)
				Compass.selectedUserId = -1;
			if (Cube != null)
				Cube.selectedUserId = -1;
			base.Show();
			ShowCursor(System.Windows.Forms.Cursors.Default);
		}
		/// <summary>
		/// Works like Show in reverse: nothing happens if already hidden, otherwise hover ids are
		/// cleared before the base hides the block.
		/// </summary>
		public override void Hide()
		{
			if (!IsVisible)
				return;
			if (Compass != null)
				Compass.selectedUserId = -1;
			if (Cube != null)
				Cube.selectedUserId = -1;
			base.Hide();
		}
		/// <summary>
		/// On a left click, turns the first hit under the pointer into a view direction. A cube
		/// cell gives the rounded direction stored for it, and compass letters 0 to 3 give the four
		/// horizontal axes. The compass ring (id 4) or a miss gives no direction, and then nothing
		/// happens.
		/// </summary>
		public override void MouseUp(MouseEventArgs e)
		{
			base.MouseUp(e);
			if (e.Button != MouseButtons.Left)
				return;
			vdDocument doc = Document;
			if (doc == null || Cube == null)
				return;
			var selarr = HitTestEx2(Document, new System.Drawing.Point(e.X, e.Y));
			if (selarr != null)
			{
				vdFigure fig = selarr[0].Outer() as vdFigure;
				Vector pickVector = null;
				var userid = selarr[0].UserId;
				if (ReferenceEquals(fig, Cube) && userid != -1)
				{
					pickVector = Cube.ViewPick(userid);
				}
				else if (ReferenceEquals(fig, Compass) && userid >= 0 && userid < 4)
				{
					pickVector = Compass.ViewPick(userid);
				}
				if (pickVector != (gPoint)null)
				{
					IvdRenderingView rendview = Renderview;
					// The new view starts as a copy of the current render view, so only its
					// orientation and zoom change below.
					vdView view = new MiviTro.Professional.vdPrimaries.vdView();
					view.SetFrom(rendview);
					// Keeps the current view scales and applies the picked vector as the new
					// orientation on top of them.
					Vector scale = view.ViewWorldToViewMatrix.Properties.Scales;
					Matrix mtscale = new MiviTro.Geometry.Matrix();
					mtscale.ScaleMatrix(scale.x, scale.y, scale.z);
					mtscale.ApplyWCS2ECS(pickVector);

					// When the block works in the user system, cube directions get the document's
					// World2UserMatrix multiplied in front. Compass directions stay in world axes.
					if (ReferenceEquals(fig, Cube) && Tranformation == TranformationFlag.UserCS)
					{
						mtscale = Document.World2UserMatrix * mtscale;
					}
					// Saved before the zoom so it can be put back when mZoomExtentsOnViewChange is
					// false.
					var vs = view.ViewSize;
					view.ViewWorldToViewMatrix = mtscale;

					// Zooms the turned view to the render view's extents after transforming them
					// into the new view. An empty extents box leaves the zoom as it is.
					var box = rendview.GetExtents();
					if (!box.IsEmpty)
					{
						box.TransformBy(view.ViewWorldToViewMatrix);
						view.ZoomWindow(box.Min, box.Max);
					}
					if (!mZoomExtentsOnViewChange)
						view.ViewSize = vs;
					// Handlers receive the target view plus the picked id and kind, and may set
					// Cancel. Only an uncancelled event updates the render view and forces a
					// redraw.
					var arg = new ViewCubeClickArgs(doc.ViewCube,
										 userid, ReferenceEquals(fig, Cube) ? CubePickItemTypeFlag.Cube : CubePickItemTypeFlag.Compass, view);
					doc.RaiseViewCubeClick(arg);
					if (!arg.Cancel)
					{
						rendview.SetFromView(view);
						rendview.Render.Invalidate(false);
					}
				}
			}
		}


		public override void MouseDown(MouseEventArgs e)
		{
			base.MouseDown(e);
		}

		/// <summary>
		/// Tracks hovering, only while no mouse button is pressed. Each figure's selectedUserId is
		/// set to the id under the pointer, or to -1 when the pointer is not over that figure.
		/// needsRender and needsRenderCompass stay true only when that figure's highlight changed,
		/// and when neither changed the base call is skipped.
		/// </summary>
		public override void MouseMove(MouseEventArgs e, gPoint cursorpos, gPoint orthoPoint)
		{
			if (e.Button != System.Windows.Forms.MouseButtons.None)
				return;
			vdDocument doc = Document;
			bool needsRender = true;
			bool needsRenderCompass = true;
			if (Cube != null)
			{
				var selarr = HitTestEx2(Document, new System.Drawing.Point(e.X, e.Y));
				cube3d cubeobj = null;
				compass compassobj = null;
				if (selarr != null)
				{
					vdFigure fig = selarr[0].Outer() as vdFigure;
					cubeobj = fig as cube3d;
					compassobj = fig as compass;
				}
				if (cubeobj != null)
				{
					// Staying on the same cell is no change; moving onto a cell or to another cell
					// is.
					if (selarr[0].UserId != -1 && Cube.selectedUserId == selarr[0].UserId)
					{
						needsRender = false;
					}
					Cube.selectedUserId = selarr[0].UserId;
				}
				else
				{
					// Nothing was highlighted and nothing is under the pointer now, so nothing
					// changed.
					if (Cube.selectedUserId == -1)
					{
						needsRender = false;
					}
					else
					{
						Cube.selectedUserId = -1;
					}
				}

				if (compassobj != null)
				{
					if (selarr[0].UserId != -1 && Compass.selectedUserId == selarr[0].UserId)
					{
						needsRenderCompass = false;
					}
					Compass.selectedUserId = selarr[0].UserId;
				}
				else
				{
					if (Compass.selectedUserId == -1)
					{
						needsRenderCompass = false;
					}
					else
					{
						Compass.selectedUserId = -1;
					}
				}
				if (!needsRender && !needsRenderCompass)
				{
					return;
				}
				// Replaces the incoming cursor point with the pointer position converted through
				// this block's own pixel-to-world matrix.
				cursorpos = Render.Pixel2Worldmatrix.Transform(new gPoint(e.X, e.Y));
				orthoPoint = new gPoint(cursorpos);
				base.MouseMove(e, cursorpos, orthoPoint);
			}
		}


		/// <summary>
		/// Entity 1 of the block built by the OwnerObject setter; null while there is no block.
		/// </summary>
		internal compass Compass
		{
			get
			{
				if (Block == null || Block.Entities.Count == 0)
					return null;
				return Block.Entities[1] as compass;
			}
		}
		/// <summary>
		/// Entity 0 of the block; null while there is no block or it is empty.
		/// </summary>
		internal cube3d Cube
		{
			get
			{
				if (Block == null || Block.Entities.Count == 0)
					return null;
				return Block.Entities[0] as cube3d;
			}
		}

		/// <summary>
		/// Handles each layout mouse message through a fixed order of checks. If this block's
		/// action is not valid, or the active action's render is locked or holds key and mouse
		/// input, that action keeps control and this block deactivates. A mouse move with the pan
		/// button combination starts a pan, and a left-button move may start a screen-cube
		/// rotation. Otherwise the active action deactivates and this block is returned as the new
		/// action.
		/// </summary>
		internal override BaseAction SetLayoutAction(vdLayout layout, BaseAction activeAction, vdLayout.MessageType msgType, EventArgs args)
		{
			// Combines the button and the held key as the sum of their hash codes, then compares
			// the result with the document's PanMouseButton hash code. Messages that are not mouse
			// messages leave btn at 0.
			int btn = 0;
			if (args is System.Windows.Forms.MouseEventArgs)
				btn = ((MouseEventArgs)args).Button.GetHashCode() + BaseAction.PressedKeyCode.GetHashCode();

			if (!IsActionValid() || (activeAction.Render != null && activeAction.Render.IsLock))
			{
				DeActivated();
				return activeAction;
			}

			if ((activeAction.ValueTypeProp & BaseAction.valueType.HOLDKEYANDMOUSEINPUT) == BaseAction.valueType.HOLDKEYANDMOUSEINPUT)
			{
				DeActivated();
				return activeAction;
			}

			if (msgType == vdLayout.MessageType.MouseMove)
			{
				if (btn == Document.PanMouseButton.GetHashCode())
				{
					DeActivated();
					var aPan = new ActionPan(new System.Drawing.Point(((MouseEventArgs)args).X, ((MouseEventArgs)args).Y), layout);
					layout.ActionAdd(aPan);
					// A newly added action receives the triggering event as its first MouseDown
					// only if it started.
					if (aPan.IsStarted)
						aPan.MouseDown((MouseEventArgs)args);
					return aPan;
				}
			}
			if (msgType == vdLayout.MessageType.MouseMove && ((System.Windows.Forms.MouseEventArgs)(args)).Button == System.Windows.Forms.MouseButtons.Left)
			{
				Point screenPt = new Point(((MouseEventArgs)args).X, ((MouseEventArgs)args).Y);
				// Rotation type: cube when the cube is visible, and compass when the first hit is
				// the compass, which overrides the cube choice. Default means neither applies;
				// then no rotation starts and control falls through.
				ActionUserDynamicRot.RotationTypeFlag type = ActionUserDynamicRot.RotationTypeFlag.Default;
				if (Cube.visibility == MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible)
				{
					type = ActionUserDynamicRot.RotationTypeFlag.cube;
				}
				var arr = HitTestEx2(Document, screenPt);
				if (arr != null && (arr[0].Outer() as vdFigure) is compass)
				{
					type = ActionUserDynamicRot.RotationTypeFlag.compass;
				}
				if (type != ActionUserDynamicRot.RotationTypeFlag.Default)
				{
					DeActivated();
					var aTE = new ActionDynamicRotScreenCube(screenPt, layout, type);
					layout.ActionAdd(aTE);
					if (aTE.IsStarted)
						aTE.MouseDown((MouseEventArgs)args);
					return aTE;
				}
			}


			activeAction.DeActivated();
			return this;
		}
		/// <summary>
		/// Text style shared by the cube labels and the compass letters, created on first read of
		/// ts.
		/// </summary>
		static grTextStyle textstyle;
		static grTextStyle ts
		{
			get
			{
				if (textstyle != null)
					return textstyle;
				string textnormal = MiviTro.Serialize.GlobalizedDictionary.Dictionary["CUBE_FONT"];
				// A lookup that returns the key CUBE_FONT itself is treated as having no entry, so
				// the default resource style is used; otherwise a style is built from the returned
				// name.
				if (textnormal == "CUBE_FONT")
				{
					textstyle = grTextStyle.GetDefaultRes();
				}
				else
					textstyle = new grTextStyle(textnormal);
				return textstyle;
			}
		}
		/// <summary>
		/// Unit cube spanning x and y from -0.5 to 0.5 and z from 0 to 1, with a label on each
		/// face. Each face is cut into a 3 by 3 grid, giving 54 cell ids numbered in drawing order:
		/// top, bottom, left, right, front, back. Each id maps to the direction from the cube
		/// centre (0,0,0.5) to the cell centre, rounded per axis to -1, 0 or 1.
		/// </summary>
		internal class cube3d : vdFigure
		{
		    public const string classname = "cube3d";
			/// <summary>
			/// Tolerance within which roundVectorCoord snaps a component to 0.
			/// </summary>
			const double VectorEquality = 0.25;
			public const double boxsize = 1;
			public const double textthickPercent = .02;
			static Color textcolor = Color.FromArgb(127, 127, 127);
			static Color edgecolor = Color.FromArgb(127, 127, 127);
			static Color inneredgecolor = Color.FromArgb(160, 160, 160);
			static Color facecolor = Color.FromArgb(230, 230, 230);
			static Color faceselectcolor = Color.FromArgb(197, 203, 213);
			static Color faceviewdircolor = Color.FromArgb(189, 218, 243);

			/// <summary>
			/// Label sets in stringflag order (top, bottom, left, right, front, back); ModifySize
			/// chooses which one mTexts uses.
			/// </summary>
			static string[] mLarge = new string[]
				   {
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_LARGE_TOP" , "TOP"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_LARGE_BOTTOM" ,"BOTTOM"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_LARGE_LEFT" ,"LEFT"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_LARGE_RIGHT" , "RIGHT"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_LARGE_FRONT" , "FRONT"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_LARGE_BACK" , "BACK")
				   };
			static string[] mNormal = new string[]
				   {
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_NORMAL_TOP" , "TOP"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_NORMAL_BOTTOM" , "BOTTOM"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_NORMAL_LEFT" ,"LEFT" ),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_NORMAL_RIGHT" , "RIGHT"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_NORMAL_FRONT" , "FRONT"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_NORMAL_BACK" , "BACK")
				   };
			static string[] mSmall = new string[]
				   {
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_SMALL_TOP" , "T"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_SMALL_BOTTOM" , "BO"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_SMALL_LEFT" , "L"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_SMALL_RIGHT" ,"R"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_SMALL_FRONT" ,"F"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("CUBE_SMALL_BACK" , "BA")
				   };

			/// <summary>
			/// Uses the large labels until ModifySize picks a set by size.
			/// </summary>
			string[] mTexts = mLarge;

			/// <summary>
			/// Clearing mTextScale makes getTextScale measure again for the current label set.
			/// </summary>
			public override void Update()
			{
				base.Update();
				mTextScale = 0;
			}
			double mSizeInches;
			double mTextScale;
			/// <summary>
			/// Picks the label set by cube size in inches: small up to 1, normal up to 2, large
			/// above that. These match the 1, 2 and 2.5 that SizePixel passes. Repeating the same
			/// size does nothing, so the cached text scale survives repeated Width and Height
			/// reads.
			/// </summary>
			public void ModifySize(double size)
			{
				if (mSizeInches == size)
					return;
				mSizeInches = size;
				if (mSizeInches <= 1)
					mTexts = mSmall;
				else if (mSizeInches <= 2)
					mTexts = mNormal;
				else
					mTexts = mLarge;
				Update();
			}
			enum stringflag
			{
				top, bottom, left, right, front, back
			}
			/// <summary>
			/// Labels sit this far above each face plane. Highlighted cells sit at half this
			/// height, between the face and the label.
			/// </summary>
			double textthick = textthickPercent;
			double halfboxsize = boxsize / 2.0;
			public cube3d()
			{
			}
			public cube3d(vdDocument doc)
				: this()
			{
				SetUnRegisterDocument(doc);
				setDocumentDefaults();
			}

			/// <summary>
			/// Height of the label text: the style's ascent times the shared label scale.
			/// </summary>
			double TextHeight(vdRender render)
			{
				return ts.Ascent * getTextScale(render);
			}
			/// <summary>
			/// Finds the longest label (the earlier one wins a tie), measures its base text box and
			/// returns 1 / (width * 1.2). At this scale the longest label's padded width maps to 1,
			/// one face width. The result is cached until Update clears it.
			/// </summary>
			double getTextScale(vdRender render)
			{
				if (mTextScale > 0)
					return mTextScale;
				int sizeindex = 0;
				for (int i = 0; i < mTexts.Length; i++)
					if (mTexts[i].Length > mTexts[sizeindex].Length)
						sizeindex = i;
				var tsbox = ts.GetBaseTextBox(mTexts[sizeindex], null);
				double sizebase1 = tsbox.Width * 1.2;
				mTextScale = 1.0 / (sizebase1);
				return mTextScale;
			}
			/// <summary>
			/// Snaps one component to -1, 0 or 1; anything within VectorEquality (0.25) of zero
			/// counts as 0. For a corner cell of the top face, the offset (-0.333, -0.333, 0.5)
			/// becomes (-1, -1, 1).
			/// </summary>
			double roundVectorCoord(double val)
			{
				if (Globals.AreEqual(val, 0, VectorEquality))
					return 0;
				if (val < 0)
					return -1;
				if (val > 0)
					return 1;
				return 0;
			}
			/// <summary>
			/// Rounds the vector in place.
			/// </summary>
			void fixvector(Vector v)
			{
				v.x = roundVectorCoord(v.x);
				v.y = roundVectorCoord(v.y);
				v.z = roundVectorCoord(v.z);
			}
			/// <summary>
			/// Direction for each cell id, filled while dict is being built and returned by
			/// ViewPick.
			/// </summary>
			Vector[] userids = new Vector[54];
			/// <summary>
			/// Cell ids grouped by their rounded direction in text form. There are 6 face centres
			/// with one cell each, 12 edges with two cells and 8 corners with three, so 26 keys and
			/// 54 ids. Draw uses it to highlight every cell that shares a direction with the view
			/// or with the hovered cell.
			/// </summary>
			Dictionary<string, vdArray<int>> dict = new Dictionary<string, vdArray<int>>();
			/// <summary>
			/// Id of the cell under the pointer, set by the screen block's mouse handling; -1 means
			/// none.
			/// </summary>
			internal int selectedUserId = -1;
			/// <summary>
			/// Returns the stored direction for an id, which must be in 0 to 53.
			/// </summary>
			public Vector ViewPick(int userid)
			{
				return userids[userid];
			}

			/// <summary>
			/// Linear search over the ids; a null list means no cell matches.
			/// </summary>
			bool IsSelected(vdArray<int> keys, int id)
			{
				if (keys == null)
					return false;
				for (int i = 0; i < keys.Count; i++)
					if (id == keys[i])
						return true;
				return false;
			}
			/// <summary>
			/// Draws one face in a local frame placed at origin, whose z axis is zdir and x axis is
			/// xdir. Every grid pass adds 9 to the shared userid counter. Until dict holds all 26
			/// directions, the first grid pass records each cell's direction. A plain render draws
			/// the fill, outline and label. Once the table is complete, a select render draws each
			/// cell tagged with its id, and a plain render given both key lists redraws matching
			/// cells raised and highlighted. When a cell is in both lists, the first list's colour
			/// wins.
			/// </summary>
			void drawface(vdRender render, gPoint origin, Vector zdir, Vector xdir,
				string text, grTextStyle ts, ref int userid, vdArray<int> _keysSelect, vdArray<int> _keysView)
			{

				RenderSelect srender = render as RenderSelect;
				gPoint pt;
				Box box;
				Matrix mt = new MiviTro.Geometry.Matrix();
				mt.ApplyECS2WCS(zdir, xdir);

				mt.TranslateMatrix(origin);
				render.PushMatrix(mt);
				// The table is only built while incomplete, and all six faces must be drawn in one
				// pass to complete it.
				if (dict.Count != 26)
				{
					for (int j = 0; j < 3; j++)//x
					{
						for (int k = 0; k < 3; k++)//y
						{
							pt = new gPoint(-halfboxsize + ((double)boxsize * j / 3d), -halfboxsize + ((double)boxsize * k / 3d));
							box = new Box(pt, pt + new gPoint(.3333333333333333, .3333333333333333));
							userid++;
							// Direction from the cube centre to the cell centre in world
							// coordinates. For example, the middle cell of the top face gives
							// (0,0,0.5), which rounds to (0,0,1).
							Vector v = new Vector(new gPoint(0, 0, 0.5), mt.Transform(box.MidPoint));
							fixvector(v);
							userids[userid] = v;
							string key = v.ToString();
							if (!dict.ContainsKey(key))
								dict.Add(key, new vdArray<int>());
							dict[key].AddItem(userid);
						}
					}
				}

				if (srender == null)
				{
					render.PushPenstyle(facecolor, true, facecolor.A);
					pt = new gPoint(-halfboxsize, -halfboxsize);
					box = new Box(pt, pt + new gPoint(1, 1));
					render.DrawFace4(this, box.Min, box.LowerRight, box.Max, box.UpperLeft, false, false, false,false);
					render.PopPenstyle();

					render.PushPenstyle(edgecolor, true, edgecolor.A);
					render.DrawBoundBox(this, new Box(new gPoint(-halfboxsize, -halfboxsize), new gPoint(halfboxsize, halfboxsize)));
					render.PopPenstyle();

					// The label is centred on the face and lifted by textthick.
					pt = new gPoint(0, 0, textthick);
					ts.DrawString(this, render, text, TextHeight(render),
						pt, grTextStyle.textjustflag.MiddleCenter,
						new Vector(1, 0, 0),
						new Vector(0, 0, 1), 0.0, 0.0,
						new vdGdiPenStyle(textcolor,textcolor.A),
						null,
						null);
				}

				if (dict.Count == 26)
				{

					for (int j = 0; j < 3; j++)//x
					{
						for (int k = 0; k < 3; k++)//y
						{
							pt = new gPoint(-halfboxsize + ((double)boxsize * j / 3d), -halfboxsize + ((double)boxsize * k / 3d));
							box = new Box(pt, pt + new gPoint(.3333333333333333, .3333333333333333));
							userid++;
							// In a select render each cell is a separate pickable element whose id
							// is the cell id; the id is reset to -1 afterwards.
							if (srender != null)
							{
								srender.ElementUserId = userid;

								render.DrawFace4(this, box.Min, box.LowerRight, box.Max, box.UpperLeft, false, false, false,false);
								srender.ElementUserId = -1;
							}
							else if (_keysSelect != null && _keysView != null)
							{

								bool isSelect = IsSelected(_keysSelect, userid);
								bool isView = IsSelected(_keysView, userid);
								if (isSelect || isView)
								{
									// Raised by half the label offset, so the highlight lies over
									// the face but below the label.
									box.Offset(0, 0, textthick * .5);
									render.PushPenstyle(inneredgecolor, true, inneredgecolor.A);
									render.DrawBoundBox(this, box);
									render.PopPenstyle();
									if (isSelect)
										render.PushPenstyle(faceselectcolor, true, faceselectcolor.A);
									else if (isView)
										render.PushPenstyle(faceviewdircolor, true, faceviewdircolor.A);
									render.DrawFace4(this, box.Min, box.LowerRight, box.Max, box.UpperLeft, false, false, false,false);
									if (isSelect | isView)
										render.PopPenstyle();
								}

							}

						}
					}
				}

				render.PopMatrix();
			}
			/// <summary>
			/// Fixed box of the unit cube, filled on first read. DrawBlockEntities centres the cube
			/// with it.
			/// </summary>
			public override Box BoundingBox
			{
				get
				{
					lock (this)
					{
						if (mBoundBox.IsEmpty)
						{
							mBoundBox.AddPoint(new gPoint(-.5, -.5, 0));
							mBoundBox.AddPoint(new gPoint(.5, .5, 1));
						}
						return mBoundBox;
					}
				}
			}

			/// <summary>
			/// Draws in two passes under a lock. The first pass, inside the figure-list push, draws
			/// all six faces and tags cells for selection. For plain renders, a second pass
			/// collects the cells whose direction equals the rounded view direction and the cells
			/// sharing the hovered cell's direction. It redraws the faces only when either list is
			/// non-empty.
			/// </summary>
			public override vdRender.DrawStatus Draw(vdRender render)
			{
				lock (this)
				{
					var srender = render as RenderSelect;
					vdRender.DrawStatus stat = render.StatusDraw;
					stat = render.PushDrawFigureList(this);
					if (stat == vdRender.DrawStatus.Successed)
					{
						int id = -1;
						// Face placements: top at z 1, bottom at z 0 facing down, and the four
						// sides centred at z 0.5, half a unit out. id starts at -1 so the first
						// cell gets 0.
						drawface(render, new gPoint(0, 0, 1), new Vector(0, 0, 1), new Vector(1, 0, 0)
							 , mTexts[(int)stringflag.top], ts, ref id, null, null);
						drawface(render, new gPoint(0, 0, 0), new Vector(0, 0, -1), new Vector(1, 0, 0),
							 mTexts[(int)stringflag.bottom], ts, ref id, null, null);
						drawface(render, new gPoint(-halfboxsize, 0, halfboxsize), new Vector(-1, 0, 0), new Vector(0, -1, 0),
							 mTexts[(int)stringflag.left], ts, ref id, null, null);
						drawface(render, new gPoint(halfboxsize, 0, halfboxsize), new Vector(1, 0, 0), new Vector(0, 1, 0),
							 mTexts[(int)stringflag.right], ts, ref id, null, null);
						drawface(render, new gPoint(0, -halfboxsize, halfboxsize), new Vector(0, -1, 0), new Vector(1, 0, 0),
							 mTexts[(int)stringflag.front], ts, ref id, null, null);
						drawface(render, new gPoint(0, halfboxsize, halfboxsize), new Vector(0, 1, 0), new Vector(-1, 0, 0),
							 mTexts[(int)stringflag.back], ts, ref id, null, null);

					}
					render.PopDrawFigureList();

					// The returned status is read from the render after the list pop, not taken
					// from the push.
					stat = render.StatusDraw;
					if (srender == null)
					{

						vdArray<int> _keysSelect = new vdArray<int>(), _keysView = new vdArray<int>();
						// The view direction is rounded the same way as the cell directions. So a
						// key matches when the view looks along a face, edge or corner direction
						// within the 0.25 tolerance.
						Vector v = new Vector(render.ViewDir);
						fixvector(v);
						string key = v.ToString();
						if (dict.ContainsKey(key))
						{
							vdArray<int> keys = dict[key];
							for (int i = 0; i < keys.Count; i++)
							{
								_keysView.AddItem(keys[i]);
							}
						}
						if (selectedUserId != -1)
						{
							v = ViewPick(selectedUserId);
							fixvector(v);
							key = v.ToString();
							if (dict.ContainsKey(key))
							{
								vdArray<int> keys = dict[key];
								for (int i = 0; i < keys.Count; i++)
								{
									_keysSelect.AddItem(keys[i]);
								}
							}
						}
						if (_keysView.Count > 0 || _keysSelect.Count > 0)
						{

							int id = -1;
							drawface(render, new gPoint(0, 0, 1), new Vector(0, 0, 1), new Vector(1, 0, 0)
								 , mTexts[(int)stringflag.top], ts, ref id, _keysView, _keysSelect);
							drawface(render, new gPoint(0, 0, 0), new Vector(0, 0, -1), new Vector(1, 0, 0),
								 mTexts[(int)stringflag.bottom], ts, ref id, _keysView, _keysSelect);
							drawface(render, new gPoint(-halfboxsize, 0, halfboxsize), new Vector(-1, 0, 0), new Vector(0, -1, 0),
								 mTexts[(int)stringflag.left], ts, ref id, _keysView, _keysSelect);
							drawface(render, new gPoint(halfboxsize, 0, halfboxsize), new Vector(1, 0, 0), new Vector(0, 1, 0),
								 mTexts[(int)stringflag.right], ts, ref id, _keysView, _keysSelect);
							drawface(render, new gPoint(0, -halfboxsize, halfboxsize), new Vector(0, -1, 0), new Vector(1, 0, 0),
								 mTexts[(int)stringflag.front], ts, ref id, _keysView, _keysSelect);
							drawface(render, new gPoint(0, halfboxsize, halfboxsize), new Vector(0, 1, 0), new Vector(-1, 0, 0),
								 mTexts[(int)stringflag.back], ts, ref id, _keysView, _keysSelect);
						}
					}
					return stat;
				}
			}
		}
		/// <summary>
		/// Flat ring below the cube, at height offsetZ between innerrad and outerrad, carrying the
		/// letters E, N, W and S. Pick ids 0 to 3 are the letters and 4 is the ring.
		/// </summary>
		internal class compass : vdFigure
		{
		    public const string classname = "compass";
			const int nSegments = 64;
			const byte transparency = 127;
			static Color basecolorWhiteBk = Color.FromArgb(192, 192, 192);
			static Color basecolorBlackBk = Color.FromArgb(52, 52, 52);


			/// <summary>
			/// Chooses the ring colour by comparing it with the palette foreground. If the
			/// foreground is within distance 200 of the light gray, the dark gray is used;
			/// otherwise the light gray is.
			/// </summary>
			System.Drawing.Color FixColor(vdRender render)
			{
				if (vdRender.ColorDistance(render.Palette.Forground, basecolorWhiteBk) < 200)
					return basecolorBlackBk;
				else
					return basecolorWhiteBk;
			}
			static Color textcolor = Color.FromArgb(127, 127, 127);
			static Color faceselectcolor = Color.FromArgb(197, 203, 213);
			static Color edgecolor = Color.FromArgb(127, 127, 127);
			static string[] texts = new string[]
				   {
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("COMPASS_E" , "E"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("COMPASS_N" , "N"),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("COMPASS_W" ,"W" ),
						MiviTro.Serialize.GlobalizedDictionary.Dictionary.TryGetValue("COMPASS_S" ,"S")
				   };

			/// <summary>
			/// outerrad ≈ 1.414, innerrad ≈ 1.131 and offsetZ ≈ -0.212. The ring is therefore about
			/// 0.283 wide and lies below the cube's bottom face at z 0.
			/// </summary>
			public static double outerrad = Math.Sqrt(2);
			public static double innerrad = outerrad * .8;
			public static double offsetZ = -outerrad * .15;
			DrawElements.grHatch mhatch;
			/// <summary>
			/// Letters are as tall as the ring is wide and sit textthick (2% of outerrad) above the
			/// ring.
			/// </summary>
			double textheight = outerrad - innerrad;
			double textthick = outerrad * cube3d.textthickPercent;
			internal int selectedUserId = -1;
			public compass()
			{

			}
			public compass(vdDocument doc)
				: this()
			{
				SetUnRegisterDocument(doc);
				setDocumentDefaults();
			}


			/// <summary>
			/// Letter ids map to axes at 90-degree steps from +x, the same angles at which Draw
			/// places the letters. Any other id, such as the ring's 4, gives null.
			/// </summary>
			public Vector ViewPick(int userid)
			{
				if (userid == 0)
					return new Vector(1, 0, 0);
				if (userid == 1)
					return new Vector(0, 1, 0);
				if (userid == 2)
					return new Vector(-1, 0, 0);
				if (userid == 3)
					return new Vector(0, -1, 0);
				return null;
			}
			public override Box BoundingBox
			{
				get
				{
					lock (this)
					{
						if (mBoundBox.IsEmpty)
						{
							mBoundBox.AddPoint(new gPoint(-outerrad, -outerrad, offsetZ));
							mBoundBox.AddPoint(new gPoint(outerrad, outerrad, offsetZ));
						}
						return mBoundBox;
					}
				}
			}
			/// <summary>
			/// Builds the ring outline once and caches it. The outer circle gets 65 points
			/// counter-clockwise, with the first and last at angle 0. The inner circle gets 65
			/// points clockwise, so the two closed loops run in opposite directions.
			/// </summary>
			grHatch hatch
			{
				get
				{
					if (mhatch != null)
						return mhatch;
					gPoints ptsout = new gPoints();
					gPoints ptsin = new gPoints();

					double step = Math.PI * 2.0 / nSegments;
					double a = 0;
					for (int i = 0; i <= nSegments; i++)
					{
						ptsout.Add(new gPoint(outerrad * Math.Cos(a), outerrad * Math.Sin(a), offsetZ));
						a += step;
					}
					a = 0;
					for (int i = nSegments; i >= 0; i--)
					{
						ptsin.Add(new gPoint(innerrad * Math.Cos(a), innerrad * Math.Sin(a), offsetZ));
						a -= step;
					}
					mhatch = new MiviTro.DrawElements.grHatch();
					mhatch.Childs.AddItem(new MiviTro.DrawElements.grPLine(ptsout));
					mhatch.Childs.AddItem(new MiviTro.DrawElements.grPLine(ptsin));
					return mhatch;
				}
			}

			/// <summary>
			/// Draws the ring and the letters. Depth writes are off for the ring and the hovered
			/// letter, and the previous setting is restored before the plain letters are drawn. The
			/// ring uses the select colour when hovered as id 4 and FixColor otherwise, at a fixed
			/// transparency. Select renders tag the ring as 4 and each letter with its index.
			/// </summary>
			public override vdRender.DrawStatus Draw(vdRender render)
			{
				lock (this)
				{
					var srender = render as RenderSelect;
					vdRender.DrawStatus stat = render.StatusDraw;
					stat = render.PushDrawFigureList(this);
					if (stat == vdRender.DrawStatus.Successed)
					{
						var zw = render.EnableDepthBufferWrite(false);
						render.PushPenstyle(srender == null && selectedUserId == 4 ? faceselectcolor : FixColor(render), true, transparency);
						if (srender != null)
							srender.ElementUserId = 4;
						hatch.Draw(render);
						render.PopPenstyle();

						vdGdiPenStyle ps = new vdGdiPenStyle(render);

						// Draws the hovered letter an extra time with the select fill and an edge
						// pen, at half the letter height above the ring, below the plain letter.
						if (srender == null && selectedUserId >= 0 && selectedUserId <= 3)
						{
							ps.color = faceselectcolor;
							ps.AlphaBlending = faceselectcolor.A;

							vdGdiPenStyle ps2 = new vdGdiPenStyle(render);
							ps2.color = edgecolor;
							ts.DrawString(this, render, texts[selectedUserId], textheight, new gPoint(gPoint.Polar(new MiviTro.Geometry.gPoint(), Globals.HALF_PI * selectedUserId,
												(outerrad + innerrad) * .5), offsetZ + textthick * .5), grTextStyle.textjustflag.MiddleCenter,
												new Vector(0), new Vector(), 0, textheight * .2, null, ps2, ps
												);
						}
						render.EnableDepthBufferWrite(zw);

						ps.color = textcolor;
						ps.AlphaBlending = textcolor.A;
						// Places the letters at angles of i * 90 degrees on the ring's middle
						// radius, about 1.273, which puts E at +x and N at +y.
						for (int i = 0; i < 4; i++)
						{
							if (srender != null)
							{
								srender.ElementUserId = i;

								ts.DrawString(this, render, texts[i], textheight, new gPoint(gPoint.Polar(new MiviTro.Geometry.gPoint(), Globals.HALF_PI * i,
									(outerrad + innerrad) * .5), offsetZ + textthick), grTextStyle.textjustflag.MiddleCenter,
									new Vector(0), new Vector(), 0, 0, null, null, ps
										);
							}
							else
							{
								ts.DrawString(this, render, texts[i], textheight, new gPoint(gPoint.Polar(new MiviTro.Geometry.gPoint(), Globals.HALF_PI * i,
									(outerrad + innerrad) * .5), offsetZ + textthick), grTextStyle.textjustflag.MiddleCenter,
									new Vector(0), new Vector(), 0, 0, ps, null, null
										);
							}
						}
					}

					render.PopDrawFigureList();
					// Clears the element id so that later drawing in the same select render is not
					// tagged.
					if (srender != null)
					{
						srender.ElementUserId = -1;
					}

					return render.StatusDraw;
				}
			}
		}

	}
}
