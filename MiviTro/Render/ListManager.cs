/*
 * Records native draw buffers into numbered lists and replays them with OpenGL client arrays,
 * acting as a substitute for display lists. NewList clears a list and makes it active. FillList
 * then appends each incoming buffer to it, uploading the data into a GL buffer object when the
 * "glv31" render type is set. EndList deactivates the list, and CallList replays it through
 * CallDrawBuffer. List ids are 1-based, so id n lives at mLists[n-1], and activelist links the
 * recording calls: FillList captures only between NewList and EndList.
 */
using System;

using  MiviTro.Render;
using MiviTro.Generics;
using static MiviTro.Render.vdgl;
using static MiviTro.Render.vdglTypes;
using vdShader;

namespace MiviTro.Render
{
    internal class ListManager
    {
        /// <summary>
        /// 1-based id of the list FillList appends to; 0 while nothing is recording, which makes
        /// FillList return false.
        /// </summary>
        public uint activelist;
        /// <summary>
        /// One inner array of buffers per list, indexed by list id minus one; lists are only
        /// appended, so ids stay stable until Clear.
        /// </summary>
        vdArray<vdArray<IBufferWrapper>> mLists = new vdArray<vdArray<IBufferWrapper>>();

        public ListManager()
        {
        }

        /// <summary>
        /// Frees every buffer in every list, then drops the lists, so the next NewList(0) starts
        /// again at id 1.
        /// </summary>
        public void Clear()
        {
            foreach (vdArray<IBufferWrapper> item in mLists)
            {
                ClearList(item);
            }
            mLists.RemoveAll();
        }

        private void ClearList(vdArray<IBufferWrapper> item)
        {
            foreach (IBufferWrapper buffer in item)
            {
                buffer.Free();
                // A nonzero bufid means FillList uploaded the buffer into a GL buffer object; it
                // is deleted and bufid reset to 0 so it is not deleted or bound again.
                if (buffer.bufid != 0)
                {
                    OpenGLImports.Extension.glDeleteBuffersARB(1,new uint[] { buffer.bufid });
                    buffer.bufid = 0;
                }
            }
            item.RemoveAll();
        }

        /// <summary>
        /// An id of 0 or beyond the count appends a list and returns the new count, not the
        /// requested id: with 3 lists, NewList(0) and NewList(10) both return 4. An existing id
        /// such as 2 frees that list's old buffers and reuses it, so recording again replaces
        /// rather than appends.
        /// </summary>
        public uint NewList(uint listid)
        {
            if (listid == 0 || listid > mLists.Count)
            {
                mLists.AddItem(new vdArray<IBufferWrapper>());
                listid = (uint)this.mLists.Count;
            }
            var list = mLists[(int)listid - 1];
            ClearList(list);
            activelist = listid;
            return listid;
        }

        public void EndList()
        {
            activelist = 0;
        }

