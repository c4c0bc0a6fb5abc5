/*
 * Exposes either an attribute (vdAttrib) or an attribute definition (vdAttribDef) to COM callers
 * through one class. Each constructor stores its object in mObj. Every accessor then checks
 * isAttribDef and forwards to the matching typed view of that same object. Visibility, value and
 * tag exist on both types. The prompt is read and written only when a definition is wrapped.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Constants;
using MiviTro.Render;

namespace IxreNia
{
    /// <summary>
    /// vdAttrib/vdAttribDef Wrapper Object
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(true)]
    [System.Runtime.InteropServices.GuidAttribute("31573586-1962-46a1-870E-33A9357F5385")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdAttrib))]
    public class cvdAttrib : cvdText, IxveVo.vdAttrib
    {
        /// <summary>
        /// Recomputed on every access by a type test on mObj, so it always matches the object
        /// currently wrapped rather than the constructor that ran.
        /// </summary>
        private bool isAttribDef
        {
            get { return (this.Wrapper as vdAttribDef != null); }
        }
        private vdAttrib WrapperAttrib
        {
            get { return this.Wrapper as vdAttrib; }
        }
        private vdAttribDef WrapperAttribDef
        {
            get { return this.Wrapper as vdAttribDef; }
        }
        /// <summary>
        /// Casts mObj to the shared vdText base. WrapperAttrib and WrapperAttribDef narrow it with
        /// "as", so each returns null when the wrapped object is of the other type; that is why
        /// every accessor tests isAttribDef before choosing one.
        /// </summary>
        internal vdText Wrapper
        {
            get { return (vdText)this.mObj; }
        }
        internal cvdAttrib(vdAttrib wrapObj)
        {
            this.mObj = wrapObj;
        }
        internal cvdAttrib(vdAttribDef wrapObj)
        {
            this.mObj = wrapObj;
        }
        /// <summary>
        /// Gets/Sets the InVisible Mode
        /// </summary>
        public bool InVisibleMode
        {
            get
            {
                if (isAttribDef) return WrapperAttribDef.InVisibleMode;
                else return WrapperAttrib.InVisibleMode;
            }
            set
            {
                if (isAttribDef) WrapperAttribDef.InVisibleMode = value;
                else WrapperAttrib.InVisibleMode = value;
            }
        }
        /// <summary>
        /// Gets/Sets value of the Attribute,Works for both vdAttrib and vdAttribDef
        /// </summary>
        public string ValueString
        {
            get
            {
                if (isAttribDef) return WrapperAttribDef.ValueString;
                else return WrapperAttrib.ValueString;
            }
            set
            {
                if (isAttribDef) WrapperAttribDef.ValueString = value;
                else WrapperAttrib.ValueString = value;
            }
        }
        /// <summary>
        /// Gets or Sets the Prompt of the Attribute
        /// </summary>
        public string PromptString
        {
            get
            {
                // A plain vdAttrib carries no prompt, so the getter returns "" and the setter
                // below discards the value without error.
                if (isAttribDef) return WrapperAttribDef.PromptString;
                else return "";
            }
            set
            {
                if (isAttribDef) WrapperAttribDef.PromptString = value;
            }
        }
        /// <summary>
        /// Gets the Tag of the attribute
        /// </summary>
        public string TagString
        {
            get
            {
                if (isAttribDef) return WrapperAttribDef.TagString;
                else return WrapperAttrib.TagString;
            }
            set
            {
                if (isAttribDef) WrapperAttribDef.TagString = value;
                else WrapperAttrib.TagString = value;
            }
        }



    }
}
