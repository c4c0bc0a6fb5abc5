/*
 * Keeps a control's drawing surface plus three offscreen bitmaps of the control's size (memory,
 * screen and action), each with its own Graphics. It also builds the matrix sets a render uses to
 * move between world, view and pixel space. Create makes or remakes the buffers when the control
 * or its size changes, and Clear(sender) frees them only for the object that created them. Scroll
 * shifts the memory and screen buffers and copies them to the control. RenderMatrixProps derives
 * pixel and inverse matrices from a world-to-view matrix, either in place or as a new entry built
 * from the top of the render's matrix stack.
 */
namespace MiviTro.Render;

#region UsingDirectives
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.WinMessages;
#endregion UsingDirectives
public class BitmapWrapper : BaseObject
{
	//bitmaps
	Graphics mControlGraphics;
	Control mControl;

	Graphics mMemoryGraphics;
	Bitmap mMemoryBitmap;

	Graphics mScreenGraphics;
	Bitmap mScreenBitmap;
	//lock/modify bitmaps
	internal bool mIsLock;
	/// <summary>
	/// Set by Create when it is called while mIsLock is true and the control no longer matches the
	/// buffers; cleared by the next unlocked Create.
	/// </summary>
	bool mNeedRecreate;
	public bool NeedReCreate { get { return mNeedRecreate; } }
	bool mNeedRedraw = true;
	Graphics mActionGraphics;
	Bitmap mActionBitmap;
	bool mIsScrolling;
	/// <summary>
	/// The sender given to the Create that built the buffers; Clear(sender) does nothing for any
	/// other sender, so one caller cannot free buffers another caller made.
	/// </summary>
	object mOwner;

	#region ctor
	public BitmapWrapper()
	{
	}
	#endregion ctor

	#region Refresh
	public bool NeedRedraw
	{
		get { return mNeedRedraw; }
		set
		{
			if (value == mNeedRedraw)
				return;
			mNeedRedraw = value;
		}
	}

	/// <summary>
	/// Invalidate the screen
	/// </summary>
	public void Invalidate(System.Drawing.Rectangle rc)
	{
		// Without a control there is nothing to repaint, so NeedRedraw is left as it was.
		if (control == null)
			return;
		NeedRedraw = true;
		control.Invalidate(rc);
	}
	#endregion Refresh

	#region Synching
	/// <summary>
	/// This applies graphic quality
	/// </summary>
	public static void ApplyRenderQuality(Graphics graphics, vdRender.RenderingQualityMode mode)
	{
		if (graphics == null) return;

		// Modes other than HighSpeed and HighQuality leave the graphics settings untouched.
		switch (mode)
		{
			case vdRender.RenderingQualityMode.HighSpeed: vdRender.PrepareGraphicsHighSpeed(graphics); break;
			case vdRender.RenderingQualityMode.HighQuality: vdRender.PrepareGraphicsHighQuality(graphics); break;
			default: break;
		}
	}
	public void ApplyRenderQuality(vdRender.RenderingQualityMode mode)
	{
		ApplyRenderQuality(MemoryGraphics, mode);
	}
	public Bitmap ScreenBitmap { get { return mScreenBitmap; } set { mScreenBitmap = value; } }
	public Graphics ScreenGraphics { get { return mScreenGraphics; } set { mScreenGraphics = value; } }
	public Bitmap ActionBitmap { get { return mActionBitmap; } set { mActionBitmap = value; } }
	public Graphics ActionGraphics { get { return mActionGraphics; } set { mActionGraphics = value; } }
	public Bitmap MemoryBitmap { get { return mMemoryBitmap; } set { mMemoryBitmap = value; } }
	public Graphics MemoryGraphics { get { return mMemoryGraphics; } set { mMemoryGraphics = value; } }
	/// <summary>
	/// The memory bitmap stands for the whole buffer set: Create allocates it first and Clear nulls
	/// it together with the others.
	/// </summary>
	public bool IsClear { get { return mMemoryBitmap == null; } }
	public bool IsScrolling { get { return mIsScrolling; } set { mIsScrolling = value; } }
	public bool Scroll(ActionWrapperRender ActiveActionRender, int sx, int sy)
	{
		// Returns false without drawing off Windows, telling the caller nothing was scrolled.
		if (!Kernel32.IsWindowsPlatform)
			return false;

		// blit offscreen bitmap
		MemoryGraphics.ResetClip();
		ControlGraphics.ResetClip();
		ScreenGraphics.ResetClip();
		// Drawing a bitmap at (-sx, -sy) shifts its content; for example sx = 10, sy = 0 moves
		// everything 10 pixels left. The screen bitmap is shifted the same way only when the
		// active action has screen items.
		vdRender.DrawImageUnscaled(MemoryGraphics, mMemoryBitmap, -sx, -sy);
		if (ActiveActionRender.ScreenItemsDraw > 0)
		{
			vdRender.DrawImageUnscaled(ScreenGraphics, mScreenBitmap, -sx, -sy);
		}
		// The shifted memory image goes to the control first and the screen layer over it, so
		// screen items stay on top.
		vdRender.DrawImageUnscaled(ControlGraphics, mMemoryBitmap, 0, 0);
		if (ActiveActionRender.ScreenItemsDraw > 0)
		{
			vdRender.DrawImageUnscaled(ControlGraphics, mScreenBitmap, 0, 0);
		}
		return true;
	}
	public Control control { get { return mControl; } }
	public Graphics ControlGraphics { get { return mControlGraphics; } }