        /// <summary>
        /// Vertices are VERTEXSIZE doubles apart, and pointer(n) gives each attribute's start: 0
        /// for 3 position values, 4 for 4 color values, 8 for the normal, 12 for 4 texture
        /// coordinates. With a bound buffer object these are read relative to it.
        /// </summary>
        public void CallDrawBuffer(IBufferWrapper drawbuffer,vdrawglRender_opengl_2 render)
        {
            if (drawbuffer.bufid != 0) OpenGLImports.Extension.glBindBufferARB(OpenGLImports.Extension.BufferDataType.GL_ARRAY_BUFFER_ARB, drawbuffer.bufid);
            OpenGLImports.glPushAttrib(render.glattribmask);
            // With enableactiveid set, the stencil test always passes with activeid as the
            // reference value, so the current stencil operation can tag drawn pixels with it.
            if(drawbuffer.enableactiveid!=0)
                OpenGLImports.glStencilFunc(OpenGLImports.ComparisonFunction.GL_ALWAYS,drawbuffer.activeid,uint.MaxValue);
            // All five arrays are switched off first so arrays left enabled by an earlier buffer
            // are not read with this buffer's pointers.
            OpenGLImports.glDisableClientState(OpenGLImports.Arrays.GL_VERTEX_ARRAY);
            OpenGLImports.glDisableClientState(OpenGLImports.Arrays.GL_NORMAL_ARRAY);
            OpenGLImports.glDisableClientState(OpenGLImports.Arrays.GL_COLOR_ARRAY);
            OpenGLImports.glDisableClientState(OpenGLImports.Arrays.GL_TEXTURE_COORD_ARRAY);
            OpenGLImports.glDisableClientState(OpenGLImports.Arrays.GL_EDGE_FLAG_ARRAY);
            int VERTEXSIZE = drawbuffer.VERTEXSIZE;
            double[] arrayColor = drawbuffer.color;
            // Colorflag.None uses per-vertex colors when containscolors is 1, else the buffer's
            // single color; Background and any other flag use the palette color scaled from 0-255
            // to 0-1 (200 gives 0.784) with alpha 1.
            if (drawbuffer.colorflag == Colorflag.None)
            {
                if(drawbuffer.containscolors == 1)
                {
                    OpenGLImports.glEnableClientState(OpenGLImports.Arrays.GL_COLOR_ARRAY);
                    OpenGLImports.glColorPointer(4, OpenGLImports.PixelType.GL_DOUBLE, VERTEXSIZE * sizeof(double), drawbuffer.pointer(4));
                }
                else
                {
                    OpenGLImports.glColor4d(arrayColor[0],arrayColor[1],arrayColor[2], arrayColor[3]);
                }
            }
            else if (drawbuffer.colorflag == Colorflag.Background)
            {
                OpenGLImports.glColor4d(render.Palette.Background.R / 255.0, render.Palette.Background.G / 255.0, render.Palette.Background.B / 255.0, 1.0);
            }
            else
            {
                OpenGLImports.glColor4d(render.Palette.Forground.R / 255.0, render.Palette.Forground.G / 255.0, render.Palette.Forground.B / 255.0, 1.0);
            }
            if (drawbuffer.type == 1)
            {//Line
                OpenGLImports.glEnableClientState(OpenGLImports.Arrays.GL_VERTEX_ARRAY);
                OpenGLImports.glVertexPointer(3, OpenGLImports.PixelType.GL_DOUBLE, VERTEXSIZE * sizeof(double), drawbuffer.pointer(0));
                // A positive width is raised to at least mLineWidthMinimumDefault, width 0 runs
                // the renderer's linewidth0 list, and a negative width leaves the line width
                // unchanged.
                if (drawbuffer.width > 0)
                    OpenGLImports.glLineWidth((float)Math.Max(render.mLineWidthMinimumDefault,drawbuffer.width));
                else if (drawbuffer.width == 0)
                    OpenGLImports.glCallList(render.ListItems.linewidth0);
                // Each GL enable or disable is paired with shader custom flag 1 for lighting or 2
                // for texturing, so the shader sees the same state.
                OpenGLImports.glDisable(OpenGLImports.GLCap.GL_LIGHTING);
                OpenGLImports.GLShaders.LightShades.SetCustomFlag(1, false);
                OpenGLImports.glDisable(OpenGLImports.GLCap.GL_TEXTURE_2D);
                OpenGLImports.GLShaders.LightShades.SetCustomFlag(2, false);
                OpenGLImports.glEnable(OpenGLImports.GLCap.GL_COLOR_MATERIAL);
                // curitem counts doubles, so dividing by VERTEXSIZE gives vertices: 32 doubles at
                // 16 per vertex is 2 vertices, one segment.
                OpenGLImports.glDrawArrays(OpenGLImports.Primitives.GL_LINES, 0, drawbuffer.curitem / VERTEXSIZE);
            }
            else if (drawbuffer.type == 0)
            {//Point
                OpenGLImports.glEnableClientState(OpenGLImports.Arrays.GL_VERTEX_ARRAY);
                OpenGLImports.glVertexPointer(3, OpenGLImports.PixelType.GL_DOUBLE, VERTEXSIZE * sizeof(double), drawbuffer.pointer(0));
                // Unlike lines, width 0 still sets the point size, raised by Max to the minimum
                // default.
                if (drawbuffer.width >= 0)
                    OpenGLImports.glPointSize((float)Math.Max(render.mLineWidthMinimumDefault, drawbuffer.width));
                OpenGLImports.glDisable(OpenGLImports.GLCap.GL_LIGHTING);
                OpenGLImports.GLShaders.LightShades.SetCustomFlag(1, false);
                OpenGLImports.glDisable(OpenGLImports.GLCap.GL_TEXTURE_2D);
                OpenGLImports.GLShaders.LightShades.SetCustomFlag(2, false);
                OpenGLImports.glEnable(OpenGLImports.GLCap.GL_COLOR_MATERIAL);
                OpenGLImports.glDrawArrays(OpenGLImports.Primitives.GL_POINTS, 0, drawbuffer.curitem / VERTEXSIZE);
            }
            else
            {//Face
                OpenGLImports.glEnableClientState(OpenGLImports.Arrays.GL_VERTEX_ARRAY);
                OpenGLImports.glVertexPointer(3, OpenGLImports.PixelType.GL_DOUBLE, VERTEXSIZE * sizeof(double), drawbuffer.pointer(0));
                OpenGLImports.glEnableClientState(OpenGLImports.Arrays.GL_NORMAL_ARRAY);
                OpenGLImports.glNormalPointer(OpenGLImports.PixelType.GL_DOUBLE, VERTEXSIZE * sizeof(double), drawbuffer.pointer(8));
                if (!drawbuffer.curimage.IsNull)
                {
                    OpenGLImports.glEnableClientState(OpenGLImports.Arrays.GL_TEXTURE_COORD_ARRAY);
                    OpenGLImports.glTexCoordPointer(4, OpenGLImports.TexCoordPointerType.GL_DOUBLE, VERTEXSIZE * sizeof(double), drawbuffer.pointer(12));
                }
                if ((drawbuffer.drawFlag & drawBufferFlag.ForceDisableLight) != 0)
                {
                    OpenGLImports.glDisable(OpenGLImports.GLCap.GL_LIGHTING);
                    OpenGLImports.GLShaders.LightShades.SetCustomFlag(1, false);
                }
                if (render.RenderMode == vdRender.Mode.Render || render.RenderMode == vdRender.Mode.RenderOn)
                {
                    OpenGLImports.glEnable(OpenGLImports.GLCap.GL_TEXTURE_2D);
                    OpenGLImports.GLShaders.LightShades.SetCustomFlag(2, true);
                }
                else
                {
                    OpenGLImports.glDisable(OpenGLImports.GLCap.GL_TEXTURE_2D);
                    OpenGLImports.GLShaders.LightShades.SetCustomFlag(2, false);
                }
                // ForceDisableTexture overrides a bound image; otherwise an image is bound with
                // its imageflag and a white material so texture colors show, keeping alpha from
                // color[3].
                if ((drawbuffer.drawFlag & drawBufferFlag.ForceDisableTexture) != 0)
                {
                    render.OnImageBind(IntPtr.Zero, MATERIAL_FLAG.NONE);
                    OpenGLImports.glDisable(OpenGLImports.GLCap.GL_TEXTURE_2D);
                    OpenGLImports.GLShaders.LightShades.SetCustomFlag(2, false);
                    OpenGLImports.glEnable(OpenGLImports.GLCap.GL_COLOR_MATERIAL);
                }
                else if (drawbuffer.curimage.ToIntPtr != IntPtr.Zero)
                {
                    render.OnImageBind(drawbuffer.curimage.ToIntPtr, (MATERIAL_FLAG)drawbuffer.imageflag);
                    float f = (float)arrayColor[3];
                    OpenGLImports.glMaterialfv(OpenGLImports.FaceMode.GL_FRONT_AND_BACK, OpenGLImports.MaterialParameter.GL_AMBIENT_AND_DIFFUSE, new float[] { 1, 1, 1, f });
                    if ((drawbuffer.drawFlag & drawBufferFlag.ForceEnableTexture) != 0)
                    {
                        OpenGLImports.glEnable(OpenGLImports.GLCap.GL_TEXTURE_2D);
                        OpenGLImports.GLShaders.LightShades.SetCustomFlag(2, true);
                    }
                }
                else
                {
                    render.OnImageBind(IntPtr.Zero, MATERIAL_FLAG.NONE);
                    OpenGLImports.glDisable(OpenGLImports.GLCap.GL_TEXTURE_2D);
                    OpenGLImports.GLShaders.LightShades.SetCustomFlag(2, false);
                    OpenGLImports.glEnable(OpenGLImports.GLCap.GL_COLOR_MATERIAL);
                }
                // For filled faces with edge rendering on, back faces are drawn as untextured
                // lines at DpiY times EdgePenWidth; the edge color also applies in 2D wire or
                // Wire3d mode when EdgeColorOnWire is set.
                if ((drawbuffer.drawFlag & drawBufferFlag.IsFillOn) != 0)
                {
                    if (render.SupportEdgeRender && render.IsDrawEdgeOn)
                    {
                        OpenGLImports.glPolygonMode(OpenGLImports.FaceMode.GL_BACK, OpenGLImports.PolygonMode.GL_LINE);
                        OpenGLImports.glBindTexture(OpenGLImports.TargetTexture.GL_TEXTURE_2D, 0);
                        OpenGLImports.GLShaders.LightShades.SetCustomFlag(4, false);
                    }
                    if (!render.IsEdgeColorEmpty)
                        if ((render.SupportEdgeRender && render.IsDrawEdgeOn) || ((render.IsWire2d || render.RenderMode == vdRender.Mode.Wire3d) && render.GlobalProperties.EdgeColorOnWire))
                            OpenGLImports.glColor4ubv(new byte[] { render.EdgeColor.R, render.EdgeColor.G, render.EdgeColor.B, render.EdgeColor.A });
                    if (render.SupportEdgeRender && render.IsDrawEdgeOn)
                        OpenGLImports.glLineWidth(render.DpiY * render.GlobalProperties.EdgePenWidth);
                }
                // Shader flag 6 is set only when the render applies shadows.
                OpenGLImports.glCallList(render.ListItems.ShadowTextureBind);
                if (render.ShadowLightMode == vdRender.ShadowLightModeFlag.ApplyShadow)
                    OpenGLImports.GLShaders.LightShades.SetCustomFlag(6, true);
                // In Hide mode with edges on, ForceDisableColorMaskOnHide stops color writes;
                // ForceEnableFill instead forces filled polygons in Wire3d, or in Hide with edges
                // on.
                if ((drawbuffer.drawFlag & drawBufferFlag.ForceDisableColorMaskOnHide) != 0)
                {
                    if (render.RenderMode == vdRender.Mode.Hide && render.SupportEdgeRender && render.IsDrawEdgeOn)
                        OpenGLImports.glColorMask(0, 0, 0, 0);
                }
                else if ((drawbuffer.drawFlag & drawBufferFlag.ForceEnableFill) != 0)
                {
                    if (render.RenderMode == vdRender.Mode.Wire3d || (render.SupportEdgeRender && render.IsDrawEdgeOn && render.RenderMode == vdRender.Mode.Hide))
                    {
                        OpenGLImports.glPolygonMode(OpenGLImports.FaceMode.GL_FRONT_AND_BACK, OpenGLImports.PolygonMode.GL_FILL);
                    }
                }
                // With a buffer object, edge flags sit right after the vertex data at element
                // curitem, where FillList stored them; otherwise the client-side EdgesPtr is used.
                if (drawbuffer.EdgesPtr != IntPtr.Zero)
                {
                    OpenGLImports.glEnableClientState(OpenGLImports.Arrays.GL_EDGE_FLAG_ARRAY);
                    if(drawbuffer.bufid!=0)
                        OpenGLImports.glEdgeFlagPointer(0, drawbuffer.pointer(drawbuffer.curitem));
                    else
                        OpenGLImports.glEdgeFlagPointer(0, drawbuffer.EdgesPtr);
                }
                OpenGLImports.glEdgeFlag(1);
                // Type 7 draws quads; any other face type draws triangles.
                if(drawbuffer.type==7)
                    OpenGLImports.glDrawArrays(OpenGLImports.Primitives.GL_QUADS, 0, drawbuffer.curitem / VERTEXSIZE);
                else
                    OpenGLImports.glDrawArrays(OpenGLImports.Primitives.GL_TRIANGLES, 0, drawbuffer.curitem / VERTEXSIZE);
                OpenGLImports.glEdgeFlag(0);
                
            }
            OpenGLImports.glDisableClientState(OpenGLImports.Arrays.GL_VERTEX_ARRAY);
            OpenGLImports.glDisableClientState(OpenGLImports.Arrays.GL_NORMAL_ARRAY);
            OpenGLImports.glDisableClientState(OpenGLImports.Arrays.GL_COLOR_ARRAY);
            OpenGLImports.glDisableClientState(OpenGLImports.Arrays.GL_TEXTURE_COORD_ARRAY);
            OpenGLImports.glDisableClientState(OpenGLImports.Arrays.GL_EDGE_FLAG_ARRAY);
            if (drawbuffer.bufid != 0) OpenGLImports.Extension.glBindBufferARB(OpenGLImports.Extension.BufferDataType.GL_ARRAY_BUFFER_ARB, 0);
            OpenGLImports.glPopAttrib();
            // After the pop, flags 1 and 2 are re-read from GL so the shader matches the restored
            // state rather than this buffer's settings.
            OpenGLImports.GLShaders.LightShades.SetCustomFlag(1, OpenGLImports.glIsEnabled(OpenGLImports.GLCap.GL_LIGHTING) == 1);
            OpenGLImports.GLShaders.LightShades.SetCustomFlag(2, OpenGLImports.glIsEnabled(OpenGLImports.GLCap.GL_TEXTURE_2D) == 1);
        }

