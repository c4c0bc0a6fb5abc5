/*
 * Presents a palette to COM as a list of color strings with one extra slot in front. Slot 0 is the
 * background color, written as "(R,G,B)". Slots 1 to Count map to the palette entries at Index -
 * 1. The indexer, the RGB conversions and the enumerator all follow this shift, so Count reports
 * one less than the number of slots the enumerator yields. The dialog methods open the library's
 * color dialog for the palette's document and return the chosen color.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;

namespace IxreNia {
	#region VdrawColor
	[
		ComVisible(true),
		Guid("5B0B0851-8AA0-40dd-84BE-7B6FD3563E1D"),
		ClassInterface(ClassInterfaceType.None),
		ComDefaultInterfaceAttribute(typeof(IxveVo.vdPalette))
	]
	public class cvdPalette : cvdObject, IxveVo.vdPalette, System.Collections.IEnumerable
	{
		internal vdPalette Wrapper => (vdPalette)mObj;
		public cvdPalette(vdPalette wrapObj)
		{
			mObj = wrapObj;
		}

		public new string this[int Index]
		{
			get
			{
				// Slot 0 is the background; any other index is moved down by one to reach the
				// palette entry.
				if (Index == 0)
					return string.Format("({0},{1},{2})", Wrapper.Background.R.ToString(), Wrapper.Background.G.ToString(), Wrapper.Background.B.ToString());
				return Wrapper[Index - 1].ToString();
			}
			set
			{
				if (Index == 0)
				{
					// Only parentheses at the ends are trimmed, so "(10,20,30)" becomes the three
					// parts 10, 20 and 30; a different number of parts throws, and a part that is
					// not an integer makes int.Parse throw.
					value = value.Trim(new char[] { '(', ')' });
					string[] cols = value.Split(new char[] { ',' });
					if (cols.Length == 3)
						Wrapper.Background = System.Drawing.Color.FromArgb(int.Parse(cols[0]), int.Parse(cols[1]), int.Parse(cols[2]));
					else throw new Exception("Cannot convert from \n" + value + "\n to vdColor object");
				}
				else Wrapper[Index - 1].FromString(value);
			}
		}

		public int Count
		{
			get
			{
				return Wrapper.Count;
			}
		}
		public int VdColorIndexToRGB(short Index)
		{
			if (Index == 0)
				return (int)vdColor.RGBFromSystem(Wrapper.Background);
			// An index past the last entry returns 0 instead of throwing.
			if ((Index - 1) >= Wrapper.Count)
				return 0;
			return (int)Wrapper[Index - 1].TrueColor;
		}
		public bool RGBToVdColorIndex(short RedValue, short GreenValue, short BlueValue, short Index)
		{
			if (Index == 0)
			{
				// Color.FromArgb throws if a component lies outside 0 to 255, whereas the cast to
				// byte for palette entries below keeps only the low 8 bits.
				Wrapper.Background = System.Drawing.Color.FromArgb(RedValue, GreenValue, BlueValue);
				return true;
			}
			if ((Index - 1) >= Wrapper.Count)
				return false;
			Wrapper[Index - 1].FromRGB((byte)RedValue, (byte)GreenValue, (byte)BlueValue);
			return true;
		}

		public void SetDefault()
		{
			Wrapper.SetDefault();
		}
		public int GetNearestColorId(int RGBcolor)
		{
			vdColor col = new vdColor(vdColor.ColorType.ByColor);
			col.Palette = Wrapper;
			// Red comes from the low byte, green from the second byte and blue from the third. For
			// example, 0x00FF8040 gives R=0x40, G=0x80 and B=0xFF, and the short cast plus the
			// byte cast keep green correct even when bit 15 is set.
			col.FromRGB((byte)RGBcolor, (byte)(((short)RGBcolor) >> 8), (byte)((RGBcolor) >> 16));
			// Setting the palette first lets OldColorIndex find the nearest entry in this palette.
			return col.OldColorIndex;
		}
		public short GetColorDlg(short EnableExtraButtons, short colorNo, string ButtonCaption)
		{
			MiviTro.Professional.Dialogs.VdrawDialogs dlgs = new MiviTro.Professional.Dialogs.VdrawDialogs(Wrapper.Document, Wrapper.Document.ActiveActionControl);
			cvdColor col = new cvdColor(new vdColor());
			col.Wrapper.Palette = Wrapper;
			col.ColorIndex = colorNo;
			IxveVo.vdColor dcol = null;
			// The flag is inverted: 0 passes true to the dialog, and any other value passes false.
			if (EnableExtraButtons == 0)
				dcol = new cvdColor(dlgs.GetColorDlg(col.Wrapper, true));
			else dcol = new cvdColor(dlgs.GetColorDlg(col.Wrapper, false));
			return dcol.ColorIndex;
		}
		public IxveVo.vdColor GetColorDlgEx(short Flag, short EnableExtraButtons, IxveVo.vdColor incolor, string ButtonCaption)
		{
			MiviTro.Professional.Dialogs.VdrawDialogs dlgs = new MiviTro.Professional.Dialogs.VdrawDialogs(Wrapper.Document, Wrapper.Document.ActiveActionControl);
			// incolor must be a cvdColor, because its wrapped vdColor is passed straight to the
			// dialog.
			return new cvdColor(dlgs.GetColorDlg(((cvdColor)incolor).Wrapper));
		}
		public System.Collections.IEnumerator GetEnumerator()
		{
			int n = 0;
			// The array has Count + 1 slots, so the enumeration matches the indexer's layout with
			// the background at position 0.
			Array arr = Array.CreateInstance(typeof(string), Wrapper.Count + 1);
			string str = string.Format("({0},{1},{2})", Wrapper.Background.R.ToString(), Wrapper.Background.G.ToString(), Wrapper.Background.B.ToString());

			arr.SetValue(str, n);
			n++;
			foreach (vdColor item in Wrapper)
			{
				arr.SetValue(item.ToString(), n);
				n++;
			}
			return arr.GetEnumerator();
		}

	}
	#endregion
}
