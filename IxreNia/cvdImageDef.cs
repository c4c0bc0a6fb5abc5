/*
 * Exposes an image definition to COM through read-only properties for its file name, size and
 * color count, and a read/write transparency color. Every member reads from or writes to the
 * wrapped vdImageDef through Wrapper. ExportToFile writes that object's image to disk and reports
 * success as a bool.
 */
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;

namespace IxreNia {
	[
		ComVisible(true),
		Guid("554FFDDA-F50F-4526-AA67-1877F7A56516"),
		ClassInterface(ClassInterfaceType.None),
		ComDefaultInterfaceAttribute(typeof(IxveVo.vdImageDef))
	]
	public class cvdImageDef : cvdObject, IxveVo.vdImageDef
	{
		internal vdImageDef Wrapper => (vdImageDef)mObj;
		internal cvdImageDef(vdImageDef wrapObj)
		{
			mObj = wrapObj;
		}
		public string Name
		{
			get
			{
				// Returns a new string instance built from the characters of FileName.
				return new string(Wrapper.FileName.ToCharArray());
			}
		}

		public int Width
		{
			get
			{
				return Wrapper.Width;
			}
		}

		public int Height
		{
			get
			{
				return Wrapper.Height;
			}
		}

		public int NumColors
		{
			get
			{
				return Wrapper.NumColors;
			}
		}

		public int Transparency
		{
			get
			{
				// An empty Color is reported as -1, so COM callers can tell "no transparency"
				// apart from any real ARGB value.
				if (Wrapper.Transparency == System.Drawing.Color.Empty)
					return -1;
				return Wrapper.Transparency.ToArgb();
			}
			set
			{
				// -1 is the reverse of the getter's sentinel and clears transparency; any other
				// value is read as a packed ARGB integer.
				if (value == -1)
					Wrapper.Transparency = System.Drawing.Color.Empty;
				else Wrapper.Transparency = System.Drawing.Color.FromArgb(value);
			}
		}
		public bool ExportToFile(string FileName)
		{
			// A missing or invalid image gives false before any save is tried, and any exception
			// from Save also becomes false.
			if (Wrapper.Image == null || !Wrapper.Image.IsValid())
				return false;
			try
			{
				Wrapper.Image.Save(FileName);
				return true;
			}
			catch (System.Exception)
			{
				return false;
			}
		}
	}
}
