/*
 * Lets one COM class serve both block attributes and attribute definitions. The wrapped object is
 * stored as a vdText, and every member checks on each call which of the two it is before reading
 * or writing the matching property.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace IxreNia
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("31573586-1962-46A1-870E-33A9357F5385")]
	[ComDefaultInterface(typeof(IxveVo.vdAttrib))]
	[ComVisible(true)]
	public class cvdAttrib : cvdText, IxveVo.vdAttrib
	{
		private bool isAttribDef
		{
			get
			{
				return (Wrapper is MiviTro.Professional.vdFigures.vdAttribDef);
			}
		}

		private MiviTro.Professional.vdFigures.vdAttrib WrapperAttrib  { get { return Wrapper as MiviTro.Professional.vdFigures.vdAttrib; } }

		private MiviTro.Professional.vdFigures.vdAttribDef WrapperAttribDef  { get { return Wrapper as MiviTro.Professional.vdFigures.vdAttribDef; } }

		/// <summary>
		/// Typed as vdText so it can hold either kind; the two private casts above yield null for
		/// the kind not wrapped.
		/// </summary>
		internal MiviTro.Professional.vdFigures.vdText Wrapper  { get { return mObj as MiviTro.Professional.vdFigures.vdText; } }
		
		internal cvdAttrib(MiviTro.Professional.vdFigures.vdAttrib wrapObj) 
		{
			mObj = wrapObj;
		}

		internal cvdAttrib(MiviTro.Professional.vdFigures.vdAttribDef wrapObj) 
		{
			mObj = wrapObj;
		}

		public bool InVisibleMode
		{
			get { return (isAttribDef)?WrapperAttribDef.InVisibleMode:WrapperAttrib.InVisibleMode;}
			set { if (isAttribDef) WrapperAttribDef.InVisibleMode = value;else WrapperAttrib.InVisibleMode = value;}
		}

		public string ValueString
		{
			get { return (isAttribDef)?WrapperAttribDef.ValueString:WrapperAttrib.ValueString;}
			set { if (isAttribDef) WrapperAttribDef.ValueString = value; else WrapperAttrib.ValueString = value;}
		}

		public string PromptString
		{
			// Only definitions carry a prompt. For a plain attribute the getter returns an empty
			// string and the setter does nothing.
			get {return (isAttribDef)?WrapperAttribDef.PromptString:"";}
			set {if (isAttribDef) WrapperAttribDef.PromptString = value;}
		}

		public string TagString
		{
			get {return (isAttribDef)?WrapperAttribDef.TagString:WrapperAttrib.TagString;}
			set {if (isAttribDef) WrapperAttribDef.TagString = value; else WrapperAttrib.TagString = value;}
		}

	}

}