	public void Clear(Color color)
	{
		// Nothing is filled when no buffers exist or the color is empty.
		if (IsClear || vdRender.IsColorEmpty(color))
			return;
		MemoryGraphics.FillRectangle(new SolidBrush(color), 0, 0, MemoryBitmap.Width, MemoryBitmap.Height);
		ScreenGraphics.FillRectangle(new SolidBrush(color), 0, 0, ScreenBitmap.Width, ScreenBitmap.Height);
		ActionGraphics.FillRectangle(new SolidBrush(color), 0, 0, ActionBitmap.Width, ActionBitmap.Height);
		mControlGraphics.FillRectangle(new SolidBrush(color), 0, 0, mControl.Width, mControl.Height);
	}

	/// <summary>
	/// 
	/// </summary>
	/// <param name="sender">the owner</param>
	public void Create(System.Windows.Forms.Control _control, object sender, Color color)
	{
		// While locked the buffers are left alone and only mNeedRecreate is raised, for a non-null
		// control of nonzero size whose size differs from the memory bitmap or when no buffers
		// exist.
		if (mIsLock)
		{
			if (_control == null || (!IsClear && _control.Width == MemoryBitmap.Width && _control.Height == MemoryBitmap.Height) || _control.Width == 0 || _control.Height == 0)
				return;
			mNeedRecreate = true;
			return;
		}

		lock (this)
		{
			mNeedRecreate = false;
			mIsLock = false;

			// A null control releases the buffers, provided sender is their owner.
			if (_control == null)
			{
				Clear(sender);
				return;
			}

			// A different control drops the old buffers when sender owns them, which makes IsClear
			// true and forces the rebuild below.
			if (_control != mControl)
				Clear(sender);

			// Same size means the buffers are kept; for example an 800x600 control with an 800x600
			// memory bitmap returns here.
			if (!IsClear && _control.Width == MemoryBitmap.Width && _control.Height == MemoryBitmap.Height)
				return;

			// A Bitmap cannot have zero width or height, so the old state is kept.
			if (_control.Width == 0 || _control.Height == 0)
				return;

			//dispose all
			Clear(sender);

			mControl = _control;
			mOwner = sender;
			//create
			mControlGraphics = _control.CreateGraphics();
			vdRender.PrepareGraphicsHighSpeed(mControlGraphics);

			var Format = DefaultPixelFormat;
			// Each buffer is disposed again here because Clear(sender) skips the release when
			// sender is not the owner. After a resize to 1024x768 all three bitmaps are rebuilt at
			// 1024x768 in DefaultPixelFormat, and only the memory buffer gets the background
			// color.
			try
			{
				//memory buffers
				if (mMemoryBitmap != null)
					mMemoryBitmap.Dispose();
				mMemoryBitmap = null;

				if (mMemoryGraphics != null)
					mMemoryGraphics.Dispose();
				mMemoryGraphics = null;

				mMemoryBitmap = new Bitmap(_control.Width, _control.Height, Format);
				mMemoryGraphics = Graphics.FromImage(mMemoryBitmap);
				mMemoryGraphics.ResetClip();

				vdRender.PrepareGraphicsHighSpeed(mMemoryGraphics);

				//screen buffers
				if (mScreenBitmap != null)
					mScreenBitmap.Dispose();
				mScreenBitmap = null;
				if (mScreenGraphics != null)
					mScreenGraphics.Dispose();
				mScreenGraphics = null;

				mScreenBitmap = new Bitmap(_control.Width, _control.Height, Format);
				mScreenGraphics = Graphics.FromImage(mScreenBitmap);
				mScreenGraphics.ResetClip();

				vdRender.PrepareGraphicsHighSpeed(mScreenGraphics);

				//action buffers
				if (mActionBitmap != null)
					mActionBitmap.Dispose();
				mActionBitmap = null;
				if (mActionGraphics != null)
					mActionGraphics.Dispose();
				mActionGraphics = null;

				mActionBitmap = new Bitmap(_control.Width, _control.Height, Format);
				mActionGraphics = Graphics.FromImage(mActionBitmap);
				mActionGraphics.ResetClip();

				vdRender.PrepareGraphicsHighSpeed(mActionGraphics);

				//first draw
				if (!vdRender.IsColorEmpty(color))
					mMemoryGraphics.FillRectangle(new SolidBrush(color), 0, 0, mMemoryBitmap.Width, mMemoryBitmap.Height);
			}
			catch //error can be called when document is printing 
			{
				// Any failure while allocating releases everything; mOwner was already set to
				// sender, so the owner check in Clear passes.
				Clear(sender);
			}
		}
	}
	private void Clear(object sender)
	{
		lock (this)
		{
			if (IsClear)
				return;

			if (sender != mOwner)
				return;
			if (mControlGraphics != null)
				mControlGraphics.Dispose();
			mControlGraphics = null;
			mControl = null;
			mOwner = null;

			if (mMemoryBitmap != null)
				mMemoryBitmap.Dispose();
			mMemoryBitmap = null;
			if (mMemoryGraphics != null)
				mMemoryGraphics.Dispose();
			mMemoryGraphics = null;

			if (mScreenBitmap != null)
				mScreenBitmap.Dispose();
			mScreenBitmap = null;
			if (mScreenGraphics != null)
				mScreenGraphics.Dispose();
			mScreenGraphics = null;

			if (mActionBitmap != null)
				mActionBitmap.Dispose();
			mActionBitmap = null;
			if (mActionGraphics != null)
				mActionGraphics.Dispose();
			mActionGraphics = null;

			// The buffer contents are gone, so the view is marked for a full redraw.
			NeedRedraw = true;
		}
	}
	~BitmapWrapper()
	{
		Dispose();
	}

