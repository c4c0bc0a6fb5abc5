/*
 * Routes GL list handling through the ListManager: creating a list records draw buffers, calling a
 * list replays them, and array draws outside a recording are drawn at once.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;
using static MiviTro.Render.vdgl;
using static MiviTro.Render.vdglTypes;
using System.Windows.Forms;

namespace vdShader
{
	internal class vdrawglRender_opengl_3:vdrawglRender_opengl_2
	{
		public vdrawglRender_opengl_3(vdRender OriginalRender) : base(OriginalRender)
		{
		}


		internal override uint ActiveGLList
		{
			get
			{
				// No list counts as active unless GL is locked.
				if (!mIsLockGL) return 0;
				return ListItems.listmanager.activelist;
			}
		}

        internal override void CallGLList(uint listid)
        {
			ListItems.listmanager.CallList(listid,this);
		}

		internal override uint CreateGLList(IRenderListItem listItem, uint listid)
		{
			listid=ListItems.listmanager.NewList(listid);
			base.DrawList(listItem);
			// Flushing before EndList lets pending buffers reach FillList while the list is still
			// active.
			this.FlushDrawBuffers(-1);
			ListItems.listmanager.EndList();
			return listid;
		}

		internal override void OnDrawArrays(IntPtr vdcontext, IntPtr drawbufferPtr)
		{
			if(ListItems.listmanager.FillList(drawbufferPtr,this))return;
			var drawBuffer = vdgl.WrapBuffer(drawbufferPtr);
			var bits = this.glattribmask;
			// Outside a list, the buffer is drawn under an identity modelview, and glattribmask2
			// state is saved too.
			if(ActiveGLList==0){
				bits|=this.glattribmask2;
				
				OpenGLImports.glMatrixMode(OpenGLImports.MatrixMode.GL_MODELVIEW);
                OpenGLImports.glPushMatrix();
                OpenGLImports.glLoadIdentity();
            }
            OpenGLImports.glPushAttrib(bits);
            if (!SketchPureDrawArrays(drawBuffer))
            {
                ListItems.listmanager.CallDrawBuffer(drawBuffer,this);
            }
            OpenGLImports.glPopAttrib();
            if (ActiveGLList==0)
            {
                OpenGLImports.glPopMatrix();
            }
			// The wrapper is freed because the buffer was not kept in a list.
			drawBuffer.Free();
		}
	}
}