        /// <summary>
        /// Replays buffers in the order they were added; returns false without drawing for id 0 or
        /// an id past the count.
        /// </summary>
        public bool CallList(uint listid, vdrawglRender_opengl_2 render)
        {
            if (listid == 0 || listid > this.mLists.Count) return false;
            var list = mLists[(int)listid - 1];
            foreach (IBufferWrapper buffer in list)
            {
                CallDrawBuffer(buffer, render);
            }
            return true;
        }

        /// <summary>
        /// Returning true tells the caller the buffer is kept and must not be drawn now.
        /// </summary>
        public bool FillList(nint buffer,vdRender render)
        {
            if (activelist == 0)
                return false;
            var drawbuffer = vdgl.WrapBuffer(buffer);
            // The vertex doubles, 8 bytes each, are stored first, then one edge-flag byte per
            // vertex: curitem 48 with VERTEXSIZE 16 gives colorsize 384 and edgesize 3, a 387-byte
            // buffer with edges at offset 384.
            if (render.GlobalProperties.CustomRenderTypeName.Contains("glv31") && OpenGLImports.Extension.Init())
            {
                uint[] id=new uint[1];
                OpenGLImports.Extension.glGenBuffersARB(1,id);
                drawbuffer.bufid = id[0];
                OpenGLImports.Extension.glBindBufferARB(OpenGLImports.Extension.BufferDataType.GL_ARRAY_BUFFER_ARB, drawbuffer.bufid);
                var type = OpenGLImports.Extension.BufferDataUsage.GL_STATIC_DRAW_ARB;
                int colorsize = 8 * drawbuffer.curitem;
                int edgesize = drawbuffer.curitem / drawbuffer.VERTEXSIZE;
                // Edge flags must exist before EdgesPtr is uploaded.
                drawbuffer.CreateEdgeFlags();
                OpenGLImports.Extension.glBufferDataARB(OpenGLImports.Extension.BufferDataType.GL_ARRAY_BUFFER_ARB, colorsize+edgesize, IntPtr.Zero, type);
                OpenGLImports.Extension.glBufferSubDataARB(OpenGLImports.Extension.BufferDataType.GL_ARRAY_BUFFER_ARB, 0, colorsize, drawbuffer.pointer(-1));
                OpenGLImports.Extension.glBufferSubDataARB(OpenGLImports.Extension.BufferDataType.GL_ARRAY_BUFFER_ARB, colorsize, edgesize, drawbuffer.EdgesPtr);
                OpenGLImports.Extension.glBindBufferARB(OpenGLImports.Extension.BufferDataType.GL_ARRAY_BUFFER_ARB, 0);
                // Elements 4 to 7, the color slot, are kept as the single color CallDrawBuffer
                // uses for glColor4d and texture alpha.
                drawbuffer.color = new double[] { drawbuffer[4], drawbuffer[5], drawbuffer[6], drawbuffer[7] };
            }
            else
            {
                drawbuffer.Clone();
            }

            mLists[(int)this.activelist - 1].AddItem(drawbuffer);
            return true;
        }
    }
}
