/*
 * Exposes a COM-visible drawing interface that forwards each call to a MiviTro.Render.vdRender
 * through a cached RenderEx. SelectWrapper must run first: it binds the render and the document,
 * and every other member except the constructor calls TestValid, which throws until both are set.
 * Pens, colours and line types are resolved against the bound document, where integer colours are
 * 1-based palette indices. Drawing methods wrap their work in StartDraw/EndDraw, so a draw session
 * is opened only when the render has none running. The current point lives in Wrapper.moveToPt and
 * moves forward with Moveto, Lineto and each shape drawn.
 */
using System;
using IxveVo;
using MiviTro.Professional.vdObjects;
using IxreNia.STDOLE;
using vdDocument = MiviTro.Professional.vdObjects.vdDocument;
using vdColor = IxveVo.vdColor;
using MiviTro.Geometry;
using System.Drawing;

namespace IxreNia
{
	[System.Runtime.InteropServices.GuidAttribute("87319526-DA2A-4475-AC6A-69C7072421FD")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(IxveVo.vdRender))]
	[System.Runtime.InteropServices.ComVisibleAttribute(true)]
	public class cvdRender : IxveVo.vdRender
	{

		/// <summary>
		/// Document bound by the latest SelectWrapper. It supplies line types and the palette, and
		/// it owns the temporary text entities. While it is null, TestValid throws.
		/// </summary>
		MiviTro.Professional.vdObjects.vdDocument mDocumet = null;

		/// <summary>
		/// RenderEx picked by the latest SelectWrapper; null before the first call, which makes
		/// IsValid false.
		/// </summary>
		internal RenderEx Wrapper
		{
			get
			{
				return mRender;
			}
		}


		public cvdRender()
		{

		}
		/// <summary>
		/// Keyed by the underlying render, so selecting the same render again reuses its RenderEx
		/// and keeps that wrapper's moveToPt between calls.
		/// </summary>
		internal System.Collections.Generic.Dictionary<MiviTro.Render.vdRender, RenderEx> RenderList = new System.Collections.Generic.Dictionary<MiviTro.Render.vdRender, RenderEx>();
		RenderEx mRender = null;
		/// <summary>
		/// Creates and caches a RenderEx the first time a render is seen and reuses the cached one
		/// after that. Add runs only on a missing key, so no duplicate can occur. The document is
		/// replaced on every call, even when the wrapper is reused.
		/// </summary>
		public void SelectWrapper(MiviTro.Render.vdRender wrapObj, vdDocument document)
		{
			mDocumet = document;

			if (RenderList.Count == 0 || (!RenderList.ContainsKey(wrapObj)))
			{
				mRender = new RenderEx(wrapObj);
				RenderList.Add(wrapObj, mRender);
			}
			else
				mRender = RenderList[wrapObj];

		}
		bool needDisposeGraphics = false;
		/// <summary>
		/// Reused on every draw call as the out value of StartDraw, telling the matching EndDraw
		/// whether this call opened the session.
		/// </summary>
		bool needEndDraw = false;

		private bool IsValid
		{
			get
			{
				return Wrapper != null && mDocumet != null;
			}
		}


		/// <summary>
		/// Guards every public member; throws System.Exception("UnInitialized object.") when no
		/// wrapper or document is bound.
		/// </summary>
		private void TestValid()
		{
			if (!IsValid)
				throw new System.Exception("UnInitialized object.");
		}

		#region vdRender Members

		public void ViewToPixel(double x1, double y1, ref int xx, ref int yy)
		{
			TestValid();
			// Built from x and y only; the render converts view coordinates to integer pixel
			// coordinates.
			Point pnt = Wrapper.OriginalRender.View2PixelI(new gPoint(x1, y1));
			xx = pnt.X;
			yy = pnt.Y;
			
		}

		public void PixelToView(int x, int y, ref double xx, ref double yy)
		{
			TestValid();
			// Projects the pixel through the render's pixel-to-view matrix with z as 0; only x and
			// y are returned.
			gPoint pnt = Wrapper.OriginalRender.Pixel2ViewMatrix.projectTransform((double)x, (double)y,0.0);
			xx = pnt.x;
			yy = pnt.y; 
		}

		public double PixelSize
		{
			get
			{
				TestValid();
				return Wrapper.OriginalRender.PixelSize;
			}
		}

		public int Left
		{
			get
			{
				TestValid();
				return Wrapper.OriginalRender.UpperLeft.X;
			}
		}

		public int Top
		{
			get
			{
				TestValid();
				return Wrapper.OriginalRender.UpperLeft.Y;
			}
		}

		public int Width
		{
			get
			{
				TestValid();
				return Wrapper.OriginalRender.Width;
			}
		}

		public int Height
		{
			get
			{
				TestValid();
				return Wrapper.OriginalRender.Height;
			}
		}

		/// <summary>
		/// PenStyle is mapped to a line type from the document's table; if the result is null, the
		/// pen keeps its default line type. The colour is a 1-based palette index: 3 reads
		/// Palette[2], and 0 or a negative value leaves the pen colour untouched. The finished pen
		/// is pushed onto the render's pen stack.
		/// </summary>
		public void Select_Pen(VdConstPen PenStyle, int color, double PenWidth)
		{
			TestValid();
			MiviTro.Render.vdGdiPenStyle pen = new MiviTro.Render.vdGdiPenStyle();
			MiviTro.Professional.vdPrimaries.vdLineType ltyp = OpenVDF.StreamReader.ConvertFromVDF((int)PenStyle, mDocumet.LineTypes);
			if (ltyp != null) 
				pen.LineType = ltyp.GetgrLineType();
			if (color > 0)
				pen.color = mDocumet.Palette[color-1].SystemColor;
			pen.SetStdWidth(PenWidth);
			Wrapper.OriginalRender.PushPenstyle(pen);
		}

		/// <summary>
		/// Only records the current point; nothing is drawn.
		/// </summary>
		public void Moveto(double x, double y, double z)
		{
			TestValid();
			Wrapper.moveToPt.x = x;
			Wrapper.moveToPt.y = y;
			Wrapper.moveToPt.z = z;
		}

		public void Lineto(double x, double y, double z)
		{
			TestValid();
			// Draws from the stored point to the new one, then advances the stored point, so a run
			// of Lineto calls chains segments. This method opens no draw session of its own.
			Wrapper.OriginalRender.DrawLine(this, Wrapper.moveToPt, new gPoint(x, y, z));
			Wrapper.moveToPt.x = x;
			Wrapper.moveToPt.y = y;
			Wrapper.moveToPt.z = z;
		}

		/// <summary>
		/// Any value other than COPYPEN selects XOR mode. The previous mode is mapped back: XOR
		/// becomes INVERSE_PEN and anything else becomes COPYPEN. Example: asking for INVERSE_PEN
		/// while the render is in copy mode sets XOR and returns COPYPEN.
		/// </summary>
		public VdConstMixMode Setrop(VdConstMixMode newRop)
		{
			TestValid();
			MiviTro.Render.GDIDraw.drawingMode ropMode = MiviTro.Render.GDIDraw.drawingMode.R2_XORPEN;
			if (newRop == VdConstMixMode.COPYPEN)
				ropMode = MiviTro.Render.GDIDraw.drawingMode.R2_COPYPEN;
			MiviTro.Render.GDIDraw.drawingMode ropModePrev = Wrapper.OriginalRender.SetMixMode(ropMode);
			if (ropModePrev == MiviTro.Render.GDIDraw.drawingMode.R2_XORPEN)
				return VdConstMixMode.INVERSE_PEN;
			else
				return VdConstMixMode.COPYPEN;

		}
		/// <summary>
		/// Opens a session only when the render has not started one; needEndDraw then becomes true,
		/// so this call also owns the close. The second flag is never changed here.
		/// </summary>
		void StartDraw(ref bool needEndDraw, ref bool needDisposeGraphics)
		{
			bool startedValue = Wrapper.OriginalRender.Started;
			needEndDraw = !startedValue;
			if (startedValue)
				return;
			Wrapper.OriginalRender.StartDraw(true);
		}

		/// <summary>
		/// Closes the session only if the paired StartDraw opened it, so a session started by an
		/// outer caller stays open.
		/// </summary>
		void EndDraw(bool needEndDraw, bool needDisposeGraphics)
		{
			if (!needEndDraw)
				return;
			Wrapper.OriginalRender.EndDraw();
		}


		/// <summary>
		/// Drawn as a two-point polyline so that Thickness applies; the second endpoint becomes the
		/// current point.
		/// </summary>
		public void Drawline(double x1, double y1, double z1, double x2, double y2, double z2, double Thickness)
		{
			TestValid();
			StartDraw(ref needEndDraw, ref needDisposeGraphics);
			gPoints pointsPrim = new gPoints();
			pointsPrim.Add(new gPoint(x1, y1, z1));
			pointsPrim.Add(new gPoint(x2, y2, z2));
			Wrapper.OriginalRender.DrawPLine(this, pointsPrim, Thickness);
			Wrapper.moveToPt.x = x2;
			Wrapper.moveToPt.y = y2;
			Wrapper.moveToPt.z = z2;
			EndDraw(needEndDraw, needDisposeGraphics);
		}

		public void Drawpolyline(IxveVo.vdxyzlist pointlist, double Thickness)
		{
			// An empty list returns before validation, so no session is opened and the current
			// point is unchanged. The list must be a cvdxyzlist for the cast; its last point
			// becomes the current point.
			if (pointlist.Count == 0)
				return;
			TestValid();
			StartDraw(ref needEndDraw, ref needDisposeGraphics);
			Wrapper.OriginalRender.DrawPLine(this, ((cvdxyzlist)pointlist).Wrapper, Thickness);
			Wrapper.moveToPt.x = pointlist[pointlist.Count - 1].x;
			Wrapper.moveToPt.y = pointlist[pointlist.Count - 1].y;
			Wrapper.moveToPt.z = pointlist[pointlist.Count - 1].z;
			EndDraw(needEndDraw, needDisposeGraphics);
		}

		public void Drawarc(double cenx, double ceny, double cenz, double Radius, double sangle, double eangle)
		{
			TestValid();
			StartDraw(ref needEndDraw, ref needDisposeGraphics);
			// The segment count comes from the render's curve resolution, its pixel size, the
			// radius and the sweep (normalised end angle minus normalised start angle). Points are
			// sampled around the origin.
			MiviTro.Geometry.gPoints arcPoints = MiviTro.Geometry.Globals.GetArcSamplePoints(MiviTro.Geometry.Globals.getArcNumSegments(Wrapper.OriginalRender.CurveResolution, Wrapper.OriginalRender.CurveResPixelSize,
																	Radius, MiviTro.Geometry.Globals.FixAngle(eangle) - MiviTro.Geometry.Globals.FixAngle(sangle)), Radius, sangle, eangle);
			// Appends the point at eangle on the radius as the final vertex of the polyline.
			arcPoints.Add(gPoint.Polar(new gPoint(), eangle, Radius));
			MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
			// The samples were built around the origin, so they are translated to the centre
			// before drawing.
			mat.TranslateMatrix(cenx, ceny, cenz);
			mat.Transform(arcPoints);
			Wrapper.OriginalRender.DrawPLine(this, arcPoints);
			// The last arc point becomes the current point for a following Lineto.
			Wrapper.moveToPt.CopyFrom(arcPoints.Last());
			EndDraw(needEndDraw, needDisposeGraphics);
		}

		public void Drawcircle(double cenx, double ceny, double cenz, double Radius)
		{
			TestValid();
			StartDraw(ref needEndDraw, ref needDisposeGraphics);
			// A full turn: the sweep is 2π in radians, from angle 0.
			MiviTro.Geometry.gPoints arcPoints = MiviTro.Geometry.Globals.GetArcSamplePoints(MiviTro.Geometry.Globals.getArcNumSegments(Wrapper.OriginalRender.CurveResolution, Wrapper.OriginalRender.CurveResPixelSize,
																	Radius, 6.2831853071796), Radius, 0, 6.2831853071796);
			// Appends the angle-0 point, the same as the start, so the polyline closes.
			arcPoints.Add(gPoint.Polar(new gPoint(), 0, Radius));
			MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
			mat.TranslateMatrix(cenx, ceny, cenz);
			mat.Transform(arcPoints);
			Wrapper.OriginalRender.DrawPLine(this, arcPoints);
			Wrapper.moveToPt.CopyFrom(arcPoints.Last());
			EndDraw(needEndDraw, needDisposeGraphics);
		}

		public void ClearBkColor(int color)
		{
			TestValid();
			// 1-based palette index; 0 or below leaves the background untouched.
			if (color > 0)
				Wrapper.OriginalRender.Clear(mDocumet.Palette[color - 1].SystemColor);
		}

		/// <summary>
		/// The parameters shadow the properties, hence this.Left. Example: Left 10 and Width 200
		/// give Right 210.
		/// </summary>
		public void GetWindowExt(ref int Left, ref int Top, ref int Right, ref int Bottom)
		{
			TestValid();
			Left = this.Left;
			Top = this.Top;
			Right = this.Left + Width;
			Bottom = this.Top + Height;
		}

		public void PushMatrix()
		{
			TestValid();
			// Pushes a freshly constructed Matrix, not a copy of the current one.
			Wrapper.OriginalRender.PushMatrix(new MiviTro.Geometry.Matrix());
		}

		public void PopMatrix()
		{
			TestValid();
			Wrapper.OriginalRender.PopMatrix();
		}

		public void SelectWorldMatrix()
		{
			TestValid();
			// Replaces the current matrix with a freshly constructed Matrix.
			Wrapper.OriginalRender.SetCurrentMatrix(new MiviTro.Geometry.Matrix());
		}

		public void WorldToView(ref double x1, ref double y1, ref double z1)
		{
			TestValid();
			// Maps the point in place through the render's current matrix; ViewToWorld below uses
			// View2Worldmatrix instead.
			gPoint outpt =  Wrapper.OriginalRender.CurrentMatrix.Transform(new gPoint(x1, y1, z1));
			x1 = outpt.x;
			y1 = outpt.y;
			z1 = outpt.z;
		}

		public void ViewToWorld(ref double x1, ref double y1, ref double z1)
		{
			TestValid();
			gPoint outpt = Wrapper.OriginalRender.View2Worldmatrix.Transform(new gPoint(x1, y1, z1));
			x1 = outpt.x;
			y1 = outpt.y;
			z1 = outpt.z;
		}

		public void GetViewCenter(ref double x1, ref double y1, ref double z1)
		{
			TestValid();
			gPoint viewCenter = Wrapper.OriginalRender.ViewCenter;
			x1 = viewCenter.x;
			y1 = viewCenter.y;
			z1 = viewCenter.z;
		}

		public int CurveResolution
		{
			get
			{
				TestValid();
				return Wrapper.OriginalRender.CurveResolution;
			}

			set
			{
				TestValid();
				Wrapper.OriginalRender.CurveResolution = value;
			}
		}

		/// <summary>
		/// Each get wraps the current matrix in a new cvdmatrix. The setter accepts only a
		/// cvdmatrix and installs its matrix.
		/// </summary>
		public IxveVo.vdmatrix Matrix
		{
			get
			{
				TestValid();
				return new cvdmatrix(Wrapper.OriginalRender.CurrentMatrix);
			}

			set
			{
				TestValid();
				Wrapper.OriginalRender.CurrentMatrix = ((cvdmatrix)value).Wrapper;
			}
		}

		public void DrawEntity(IxveVo.vdFigure entity)
		{
			TestValid();
			StartDraw(ref needEndDraw, ref needDisposeGraphics);
			// Only a wrapped vdFigure is drawn; anything else draws nothing, but the session is
			// still opened and closed.
			MiviTro.Professional.vdPrimaries.vdFigure ent = entity.WrapperObject as MiviTro.Professional.vdPrimaries.vdFigure;
			if (ent != null)
				ent.Draw(Wrapper.OriginalRender);
			EndDraw(needEndDraw, needDisposeGraphics);
		}

		/// <summary>
		/// Builds a pen the same way as Select_Pen but installs it as the render's locked pen
		/// instead of pushing it. UnLockPen clears it by setting null.
		/// </summary>
		public void LockPen(int PenColor, int FillColor, int FillBkColor, VdConstPen PenStyle, double PenWidth)
		{
			TestValid();
			MiviTro.Render.vdGdiPenStyle pen = new MiviTro.Render.vdGdiPenStyle();
			MiviTro.Professional.vdPrimaries.vdLineType ltyp = OpenVDF.StreamReader.ConvertFromVDF((int)PenStyle, mDocumet.LineTypes);
			if (ltyp != null) 
				pen.LineType = ltyp.GetgrLineType();
			if (PenColor > 0)
				pen.color = mDocumet.Palette[PenColor - 1].SystemColor;
			pen.SetStdWidth(PenWidth);
			Wrapper.OriginalRender.LockPenStyle = pen;

		}

		public void UnLockPen()
		{
			TestValid();
			Wrapper.OriginalRender.LockPenStyle = null;
		}

		public void ClearBkColorEx(vdColor color)
		{
			TestValid();
			// The colour must be a cvdColor; unlike ClearBkColor, there is no palette index or
			// zero check.
			Wrapper.OriginalRender.Clear(((cvdColor)color).Wrapper.SystemColor);
		}

		/// <summary>
		/// Same as LockPen, but the pen colour is taken straight from a cvdColor.
		/// </summary>
		public void LockPenEx(vdColor PenColor, vdColor FillColor, vdColor FillBkColor, VdConstPen PenStyle, double PenWidth)
		{
			TestValid();
			MiviTro.Render.vdGdiPenStyle pen = new MiviTro.Render.vdGdiPenStyle();
			MiviTro.Professional.vdPrimaries.vdLineType ltyp = OpenVDF.StreamReader.ConvertFromVDF((int)PenStyle, mDocumet.LineTypes);
			if (ltyp != null) 
				pen.LineType = ltyp.GetgrLineType();
			pen.color = ((cvdColor)PenColor).Wrapper.SystemColor;
			pen.SetStdWidth(PenWidth);
			Wrapper.OriginalRender.LockPenStyle = pen;

		}

		public void Select_PenEx(VdConstPen PenStyle, vdColor color, double PenWidth)
		{
			TestValid();
			MiviTro.Render.vdGdiPenStyle pen = new MiviTro.Render.vdGdiPenStyle();
			MiviTro.Professional.vdPrimaries.vdLineType ltyp = OpenVDF.StreamReader.ConvertFromVDF((int)PenStyle, mDocumet.LineTypes);
			if (ltyp != null)
				pen.LineType = ltyp.GetgrLineType();
			pen.color = ((cvdColor)color).Wrapper.SystemColor;
			pen.SetStdWidth(PenWidth);
			Wrapper.OriginalRender.PushPenstyle(pen);
		}

		public IxveVo.vdPalette Palette
		{
			get
			{
				TestValid();
				// Returns a new wrapper around the document palette on each read.
				return new cvdPalette(mDocumet.Palette);
			}
		}

		public bool IsPointVisible(object pt)
		{
			TestValid();
			// The variant is converted to a gPoint and tested against the render's clip bounds.
			return Wrapper.OriginalRender.ClipBounds.Contains(Variants.Variant2GPoint(pt));
		}


		public void DrawImage(object Picture, IxveVo.vdxyz lowerLeft, double destHeight, short Flag)
		{
			TestValid();
			StartDraw(ref needEndDraw, ref needDisposeGraphics);
			// The session is opened before the conversion, so a null image closes it before
			// returning.
			System.Drawing.Bitmap image = IxreNia.STDOLE.Utilities.IPictureDispToBitmap(Picture);
			if (image == null)
			{
				EndDraw(needEndDraw, needDisposeGraphics);
				return;
			}

			MiviTro.Render.ImageBind bind = new MiviTro.Render.ImageBind(); ;
			bind.SelectImage(image);
			// Keeps the aspect ratio: a 400×200 image with destHeight 10 gets destWidth 20.
			double destWidth = image.Width * destHeight / image.Height;

			MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
			mat.TranslateMatrix(((cvdxyz)lowerLeft).Wrapper);
			// Translates the drawing origin to lowerLeft only for this image; the matching
			// PopMatrix restores the previous matrix.
			Wrapper.OriginalRender.PushMatrix(mat);
			Wrapper.OriginalRender.DrawImage(this, bind, destWidth, destHeight);
			Wrapper.OriginalRender.PopMatrix();
			EndDraw(needEndDraw, needDisposeGraphics);
			
		}

		public void Drawtext(string TextString, double x1, double y1, double z1, vdTextstyle Style, double Height, double Rotation, VdConstHorJust horjust, VdConstVerJust verjust)
		{
			TestValid();
			// Builds a temporary text entity tied to the document without registering it, using
			// the document defaults. The colour and line weight are set to ByBlock and the width
			// to 0 instead of the document defaults. Drawing happens through DrawEntity, which
			// handles the draw session.
			MiviTro.Professional.vdFigures.vdText txt = new MiviTro.Professional.vdFigures.vdText(); ;
			txt.SetUnRegisterDocument(this.mDocumet);
			txt.setDocumentDefaults();
			if (Style != null)
				txt.Style = ((cvdTextstyle)Style).Wrapper;
			txt.TextString = TextString;
			txt.InsertionPoint = new MiviTro.Geometry.gPoint(x1, y1, z1);
			txt.Height = Height;
			txt.Rotation = Rotation;
			// Justification values are cast across the two enums by their numeric value.
			txt.HorJustify = ((MiviTro.Professional.Constants.VdConstHorJust)horjust);
			txt.VerJustify = ((MiviTro.Professional.Constants.VdConstVerJust)verjust);
			txt.PenColor.ByBlock = true;
			txt.PenWidth = 0;
			txt.LineWeight = MiviTro.Professional.Constants.VdConstLineWeight.LW_BYBLOCK;

			
			DrawEntity(cvdFigure.Create(txt));

		}

		/// <summary>
		/// Uses the same text setup with no insertion point or rotation. The size is read from the
		/// bounding box, and true is returned unconditionally.
		/// </summary>
		public bool GetTextSize(string TextString, vdTextstyle tstyle, double Height, ref double duWidth, ref double duHeight)
		{
			TestValid();

			MiviTro.Professional.vdFigures.vdText txt = new MiviTro.Professional.vdFigures.vdText(); ;
			txt.SetUnRegisterDocument(this.mDocumet);
			txt.setDocumentDefaults();
			if (tstyle != null)
				txt.Style = ((cvdTextstyle)tstyle).Wrapper;
			txt.TextString = TextString;
			txt.Height = Height;

			duWidth = txt.BoundingBox.Width;
			duHeight = txt.BoundingBox.Height;
			return true;
		}

		public VdConstPrintMode PrinterMode
		{
			get
			{
				TestValid();
				// Numeric cast of the render's Display value.
				return (VdConstPrintMode)Wrapper.OriginalRender.Display;
			}
		}

		public VdConstDrawMode DrawMode
		{
			get
			{
				TestValid();
				// Render modes outside the listed cases read as vdc_3D_NODEPTH.
				switch (Wrapper.OriginalRender.RenderMode)
				{
					case MiviTro.Render.vdRender.Mode.Wire2d:
						return VdConstDrawMode.vdc_3D_NODEPTH;
					case MiviTro.Render.vdRender.Mode.Wire3d:
						return VdConstDrawMode.vdc_3D;
					case MiviTro.Render.vdRender.Mode.Hide:
						return VdConstDrawMode.vdc_HIDE;
					case MiviTro.Render.vdRender.Mode.Shade:
						return VdConstDrawMode.vdc_SHADE;
					case MiviTro.Render.vdRender.Mode.ShadeOn:
						return VdConstDrawMode.vdc_SHADE_ON;
					case MiviTro.Render.vdRender.Mode.Render:
						return VdConstDrawMode.vdc_RENDER;
					case MiviTro.Render.vdRender.Mode.RenderOn:
						return VdConstDrawMode.vdc_RENDER_ON;
				}
				return VdConstDrawMode.vdc_3D_NODEPTH;
			}

			set
			{
				TestValid();
				switch (value)
				{
					// vdc_3D_NODEPTH and vdc_PLANW both map to Wire2d, so after setting vdc_PLANW
					// the getter returns vdc_3D_NODEPTH. Values not listed leave the mode
					// unchanged.
					case VdConstDrawMode.vdc_3D_NODEPTH:
					case VdConstDrawMode.vdc_PLANW:
						Wrapper.OriginalRender.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
						break;
					case VdConstDrawMode.vdc_HIDE:
						Wrapper.OriginalRender.RenderMode = MiviTro.Render.vdRender.Mode.Hide;
						break;
					case VdConstDrawMode.vdc_3D:
						Wrapper.OriginalRender.RenderMode = MiviTro.Render.vdRender.Mode.Wire3d;
						break;
					case VdConstDrawMode.vdc_RENDER:
						Wrapper.OriginalRender.RenderMode = MiviTro.Render.vdRender.Mode.Render;
						break;
					case VdConstDrawMode.vdc_SHADE:
						Wrapper.OriginalRender.RenderMode = MiviTro.Render.vdRender.Mode.Shade;
						break;
					case VdConstDrawMode.vdc_SHADE_ON:
						Wrapper.OriginalRender.RenderMode = MiviTro.Render.vdRender.Mode.ShadeOn;
						break;
					case VdConstDrawMode.vdc_RENDER_ON:
						Wrapper.OriginalRender.RenderMode = MiviTro.Render.vdRender.Mode.RenderOn;
						break;

				}
			}
		}

		public object Selected_Pen
		{
			get
			{
				TestValid();
				MiviTro.Render.vdRender wrapObj = Wrapper.OriginalRender;
				// Five boxed ints: the current pen's A, R, G and B, then its pixel width. Example:
				// an opaque red pen gives {255, 255, 0, 0, width}.
				System.Array l_array = System.Array.CreateInstance(typeof(System.Object), 5);
				l_array.SetValue((Object)((int)wrapObj.PenStyle.color.A), 0);
				l_array.SetValue((Object)((int)wrapObj.PenStyle.color.R), 1);
				l_array.SetValue((Object)((int)wrapObj.PenStyle.color.G), 2);
				l_array.SetValue((Object)((int)wrapObj.PenStyle.color.B), 3);
				l_array.SetValue((Object)((int)wrapObj.PenStyle.GetPixelWidth(wrapObj)), 4);
				return l_array;
			}
		}

		public bool IsBlackAndWhite
		{
			get
			{
				TestValid();
				return Wrapper.OriginalRender.IsBlackAndWhite;
			}

			set
			{
				TestValid();
				Wrapper.OriginalRender.IsBlackAndWhite = value;
			}
		}
		#endregion
	};
}
