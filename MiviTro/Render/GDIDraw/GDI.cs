/*
 * Declares gdi32 and user32 entry points for device contexts, bitmaps, mapping and path queries,
 * plus helpers that convert between COLORREF and System.Drawing colors, work out DIB row sizes,
 * copy pixels between two Graphics objects through their HDCs, and set per-pixel alpha on locked
 * bitmap data. The helpers are independent of one another, and CopyGraphics is the only one that
 * calls the imported functions.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.WinMessages;

namespace MiviTro.Render.GDIDraw
{
	#region GDI Class
	[System.Security.SuppressUnmanagedCodeSecurity()]
	[ComVisible(false)]
	public static class GDI
	{
		const string GDI32DLL= "gdi32";
		const string USER32DLL= "user32";
		
		#region Initialization & cleanup functions
		[DllImport(GDI32DLL, EntryPoint="CreateDC", CharSet=CharSet.Auto, SetLastError=true)] 
		public static extern IntPtr IntCreateDC(
			string lpszDriverName, 
			string lpszDeviceName, 
			string lpszOutput, 
			IntPtr lpInitData );

		[DllImport(GDI32DLL, ExactSpelling=true)] 
		public static extern IntPtr CreateCompatibleDC(IntPtr hdc);
		
		[DllImport(GDI32DLL, ExactSpelling=true)] 
		public static extern IntPtr CreateCompatibleBitmap(
			IntPtr hdc, 
			int width, 
			int height);

		/// <summary>
		/// ppvBits receives a pointer to the section's pixel memory, which lasts until the returned
		/// bitmap handle is freed with DeleteObject.
		/// </summary>
		[DllImport(GDI32DLL, ExactSpelling=true)] 
		public static extern IntPtr CreateDIBSection(
			IntPtr hdc,
            ref BITMAPINFO pbmi,
			BitmapColorFormat iUsage, 
			out IntPtr ppvBits, 
			IntPtr hSection, 
			uint dwOffset);
		#endregion

		#region Drawing attribute functions
		[DllImport(GDI32DLL)] 
		public static extern ObjectType GetObjectType(IntPtr hdc);
		
		[DllImport(GDI32DLL)] 
		public static extern int GetObject(IntPtr hgdiobj, int cbBuffer, IntPtr lpvObject);

		[DllImport(GDI32DLL, ExactSpelling=true)] 
		public static extern IntPtr GetCurrentObject(IntPtr hdc, ObjectType uObjectType);

		[DllImport(GDI32DLL)] 
		public static extern uint GetBkColor(IntPtr hdc);
		
		/// <summary>
		/// XFORM maps a point as x' = x*eM11 + y*eM21 + eDx and y' = x*eM12 + y*eM22 + eDy.
		/// </summary>
		[DllImport(GDI32DLL)] 
		public static extern bool GetWorldTransform(
			IntPtr hdc, out XFORM lpXform);

		/// <summary>
		/// With nSize 0 the call returns the number of path points, so callers can size both arrays
		/// before a second call.
		/// </summary>
		[DllImport(GDI32DLL)] 
		public static extern int GetPath(
			IntPtr hdc, 
			[Out] POINT[] lpPoints, 
			[Out] byte[] lpTypes, 
			int nSize);

		[DllImport(GDI32DLL)] 
		public static extern uint GetTextColor(IntPtr hdc);

		[DllImport(GDI32DLL)] 
		public static extern ARCDIRECTION GetArcDirection(IntPtr hdc);

		[DllImport(GDI32DLL)] 
		public static extern int GetTextAlign(IntPtr hdc);
		
		[DllImport(GDI32DLL)] 
		public static extern bool GetCurrentPositionEx(
			IntPtr hdc, out POINT lpPoint);
		#endregion

		#region Mapping functions
		[DllImport(GDI32DLL)] 
		public static extern MapMode SetMapMode(IntPtr hdc, MapMode fnMapMode);
		
		[DllImport(GDI32DLL)] 
		public static extern GraphicsMode SetGraphicsMode(
			IntPtr hdc, GraphicsMode iMode);
		
		[DllImport(GDI32DLL)] 
		public static extern bool GetViewportExtEx(IntPtr hdc, ref SIZE lpSize);
		
		[DllImport(GDI32DLL)] 
		public static extern bool GetViewportOrgEx(IntPtr hdc, ref POINT lpPoint);

		[DllImport(GDI32DLL)] 
		public static extern bool GetWindowExtEx(IntPtr hdc, ref SIZE lpSize);
		
		[DllImport(GDI32DLL)] 
		public static extern bool GetWindowOrgEx(IntPtr hdc, ref POINT lpPoint);
		#endregion

		#region Coordinate-space conversion functions
		[DllImport(GDI32DLL)] 
		public static extern bool LPtoDP(
			IntPtr hdc, 
			[In, Out] POINT[] lpPoints, 
			int nCount);
		#endregion

		#region Device-context functions
		[DllImport(GDI32DLL)] 
		public static extern int GetDeviceCaps(IntPtr hdc, DeviceCap nIndex);
		#endregion

		#region Drawing tool functions
		[DllImport(GDI32DLL)] 
		public static extern int DeleteObject(IntPtr hObject);

		/// <summary>
		/// Returns the object that was selected before, which should be selected back before the
		/// new object is deleted with DeleteObject.
		/// </summary>
		[DllImport(GDI32DLL)] 
		public static extern IntPtr SelectObject(IntPtr hdc, IntPtr hObject);
		#endregion

		#region Display context functions
		[DllImport(USER32DLL)] 
		public static extern bool ReleaseDC(IntPtr hWnd, IntPtr hdc);

		/// <summary>
		/// Takes a window handle despite the parameter name, and each DC it returns must be given
		/// back through ReleaseDC.
		/// </summary>
		[DllImport(USER32DLL)] 
		public static extern IntPtr GetDC(IntPtr hdc);
		#endregion
        
		#region Bitmap functions
		[DllImport(GDI32DLL)] 
		public static extern int BitBlt(
			IntPtr hdcDest, 
			int nxDest, 
			int nyDest, 
			int nWidth, 
			int nHeight, 
			IntPtr hdcSrc, 
			int nxSrc, 
			int nYSrc, 
			BitBltMode rop);
		
		[DllImport(GDI32DLL)] 
		public static extern int DeleteDC(IntPtr hdc);
		
		[DllImport(GDI32DLL)] 
		public static extern int SetDIBitsToDevice(
			IntPtr hdc,
			int XDest,
			int YDest,
			int dwWidth,
			int dwHeight,
			int XSrc,
			int YSrc,
			int uStartScan,
			int cScanLines,
			IntPtr lpvBits,
			[In]ref BITMAPINFO lpbmi,
			BitmapColorFormat fuColorUse);
		#endregion

		#region GDI Enumerations

		public enum MapMode
		{
			/// <summary>
			/// Listing MM_FAIL first makes MM_TEXT 1 through MM_ANISOTROPIC 8, matching the Win32
			/// values, and leaves 0 for SetMapMode's failure result.
			/// </summary>
			MM_FAIL,
			MM_TEXT,
			MM_LOMETRIC,
			MM_HIMETRIC,
			MM_LOENGLISH,
			MM_HIENGLISH,
			MM_TWIPS,
			MM_ISOTROPIC,
			MM_ANISOTROPIC
		}

		public enum GraphicsMode
		{
			/// <summary>
			/// GM_FAIL is 0, the value SetGraphicsMode returns on failure.
			/// </summary>
			GM_FAIL,
			GM_COMPATIBLE,
			GM_ADVANCED
		}
		
		public enum ARCDIRECTION
		{
			AD_COUNTERCLOCKWISE = 1,
			AD_CLOCKWISE = 2,
		}

		public enum DeviceCap
		{
			VERTRES = 10,
			DESKTOPVERTRES = 117,
			LOGPIXELSY = 90, // Logical pixels/inch in Y
		}
		#endregion

		#region GDI Structures/Classes
        
		[ComVisible(false)]
		public struct XFORM
		{
			public float eM11;
			public float eM12;
			public float eM21;
			public float eM22;
			public float eDx;
			public float eDy;
		}

		public struct SIZE
		{
			int cx; 
			int cy;
		}
		#endregion

		#region Helper Functions

		internal static int RGBFromSystem(System.Drawing.Color color)
		{
			// Packs into COLORREF order 0x00BBGGRR, so red 0x11, green 0x22 and blue 0x33 give
			// 0x332211.
			return color.R | (color.G << 8) | (color.B << 16);
		}

		internal static System.Drawing.Color SystemFromRGB(int rgb)
		{
			// The casts take single bytes. The (short) keeps the low 16 bits and >> 8 brings green
			// down, so 0x332211 yields R 0x11, G 0x22, B 0x33.
			return System.Drawing.Color.FromArgb((byte)rgb, 
				(byte)(((short)rgb) >> 8), 
				(byte)(rgb >> 16));
		}

		public static uint MAKERGB(byte alpha, byte red, byte green, byte blue)
		{
			// Unlike COLORREF this gives 0xAARRGGBB, with red in the upper bytes.
			return ((uint)red<<16)|((uint)green<<8)|(uint)blue|((uint)alpha<<24);
		}

		/// <summary>
		/// Obtains the required image stride width given the image width, 
		/// and how many bits are requred to represent a pixel .<para/>
		/// ((imageWidth*bitcount+31)/32)*4;<para/>
		/// </summary>
		public static int IMAGE_STRIDE_WIDTH(int imageWidth, int bitcount)
		{
			// Rounds the row's bit count up to a whole number of 32-bit words. For example, width
			// 10 at 24 bpp is 240 bits, (240+31)/32 = 8 words, so 32 bytes.
			return ((imageWidth*bitcount+31)/32)*4;
		}

		/// <summary>
		/// Rounds up to a multiple of 8, so 13 becomes 16 and 16 stays 16.
		/// </summary>
		internal static int WIDTHDIB(int width)		{			return (width+7) & (~7);		}

		public static bool CopyGraphics(System.Drawing.Graphics source, System.Drawing.Graphics dest, 
			int srcX, int srcY, int dstX, int dstY, int dstWidth, int dstHeight)
		{
			int lRet=0;
			IntPtr hdcDest;
			IntPtr hdcSrc;
			// Both HDCs are held only for the blit, and the Graphics objects cannot draw again
			// until ReleaseHdc is called.
			hdcSrc=source.GetHdc();
			hdcDest=dest.GetHdc();
			try
			{

				lRet=GDI.BitBlt(hdcDest,dstX,dstY,dstWidth,dstHeight,hdcSrc,srcX, srcY, BitBltMode.SRCCOPY);
				
			}
			catch(System.Exception exc)
			{
				// Any exception is swallowed, so lRet stays 0 and the method returns false instead
				// of throwing.
				exc=null;
			}
			// Release happens outside the try, so both HDCs are given back whether or not BitBlt
			// threw.
			dest.ReleaseHdc(hdcDest);
			source.ReleaseHdc(hdcSrc);
			return (lRet!=0);
		}

	
		/// <summary>
		/// Makes transparency for PARGB.
		/// </summary>
		/// <param name="alpha">from 1 to 255</param>
		public unsafe static void MakeImageTransparency(System.Drawing.Imaging.BitmapData _bmpData, System.Drawing.Color transparency, byte alpha)
		{
			unsafe
			{
				byte tr = transparency.R; 
				byte tg = transparency.G; 
				byte tb = transparency.B; 
				byte* data = (byte*)(void*)_bmpData.Scan0;
				if (Kernel32.IsWindowsPlatform)
				{
					// Steps 4 bytes per pixel in B,G,R,A order over Stride*Height bytes. This
					// branch writes only the alpha byte: 0 where the pixel equals the key colour,
					// alpha elsewhere.
					for(int pf=0;pf<_bmpData.Stride*_bmpData.Height;pf+=3,pf++)
					{
						if (data[pf]==tb && data[pf+1]==tg && data[pf+2]==tr)
						{
							data[pf+3]=0;
						}
						else
						{
							data[pf+3]=alpha;
						}
					}
				}
				else
				{
					// Premultiplies the colour bytes by alpha/255, so a channel of 200 with alpha
					// 128 becomes 200*128/255 = 100. Key-coloured pixels are zeroed completely.
					for(int pf=0;pf<_bmpData.Stride*_bmpData.Height;pf+=3,pf++)
					{
						if (data[pf]==tb && data[pf+1]==tg && data[pf+2]==tr)
						{
							data[pf+0]=0;
							data[pf+1]=0;
							data[pf+2]=0;
							data[pf+3]=0;
						}
						else
						{
							data[pf+0]=(byte)(data[pf+0]*alpha/255);
							data[pf+1]=(byte)(data[pf+1]*alpha/255);
							data[pf+2]=(byte)(data[pf+2]*alpha/255);
							data[pf+3]=alpha;
						}
					}
				}
			}
		}

		#endregion
	}

	#endregion
}