	public override void Dispose()
	{
		// Passing the current owner satisfies the owner check in Clear, so Dispose and the
		// finalizer release whatever buffers exist.
		Clear(mOwner);
	}
	#endregion Synching

	#region Static Properties
	/// <summary>
	/// Default pixel format for bitmaps.
	/// </summary>
	public static PixelFormat DefaultPixelFormat { get { return PixelFormat.Format32bppPArgb; } }
	#endregion Static Properties
}

#region RenderMatrixProps
internal class RenderMatrixProps : BaseObject
{
	Matrix mWorld2Viewmatrix = new Matrix();
	Matrix mWorld2Pixelmatrix = new Matrix();
	Matrix mPixelToWorldMatrix = new Matrix();
	Matrix mView2Worldmatrix = new Matrix();
	Vector mViewDir = new Vector();
	public RenderMatrixProps()
	{ }
	public RenderMatrixProps(RenderMatrixProps from)
	{
		mWorld2Viewmatrix.CopyFrom(from.mWorld2Viewmatrix);
		mWorld2Pixelmatrix.CopyFrom(from.mWorld2Pixelmatrix);
		mPixelToWorldMatrix.CopyFrom(from.mPixelToWorldMatrix);
		mView2Worldmatrix.CopyFrom(from.mView2Worldmatrix);
		mViewDir.CopyFrom(from.mViewDir);
	}
	public Matrix World2Viewmatrix { get { return mWorld2Viewmatrix; } }
	public Matrix World2Pixelmatrix { get { return mWorld2Pixelmatrix; } }
	public Matrix PixelToWorldMatrix { get { return mPixelToWorldMatrix; } }
	public Matrix View2Worldmatrix { get { return mView2Worldmatrix; } }
	public Vector ViewDir { get { return mViewDir; } }
	/// <summary>
	/// Recomputes the derived matrices after World2Viewmatrix changes. World-to-pixel combines
	/// world-to-view with the render's view-to-pixel, and its inverse gives pixel-to-world. ViewDir
	/// is the Z direction of the inverted world-to-view.
	/// </summary>
	public void UpdateWorld2PixelMatrix(vdRender render)
	{
		World2Pixelmatrix.IdentityMatrix();
		World2Pixelmatrix.Multiply(World2Viewmatrix);
		World2Pixelmatrix.Multiply(render.View2PixelMatrix);

		PixelToWorldMatrix.CopyFrom(World2Pixelmatrix);
		PixelToWorldMatrix.Invert();

		View2Worldmatrix.CopyFrom(World2Viewmatrix);
		View2Worldmatrix.Invert();
		mViewDir.CopyFrom(View2Worldmatrix.Zdir);
	}
	/// <summary>
	/// Builds an entry where world space equals view space: both world/view matrices are identity,
	/// so world-to-pixel and pixel-to-world are just the render's view/pixel matrices.
	/// </summary>
	public static RenderMatrixProps MakePushToView(vdRender render)
	{
		RenderMatrixProps top = render.MatrixStack.Peek();
		RenderMatrixProps rp = new RenderMatrixProps();
		//Identity
		rp.World2Viewmatrix.IdentityMatrix();
		rp.World2Pixelmatrix.CopyFrom(render.View2PixelMatrix);
		rp.PixelToWorldMatrix.CopyFrom(render.Pixel2ViewMatrix);
		rp.View2Worldmatrix.IdentityMatrix();
		rp.ViewDir.CopyFrom(rp.View2Worldmatrix.Zdir);
		return rp;
	}
	public static RenderMatrixProps MakePush(Matrix NewMatrix, vdRender render)
	{
		RenderMatrixProps top = render.MatrixStack.Peek();
		RenderMatrixProps rp = new RenderMatrixProps();
		// A unit matrix changes nothing, so the top entry is copied instead of recomputed.
		if (NewMatrix.IsUnitMatrix())
		{
			rp.World2Viewmatrix.CopyFrom(top.World2Viewmatrix);
			rp.World2Pixelmatrix.CopyFrom(top.World2Pixelmatrix);
			rp.PixelToWorldMatrix.CopyFrom(top.PixelToWorldMatrix);
			rp.View2Worldmatrix.CopyFrom(top.View2Worldmatrix);
			rp.ViewDir.CopyFrom(top.ViewDir);
		}
		else
		{
			// NewMatrix is combined with the top's world-to-view, in that order, and
			// world-to-pixel is then derived from the result.
			rp.World2Viewmatrix.Multiply(NewMatrix);
			rp.World2Viewmatrix.Multiply(top.World2Viewmatrix);
			rp.World2Pixelmatrix.CopyFrom(rp.World2Viewmatrix);
			rp.World2Pixelmatrix.Multiply(render.View2PixelMatrix);

			rp.View2Worldmatrix.CopyFrom(rp.World2Viewmatrix);
			rp.View2Worldmatrix.Invert();
			// Pixel-to-world is composed from the render's pixel-to-view and the just inverted
			// view-to-world, so only world-to-view needs inverting.
			rp.PixelToWorldMatrix.CopyFrom(render.Pixel2ViewMatrix);
			rp.PixelToWorldMatrix.Multiply(rp.View2Worldmatrix);
			rp.ViewDir.CopyFrom(rp.View2Worldmatrix.Zdir);
		}
		return rp;
	}
}
#endregion RenderMatrixProps
