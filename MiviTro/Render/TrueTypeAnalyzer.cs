/*
 * Turns single characters into polyline outlines and compiles them into cached display lists for
 * drawing text. getShapePoly builds a character's contours, advance and bounding box from the
 * source the text style offers: an SHX shape description, a GDI+ font path, or a parsed TrueType
 * font. When none of these yields contours, it uses a placeholder box or point instead. FIllShapes
 * calls getShapePoly for each character that lacks a current cached list, records the contours
 * into a vdgl list between PushToViewMatrix and PopMatrix, and stores the result in a ShapeInfo
 * keyed by character. The GDI helpers select a font into a temporary device context to query glyph
 * data through GetGlyphOutline.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.DrawElements;

namespace MiviTro.Render
{
	public static class TrueTypeAnalyzer
	{		
		#region consts

		/// <summary>
		/// FIllShapes passes this to getShapePoly as the flatness; the GDI+ branch divides the em
		/// height by it, so an em height of 32 gives a flattening tolerance of 0.1.
		/// </summary>
		public const double DefaultTTFontResolution = 320;
		
		private const string	GDI32DLL = "gdi32";

		/// <summary>
		/// Starting element flags for each glyph list; getShapePoly ORs source-specific flags onto
		/// this value through its ref parameter.
		/// </summary>
		private const int DefaultElementFlags = 3072;
		#endregion 
		#region ShapeInfo Class
		/// <summary>
		/// Sequential layout matching the GDI GLYPHMETRICS record: black box width and height, the
		/// black box origin relative to the character origin, and the cell advance in x and y.
		/// </summary>
		[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
		internal struct GLYPHMETRICS 
		{
			/// <summary>
			/// Default-valued instance that GetGlyphMetrics returns when the outline call reports
			/// no data.
			/// </summary>
			public static GLYPHMETRICS Empty;
			public int gmBlackBoxX;
			public int gmBlackBoxY;
			[MarshalAs(UnmanagedType.Struct)]
			public POINT gmptGlyphOrigin;
			public short gmCellIncX;
			public short gmCellIncY;
		};

		/// <summary>
		/// ShapeInfo Class
		/// </summary>
		public class ShapeInfo
		{
			/// <summary>
			/// Handle of the vdgl display list holding the compiled glyph; IntPtr.Zero until
			/// FIllShapes creates one.
			/// </summary>
			public IntPtr listId;
			/// <summary>
			/// Contours the list was built from, one gPoints per contour, with z set to 0 by
			/// FIllShapes.
			/// </summary>
			public vdArray<gPoints> mlinesegments; 
			public char chr;
			public double advance_x;
			public double advance_y;
			public double xmin;
			public double ymin;
			public double xmax;
			public double ymax;

			public Box BBox()
			{
				return new Box(new gPoint(xmin,ymin),new gPoint(xmax,ymax));
			}

			/// <summary>
			/// Creates an entry with only the character set; FIllShapes fills the remaining fields
			/// after compiling its list.
			/// </summary>
			internal ShapeInfo(char _chr)
			{
				chr=_chr; 
			}

			internal ShapeInfo(char _chr, IntPtr _listId, double _advance_x, double _advance_y, double _xmin, double _xmax, double _ymin, double _ymax, vdArray<gPoints> linesegments)
			{
				chr=_chr;
				listId=_listId;
				advance_x=_advance_x;
				advance_y=_advance_y;
				xmin=_xmin;
				ymin=_ymin;
				xmax=_xmax;
				ymax=_ymax;

				mlinesegments = linesegments;
			}

			/// <summary>
			/// When vdgl reports the list must be rebuilt, FIllShapes recompiles into the same list
			/// id instead of skipping the character.
			/// </summary>
			internal bool NeedUpdate()
			{
				return vdgl.IsListNeedUpdate(listId);
			}

			/// <summary>
			/// Default modShapes
			/// </summary>
			public static ShapeInfo Default = new ShapeInfo(
				(char)0, 
				IntPtr.Zero, 
				0, 
				0, 
				0, 
				0 , 
				0, 
				0, 
				new vdArray<gPoints>(
				new gPoints[] { 
				new gPoints(
				new gPoint[]{
				new gPoint(0.0 , 0.0)
				})}))
				;
		}
		#endregion 



		#region DllImports
		/// <summary>
		/// Win32 GetGlyphOutline; called with cbBuffer 0 and a null buffer, it returns the byte
		/// size the data needs, which GetGlyphShape uses for its first call.
		/// </summary>
		[DllImport(GDI32DLL)]
		static extern uint GetGlyphOutline(IntPtr hdc, uint uChar, TextDataFormat uFormat,
			out GLYPHMETRICS lpgm, uint cbBuffer, IntPtr lpvBuffer, ref MAT2 lpmat2);
		
		#endregion


		#region Glyph Shape Functions

		/// <summary>
		/// Queries a character's metrics only (GGO_METRICS), using the device context of a
		/// temporary 1x1 bitmap.
		/// </summary>
		internal static GLYPHMETRICS GetGlyphMetrics(vdRender render, Font font, char c)
		{
			GLYPHMETRICS gm = new GLYPHMETRICS();
			// Identity transform in 16.16 fixed point: value is the integer part, so eM11 and eM22
			// of 1 leave the glyph unscaled and unrotated.
			MAT2 mat = new MAT2();
			mat.eM11.value = 1;
			mat.eM12.value = 0;
			mat.eM21.value = 0;
			mat.eM22.value = 1;
			using (Bitmap bitmap = new Bitmap(1, 1)) 
			{
				using (Graphics graphics = Graphics.FromImage(bitmap)) 
				{
					IntPtr hdc = graphics.GetHdc();
					IntPtr hfont = font.ToHfont();
					// The previous font is kept so it can be selected back before the created
					// HFONT is deleted; a GDI object should not be deleted while it is selected
					// into a context.
					IntPtr oldFont = GDIDraw.GDI.SelectObject(hdc, hfont);

					try 
					{
						uint result = GetGlyphOutline(hdc, c, TextDataFormat.GGO_METRICS, out gm, 0, IntPtr.Zero, ref mat);
						if (result <= 0) 
						{
							gm = GLYPHMETRICS.Empty;
						}
					}
					catch { }

					// Cleanup follows the try/catch, so a throwing call still restores the old
					// font, deletes the HFONT and releases the HDC.
					GDIDraw.GDI.SelectObject(hdc, oldFont);
					GDIDraw.GDI.DeleteObject(hfont);
					graphics.ReleaseHdc(hdc);
				}
			}

			return gm;
		}
		internal static void GetGlyphShape(Font font, char c)
		{	
			GLYPHMETRICS gm = new GLYPHMETRICS();
			MAT2 mat = new MAT2();
			mat.eM11.value = 1;
			mat.eM12.value = 0;
			mat.eM21.value = 0;
			mat.eM22.value = 1;
			using (Bitmap bitmap = new Bitmap(1, 1)) 
			{
				using (Graphics graphics = Graphics.FromImage(bitmap)) 
				{
					IntPtr hdc = graphics.GetHdc();
					IntPtr hfont = font.ToHfont();
					IntPtr oldFont = GDIDraw.GDI.SelectObject(hdc, hfont);
					// This first call uses an empty buffer and only asks for the outline's byte
					// size, which sizes the unmanaged buffer for the second call.
					int buffersize = (int)GetGlyphOutline(hdc, c, TextDataFormat.GGO_NATIVE, out gm, 0, IntPtr.Zero, ref mat);

					IntPtr buf = Marshal.AllocHGlobal(buffersize);
					try 
					{
						uint result;
						if ((result = GetGlyphOutline(hdc, c, TextDataFormat.GGO_NATIVE, out gm, (uint)buffersize, buf, ref mat)) > 0) 
						{

							int headersize = Marshal.SizeOf(typeof(TTPOLYGONHEADER));
							int curveheadersize = Marshal.SizeOf(typeof(TTPOLYCURVEHEADER));
							int pointsize = Marshal.SizeOf(typeof(POINTFX));
							// The buffer is a sequence of contours. Each contour is a
							// TTPOLYGONHEADER whose cb counts the bytes of the whole contour,
							// header included, followed by curve records until cb is used up.
							for (int offset = 0; offset < buffersize; ) 
							{
								TTPOLYGONHEADER pgh = (TTPOLYGONHEADER)Marshal.PtrToStructure(new IntPtr(buf.ToInt64() + offset), typeof(TTPOLYGONHEADER));
								int endOffset = offset + pgh.cb;
								offset += headersize;
								while (offset < endOffset) 
								{
									// Each curve record is a TTPOLYCURVEHEADER followed by cpfx
									// POINTFX values, so the offset advances by the header size
									// plus cpfx times the point size.
									TTPOLYCURVEHEADER curveheader = (TTPOLYCURVEHEADER)Marshal.PtrToStructure(new IntPtr(buf.ToInt64() + offset), typeof(TTPOLYCURVEHEADER));
									offset += curveheadersize;
									POINTFX[] points = new POINTFX[curveheader.cpfx];
									for (int i = 0; i < curveheader.cpfx; i++) 
									{
										points[i] = (POINTFX)Marshal.PtrToStructure(new IntPtr(buf.ToInt64() + offset), typeof(POINTFX));
										offset += pointsize;
									}
									if (((curveheader.wType == (int)TextDataFormat.GGO_BITMAP)))
									{
										for (int i = 0; i < curveheader.cpfx; i++)
										{
											POINTFX point = (POINTFX)points[i];
										}
									}
									else 
									{
										for (int i = 0; i < curveheader.cpfx - 1; i++) 
										{
											POINTFX start = points[i];
											POINTFX end = points[i + 1];
											if (i < curveheader.cpfx - 2) 
											{
												int endx = (start.x.value + end.x.value) / 2;
												int endy = (start.y.value + end.y.value) / 2;
											}
										}
									}
								}
							}
						}
						else 
						{
							throw new Exception("Could not retrieve glyph (GDI Error: 0x" + result.ToString("X") + ")");
						}
					}
					finally 
					{
						// Runs even when the exception above is thrown, so the unmanaged buffer and
						// the font handle are always released.
						Marshal.FreeHGlobal(buf);
						GDIDraw.GDI.SelectObject(hdc, oldFont);
						GDIDraw.GDI.DeleteObject(hfont);
					}

					graphics.ReleaseHdc(hdc);
				}

			}
			
		}

		#region FillShapes
		/// <summary>
		/// Holds a lock on style for the whole pass. A cached entry whose list is current is
		/// skipped, a stale one is rebuilt into its existing list id, and a new character gets a
		/// fresh list and a new dictionary entry.
		/// </summary>
		internal static void FIllShapes(vdRender render,IntPtr vdrawGlContext,grTextStyle style,grTextStyleExtra extra,char[] chrs, Dictionary<char, ShapeInfo> shapeLists)
		{	
			lock( style)
			{
			double horiz_adv_x = 0;
			double vert_adv_y=0;
			double xmin = 0; // the glyph's xMin 
			double ymin = 0; // the glyph's yMin 
			double xmax = 0; // the glyph's xMax 
			double ymax = 0; // the glyph's yMax 
			
			foreach(char chr in chrs)
			{
				IntPtr glyphid = IntPtr.Zero;
				double tolerance = TrueTypeAnalyzer.DefaultTTFontResolution;
				vdArray<gPoints> glyphlines=null;
				// Reset for each character because getShapePoly ORs flags into it by reference.
				int ef=DefaultElementFlags;
				
				bool modify=false;
				TrueTypeAnalyzer.ShapeInfo mInfo = TrueTypeAnalyzer.ShapeInfo.Default ;
				  if (shapeLists.ContainsKey(chr))
				{
					mInfo = shapeLists[chr] as TrueTypeAnalyzer.ShapeInfo;

					glyphid=mInfo.listId;
					// A cached entry is reused untouched only when it has a list and vdgl does not
					// flag it for update.
					if (glyphid != IntPtr.Zero && mInfo.NeedUpdate() == false)
						continue;
				
					// Marks the entry as already in the dictionary, so it is updated in place
					// rather than added a second time.
					modify=true;
				}
				else 
				{
					mInfo = new ShapeInfo(chr);
				}

				if (glyphlines==null)
					glyphlines = getShapePoly(style,extra, chr, false, tolerance, out horiz_adv_x, out vert_adv_y, out xmin, out ymin, out xmax, out ymax, ref ef);
				
				// A lone one-point contour is the placeholder getShapePoly returns for a space, or
				// for a character with a positive advance but no outline. Clearing it leaves an
				// empty list while the advance is still stored. For example, a TrueType space
				// yields one gPoints holding (0,0) and is emptied here.
				if(glyphlines.Count==1 && glyphlines[0].Count==1)
					glyphlines.RemoveAll();

				if ( glyphid == IntPtr.Zero)
				{
					glyphid=vdgl.CreateList(vdrawGlContext);
				}

				// Recording happens with the view matrix pushed and the renderer's list depth
				// raised; both are undone after FinishList, in reverse order.
				render.PushToViewMatrix();
				vdrawglRender glrender = render as vdrawglRender;
				if (glrender!=null) glrender.mListDepth++;
				vdgl.StartNewList(vdrawGlContext , glyphid);
				
				IntPtr current;
				vdglTypes.FLAG_ELEMENT  et=vdglTypes.FLAG_ELEMENT.None;
				
				// For filled glyphs, every contour is combined with XOr and the clipper's
				// resulting outlines are each drawn as a separate element before the contour
				// element.
				if ((ef &(int)vdglTypes.FLAG_ELEMENT.TEXT_BOUND_FILL)!=0)
				{
					vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation> ops=new vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation >();	
					for(int i=0;i<glyphlines.Count;i++)
						ops.AddItem(MiviTro.Geometry.GpcWrapper.ClippingOperation.XOr);
					vdArray<gPoints>outlinePoly=PolygonClipper.getCountours(PolygonClipper.getCountoursPolygonObject(glyphlines,ops),glyphlines);
					if (outlinePoly!=null)
					{
						foreach(gPoints prim in outlinePoly)
						{
							Vector vnormal=new Vector(0,0,1);
							double area=prim.Area();
							// The normal points along +z for positive signed area and along -z
							// otherwise, zero area included.
							vnormal=vnormal*(area>0 ? 1.0 : -1.0);
							current=vdgl.ElementInit(vdrawGlContext ,(vdglTypes.FLAG_ELEMENT)(ef|(int)vdglTypes.FLAG_ELEMENT.TEXT_BOUND) ,-1);
							vdgl.ElementSetNormal(vdrawGlContext , current , vnormal.x , vnormal.y , vnormal.z );
							
							for(int j=0;j<prim.Count;j++)
							{							
								prim[j].z=0;
								vdgl.ElementSetVertex(vdrawGlContext , current , prim[j].x , prim[j].y , prim[j].z , vdglTypes.FLAG_VERTEX.None ,  -1);
							}
							
							vdgl.ElementDraw(vdrawGlContext , current);
						}
					}
					// This tags the contour element built below with TEXT_BOUND_FILL as well.
					et=vdglTypes.FLAG_ELEMENT.TEXT_BOUND_FILL;
				}
				// All contours go into one element; the last vertex of each contour carries
				// BREAK_LINE, so consecutive contours are not joined by a segment.
				current=vdgl.ElementInit(vdrawGlContext ,(vdglTypes.FLAG_ELEMENT)(ef|(int)et),-1);
				
				foreach (gPoints prim in glyphlines)
				{
					for(int i=0;i<prim.Count;i++)
					{
						// z is set to 0 on the stored points themselves, so mlinesegments also
						// holds flat contours.
						prim[i].z =0;
						vdgl.ElementSetVertex(vdrawGlContext, current ,prim[i].x ,prim[i].y ,prim[i].z , (i==prim.Count-1) ? vdglTypes.FLAG_VERTEX.BREAK_LINE : vdglTypes.FLAG_VERTEX.None , -1);
					}
				}
				
				vdgl.ElementDraw( vdrawGlContext , current);
				
				vdgl.FinishList(vdrawGlContext ); //END NEW GLYPH LIST

				if(glrender!=null)glrender.mListDepth--;
				render.PopMatrix();
				
				// Values come from this character's getShapePoly call; a cached entry keeps its
				// object and only its fields change.
				mInfo.listId=glyphid;
				mInfo.advance_x=horiz_adv_x;
				mInfo.advance_y=vert_adv_y;
				mInfo.xmin=xmin;
				mInfo.xmax=xmax;
				mInfo.ymin=ymin;
				mInfo.ymax=ymax;
				mInfo.mlinesegments=glyphlines;

				if(modify==false)
					shapeLists.Add(chr,mInfo );
			}
			}
		}
		#endregion

		/// <summary>
		/// ORed into the element flags when no source produced contours and the placeholder is
		/// used.
		/// </summary>
		const int TTFERROR=		   2 ;

		/// <summary>
		/// Gets the outline of a char
		/// </summary>
		/// <param name="chr">Char to Analyze</param>
		/// <param name="CodePageConversion">Cnvert To Unicode from current locale</param>
		/// <param name="flatness">how smmothly the outline polyline will follow the outline</param>
		/// <param name="horiz_adv_x">Horizontal advance of outline</param>
		/// <param name="vert_adv_y">Vertical advance of outline</param>
		/// <param name="xmin">xmin</param>
		/// <param name="ymin">ymin</param>
		/// <param name="xmax">xmax</param>
		/// <param name="ymax">ymax</param>
		/// <returns></returns>
		public static vdArray<gPoints> getShapePoly(grTextStyle style, grTextStyleExtra extra,char shape, bool CodePageConversion,double flatness, 
			out double horiz_adv_x,
			out double vert_adv_y,
			out double xmin,
			out double ymin,
			out double xmax,
			out double ymax,
			ref int  ef)			
		{	  
			style.Calculate();

			 
			 // An explicit extra takes precedence over the style's own; only its Bold flag is
			 // read, in the GDI+ branch.
			 grTextStyleExtra textstyle=extra;
			 if (textstyle==null)
				textstyle=style.Extra;
			 
			
			

			horiz_adv_x=0;
			vert_adv_y=0;
			xmin=0; // the glyph's xMin 
			ymin=0; // the glyph's yMin 
			xmax=0; // the glyph's xMax 
			ymax=0; // the glyph's yMax 
			
			vdArray<gPoints> glyphlines=new vdArray<gPoints>();
			
			
			// Sources are tried in a fixed order: SHX, then a GDI+ font, then a parsed TrueType
			// font, and only one branch runs.
			if (style.IsSHX)
			{
				double bulge=0;
				glyphlines=style.ShxShapeDesc(shape,out horiz_adv_x, out vert_adv_y,  out bulge ,CodePageConversion );
				
				// A character missing from the SHX description falls back to the shape of '?'
				// without code-page conversion; if that also fails, the placeholder below is used.
				if(glyphlines==null)
					glyphlines=style.ShxShapeDesc('?',out horiz_adv_x, out vert_adv_y,  out bulge ,false );
				
				if (glyphlines!=null)
				{
					int pointsSeen=0;
					foreach(gPoints pts in glyphlines)
					{
						// Contours with fewer than two points are left out of the box. pointsSeen
						// seeds the box from the first counted point, so the box does not include
						// the origin unless a point lies there.
						if(pts.Count<2)
							continue;
					
						for(int i=0;i<pts.Count;i++)
						{
							if (pointsSeen==0)
							{
								xmin=pts[i].x;
								ymin=pts[i].y;
								xmax=pts[i].x;
								ymax=pts[i].y;
							}
							else
							{
								xmin=Math.Min(xmin, pts[i].x );
								ymin=Math.Min(ymin, pts[i].y );
								xmax=Math.Max(xmax, pts[i].x );
								ymax=Math.Max(ymax, pts[i].y );
							}
							pointsSeen++;
						}
					}
				}
			}
			else if (style.DrawFont!=null)
			{
				ef|=(int)(vdglTypes.FLAG_ELEMENT.VW2CW | vdglTypes.FLAG_ELEMENT.CLOSE_LINE);
				using( GraphicsPath gPath = new GraphicsPath())
				{
					RectangleF basRect;
					// The advance is the difference in right edges between "|" alone and the
					// character followed by "|". This counts the character's side bearings, which
					// its own bounds would miss. For example, if "|" ends at 5 and "A|" at 17,
					// horiz_adv_x is 12. A style value of 1 requests bold and 0 regular.
					gPath.AddString( "|", style.FontFamily, (textstyle.Bold==true)?1:0, style.EmHeight , new Point(0,0), new StringFormat() );
					basRect=gPath.GetBounds();
					
					gPath.Reset();
					gPath.AddString( shape+"|", style.FontFamily ,(textstyle.Bold==true)? 1:0, style.EmHeight, new Point(0,0), new StringFormat() ); //if bold Bold==1
					RectangleF commonRect=gPath.GetBounds();
					gPath.Reset();

					horiz_adv_x=commonRect.Right-basRect.Right;
					vert_adv_y=0;

					gPath.AddString( shape.ToString(), style.FontFamily ,(textstyle.Bold==true)? 1:0, style.EmHeight, new Point(0,0), new StringFormat() );			
					// Curves become straight segments within EmHeight/flatness, so a larger
					// flatness gives a finer outline; with EmHeight 32 and flatness 320 the
					// tolerance is 0.1.
					gPath.Flatten(new System.Drawing.Drawing2D.Matrix(),style.EmHeight/(float)flatness);
					
					PathData pd=gPath.PathData;
					if (pd.Points.Length!=0)
					{
						int outlinePointsSeen=0;
						gPoints outline=new gPoints();
						for (int i=0;i<pd.Points.Length;i++)
						{
							// Y is negated because GDI+ paths grow downward while these outline
							// coordinates grow upward.
							gPoint pt=new gPoint(pd.Points[i].X , -pd.Points[i].Y);
							if (outlinePointsSeen==0)
							{
								xmin=pt.x;
								ymin=pt.y;
								xmax=pt.x;
								ymax=pt.y;
							}
							else
							{
								xmin=Math.Min(xmin, pt.x );
								ymin=Math.Min(ymin, pt.y );
								xmax=Math.Max(xmax, pt.x );
								ymax=Math.Max(ymax, pt.y );
							}
							outlinePointsSeen++;
							// Start is zero, so it is matched by equality rather than by a bit
							// test. A new figure begins here, and the previous outline is kept
							// only if it has at least two points.
							if( pd.Types[i] == (int)PathPointType.Start )
							{
								if (outline.Count>1)
									glyphlines.AddItem(outline);
								outline=new gPoints(new gPoint[]{pt});
							}
							else	if( (pd.Types[i] & (int)PathPointType.Line) != 0 )
							{
								outline.Add(pt);
							}
							else	if( ((pd.Types[i] & (int)PathPointType.Line )!=0) | ((pd.Types[i] & (int)PathPointType.Bezier ) != 0)  )
							{
								outline.Add(pt);
							}

							// CloseSubpath is a bit set on the last point of a figure: the outline
							// is closed back to its first point and stored, while a one-point
							// figure is dropped.
							if( (pd.Types[i] & (int)PathPointType.CloseSubpath) != 0 )
							{
								if(outline.Count>1)
								{
									outline.makeClosed();
									glyphlines.AddItem(outline);
								}
								outline=new gPoints();
							}
						}

						if(outline.Count>1)		glyphlines.AddItem(outline);
					}
				}
			}
			else if (style.SelectedTrueTypeFont!=null)
			{
				// TrueType glyphs are marked for even-odd filling.
				ef|=(int)vdglTypes.FLAG_ELEMENT.EVEN_ODD_FILL ;
				grChar c=style.SelectedTrueTypeFont.getCharCode(shape);
				if(c!=null)
				{
					xmin=c._xMin;
					xmax=c._xMax;
					ymin=c._yMin;
					ymax=c._yMax;
					horiz_adv_x=c._gmCellIncX;
					vert_adv_y=c._gmCellIncY;
					// A space has no contours, so a single point stands in; FIllShapes removes
					// that point but keeps the advance.
					if (shape==' ')
					{
						glyphlines.AddItem(new gPoints(new gPoint( 0,0)));
					}
					else
					{
						for(int i=0;i<c.Childs.Count;i++)
						{
							// Each child contour is sampled, then duplicate and collinear points
							// are removed to shorten the polyline.
							gPoints pls=c.Childs[i].GetSamplePoints(100 ,1).Clone() as gPoints;
							pls.RemoveEqualPoints ();
							pls.RemoveInLinePoints ();
							glyphlines.AddItem(pls);
						}
					}
				}
			}
			
			// Covers an unknown TrueType character, an SHX lookup that failed twice, and a style
			// with no font source.
			if (glyphlines==null || glyphlines.Count==0)
			{
				ef|= TTFERROR  ;
				double frontOffset=style.Ascent;
				double backOffset=style.Descent;
				double horadv=horiz_adv_x;
				double x=style.TopLeftOffsetX ;
				double y=-style.TopLeftOffsetY ;
				glyphlines=new vdArray<gPoints> ();
				// A space, or any character with a positive advance, gets a single point that
				// FIllShapes clears, so only its advance remains. Any other character gets a box
				// starting at the top-left offset, horadv wide and ascent plus descent tall.
				if (shape==' '||(horiz_adv_x>0))
				{
					glyphlines.AddItem(new gPoints(new gPoint(0,0)));
				}
				else
				{	
					glyphlines.AddItem(new gPoints(new gPoint(x,y),new gPoint(x+horadv,y),new gPoint(x+horadv,y-frontOffset-backOffset),new gPoint(x,y-frontOffset-backOffset)));
				}
				
				xmin=x;
				xmax=x+horadv;
				
				// For a space, ymin and ymax are both y minus the ascent; for other characters,
				// the box spans from y down by ascent plus descent. For example, with y 0, ascent
				// 8 and descent 2, a space has ymin and ymax of -8, and another character spans
				// -10 to 0.
				if (shape==' ')
				{
					ymin=y-frontOffset;
					ymax=y-frontOffset;

				}
				else
				{
					ymin=y-frontOffset-backOffset;
					ymax=y;
				}
			}
			
			
			return glyphlines;
		}

		#endregion 

		#region Pinvoke structs
		[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
		internal struct FIXED 
		{
			public short fract;
			public short value;
		};
		[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
		internal struct MAT2 
		{
			[MarshalAs(UnmanagedType.Struct)]
			public FIXED eM11;
			[MarshalAs(UnmanagedType.Struct)]
			public FIXED eM12;
			[MarshalAs(UnmanagedType.Struct)]
			public FIXED eM21;
			[MarshalAs(UnmanagedType.Struct)]
			public FIXED eM22;
		};
		[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
		internal struct POINT 
		{
			public int x;
			public int y;
		}
		[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
		internal struct POINTFX 
		{
			[MarshalAs(UnmanagedType.Struct)]
			public FIXED x;
			[MarshalAs(UnmanagedType.Struct)]
			public FIXED y;
		};

		/// <summary>
		/// Header of one curve record: wType gives the curve kind and cpfx the number of POINTFX
		/// values that follow it in the buffer.
		/// </summary>
		[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
		internal struct TTPOLYCURVEHEADER 
		{
			public short wType;
			public short cpfx;
			// POINTFX apfx [cpfx];
		};

		/// <summary>
		/// Header of one contour: cb is the contour's total byte size including this header, and
		/// pfxStart is its first point.
		/// </summary>
		[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
		internal struct TTPOLYGONHEADER 
		{
			public int cb;
			public int dwType;
			[MarshalAs(UnmanagedType.Struct)]
			public POINTFX pfxStart;
		};

		/// <summary>
		/// Format codes for GetGlyphOutline's uFormat; the helpers here pass only GGO_METRICS and
		/// GGO_NATIVE.
		/// </summary>
		private enum TextDataFormat
		{
			GGO_METRICS = 0,
			GGO_BITMAP = 1,
			GGO_NATIVE = 2,
			GGO_BEZIER = 3,
			GGO_GRAY2_BITMAP = 4,
			GGO_GRAY4_BITMAP = 5,
			GGO_GRAY8_BITMAP = 6,
			GGO_GLYPH_INDEX = 0x0080,
			GGO_UNHINTED = 0x0100,
		}
		#endregion





	}
}
