/*
 * Turns DXF entity records for solids, arc-aligned text, single-line text, traces and points into
 * drawing objects of MainDoc. Each method starts at the current record and creates its figure. It
 * reads group-code/value records until code 0 begins the next entity. Shared properties go to
 * IsCommonProperty, entity-specific codes go to a switch, and extended data goes to HasXprops.
 * Planar figures then have their points mapped from object to world coordinates with the extrusion
 * normal. The figure is added to the layout found under the collected owner or paperspace name, or
 * otherwise to addto.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Windows.Forms;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;
using MiviTro.Render;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.Control;
using MiviTro.Geometry;
using MiviTro.Generics;
using System.Xml.Serialization;
using System.Linq;
using System.Diagnostics;

namespace talveRia
	{
	/// <summary>
	/// MiviTro .Net  Dxf file importer(Binary and Acsii)
	/// </summary>
	public partial class vdDXFopen
		{
		/// <summary>
		/// Builds a closed, solid-filled polyline from the three or four corner points of a solid
		/// record and stores the extrusion normal on it.
		/// </summary>
		private void AddSolid(vdEntities addto)
			{
			vdPolyline aPoly = new vdPolyline();
			aPoly.SetUnRegisterDocument(MainDoc);
			aPoly.setDocumentDefaults();
			InitFigureValues(aPoly, addto);
			Vertexes vertexes = new Vertexes();
			gPoint point1 = new gPoint();
			gPoint point2 = new gPoint();
			gPoint point3 = new gPoint();
			gPoint point4 = new gPoint();
			// Defaults to +Z, so a solid with no 210/220/230 records is transformed with the plain
			// +Z normal.
			Vector normal = new Vector(0, 0, 1);
			// Stays empty unless code 330 or the paperspace flag fills it; an empty or unmatched
			// name sends the figure to addto.
			string layoutHandle = "";
			// The switch always looks at prevRecord after ReadCurrentRecord has run, and the loop
			// ends once that record carries group code 0.
			DxfRecord prevRecord = CurrentRecord;
			do
				{
				ReadCurrentRecord();
				// A record taken by IsCommonProperty skips the switch; continue in a do-while
				// still evaluates the code-0 exit test.
				if (this.IsCommonProperty(aPoly, prevRecord, false)) continue;
				switch (prevRecord.CodeStr)
					{
					//x1 of first point and so on to x4
					case 10:
						point1.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 20:
						point1.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 30:
						point1.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 11:
						point2.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 21:
						point2.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 31:
						point2.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					// Code 12 is stored as the fourth corner and code 13 as the third, so the
					// outline runs 10, 11, 13, 12. For example, codes 10=(0,0), 11=(1,0),
					// 12=(0,1), 13=(1,1) give (0,0),(1,0),(1,1),(0,1), a square rather than a
					// crossed bow-tie.
					case 12:
						point4.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 22:
						point4.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 32:
						point4.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 13:
						point3.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 23:
						point3.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 33:
						point3.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 39:
						aPoly.Thickness = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 210:
						normal.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 220:
						normal.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 230:
						normal.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 330:
						layoutHandle = prevRecord.ValueStr;
						break;
					// HasXprops gets a fresh four-element scratch array on each pass and is called
					// again while the record still has code 1001, so consecutive extended-data
					// groups are each handled.
					case 1001:
						do
							{
							double[] v = new double[4];
							this.HasXprops(aPoly, v, prevRecord, new gPoint());
							}
						while (prevRecord.CodeStr == 1001);
						break;
					case 67:
						// A paperspace flag of 1 selects the first layout only when no 330 owner
						// was read earlier; a 330 that comes after this still overwrites it.
						if (prevRecord.ValueStr.Trim() != "1" || !(layoutHandle == "")) break;
						layoutHandle = this.MainDoc.LayOuts[0].Name;
						break;
					}
				}
			while (prevRecord.CodeStr != 0);

			// The matrix maps the corners from the object coordinate system defined by normal into
			// world coordinates before they become vertices.
			MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
			mat.ApplyECS2WCS(normal);
			vertexes.Add(point1);
			// Each later corner is added only if it is not already in the list, so a triangular
			// solid whose third and fourth corners coincide ends up with three vertices; point1 is
			// always added.
			if (vertexes.FindVertexPoint(point2) == -1) vertexes.Add(point2);
			if (vertexes.FindVertexPoint(point3) == -1) vertexes.Add(point3);
			if (vertexes.FindVertexPoint(point4) == -1) vertexes.Add(point4);
			mat.Transform(vertexes);
			aPoly.HatchProperties = new vdHatchProperties();
			aPoly.HatchProperties.FillMode = VdConstFill.VdFillModeSolid;
			// The fill takes the pen colour, which common properties may have set during the loop,
			// so this must stay after the loop.
			aPoly.HatchProperties.FillColor = aPoly.PenColor;
			aPoly.Flag = VdConstPlineFlag.PlFlagCLOSE;
			aPoly.ExtrusionVector = normal;
			aPoly.VertexList = vertexes;
			// The 330 value or the first layout's name is looked up as a layout name; if nothing
			// matches, the figure goes into addto.
			vdLayout layout = MainDoc.LayOuts.FindName(layoutHandle);
			if (layout != null) layout.Entities.AddItem(aPoly);
			else
				addto.AddItem(aPoly);
			}

		/// <summary>
		/// Reads an arc-aligned text record into a vdArcAlignedText, sets its centre after the loop
		/// and links it to a referenced arc when the 330 handle resolves to one.
		/// </summary>
		private void AddArcText(vdEntities addto)
			{
			vdArcAlignedText ArcText = new vdArcAlignedText(this.MainDoc);
			this.InitFigureValues(ArcText, addto);
			// Here code 330 fills ArcHandle, which is used to find the reference arc, while
			// LayoutHandle is set only by the paperspace flag.
			string ArcHandle = "";
			string LayoutHandle = "";
			gPoint cen = new gPoint();
			DxfRecord prevRecord = this.CurrentRecord;
			do
				{
				this.ReadCurrentRecord();
				if (this.IsCommonProperty(ArcText, prevRecord, false)) continue;
				switch (prevRecord.CodeStr)
					{
					case 10:
						cen.x = this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 20:
						cen.y = this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 30:
						cen.z = this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 1:
						ArcText.TextString = ConvertString(prevRecord.ValueStr);
						break;
					case 7:
						ArcText.Style = this.MainDoc.TextStyles.FindName(ConvertString(prevRecord.ValueStr));
					   break;
					case 40:
						ArcText.Radius = this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 41:
						ArcText.WidthFactor = this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 42:
						ArcText.Height = this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 43:
						// The code 43 value is parsed and then discarded.
						this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 44:
						ArcText.ArcOffset = this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 45:
						ArcText.RightOffset = this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 46:
						ArcText.LeftOffset = this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 50:
						// Degrees are converted to radians by multiplying by π/180, for example 90
						// → about 1.5708, before Globals.FixAngle is applied.
						ArcText.StartAngle = Globals.FixAngle(this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()) * 0.017453292519943334);
						break;
					case 51:
						ArcText.EndAngle = Globals.FixAngle(this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()) * 0.017453292519943334);
						break;
					case 70:
						// A value of 0 means clockwise; any other integer gives counter-clockwise.
						ArcText.IsClockWise = int.Parse(prevRecord.ValueStr, NumberStyles.Any) == 0;
						break;
					case 72:
						int orientation = int.Parse(prevRecord.ValueStr, NumberStyles.Any);
						// 1 maps to FitToArc, 2 to Left and 3 to Right; every other value,
						// including 0, falls back to Center.
						if (orientation == 3)
							ArcText.Orientation = vdArcAlignedText.OrientationEnum.Right;
						else if (orientation == 1)
							ArcText.Orientation = vdArcAlignedText.OrientationEnum.FitToArc;
						else if (orientation == 2)
							ArcText.Orientation = vdArcAlignedText.OrientationEnum.Left;
						else
							ArcText.Orientation = vdArcAlignedText.OrientationEnum.Center;
					   break;
					case 73:
						// Only 1 gives Above; every other value gives Below.
						if (int.Parse(prevRecord.ValueStr, NumberStyles.Any) == 1)
							ArcText.Side = vdArcAlignedText.SideEnum.Above;
						else
							ArcText.Side = vdArcAlignedText.SideEnum.Below;
						break;
					case 74:
						ArcText.Bold = int.Parse(prevRecord.ValueStr, NumberStyles.Any) == 1;
						break;
					case 75:
						if (int.Parse(prevRecord.ValueStr, NumberStyles.Any) != 1) break;
						// The flag does not carry an angle: a value of 1 applies the default
						// obliquing angle, and other values leave ObliqueAngle unchanged.
						ArcText.ObliqueAngle = grTextStyleExtra.DefaultObliquingAngle;
						break;
					case 76:
						if (int.Parse(prevRecord.ValueStr, NumberStyles.Any) != 1) break;
						// Underline is OR-ed in, so any TextLine flags already set are kept.
						ArcText.TextLine |= grTextStyleExtra.TextLineFlags.UnderLine;
						break;
					case 210:
						ArcText.ExtrusionVector.x = this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 220:
						ArcText.ExtrusionVector.y = this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 230:
						ArcText.ExtrusionVector.z = this.ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 330:
						ArcHandle = prevRecord.ValueStr;
						break;
					case 1001:
						do
							{
							double[] v = new double[4];
							this.HasXprops(ArcText, v, prevRecord, new gPoint());
							}
						while (prevRecord.CodeStr == 1001);
						break;
					case 67:
						// Unlike the other methods, a paperspace flag of 1 here always selects the
						// first layout, whatever was read before.
						if (prevRecord.ValueStr.Trim() != "1") break;
						LayoutHandle = this.MainDoc.LayOuts[0].Name;
						break;
					}
				}
			while (prevRecord.CodeStr != 0);
			ArcText.Center = cen;
			if (ArcHandle != "")
				{
				// The handle is resolved as a figure and cast to vdArc; if it points to another
				// kind of figure, the cast gives null and no reference is set.
				vdArc ArcRef = this.MainDoc.FindFromHandle(new vdHandle(ArcHandle), typeof(MiviTro.Professional.vdPrimaries.vdFigure)) as MiviTro.Professional.vdPrimaries.vdFigure as MiviTro.Professional.vdFigures.vdArc;
				if (ArcRef != null)
					ArcText.ReferenceObj = ArcRef;
				}
			// LayoutHandle is either empty or the first layout's name, so without the paperspace
			// flag the text goes into addto.
			vdLayout layout = this.MainDoc.LayOuts.FindName(LayoutHandle);
			if (layout != null)
				layout.Entities.AddItem(ArcText);
			else
				addto.AddItem(ArcText);
			}

		/// <summary>
		/// Reads a single-line text record, maps its justification codes, converts both points to
		/// world coordinates, and decides which point is the insertion point and which is the
		/// alignment point.
		/// </summary>
		private void AddText(vdEntities addto)
			{
			var P1 = new gPoint();
			var P2 = new gPoint();
			var txt = new MiviTro.Professional.vdFigures.vdText();
			txt.SetUnRegisterDocument(MainDoc);
			txt.setDocumentDefaults();

			InitFigureValues(txt, addto);
			// Left/baseline justification, the Standard style and width factor 1 stay in effect
			// when the record leaves out codes 72, 73, 7 or 41.
			txt.VerJustify = VdConstVerJust.VdTextVerBaseLine;
			txt.HorJustify = VdConstHorJust.VdTextHorLeft;
			txt.Style = MainDoc.TextStyles.Standard;
			txt.WidthFactor = 1;

			VdConstTextstyleFlag Flag = VdConstTextstyleFlag.LEFTTORIGHT;
			// Kept outside the switch so that a later code 73 can tell whether code 72 asked for
			// middle alignment (4); this works only if 72 came first.
			int HorizontalMode = 0;
			string LayoutHandle = "";
			var prevRecord = CurrentRecord;
			do
				{
				ReadCurrentRecord();
				if (IsCommonProperty(txt, prevRecord, false)) continue;

				switch (prevRecord.CodeStr)
					{
					case 39:	//Thickness
						txt.Thickness = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 10:	//Insertion X
						P1.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 20:	//Insertion Y
						P1.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 30:
						P1.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 40:	//Height
						txt.Height = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 1:	//Text
						txt.TextString = ConvertString(prevRecord.ValueStr);
						break;
					case 50:	//Rotation angle
						// Rotation is stored in radians via π/180, while the oblique angle below
						// stays in degrees.
						txt.Rotation = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()) * 0.017453292519943334;
						break;
					case 51:	//Oblique Angle
						double ob = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						// Angles above 90 are shifted down by 360, for example 350 becomes -10;
						// values of 90 or less are kept as read.
						if (ob > 90)
							ob = -(360 - Math.Abs(ob));
						txt.ObliqueAngle = ob;
						break;
					case 41:	//Width Factor
						txt.WidthFactor = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 71:	//Flag to indicate Text Generation
						Flag = (VdConstTextstyleFlag)int.Parse(prevRecord.ValueStr, System.Globalization.NumberStyles.Any);
						break;
					case 72:	//Horizontal Align
						HorizontalMode = int.Parse(prevRecord.ValueStr, System.Globalization.NumberStyles.Any);
						// Values not listed, such as 6, leave the justification from earlier
						// records unchanged.
						switch (HorizontalMode)
							{
							case 1:
								txt.HorJustify = VdConstHorJust.VdTextHorCenter;
								break;
							case 0:
								txt.HorJustify = VdConstHorJust.VdTextHorLeft;
								break;
							case 2:
								txt.HorJustify = VdConstHorJust.VdTextHorRight;
								break;
							case 5:
								txt.HorJustify = VdConstHorJust.VdTextHorFit;
								break;
							case 4:
								// Mode 4 sets both centre horizontal and centre vertical
								// justification in one step.
								txt.HorJustify = VdConstHorJust.VdTextHorCenter;
								txt.VerJustify = VdConstVerJust.VdTextVerCen;
								break;
							case 3:
								txt.HorJustify = VdConstHorJust.VdTextHorAligned;
								break;
							}
						break;
					case 73:	//Vertical Align
						int VerticalMode = int.Parse(prevRecord.ValueStr, System.Globalization.NumberStyles.Any);
						switch (VerticalMode)
							{
							case 0:
								txt.VerJustify = VdConstVerJust.VdTextVerBaseLine;
								// A baseline code 0 would otherwise undo the vertical centring
								// that mode 4 set, so that case keeps VdTextVerCen.
								if (HorizontalMode == 4)
									txt.VerJustify = VdConstVerJust.VdTextVerCen;
								break;
							case 1:
								txt.VerJustify = VdConstVerJust.VdTextVerBottom;
								break;
							case 2:
								txt.VerJustify = VdConstVerJust.VdTextVerCen;
								break;
							case 3:
								txt.VerJustify = VdConstVerJust.VdTextVerTop;
								break;
							}
						break;
					case 11:	//Alignment X
						P2.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 21:	//Alignment Y
						P2.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 31:
						P2.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 210:	//Extrusion Normal X
						txt.ExtrusionVector.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 220:	//Extrusion Normal Y
						txt.ExtrusionVector.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 230:
						txt.ExtrusionVector.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 7:	//TextStyle
						txt.Style = MainDoc.TextStyles.FindName(ConvertString(prevRecord.ValueStr));
						break;
					case 330:	//This item in dxf can be a block or a layout
						LayoutHandle = prevRecord.ValueStr;
						break;
					case 1001:
						do
							{
							double[] kk = new double[4];
							HasXprops(txt, kk, prevRecord, new gPoint());
							} while (prevRecord.CodeStr == 1001);
						break;
					case 67:
						if (prevRecord.ValueStr.Trim() == "1")	//Paperspace flag
							{
							if (LayoutHandle == "")
								LayoutHandle = MainDoc.LayOuts[0].Name;
							}
						break;
					}
				} while (prevRecord.CodeStr != 0);

			// FindName for an unknown style name can leave Style null, so the Standard style is
			// put back.
			if (txt.Style == null)
				txt.Style = MainDoc.TextStyles.Standard;
			txt.Flag = Flag;
			// Both points are mapped from object to world coordinates with the extrusion vector
			// collected in the loop.
			MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
			mat.ApplyECS2WCS(txt.ExtrusionVector);
			P1 = mat.Transform(P1);
			P2 = mat.Transform(P2);


			// For left/baseline text and for Aligned or Fit, the code 10 point is the insertion
			// point and code 11 the alignment point; every other justification swaps them.
			if ((txt.VerJustify == VdConstVerJust.VdTextVerBaseLine && txt.HorJustify == VdConstHorJust.VdTextHorLeft) || (txt.HorJustify == VdConstHorJust.VdTextHorAligned || txt.HorJustify == VdConstHorJust.VdTextHorFit))
				{
				txt.InsertionPoint = P1;
				txt.AlignmentPoint = P2;
				}
			else
				{
				txt.InsertionPoint = P2;
				txt.AlignmentPoint = P1;
				}

			// After the swap, this test only changes Aligned or Fit text whose vertical
			// justification is not baseline; in that case both points end up as P2. Example: Fit
			// with Top.
			if ((txt.HorJustify != VdConstHorJust.VdTextHorFit && txt.HorJustify != VdConstHorJust.VdTextHorAligned && txt.HorJustify != VdConstHorJust.VdTextHorLeft) || txt.VerJustify != VdConstVerJust.VdTextVerBaseLine)
				txt.InsertionPoint = P2;

			// An empty or unmatched owner name sends the text into addto.
			vdLayout layout = MainDoc.LayOuts.FindName(LayoutHandle);
			if (layout != null)
				layout.Entities.AddItem(txt);
			else
				addto.AddItem(txt);
			}

		/// <summary>
		/// Builds a closed, solid-filled four-vertex polyline from a trace record, using the same
		/// corner reordering as solids but without removing duplicate corners.
		/// </summary>
		private void AddTrace(vdEntities addto)
			{
			var Trace = new vdPolyline();
			Trace.SetUnRegisterDocument(MainDoc);
			Trace.setDocumentDefaults();
			InitFigureValues(Trace, addto);
			gPoint P1 = new gPoint();
			gPoint P2 = new gPoint();
			gPoint P3 = new gPoint();
			gPoint P4 = new gPoint();
			string LayoutHandle = "";
			var prevRecord = this.CurrentRecord;
			do
				{
				this.ReadCurrentRecord();
				if (this.IsCommonProperty(Trace, prevRecord, false)) continue;
				switch (prevRecord.CodeStr)
					{
					case 10:	//x1 of first point and so on to x4
						P1.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 20:
						P1.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 30:
						P1.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 11:
						P2.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 21:
						P2.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 31:
						P2.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					// As with solids, code 12 is the third corner read and code 13 the fourth, and
					// the vertex order below swaps them.
					case 12:
						P3.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 22:
						P3.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 32:
						P3.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 13:
						P4.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 23:
						P4.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 33:
						P4.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 39:	//Thickness
						Trace.Thickness = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 210:
						Trace.ExtrusionVector.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 220:
						Trace.ExtrusionVector.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 230:
						Trace.ExtrusionVector.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 330:
						LayoutHandle = prevRecord.ValueStr;
						break;
					case 1001:
						do
							{
							double[] v = new double[4];
							HasXprops(Trace, v, prevRecord, new gPoint());
							} while (prevRecord.CodeStr == 1001);
						break;
					case 67:
						if (prevRecord.ValueStr.Trim() == "1")
							{
							if (LayoutHandle == "")
								LayoutHandle = MainDoc.LayOuts[0].Name;
							}
						break;
					}
				}
			while (prevRecord.CodeStr != 0);
			// Unlike AddSolid, the normal comes straight from the figure's own ExtrusionVector,
			// which codes 210/220/230 write into directly.
			MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
			mat.ApplyECS2WCS(Trace.ExtrusionVector);
			P1 = mat.Transform(P1);
			P2 = mat.Transform(P2);
			P3 = mat.Transform(P3);
			P4 = mat.Transform(P4);

			// Vertices go in as 10, 11, 13, 12; for example, 10=(0,0), 11=(2,0), 12=(0,1),
			// 13=(2,1) trace (0,0),(2,0),(2,1),(0,1). All four are always added, even when they
			// coincide.
			Trace.VertexList.Add(P1);
			Trace.VertexList.Add(P2);
			Trace.VertexList.Add(P4);
			Trace.VertexList.Add(P3);
			// The fill mode is passed to the constructor, and no fill colour is set here, unlike
			// AddSolid.
			Trace.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
			Trace.Flag = VdConstPlineFlag.PlFlagCLOSE;
			vdLayout layout = MainDoc.LayOuts.FindName(LayoutHandle);
			if (layout != null)
				layout.Entities.AddItem(Trace);
			else
				addto.AddItem(Trace);
			}

		/// <summary>
		/// Reads a point record and adds the point figure, unless it sits on the DEFPOINTS layer
		/// while that layer's points are being ignored.
		/// </summary>
		private void AddPoint(vdEntities addto)
			{
			var p = new MiviTro.Professional.vdFigures.vdPoint();
			p.SetUnRegisterDocument(MainDoc);
			p.setDocumentDefaults();
			InitFigureValues(p, addto);
			string LayoutHandle = "";
			var prevRecord = this.CurrentRecord;
			do
				{
				this.ReadCurrentRecord();
				if (this.IsCommonProperty(p, prevRecord, false)) continue;
				switch (prevRecord.CodeStr)
					{
					case 10:	//Insert Point
						// Coordinates go straight into InsertionPoint; this method applies no
						// object-to-world transform.
						p.InsertionPoint.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 20:
						p.InsertionPoint.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 30:
						p.InsertionPoint.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 210:	//Extrusion Normal
						p.ExtrusionVector.x = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 220:
						p.ExtrusionVector.y = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 230:
						p.ExtrusionVector.z = ReadDouble(prevRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
						break;
					case 330:
						LayoutHandle = prevRecord.ValueStr;
						break;
					case 1001:
						do
							{
							double[] v = new double[4];
							HasXprops(p, v, prevRecord, new gPoint());
							} while (prevRecord.CodeStr == 1001);
						break;
					case 67:
						if (prevRecord.ValueStr.Trim() == "1")
							{
							if (LayoutHandle == "")
								LayoutHandle = MainDoc.LayOuts[0].Name;
							}
						break;
					}
				}
			while (prevRecord.CodeStr != 0);

			// The layout is looked up before the skip test below, but it is used only if the point
			// is kept.
			vdLayout layout = MainDoc.LayOuts.FindName(LayoutHandle);
			// The point is dropped when its layer name, upper-cased in the invariant culture,
			// equals DEFPOINTS and either the IgnoreDefPoints import flag is set or FinishedBlocks
			// is false. For example, a point on layer "Defpoints" read while FinishedBlocks is
			// false is skipped.
			if (((MainDoc.FileProperties.ImportDWGFlags & MiviTro.Professional.vdObjects.vdFileProperties.DWGImportFlags.IgnoreDefPoints) == MiviTro.Professional.vdObjects.vdFileProperties.DWGImportFlags.IgnoreDefPoints || !FinishedBlocks) & p.Layer.Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture).CompareTo("DEFPOINTS") == 0)
				return;

			if (layout != null)
				layout.Entities.AddItem(p);
			else
				addto.AddItem(p);
			}
		}
	}
