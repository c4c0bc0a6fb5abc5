using System;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Constants;

namespace IxreNia
{
	[System.Runtime.InteropServices.ComVisible(true),
		   System.Runtime.InteropServices.ClassInterface(
		System.Runtime.InteropServices.ClassInterfaceType.None),
	   System.Runtime.InteropServices.Guid("A53B2ABE-201E-4c31-9227-9E5425C652DD"),
		   System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdTextstyle))]
	public class cvdTextstyle : cvdPrimary, IxveVo.vdTextstyle
	{
		internal MiviTro.Professional.vdPrimaries.vdTextstyle Wrapper
		{
			get
			{
				return (MiviTro.Professional.vdPrimaries.vdTextstyle)mObj;
			}
		}
		internal cvdTextstyle(vdTextstyle wrapObj)
		{
			this.mObj=wrapObj;
		}
		/// <summary>
		/// Gets or sets the font file.
		/// </summary>
		/// <value>
		/// The font file.
		/// </value>
		public string FontFile
		{
			get { return Wrapper.FontFile; }
			set { Wrapper.FontFile = value; }
		}
		/// <summary>
		/// Gets or sets the name of the style.
		/// </summary>
		/// <value>
		/// The name of the style.
		/// </value>
		public string StyleName
		{
			get { return Wrapper.Name; }
			set 
			{
				// Renaming to the same name, case-insensitively, does nothing; the duplicate check
				// below would otherwise reject the style's own name.
				if (string.Compare(value, Wrapper.Name, true) == 0)
					return;
				if (Wrapper.Document.TextStyles.FindName(value) != null)
					throw (new System.Exception("Name already exists."));
				Wrapper.Name = value;
			}
		}
		/// <summary>
		/// Gets or sets the height.
		/// </summary>
		/// <value>
		/// The height.
		/// </value>
		public double Height
		{
			get { return Wrapper.Height; }
			set { Wrapper.Height = value; }
		}
		/// <summary>
		/// Gets or sets the width factor.
		/// </summary>
		/// <value>
		/// The width factor.
		/// </value>
		public double WidthFactor
		{
			get { return Wrapper.WidthFactor; }
			set { Wrapper.WidthFactor = value; }
		}
		/// <summary>
		/// Gets or sets the extra.
		/// </summary>
		/// <value>
		/// The extra.
		/// </value>
		public short Extra
		{
			get
			{
				// Bit values: 2 bold, 4 italic, 8 underline, 16 strike-out, 1024 outline; e.g.
				// bold and italic gives 6.
				short val = 0;
                if (Wrapper.Extra.Bold) val |= 2;
                if (Wrapper.Extra.IsItalic) val |= 4 ;
                if (Wrapper.Extra.IsUnderLine) val |= 8 ;
                if (Wrapper.Extra.IsStrikeOut) val |= 16;
                if (Wrapper.Extra.DrawOutline) val |= 1024;
				return val;
			}
			set
			{
                // A fresh extra is built, so flags left out of the value are cleared and other
                // bits are ignored.
                MiviTro.Render.grTextStyleExtra val = new MiviTro.Render.grTextStyleExtra();
                    if ((value & 2) == 2) val.Bold = true;
                    if ((value & 4) == 4) val.IsItalic= true;
                    if ((value & 8) == 8) val.IsUnderLine = true;
                    if ((value & 16) == 16) val.IsStrikeOut = true;
                    if ((value & 1024) == 1024) val.DrawOutline = true;
				Wrapper.Extra = val;
			}
		}
		/// <summary>
		/// Gets or sets the big font file.
		/// </summary>
		/// <value>
		/// The big font file.
		/// </value>
		public string BigFontFile
		{
			get { return Wrapper.BigFontFile; }
			set { Wrapper.BigFontFile = value; }
		}
		/// <summary>
		/// Gets or sets the text style flag.
		/// </summary>
		/// <value>
		/// The flag.
		/// </value>
		public IxveVo.VdConstTextstyleFlag flag
		{
			get { return (IxveVo.VdConstTextstyleFlag)Wrapper.Flag; }
			set { Wrapper.Flag = (VdConstTextstyleFlag)value; }
		}
		public string FontFullName
		{
			get
			{
				// SHX fonts report the resolved file path, which is empty when the file is not
				// found; other fonts report the family name.
				if (Wrapper.GrTextStyle.IsSHX)
				{
					var tm="";
					Wrapper.Document.FindFile(Wrapper.FontFile, out tm);
					return tm;
				}
				return Wrapper.GrTextStyle.FontFamily.Name;
			}
		}
	}
}
