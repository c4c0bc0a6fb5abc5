/*
 * Keeps the light shader's custom flags and light states in step with the base renderer's
 * lighting, texturing, image binding and lights whenever GL is locked.
 */
using System;
using MiviTro.Render;

namespace vdShader
{
    internal class vdrawglRender_opengl_4 : vdrawglRender_opengl_3
    {
        public vdrawglRender_opengl_4(vdRender OriginalRender) : base(OriginalRender)
        {
        }

        internal override vdRender.DrawStatus PureDrawScene(IDrawScene drawsceneObj)
        {
            // The program is selected around the scene unless GL is locked, shadows are supported
            // and ShaowLights has entries.
            var needsShader = !mIsLockGL || !ShadowSupported || this.LManager.ShaowLights.Count == 0;
            if (needsShader) OpenGLImports.GLShaders.LightShades.SelectProgram(this);
            vdRender.DrawStatus retval = base.PureDrawScene(drawsceneObj);
            if (needsShader) OpenGLImports.GLShaders.LightShades.DeSelectProgram(this);
            return retval;
        }

        public override bool EnableLighting(bool bvalue)
        {
            bool retval = base.EnableLighting(bvalue);
            if (mIsLockGL) OpenGLImports.GLShaders.LightShades.SetCustomFlag(1, bvalue);
            return retval;
        }

        public override bool EnableTexture(bool bvalue)
        {
            bool retval = base.EnableTexture(bvalue);
            if (mIsLockGL) OpenGLImports.GLShaders.LightShades.SetCustomFlag(2, bvalue);
            return retval;
        }

        internal override void OnImageBind(nint image, vdglTypes.MATERIAL_FLAG materialFlag)
        {
            base.OnImageBind(image, materialFlag);
            // Flag 4 follows whether an image is bound after the base call.
            if (mIsLockGL) OpenGLImports.GLShaders.LightShades.SetCustomFlag(4, mActiveBindImage != IntPtr.Zero);
        }

        public override void DrawLight(object sender, IRenderingLight light)
        {
            base.DrawLight(sender, light);
            if (!SupportLights || !mIsLockGL) return;
            // Lights the manager cannot find, with a negative index, are skipped; found ones pass
            // their enable state as 1 or 0.
            int index = LManager.GetLightIndex(light);
            if (index < 0) return;
            OpenGLImports.GLShaders.LightShades.SetLight(index, light.Enable ? 1 : 0);
        }
    }
}
