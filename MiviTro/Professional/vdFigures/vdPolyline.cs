/*
 * Implements a polyline figure whose shape is a list of vertices with bulges. The same list can
 * instead be read as a spline through knots, weights and end tangents, and the figure can carry
 * start and end widths per segment and an optional hatch fill. Geometry queries treat the
 * parameter as arc length and answer through a lazily built cache of exploded line and arc
 * segments in mEntities, which Update clears; code that edits vertices in place must call Update
 * before asking for segments again. Editing operations (union, subtraction, boolean combine,
 * offset, fillet, chamfer, join, break, trim and split) mostly work on clones or on vertices moved
 * into the entity coordinate system, then write the result back through the VertexList setter,
 * which raises modify events and records undo history. Drawing, bounding boxes, explode and
 * meshing use the width outlines from OffsetStatic.getPolyWidth when widths are present and the
 * sampled outline otherwise.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using MiviTro.DrawElements;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Geometry.GpcWrapper;
using MiviTro.Geometry.Offset;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.PropertyList;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdFigures
{
	/// <summary>
	/// The class is exposed to COM only through IvdPolyline, because ClassInterfaceType.None stops
	/// an automatic class interface from being generated; the fixed Guid keeps its COM identity the
	/// same between builds.
	/// </summary>
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IvdPolyline))]
	[Guid("692C99D9-36E2-43B5-A8A6-83582C3140A4")]
	public class vdPolyline : vdCurve, IvdHatchFigure, IvdPolyline, IvdCurve, IvdFigure, IvdPrimary, IvdObject, IvdBaseObject, IBaseObject, IvdFillet
	{
	    public const string classname = "vdPolyline";
		/// <summary>
		/// The members get the underlying values 0 to 3 in declaration order, and Combine
		/// reinterprets those numbers as ClippingOperation values, so inserting or reordering
		/// members changes which clipper operation runs.
		/// </summary>
		[ComVisible(true)]
		public enum CombineMode
		{
			Exclude,
			Intersect,
			Xor,
			Union
		}

		/// <summary>
		/// Default is never returned by the PLineDrawFlag getter; it is resolved through the
		/// document and then to SolidWidths. In Draw, SolidWidths fills the closed width strips and
		/// WireWidths only outlines them.
		/// </summary>
		[TypeConverter(typeof(EnumTypeConverter))]
		[Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
		[ComVisible(true)]
		public enum PLineDrawFlags
		{
			Default,
			SolidWidths,
			WireWidths
		}

		/// <summary>
		/// Describes one corner to fillet: the two segment curves that meet there and a point on
		/// each, taken at the middle of each segment by GetFilletPoints and passed to
		/// IvdFillet.Fillet as the pick points.
		/// </summary>
		private struct FilletParams
		{
			internal vdCurve curve1;

			internal vdCurve curve2;

			internal gPoint ptOnCurve1;

			internal gPoint ptOnCurve2;
		}

		/// <summary>
		/// Stays null while the polyline has no hatch. The setter never puts null back; a null
		/// assignment switches fill off instead, and only InitializeProperties or DeSerialize clear
		/// the field.
		/// </summary>
		[IgnoreFromObjectWalker]
		private vdHatchProperties mHatchProperties = null;

		/// <summary>
		/// Vertex positions with bulges, stored in world coordinates; Area, Length and the sampling
		/// code move a copy into the ECS through the inverse ECSMatrix before measuring.
		/// </summary>
		private Vertexes mVertexes;

		/// <summary>
		/// The SPlineFlag getter reports SFlagSTANDARD whenever there are fewer than two vertices,
		/// whatever is stored here.
		/// </summary>
		private VdConstSplineFlag mSplineFlag = VdConstSplineFlag.SFlagSTANDARD;

		/// <summary>
		/// Only PlFlagCLOSE changes behaviour: Length, sampling, explode, grips and segment
		/// counting then add the closing segment from the last vertex back to the first.
		/// </summary>
		private VdConstPlineFlag mFlag = VdConstPlineFlag.PlFlagOPEN;

		/// <summary>
		/// Null until first read through Knots, which substitutes an empty array; MatchProperties
		/// and DeSerialize can set it back to null.
		/// </summary>
		private DoubleArray mKnots = null;

		/// <summary>
		/// Handled like mKnots: created empty on first read, and null again after MatchProperties
		/// from a polyline without weights.
		/// </summary>
		private DoubleArray mWeights = null;

		/// <summary>
		/// Null means no constraint at the start; only spline fitting and grSPline sampling read
		/// it, after moving it into the ECS like the vertices.
		/// </summary>
		private Vector mStartTangent = null;

		/// <summary>
		/// The same rules as mStartTangent, applied at the end of the fitted curve.
		/// </summary>
		private Vector mEndTangent = null;

		/// <summary>
		/// Two entries per vertex: the start width then the end width of the segment leaving that
		/// vertex. HasWidths accepts the array only at exactly twice the vertex count, and slots
		/// grown by the set...WidthsAt methods hold -1 until filled.
		/// </summary>
		private DoubleArray mWidths = null;

		/// <summary>
		/// Exploded segments in segment order, one entry per segment of a standard polyline.
		/// CalculateEntities fills it, Update clears it, and MoveGripPointsAt overwrites it with
		/// segments built from moved vertices.
		/// </summary>
		[IgnoreFromObjectWalker]
		private vdEntities mEntities = null;

		private PLineDrawFlags mPLineDrawFlag = PLineDrawFlags.Default;

		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("PLineDrawFlag")]
		[GlobalizedDescription(" Get/Set a value that represents how polyline widths are drawn.")]
		[ScriptSerialize(PLineDrawFlags.Default)]
		public PLineDrawFlags PLineDrawFlag
		{
			get
			{
				// Resolution order: this object's own flag, then the document's flag, then
				// SolidWidths. The getter therefore never returns Default, and MatchProperties
				// copies the resolved value rather than Default.
				PLineDrawFlags pLineDrawFlag = mPLineDrawFlag;
				if (pLineDrawFlag == PLineDrawFlags.Default)
				{
					if (Document != null)
					{
						pLineDrawFlag = Document.PLineDrawFlag;
					}
					if (pLineDrawFlag == PLineDrawFlags.Default)
					{
						pLineDrawFlag = PLineDrawFlags.SolidWidths;
					}
				}
				return pLineDrawFlag;
			}
			set
			{
				// RaiseOnBeforeModify may veto the change; the after-modify event fires only when
				// the field actually changed.
				if (mPLineDrawFlag != value && RaiseOnBeforeModify("PLineDrawFlag", NewValue: value))
				{
					mPLineDrawFlag = value;
					RaiseOnAfterModify("PLineDrawFlag");
				}
			}
		}

		/// <summary>
		/// Chains to the parameterless constructor, attaches the document without registering the
		/// object in it, then applies document defaults, which can copy the active hatch (see
		/// InternalsetDocumentDefaults).
		/// </summary>
		public vdPolyline(vdDocument doc)
			: this()
		{
			SetUnRegisterDocument(doc);
			setDocumentDefaults();
		}

		/// <summary>
		/// The vertex list goes through the VertexList setter, which stores a Clone, so later edits
		/// to the caller's list do not reach this polyline.
		/// </summary>
		public vdPolyline(vdDocument doc, Vertexes vertexlist)
			: this(doc)
		{
			VertexList = vertexlist;
		}

		/// <summary>
		/// The points are first wrapped into a new Vertexes list and then stored through the same
		/// cloning setter.
		/// </summary>
		public vdPolyline(vdDocument doc, gPoints vertexlist)
			: this(doc)
		{
			VertexList = new Vertexes(vertexlist);
		}

		/// <summary>
		/// Field initializers have already run at this point, so the hatch field is still null
		/// here.
		/// </summary>
		public vdPolyline()
		{
			if (mHatchProperties != null)
			{
				mHatchProperties.InternalSetOwner(this);
			}
		}

		/// <summary>
		/// The lazy fill is double-checked under lock(this): emptiness is tested again inside the
		/// lock so two threads do not both add points. Draw locks the same object.
		/// </summary>
		public override Box BoundingBox
		{
			get
			{
				if (mBoundBox.IsEmpty)
				{
					lock (this)
					{
						if (mBoundBox.IsEmpty)
						{
							// When widths exist, the width outline encloses the drawn shape, so
							// the box is built from it alone and the sample path below is skipped.
							if (AddWidthsToBox(mBoundBox))
							{
								return mBoundBox;
							}
							// mSamplePoints serves as scratch storage here and is set to null at
							// the end, which also throws away any samples Draw cached for snapping
							// and explode.
							mSamplePoints = GetSamplePointsThis(0, 0.0);
							foreach (gPoint samplePoint in mSamplePoints)
							{
								mBoundBox.AddPoint(ECSMatrix.Transform(samplePoint));
							}
							// A copy of each sample raised by Thickness along ECS z is added as
							// well, so the box covers the top of an extruded outline.
							if (Thickness != 0.0)
							{
								foreach (gPoint samplePoint2 in mSamplePoints)
								{
									mBoundBox.AddPoint(ECSMatrix.Transform(new gPoint(samplePoint2.x, samplePoint2.y, samplePoint2.z + Thickness)));
								}
							}
							// Half of the larger of pen width and linetype height is added on
							// every side, so thick pens and linetype patterns stay inside the box.
							mBoundBox.AddWidth(Math.Max(PenWidth, CurrentLinetypeHeight()) / 2.0);
							mSamplePoints = null;
						}
						return mBoundBox;
					}
				}
				return mBoundBox;
			}
		}

		[Editor(typeof(gPointsTypeEditor), typeof(UITypeEditor))]
		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("VertexList")]
		[GlobalizedDescription("Get/Set the vertex list of the vdPolyline object.")]
		[ScriptSerialize]
		public Vertexes VertexList
		{
			get
			{
				// Never returns null: an empty list is created on first access and kept. Edits
				// made through the returned list change this polyline directly, with no events,
				// history or Update.
				if (mVertexes == null)
				{
					mVertexes = new Vertexes();
				}
				return mVertexes;
			}
			set
			{
				// After the veto check and history entry, a Clone of the value is stored. Update
				// is not called here, so the editing methods below call it themselves once they
				// have finished changing vertices.
				if (RaiseOnBeforeModify("VertexList", value))
				{
					AddHistory("VertexList", value);
					mVertexes = (Vertexes)value.Clone();
					RaiseOnAfterModify("VertexList");
				}
			}
		}

		[Editor(typeof(vdPickVectorDialog), typeof(UITypeEditor))]
		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("StartTangent")]
		[GlobalizedDescription("Get/Set the start Tangent of the vdPolyline object used when SPlineFlagis SFlagFITTING.")]
		[ScriptSerialize]
		public Vector StartTangent
		{
			get
			{
				return mStartTangent;
			}
			set
			{
				// The change is skipped only when a tangent exists and equals the new one. With no
				// current tangent, every assignment, null included, goes through the events and
				// history.
				if ((object)StartTangent != (object)null && StartTangent.Equals(value))
				{
					return;
				}
				if (RaiseOnBeforeModify("StartTangent", value))
				{
					AddHistory("StartTangent", value);
					if ((object)value == (object)null)
					{
						mStartTangent = null;
					}
					else
					{
						mStartTangent = (Vector)value.Clone();
					}
					RaiseOnAfterModify("StartTangent");
				}
			}
		}

		[Editor(typeof(vdPickVectorDialog), typeof(UITypeEditor))]
		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("EndTangent")]
		[GlobalizedDescription("Get/Set the end Tangent of the vdPolyline object used when SPlineFlag is SFlagFITTING.")]
		[ScriptSerialize]
		public Vector EndTangent
		{
			get
			{
				return mEndTangent;
			}
			set
			{
				// Same equality shortcut as StartTangent; a null value clears the end tangent.
				if ((object)EndTangent != (object)null && EndTangent.Equals(value))
				{
					return;
				}
				if (RaiseOnBeforeModify("EndTangent", value))
				{
					AddHistory("EndTangent", value);
					if ((object)value == (object)null)
					{
						mEndTangent = null;
					}
					else
					{
						mEndTangent = (Vector)value.Clone();
					}
					RaiseOnAfterModify("EndTangent");
				}
			}
		}

		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("Knots")]
		[GlobalizedDescription("Get/Set the Knots of the vdPolyline object used when SPlineFlag is not SFlagSTANDARD.")]
		[ScriptSerialize]
		public DoubleArray Knots
		{
			get
			{
				// Never returns null, so callers can read Count at once; a zero count means no
				// stored knots.
				if (mKnots == null)
				{
					mKnots = new DoubleArray();
				}
				return mKnots;
			}
			set
			{
				// Null clears the field. Otherwise a Clone is stored, so the caller keeps
				// ownership of its array.
				if (RaiseOnBeforeModify("Knots", value))
				{
					AddHistory("Knots", value);
					if (value == null)
					{
						mKnots = null;
					}
					else
					{
						mKnots = (DoubleArray)value.Clone();
					}
					RaiseOnAfterModify("Knots");
				}
			}
		}

		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("Weights")]
		[GlobalizedDescription("Get/Set the weights of the vdPolyline object used when SPlineFlag is not SFlagSTANDARD.")]
		[ScriptSerialize]
		public DoubleArray Weights
		{
			get
			{
				// Lazily created like Knots; an empty array means no stored weights, and the
				// spline code then computes its own.
				if (mWeights == null)
				{
					mWeights = new DoubleArray();
				}
				return mWeights;
			}
			set
			{
				// Null clears the field; any other value is cloned before storing.
				if (RaiseOnBeforeModify("Weights", value))
				{
					AddHistory("Weights", value);
					if (value == null)
					{
						mWeights = null;
					}
					else
					{
						mWeights = (DoubleArray)value.Clone();
					}
					RaiseOnAfterModify("Weights");
				}
			}
		}

		[Browsable(false)]
		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("Widths")]
		[GlobalizedDescription("Get/Set the Widths of the vdPolyline object used when SPlineFlag is not SFlagSTANDARD.")]
		[ScriptSerialize]
		public DoubleArray Widths
		{
			get
			{
				// Never null; an empty array means no widths, and HasWidths then returns false.
				if (mWidths == null)
				{
					mWidths = new DoubleArray();
				}
				return mWidths;
			}
			set
			{
				// A null value becomes an empty array rather than null, so after this setter
				// mWidths is never null.
				if (RaiseOnBeforeModify("Widths", value))
				{
					AddHistory("Widths", value);
					if (value == null)
					{
						mWidths = new DoubleArray();
					}
					else
					{
						mWidths = (DoubleArray)value.Clone();
					}
					RaiseOnAfterModify("Widths");
				}
			}
		}

		/// <summary>
		/// True only for a standard (non-spline) polyline whose width array has exactly two entries
		/// per vertex and at least one positive entry. Three vertices need six entries: with five
		/// entries, or six entries that are all zero or -1, the result is false.
		/// </summary>
		public bool HasWidths()
		{
			if (SPlineFlag != 0)
			{
				return false;
			}
			if (Widths.Count != VertexList.Count * 2)
			{
				return false;
			}
			for (int i = 0; i < Widths.Count; i++)
			{
				if (Widths[i] > 0.0)
				{
					return true;
				}
			}
			return false;
		}

		/// <summary>
		/// Returns PenWidth when HasWidths is false, the common value when every entry equals the
		/// first within the length tolerance, and 0.0 when the entries differ. Callers read 0.0 as
		/// varying widths and switch to width strips. Example: 2,2,2,2 gives 2, while 2,2,3,3 gives
		/// 0.
		/// </summary>
		internal double constantwidth()
		{
			if (!HasWidths() || Widths.Count == 0)
			{
				return PenWidth;
			}
			double result = Widths[0];
			for (int i = 0; i < Widths.Count; i++)
			{
				if (!Globals.AreEqualLength(Widths[i], result))
				{
					return 0.0;
				}
			}
			return result;
		}

		/// <summary>
		/// Out-of-range indexes are ignored. The array is grown to two entries per vertex, keeping
		/// existing values and filling new ones with -1, then entry 2·index takes the start width
		/// and 2·index+1 the end width; index 2 writes entries 4 and 5. No events, history or
		/// Update happen.
		/// </summary>
		public void setWidthsAt(int index, double StartWidth, double EndWidth)
		{
			if (index < 0 || index >= VertexList.Count)
			{
				return;
			}
			if (mWidths == null)
			{
				mWidths = new DoubleArray();
			}
			mWidths.Resize(VertexList.Count * 2, preserve: true, -1.0);
			mWidths[(index + 1) * 2 - 2] = StartWidth;
			mWidths[(index + 1) * 2 - 1] = EndWidth;
		}

		/// <summary>
		/// Same growth rule as setWidthsAt but writes only entry 2·index, leaving the end width as
		/// it was or -1 if newly grown.
		/// </summary>
		public void setStartWidthAt(int index, double StartWidth)
		{
			if (index < 0 || index >= VertexList.Count)
			{
				return;
			}
			if (mWidths == null)
			{
				mWidths = new DoubleArray();
			}
			mWidths.Resize(VertexList.Count * 2, preserve: true, -1.0);
			mWidths[(index + 1) * 2 - 2] = StartWidth;
		}

		/// <summary>
		/// Writes only entry 2·index+1, the end width of the segment leaving the vertex at index.
		/// </summary>
		public void setEndWidthAt(int index, double EndWidth)
		{
			if (index < 0 || index >= VertexList.Count)
			{
				return;
			}
			if (mWidths == null)
			{
				mWidths = new DoubleArray();
			}
			mWidths.Resize(VertexList.Count * 2, preserve: true, -1.0);
			mWidths[(index + 1) * 2 - 1] = EndWidth;
		}

		/// <summary>
		/// Returns false, leaving the box untouched, when HasWidths is false. Otherwise the
		/// vertices are moved into the ECS, the width outlines are computed with the document's
		/// curve resolution (500 and pixel size 0 without a document), and every outline point,
		/// plus its copy raised by Thickness, is added back in world coordinates.
		/// </summary>
		private bool AddWidthsToBox(Box box)
		{
			if (!HasWidths())
			{
				return false;
			}
			int curveResolution = 500;
			double pixelSize = 0.0;
			if (Document != null)
			{
				curveResolution = Document.ActiveLayOut.CurveResolution;
				pixelSize = Document.ActivePureDrawEntities.CurveResPixelSize;
			}
			Vertexes vertexes = new Vertexes(VertexList);
			ECSMatrix.GetInvertion().Transform(vertexes);
			foreach (gPoints item in OffsetStatic.getPolyWidth(vertexes, Flag == VdConstPlineFlag.PlFlagCLOSE, PenWidth, Widths, curveResolution, pixelSize, out vdArray<int> _))
			{
				foreach (gPoint item2 in item)
				{
					box.AddPoint(ECSMatrix.Transform(item2));
					if (Thickness != 0.0)
					{
						box.AddPoint(ECSMatrix.Transform(item2.x, item2.y, item2.z + Thickness));
					}
				}
			}
			return true;
		}

		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("SPlineFlag")]
		[GlobalizedDescription("Get/Set the Spline flag of the vdPolyline object representing which type of Spline will be used.")]
		[ScriptSerialize(VdConstSplineFlag.SFlagSTANDARD)]
		public virtual VdConstSplineFlag SPlineFlag
		{
			get
			{
				// With fewer than two vertices there is nothing to fit, so the polyline is treated
				// as standard whatever is stored.
				if (VertexList.Count < 2)
				{
					return VdConstSplineFlag.SFlagSTANDARD;
				}
				return mSplineFlag;
			}
			set
			{
				// Compares with the stored field, not the getter, so a spline flag can still be
				// set while the list holds fewer than two vertices.
				if (!mSplineFlag.Equals(value) && RaiseOnBeforeModify("SPlineFlag", value))
				{
					AddHistory("SPlineFlag", value);
					mSplineFlag = value;
					RaiseOnAfterModify("SPlineFlag");
				}
			}
		}

		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("Flag")]
		[GlobalizedDescription("Get/Set a flag indicating if the polyline is closed or open.")]
		[ScriptSerialize(VdConstPlineFlag.PlFlagOPEN)]
		public VdConstPlineFlag Flag
		{
			get
			{
				return mFlag;
			}
			set
			{
				// Unchanged values skip the events and history; only the open/closed flag itself
				// changes, no vertex is added or removed.
				if (!Flag.Equals(value) && RaiseOnBeforeModify("Flag", value))
				{
					AddHistory("Flag", value);
					mFlag = value;
					RaiseOnAfterModify("Flag");
				}
			}
		}

		public bool IsClockwise()
		{
			// Clockwise here means a positive signed area from Area(false); self intersections are
			// not checked for this test.
			return Area(CheckSelfIntersect: false) > 0.0;
		}

		[GlobalizedDisplayName("HatchProperties")]
		[GlobalizedDescription("Get/Set the hatch properties of the vdPolyline object.")]
		[ScriptSerialize]
		public vdHatchProperties HatchProperties
		{
			get
			{
				return mHatchProperties;
			}
			set
			{
				// A non-null value is copied with CopyFrom into this polyline's own hatch object,
				// created on first use, so the caller's instance is never shared. The hatch gets
				// this polyline's document and is re-owned by setting the owner to null and then
				// to this. A null value keeps the object but turns fill off, which also makes
				// Serialize skip it.
				if (RaiseOnBeforeModify("HatchProperties", value))
				{
					AddHistory("HatchProperties", value);
					if (value != null)
					{
						if (mHatchProperties == null)
						{
							mHatchProperties = new vdHatchProperties();
						}
						mHatchProperties.SetDocument(Document, !IsDocumentRegister);
						mHatchProperties.InternalSetOwner(null);
						mHatchProperties.InternalSetOwner(this);
						mHatchProperties.CopyFrom(value);
					}
					else if (mHatchProperties != null)
					{
						mHatchProperties.FillMode = VdConstFill.VdFillModeNone;
					}
					RaiseOnAfterModify("HatchProperties");
				}
			}
		}

		/// <summary>
		/// Uses the boundary-splitting union (useSamplePoints false) unless the advanced union
		/// setting routes it to the combine routine.
		/// </summary>
		public bool Union(vdFigure withFigure)
		{
			return UnionEx(withFigure, false);
		}

		public bool UnionEx(vdCurves curves, bool useSamplePoints)
		{
			// This polyline is removed from the given collection first, so the caller's collection
			// is changed.
			if (curves == null)
			{
				return false;
			}
			curves.RemoveItem(this);
			if (curves.Count == 0)
			{
				return false;
			}
			int unitedCount = 0;
			bool anyUnited;
			// Each pass tries every remaining curve and keeps only those that did not merge,
			// because growing this outline can make a curve that was disjoint earlier overlap now.
			// Example: with A and B where B only touches what A adds, the first pass merges A and
			// B fails, the second merges B, and the third merges nothing and ends the loop.
			do
			{
				vdCurves remainingCurves = new vdCurves();
				anyUnited = false;
				for (int i = 0; i < curves.Count; i++)
				{
					if (!UnionEx((vdFigure)curves[i], useSamplePoints))
					{
						remainingCurves.AddItem(curves[i]);
						continue;
					}
					anyUnited = true;
					unitedCount++;
				}
				curves = remainingCurves;
			}
			while (anyUnited);
			// True when at least one curve merged, even if others remain separate.
			return unitedCount > 0;
		}

		public bool UnionEx(vdSelection set, bool useSamplePoints)
		{
			if (set == null)
			{
				return false;
			}
			vdCurves selectedCurves = new vdCurves();
			// Items that are not curves are left out; the collected curves then go through the
			// multi-curve union.
			foreach (object item in (IEnumerable)set)
			{
				if (item is vdCurve)
				{
					selectedCurves.AddItem((vdCurve)item);
				}
			}
			return UnionEx(selectedCurves, useSamplePoints);
		}

		/// <summary>
		/// Merges a single closed figure into this polyline in place. Both shapes are cloned or
		/// converted to polylines, so the argument is never modified, and this polyline changes
		/// only when a result is produced. Returns false for non-2D input, open curves or when the
		/// shapes do not overlap in a usable way.
		/// </summary>
		public bool UnionEx(vdFigure withFigure, bool useSamplePoints)
		{
			if (withFigure == null)
			{
				return false;
			}
			vdPolyline bestUnion = null;
			gPoints splinePoints;
			vdPolyline otherPoly;
			// Every supported input becomes a polyline: polylines are cloned, rectangles and
			// circles are converted, other curves are sampled into world points and accepted only
			// if those samples close on themselves. Any other figure ends the union.
			if (withFigure is vdPolyline)
			{
				otherPoly = (vdPolyline)withFigure.Clone(Document);
			}
			else if (withFigure is vdRect)
			{
				otherPoly = ((vdRect)(object)withFigure).AsPolyline();
			}
			else if (withFigure is vdCircle)
			{
				otherPoly = ((vdCircle)(object)withFigure).AsPolyline();
			}
			else if (withFigure is vdCurve)
			{
				vdCurve otherCurve = withFigure as vdCurve;
				gPoints samplePoints = otherCurve.GetSamplePoints(0, 0.0);
				otherCurve.ECSMatrix.Transform(samplePoints);
				if (!samplePoints.IsClosed())
				{
					return false;
				}
				// The sampled polyline is attached to the document without registering it, so it
				// never becomes part of the drawing.
				otherPoly = new vdPolyline();
				otherPoly.SetUnRegisterDocument(Document);
				otherPoly.setDocumentDefaults();
				otherPoly.VertexList = new Vertexes(samplePoints);
			}
			else
			{
				otherPoly = null;
			}
			if (otherPoly == null)
			{
				return false;
			}
			// The region operations below work on planar bulge geometry, so any non-planar operand
			// ends the union.
			if (!Is2D() || !otherPoly.Is2D())
			{
				return false;
			}
			// All further work happens on this clone; this polyline's VertexList is replaced only
			// once a result exists.
			vdPolyline thisCopy = (vdPolyline)Clone(Document);
			// Spline polylines are replaced by their sampled outline in world coordinates, with a
			// default extrusion so the straight vertices are used as they are.
			if (thisCopy.SPlineFlag != 0)
			{
				splinePoints = thisCopy.GetSamplePoints(0, 0.0);
				thisCopy.ECSMatrix.Transform(splinePoints);
				thisCopy.VertexList = new Vertexes(splinePoints);
				thisCopy.VertexList.RemoveInLinePoints();
				thisCopy.ExtrusionVector = new Vector();
			}
			if (otherPoly.SPlineFlag != 0)
			{
				splinePoints = otherPoly.GetSamplePoints(0, 0.0);
				otherPoly.ECSMatrix.Transform(splinePoints);
				otherPoly.VertexList = new Vertexes(splinePoints);
				otherPoly.VertexList.RemoveInLinePoints();
				otherPoly.ExtrusionVector = new Vector();
			}
			// Both operands are forced closed so area and intersection work treats them as regions
			// even when the last vertex does not repeat the first.
			thisCopy.Flag = VdConstPlineFlag.PlFlagCLOSE;
			otherPoly.Flag = VdConstPlineFlag.PlFlagCLOSE;
			// Point equality is at least 1E-06 even when the global default is set smaller.
			double pointEquality = Math.Max(1E-06, Globals.DefaultPointEquality);
			thisCopy.VertexList.RemoveEqualPoints(pointEquality);
			if (thisCopy.VertexList.IsClosed(pointEquality))
			{
				// After removing duplicates, a repeated closing vertex would otherwise carry a
				// bulge for a zero-length segment back to the start.
				thisCopy.VertexList.Last().Bulge = 0.0;
			}
			otherPoly.VertexList.RemoveEqualPoints(pointEquality);
			if (otherPoly.VertexList.IsClosed(pointEquality))
			{
				otherPoly.VertexList.Last().Bulge = 0.0;
			}
			// The vertex lists were edited in place above, so Update is needed to clear the cached
			// segments before areas and intersections are computed.
			thisCopy.Update();
			otherPoly.Update();
			// An empty current shape means the other shape becomes the result outright.
			if (thisCopy.VertexList.Count == 0)
			{
				// MatchProperties copies every property of the other shape, vertex list, flags and
				// hatch included, onto this polyline.
				MatchProperties(otherPoly, Document);
				return true;
			}
			if (otherPoly.VertexList.Count == 0)
			{
				return false;
			}
			double thisArea = thisCopy.Area(CheckSelfIntersect: false);
			double otherArea = otherPoly.Area(CheckSelfIntersect: false);
			// Both operands are brought to the same orientation (positive area) so that the later
			// splitting and rejoining of their boundaries walk in matching directions.
			if (thisArea < 0.0)
			{
				thisCopy.Reverse();
			}
			if (otherArea < 0.0)
			{
				otherPoly.Reverse();
			}
			if (useSamplePoints)
			{
				// The union runs on the oriented, cleaned copies; only the vertex list of the
				// merged copy is copied back, then stripped of repeated and collinear points.
				if (!thisCopy.Union2(otherPoly))
				{
					return false;
				}
				VertexList = thisCopy.VertexList;
				VertexList.RemoveEqualPoints();
				VertexList.RemoveInLinePoints();
				Update();
				return VertexList.Count != 0;
			}
			// With the advanced algorithm enabled, the union is done in this polyline's ECS by the
			// combine routine and only a single resulting contour is accepted; multiple pieces
			// mean the shapes did not merge into one outline.
			if ((PlineOperations.UseAdvancedAlgorithm & PlineOperations.AdvancedAlgorithm.UseUnion) != 0)
			{
				Matrix matrix = thisCopy.ECSMatrix;
				Matrix invertion = matrix.GetInvertion();
				thisCopy.Transformby(invertion);
				otherPoly.Transformby(invertion);
				vdArray<Vertexes> lines = null;
				vdArray<Vertexes> combinedContours = PlineOperations.Combine(thisCopy.VertexList, otherPoly.VertexList, ClippingOperation.Union, Globals.DefaultPointEquality, out lines);
				if (combinedContours == null || combinedContours.Count != 1)
				{
					return false;
				}
				// matrix still holds this polyline's original ECS, so the single contour is mapped
				// back to world coordinates before it is stored.
				matrix.Transform(combinedContours[0]);
				VertexList = combinedContours[0];
				Update();
				return VertexList.Count != 0;
			}
			gPoints intersections = new gPoints();
			// The boundary-splitting method needs at least one point where the outlines meet;
			// disjoint shapes return false rather than a result in several pieces.
			if (!thisCopy.IntersectWith(otherPoly, VdConstInters.VdIntOnBothOperands, intersections))
			{
				return false;
			}
			intersections.RemoveEqualPoints();
			if (intersections.Count < 1)
			{
				return false;
			}
			// After sorting by X, the first and last points are the outermost ones, which the
			// collinearity test below measures every other point against.
			intersections.shortAscendingX();
			intersections.RemoveEqualPoints();
			// When three or more intersection points are collinear, they collapse to the two
			// outermost points, so the boundaries are split at only two places.
			if (intersections.Count > 2)
			{
				bool allCollinear = true;
				for (int i = 1; i < intersections.Count - 1; i++)
				{
					if (!Globals.AreEqualLength(Globals.distPointFromLine(intersections[i], intersections[0], intersections[intersections.Count - 1]), 0.0))
					{
						allCollinear = false;
						break;
					}
				}
				if (allCollinear)
				{
					// The walk starts with the first two points as the current span, measured from
					// lineStart.
					gPoint lineStart = intersections[0];
					gPoint lineEnd = intersections[1];
					double angle = lineStart.GetAngle(lineEnd);
					double lineLength = lineStart.Distance2D(lineEnd);
					// Walks along the line from the first point and keeps the farthest point in
					// the same direction; a point in another direction becomes the new anchor.
					for (int j = 2; j < intersections.Count; j++)
					{
						gPoint candidate = intersections[j];
						double candidateAngle = lineStart.GetAngle(candidate);
						double candidateDist = lineStart.Distance2D(candidate);
						if (Globals.AreEqualAngle(candidateAngle, angle))
						{
							if (candidateDist > lineLength)
							{
								lineEnd = candidate;
								lineLength = candidateDist;
							}
						}
						else
						{
							lineStart = candidate;
							lineLength = lineStart.Distance2D(lineEnd);
						}
					}
					intersections.RemoveAll();
					intersections.Add(lineStart);
					intersections.Add(lineEnd);
				}
			}
			// Starting this polyline at the first intersection makes distance along it increase
			// from there, which the following sort relies on.
			thisCopy.InsertPointAtParam(thisCopy.getParamAtPoint(intersections[0]));
			thisCopy.SetStartVertex(intersections[0]);
			thisCopy.Update();
			double kDist = 0.0;
			double lDist = 0.0;
			// Orders the intersection points by distance along this polyline, so they are visited
			// in traversal order.
			for (int k = 0; k < intersections.Count; k++)
			{
				kDist = thisCopy.getDistAtPoint(intersections[k]);
				for (int l = k + 1; l < intersections.Count; l++)
				{
					lDist = thisCopy.getDistAtPoint(intersections[l]);
					// An exchange sort: after a swap kDist takes the smaller distance, so later
					// comparisons use the point now at position k. Distances 5, 2, 8 become 2, 5,
					// 8.
					if (kDist > lDist)
					{
						gPoint swapPoint = intersections[k];
						intersections[k] = intersections[l];
						intersections[l] = swapPoint;
						kDist = lDist;
					}
				}
			}
			// Two crossings can share a place along the outline, so duplicates are removed again
			// after sorting.
			intersections.RemoveEqualPoints();
			if (intersections.Count < 1)
			{
				return false;
			}
			// Every crossing becomes a vertex of both outlines, so both can be split exactly at
			// the shared points and their pieces end on identical coordinates.
			foreach (gPoint item in intersections)
			{
				thisCopy.InsertPointAtParam(thisCopy.getParamAtPoint(item));
				otherPoly.InsertPointAtParam(otherPoly.getParamAtPoint(item));
			}
			thisCopy.VertexList.RemoveEqualPoints();
			otherPoly.VertexList.RemoveEqualPoints();
			// Both outlines now start at the first crossing, so each one's halves begin and end at
			// points that match the other's.
			thisCopy.SetStartVertex(intersections[0]);
			otherPoly.SetStartVertex(intersections[0]);
			// With a single touching point, the two outlines are simply concatenated through that
			// point.
			if (intersections.Count == 1)
			{
				// The other outline's vertices follow this one's through the shared start point;
				// the result is not checked for area.
				Vertexes joinedVertexes = new Vertexes();
				joinedVertexes.AddRange(thisCopy.VertexList);
				Vertexes otherVertexes = new Vertexes();
				otherVertexes.AddRange(otherPoly.VertexList);
				joinedVertexes.AddRange(otherVertexes);
				VertexList = joinedVertexes;
				Update();
				return VertexList.Count != 0;
			}
			Vertexes thisBefore = new Vertexes();
			Vertexes thisAfter = new Vertexes();
			Vertexes otherBefore = new Vertexes();
			Vertexes otherAfter = new Vertexes();
			bool pastLastIntersection = false;
			// Splits this outline at the last intersection point into the part before it
			// (thisBefore) and the part after it (thisAfter). The point itself is kept in both
			// halves.
			foreach (Vertex item2 in (IEnumerable)thisCopy.VertexList)
			{
				if (!pastLastIntersection)
				{
					thisBefore.Add(item2.Clone() as Vertex);
				}
				else
				{
					thisAfter.Add(item2.Clone() as Vertex);
				}
				if (!pastLastIntersection)
				{
					pastLastIntersection = intersections.Last().AreEqual(item2, Globals.DefaultPointEquality);
					if (pastLastIntersection)
					{
						thisAfter.Add(item2.Clone() as Vertex);
					}
				}
			}
			// Closing the second half back to the first vertex makes it end at the first
			// intersection point.
			thisAfter.Add(thisCopy.VertexList[0].Clone() as Vertex);
			thisBefore.RemoveEqualPoints();
			thisAfter.RemoveEqualPoints();
			// The other outline is split at the last crossing in the same way, giving halves that
			// run in the same direction as this outline's.
			pastLastIntersection = false;
			foreach (Vertex item3 in (IEnumerable)otherPoly.VertexList)
			{
				if (!pastLastIntersection)
				{
					otherBefore.Add(item3.Clone() as Vertex);
				}
				else
				{
					otherAfter.Add(item3.Clone() as Vertex);
				}
				if (!pastLastIntersection)
				{
					pastLastIntersection = intersections.Last().AreEqual(item3, Globals.DefaultPointEquality);
					if (pastLastIntersection)
					{
						otherAfter.Add(item3.Clone() as Vertex);
					}
				}
			}
			otherAfter.Add(otherPoly.VertexList[0].Clone() as Vertex);
			otherBefore.RemoveEqualPoints();
			otherAfter.RemoveEqualPoints();
			// Each half of this outline is needed twice, because JoinEntity changes the polyline
			// it is called on; Clone provides the second copy.
			vdPolyline beforeBefore = new vdPolyline
			{
				VertexList = thisBefore
			};
			vdPolyline beforeAfter = (vdPolyline)beforeBefore.Clone(Document);
			vdPolyline afterBefore = new vdPolyline();
			afterBefore.VertexList = thisAfter;
			vdPolyline afterAfter = (vdPolyline)afterBefore.Clone(Document);
			vdPolyline otherBeforePoly = new vdPolyline();
			otherBeforePoly.VertexList = otherBefore;
			vdPolyline otherAfterPoly = new vdPolyline();
			otherAfterPoly.VertexList = otherAfter;
			// Each half of this outline is joined with each half of the other. The four candidates
			// are compared and the one with the largest absolute area is taken as the union.
			beforeBefore.JoinEntity(otherBeforePoly, Globals.DefaultPointEquality);
			beforeAfter.JoinEntity(otherAfterPoly, Globals.DefaultPointEquality);
			afterBefore.JoinEntity(otherBeforePoly, Globals.DefaultPointEquality);
			afterAfter.JoinEntity(otherAfterPoly, Globals.DefaultPointEquality);
			bestUnion = beforeBefore;
			double largestArea = Math.Abs(beforeBefore.Area(CheckSelfIntersect: false));
			double beforeAfterArea = Math.Abs(beforeAfter.Area(CheckSelfIntersect: false));
			double afterBeforeArea = Math.Abs(afterBefore.Area(CheckSelfIntersect: false));
			double afterAfterArea = Math.Abs(afterAfter.Area(CheckSelfIntersect: false));
			if (beforeAfterArea > largestArea)
			{
				bestUnion = beforeAfter;
				largestArea = beforeAfterArea;
			}
			if (afterBeforeArea > largestArea)
			{
				bestUnion = afterBefore;
				largestArea = afterBeforeArea;
			}
			if (afterAfterArea > largestArea)
			{
				bestUnion = afterAfter;
				largestArea = afterAfterArea;
			}
			// An empty winner means no usable outline came out of the joins.
			if (bestUnion.VertexList.Count == 0)
			{
				return false;
			}
			// Collinear points left where the halves meet are removed before the result replaces
			// this polyline's vertices.
			bestUnion.VertexList.RemoveInLinePoints();
			VertexList = bestUnion.VertexList;
			Update();
			return VertexList.Count != 0;
		}

		/// <summary>
		/// Union through the polygon clipper on sampled points. Contour edges shared by two
		/// contours cancel out, and the result is accepted only when the remaining edges chain into
		/// exactly one closed loop.
		/// </summary>
		private bool Union2(vdCurve curve)
		{
			if (curve == null)
			{
				return false;
			}
			// Both outlines are sampled and moved to world coordinates, and each must close on
			// itself before the clipper runs.
			gPoints thisPoints = GetSamplePoints(0, 0.0);
			ECSMatrix.Transform(thisPoints);
			gPoints curvePoints = curve.GetSamplePoints(0, 0.0);
			curve.ECSMatrix.Transform(curvePoints);
			if (!thisPoints.IsClosed())
			{
				return false;
			}
			if (!curvePoints.IsClosed())
			{
				return false;
			}
			thisPoints.RemoveEqualPoints();
			curvePoints.RemoveEqualPoints();
			// One clipper operation is listed per operand, both Union, so the clipper merges the
			// two regions.
			vdArray<ClippingOperation> plOp = new vdArray<ClippingOperation>();
			vdArray<gPoints> clipOperands = new vdArray<gPoints>();
			clipOperands.AddItem(thisPoints);
			clipOperands.AddItem(curvePoints);
			plOp.AddItem(ClippingOperation.Union);
			plOp.AddItem(ClippingOperation.Union);
			// A null polygon object from the clipper means no union could be computed.
			object countoursPolygonObject = PolygonClipper.getCountoursPolygonObject(clipOperands, plOp);
			if (countoursPolygonObject == null)
			{
				return false;
			}
			vdArray<gPoints> countours = PolygonClipper.getCountours(countoursPolygonObject, clipOperands);
			if (countours == null || countours.Count == 0)
			{
				return false;
			}
			// allContourPoints gathers every vertex of every contour, without repeats, for the
			// vertex insertion below.
			linesegments linesegments = new linesegments();
			gPoints allContourPoints = new gPoints();
			foreach (gPoints unionContour in countours)
			{
				foreach (gPoint contourPoint in unionContour)
				{
					allContourPoints.Add(contourPoint);
				}
			}
			allContourPoints.RemoveEqualPoints();
			foreach (gPoints unionContour in countours)
			{
				// Contours with zero area add no edges, so they cannot cancel or leave edges in
				// the chain.
				if (Globals.AreEqual(unionContour.Area(), 0.0, Globals.DefaultAreaEquality))
				{
					continue;
				}
				vdPolyline contourPoly = new vdPolyline();
				contourPoly.SetUnRegisterDocument(Document);
				contourPoly.VertexList = new Vertexes(unionContour);
				// Every contour vertex that lies on this contour becomes a vertex of it, so edges
				// shared with a neighbouring contour have identical end points and can be matched.
				foreach (gPoint contourPoint in allContourPoints)
				{
					if (contourPoly.PointOnCurve(contourPoint, IsInECS: false))
					{
						contourPoly.InsertPointAtParam(contourPoly.getParamAtPoint(contourPoint));
					}
				}
				contourPoly.Update();
				gPoints samplePoints = contourPoly.GetSamplePoints(0, 0.0);
				// For n sample points the contour gives n − 1 edges; the closing edge is included
				// when the samples repeat their first point.
				for (int segIndex = 0; segIndex < samplePoints.Count - 1; segIndex++)
				{
					linesegment v = new linesegment(samplePoints[segIndex], samplePoints[segIndex + 1]);
					// An edge met twice lies between two contours, so the second occurrence
					// removes it; only outer edges survive.
					int foundIndex = linesegments.contains(v, Globals.DefaultPointEquality);
					if (foundIndex == -1)
					{
						linesegments.AddUnique(v, Globals.DefaultPointEquality);
					}
					else
					{
						linesegments.RemoveAt(foundIndex);
					}
				}
			}
			// getJoinCurves chains the surviving edges by shared end points within point equality.
			vdArray<gPoints> joinCurves = linesegments.getJoinCurves(Globals.DefaultPointEquality);
			// The result is used only if all surviving edges chain into a single closed loop with
			// none left over.
			if (joinCurves.Count == 1 && linesegments.Count == 0 && joinCurves[0].Count > 0 && joinCurves[0].IsClosed())
			{
				VertexList = new Vertexes(joinCurves[0]);
				Update();
				return true;
			}
			return false;
		}

		/// <summary>
		/// Cuts a closed figure out of this closed polyline when their boundaries cross at exactly
		/// two points. The given tolerance temporarily replaces the global linear and point
		/// equalities and they are restored in finally, even on an exception.
		/// </summary>
		public bool SubtractSimple(vdCurve withFigure, double equality)
		{
			bool subtracted = false;
			// The previous tolerances are saved here so the finally block can put them back.
			double defaultLinearEquality = Globals.DefaultLinearEquality;
			double defaultPointEquality = Globals.DefaultPointEquality;
			Globals.DefaultLinearEquality = equality;
			Globals.DefaultPointEquality = equality;
			try
			{
				// An outline counts as closed if its flag says so or its vertices already repeat
				// the first point.
				if (withFigure == null || (Flag != VdConstPlineFlag.PlFlagCLOSE && !VertexList.IsClosed()))
				{
					return false;
				}
				vdPolyline cutterPoly = withFigure as vdPolyline;
				if (cutterPoly == null)
				{
					if (withFigure is vdRect)
					{
						cutterPoly = ((vdRect)(object)withFigure).AsPolyline();
					}
					else if (withFigure is vdCircle)
					{
						cutterPoly = ((vdCircle)(object)withFigure).AsPolyline();
					}
					else if (withFigure is vdArc)
					{
						// An arc is accepted only if it crosses this polyline at least twice; it
						// is then closed into a region by adding its chord.
						gPoints arcIntersections = new gPoints();
						if (!IntersectWith(withFigure, VdConstInters.VdIntOnBothOperands, arcIntersections))
						{
							return false;
						}
						if (arcIntersections.Count < 2)
						{
							return false;
						}
						cutterPoly = ((vdArc)(object)withFigure).AsPolyline();
						// makeClosed adds the chord that turns the arc into a region.
						cutterPoly.VertexList.makeClosed();
					}
				}
				else
				{
					// A polyline cutter is cloned so the caller's figure is never changed.
					cutterPoly = (vdPolyline)cutterPoly.Clone(Document);
				}
				if (cutterPoly == null)
				{
					return false;
				}
				// Both shapes must be planar, because the bulge geometry below assumes a single
				// plane.
				if (!Is2D() || !cutterPoly.Is2D())
				{
					return false;
				}
				// An open cutter cannot enclose an area to remove.
				if (cutterPoly.Flag != VdConstPlineFlag.PlFlagCLOSE && !cutterPoly.VertexList.IsClosed())
				{
					return false;
				}
				vdPolyline ownOutline = (vdPolyline)Clone(Document);
				// Both shapes must lie in the same plane orientation, because the vertex lists are
				// merged directly.
				if (!ownOutline.ExtrusionVector.AreEqual(cutterPoly.ExtrusionVector))
				{
					return false;
				}
				// Repeated and collinear vertices are removed first, so the later lookups by point
				// find one vertex per place.
				ownOutline.VertexList.RemoveEqualPoints();
				cutterPoly.VertexList.RemoveEqualPoints();
				ownOutline.VertexList.RemoveInLinePoints();
				cutterPoly.VertexList.RemoveInLinePoints();
				if (ownOutline.VertexList.Count == 0 || cutterPoly.VertexList.Count == 0)
				{
					return false;
				}
				double ownArea = ownOutline.Area(CheckSelfIntersect: false);
				double cutterArea = cutterPoly.Area(CheckSelfIntersect: false);
				// Both outlines are brought to positive area, so they travel in the same direction
				// when their pieces are joined.
				if (ownArea < 0.0)
				{
					ownOutline.Reverse();
				}
				if (cutterArea < 0.0)
				{
					cutterPoly.Reverse();
				}
				gPoints boundaryCrossings = new gPoints();
				if (!ownOutline.IntersectWith(cutterPoly, VdConstInters.VdIntOnBothOperands, boundaryCrossings))
				{
					return false;
				}
				double iDist = 0.0;
				double jDist = 0.0;
				// The crossings are ordered by distance along this outline with the same exchange
				// sort as in UnionEx, so index 0 comes first along the curve.
				for (int i = 0; i < boundaryCrossings.Count; i++)
				{
					iDist = ownOutline.getDistAtPoint(boundaryCrossings[i]);
					for (int j = i + 1; j < boundaryCrossings.Count; j++)
					{
						jDist = ownOutline.getDistAtPoint(boundaryCrossings[j]);
						if (iDist > jDist)
						{
							gPoint swapCrossing = boundaryCrossings[i];
							boundaryCrossings[i] = boundaryCrossings[j];
							boundaryCrossings[j] = swapCrossing;
							iDist = jDist;
						}
					}
				}
				boundaryCrossings.RemoveEqualPoints();
				// The cut is defined by one entry and one exit point; any other count is rejected.
				if (boundaryCrossings.Count != 2)
				{
					return false;
				}
				gPoint entryPoint = boundaryCrossings[0];
				gPoint exitPoint = boundaryCrossings.Last();
				// The crossings are inserted as vertices of both outlines so they can be found by
				// point; any failure ends with false and leaves this polyline unchanged.
				if (!ownOutline.InsertPointAtParam(ownOutline.getParamAtPoint(entryPoint)))
				{
					return false;
				}
				if (!ownOutline.InsertPointAtParam(ownOutline.getParamAtPoint(exitPoint)))
				{
					return false;
				}
				if (!cutterPoly.InsertPointAtParam(cutterPoly.getParamAtPoint(entryPoint)))
				{
					return false;
				}
				if (!cutterPoly.InsertPointAtParam(cutterPoly.getParamAtPoint(exitPoint)))
				{
					return false;
				}
				// The start is moved to the entry point so the two params below measure distances
				// from there.
				if (!ownOutline.SetStartVertex(entryPoint))
				{
					return false;
				}
				// After the restart the entry param is 0 and the exit param is the distance to the
				// exit along the outline.
				double entryParam = ownOutline.getParamAtPoint(entryPoint);
				double exitParam = ownOutline.getParamAtPoint(exitPoint);
				// The midpoint of this polyline between the two crossings tells which part lies
				// inside the cutter. If it is outside, the crossing roles are swapped so the
				// inside part is the one removed.
				gPoint midPoint = ownOutline.getPointAtParam((entryParam + exitParam) / 2.0);
				midPoint = ownOutline.ECSMatrix.GetInvertion().Transform(midPoint);
				// The midpoint test uses the cutter's ECS samples and a midpoint moved into the
				// ECS, so both sides of the test use the same coordinates.
				if (!new Region(cutterPoly.GetSamplePoints(0, 0.0)).IsPointInside(midPoint))
				{
					entryPoint = boundaryCrossings.Last();
					exitPoint = boundaryCrossings[0];
				}
				if (!ownOutline.SetStartVertex(entryPoint))
				{
					return false;
				}
				if (!cutterPoly.SetStartVertex(entryPoint))
				{
					return false;
				}
				// Both lists are closed explicitly, so the exit vertex can be found even when it
				// equals the start.
				ownOutline.VertexList.makeClosed();
				cutterPoly.VertexList.makeClosed();
				int exitIndex = ownOutline.VertexList.FindVertexPoint(exitPoint);
				if (exitIndex == -1)
				{
					return false;
				}
				// Drops the vertices of this polyline up to the exit point, leaving the part from
				// the exit round to the entry.
				for (int k = 0; k < exitIndex; k++)
				{
					ownOutline.VertexList.RemoveAt(0);
				}
				// The cutter is trimmed in the same way, keeping its part from the exit round to
				// the entry.
				exitIndex = cutterPoly.VertexList.FindVertexPoint(exitPoint);
				if (exitIndex == -1)
				{
					return false;
				}
				for (int k = 0; k < exitIndex; k++)
				{
					cutterPoly.VertexList.RemoveAt(0);
				}
				// The cutter's remaining part is reversed so it runs from the entry back to the
				// exit, continuing this outline's direction.
				cutterPoly.VertexList.Reverse();
				cutterPoly.VertexList.RemoveEqualPoints();
				cutterPoly.VertexList.RemoveInLinePoints();
				Vertex vertexItem = cutterPoly.VertexList.Last();
				int joinIndex = ownOutline.VertexList.FindVertexPoint(vertexItem);
				if (joinIndex != -1)
				{
					// The joining vertex takes the bulge this polyline had there, so the segment
					// leaving the seam keeps its original shape.
					cutterPoly.VertexList.Last().Bulge = ownOutline.VertexList[joinIndex].Bulge;
				}
				// This outline's remaining part followed by the cutter's reversed part forms the
				// outline with the cut region removed.
				ownOutline.VertexList.AddRange(cutterPoly.VertexList);
				ownOutline.VertexList.RemoveEqualPoints();
				ownOutline.VertexList.RemoveInLinePoints();
				VertexList = ownOutline.VertexList;
				Update();
				subtracted = (VertexList.Count != 0);
			}
			catch
			{
				subtracted = false;
			}
			finally
			{
				Globals.DefaultLinearEquality = defaultLinearEquality;
				Globals.DefaultPointEquality = defaultPointEquality;
			}
			return subtracted;
		}

		public vdCurves Combine(vdCurve curve, CombineMode combineMode)
		{
			// Passes FixArcEquality 0, so results keep their sampled points and no arcs are
			// recovered.
			return Combine(curve, combineMode, 0.0);
		}

		/// <summary>
		/// Applies a boolean operation with another closed planar curve and returns each resulting
		/// contour as a new polyline. An empty collection means the input was unusable or no
		/// contour came out; this polyline is not changed.
		/// </summary>
		public vdCurves Combine(vdCurve curve, CombineMode combineMode, double FixArcEquality)
		{
			vdCurves combinedCurves = new vdCurves();
			// A non-planar polyline returns an empty collection at once.
			if (!Is2D())
			{
				return combinedCurves;
			}
			// A resolution of 0 with pixel size 0 makes the sampling code fall back to the
			// document settings, or 500 segments and pixel size 1.
			int curveResolution = 0;
			double pixelSize = 0.0;
			// A positive FixArcEquality samples finely (resolution 10000, pixel size height/1000)
			// so that sampled arcs can later be recognised and converted back into bulges.
			if (FixArcEquality > 0.0)
			{
				curveResolution = 10_000;
				pixelSize = BoundingBox.Height / 1000.0;
			}
			// GetSamplePoints returns points in this polyline's ECS, so ownSamples is already in
			// the plane the clipper works in.
			gPoints ownSamples = GetSamplePoints(curveResolution, pixelSize);
			if (ownSamples.Count == 0)
			{
				return combinedCurves;
			}
			gPoints curveSamples = curve.GetSamplePoints(curveResolution, pixelSize);
			// The other curve is moved into this polyline's ECS, so both sample sets share one
			// coordinate system.
			curve.ECSMatrix.Transform(curveSamples);
			ECSMatrix.GetInvertion().Transform(curveSamples);
			if (curveSamples.Count == 0)
			{
				return combinedCurves;
			}
			// Either open sample list ends the operation with an empty result.
			if (!ownSamples.IsClosed())
			{
				return combinedCurves;
			}
			if (!curveSamples.IsClosed())
			{
				return combinedCurves;
			}
			ownSamples.RemoveEqualPoints();
			curveSamples.RemoveEqualPoints();
			// The clipper is two-dimensional, so every point of the other curve must share this
			// polyline's elevation.
			double z = ownSamples[0].z;
			foreach (gPoint item in curveSamples)
			{
				if (!Globals.AreEqual(item.z, z, Globals.DefaultPointEquality))
				{
					return combinedCurves;
				}
			}
			vdArray<ClippingOperation> plOp = new vdArray<ClippingOperation>();
			vdArray<gPoints> clipInputs = new vdArray<gPoints>();
			clipInputs.AddItem(ownSamples);
			clipInputs.AddItem(curveSamples);
			// The CombineMode values are cast directly, so their order must match
			// ClippingOperation.
			plOp.AddItem((ClippingOperation)combineMode);
			plOp.AddItem((ClippingOperation)combineMode);
			// A null polygon object from the clipper means the operation produced nothing usable.
			object countoursPolygonObject = PolygonClipper.getCountoursPolygonObject(clipInputs, plOp);
			if (countoursPolygonObject == null)
			{
				return combinedCurves;
			}
			vdArray<gPoints> countours = PolygonClipper.getCountours(countoursPolygonObject, clipInputs);
			if (countours == null || countours.Count == 0)
			{
				return combinedCurves;
			}
			if (FixArcEquality > 0.0)
			{
				// Arc recovery collects the arcs of both operands as references; runs of contour
				// points lying on one of them are turned back into bulged vertices.
				vdArray<vdArc> sourceArcs = new vdArray<vdArc>();
				vdArray<double[]> arcTolerances = new vdArray<double[]>();
				// GetFigureAtSegmentIndex returns a line or an arc for each segment; only arcs are
				// kept, and the last vertex of an open polyline gives null.
				for (int i = 0; i < VertexList.Count; i++)
				{
					vdArc segmentArc = GetFigureAtSegmentIndex(i) as vdArc;
					if (segmentArc != null)
					{
						sourceArcs.AddItem(segmentArc);
					}
				}
				// Only polyline and circle operands add reference arcs; for other curve types only
				// this polyline's arcs are used.
				if (curve is vdPolyline)
				{
					vdPolyline otherPolyline = curve as vdPolyline;
					for (int j = 0; j < otherPolyline.VertexList.Count; j++)
					{
						vdArc curveArc = otherPolyline.GetFigureAtSegmentIndex(j) as vdArc;
						if (curveArc != null)
						{
							sourceArcs.AddItem(curveArc);
						}
					}
				}
				else if (curve is vdCircle)
				{
					vdCircle otherCircle = curve as vdCircle;
					vdArc firstHalfArc = new vdArc();
					firstHalfArc.Center = otherCircle.Center;
					firstHalfArc.Radius = otherCircle.Radius;
					firstHalfArc.StartAngle = 0.0;
					// A circle becomes two half arcs. The angle is a decimal pi; the bulge
					// recovery only needs the pieces to cover the circle.
					firstHalfArc.EndAngle = Globals.PI;
					sourceArcs.AddItem(firstHalfArc);
					vdArc curveArc = new vdArc();
					curveArc.Center = otherCircle.Center;
					curveArc.Radius = otherCircle.Radius;
					curveArc.StartAngle = Globals.PI;
					curveArc.EndAngle = 0.0;
					sourceArcs.AddItem(curveArc);
				}
				foreach (vdArc item in sourceArcs)
				{
					// For each arc, chordSagitta is the sagitta of one sampling chord and spacingTolerance a spacing
					// tolerance derived from it. Together they decide whether consecutive contour
					// points lie on the arc. For a 90° arc at radius 10 in 8 segments, each step
					// is about 0.196 rad and the sagitta is about 0.048.
					double arcStep = Globals.FixAngle(Globals.FixAngle(item.EndAngle) - Globals.FixAngle(item.StartAngle));
					int arcNumSegments = Globals.getArcNumSegments(curveResolution, pixelSize, item.Radius, arcStep);
					arcStep /= (double)arcNumSegments;
					double chordSagitta = Math.Abs(item.Radius - Math.Cos(arcStep / 2.0) * item.Radius);
					// In that example spacingTolerance is about 2 × 0.048 / tan(0.049) ≈ 1.96,
					// close to the chord length 20·sin(0.098) ≈ 1.96, so 1.5 times it admits a
					// single sampling chord but not a much longer edge.
					double spacingTolerance = 2.0 * chordSagitta / Math.Tan(arcStep / 4.0);
					arcTolerances.AddItem(new double[2]
					{
						chordSagitta,
						spacingTolerance
					});
				}
				// Each contour is rebuilt vertex by vertex; when the points from j onward match a
				// reference arc, one bulged vertex stands for the whole run.
				foreach (gPoints clipContour in countours)
				{
					Vertexes contourVertexes = new Vertexes();
					for (int j = 0; j < clipContour.Count - 1; j++)
					{
						// Zero bulge means a straight segment unless a run is recognised below.
						double bulge = 0.0;
						int runLength = 0;
						for (int i = 0; i < sourceArcs.Count; i++)
						{
							vdArc candidateArc = sourceArcs[i];
							// Counts how many consecutive contour points lie on the arc's circle
							// with chords short enough to be sampling steps. A run of more than
							// two points is treated as part of that arc.
							while (j + runLength < clipContour.Count - 1)
							{
								double centerDist = clipContour[j + runLength].Distance2D(candidateArc.Center);
								double chordLength = clipContour[j + runLength].Distance2D(clipContour[j + runLength + 1]);
								// A point that is not on the arc's circle within the sagitta
								// tolerance ends the run without being counted.
								if (!Globals.AreEqual(centerDist, candidateArc.Radius, arcTolerances[i][0]))
								{
									break;
								}
								// A chord longer than the allowed spacing ends the run but still
								// counts its start point as the run's last point, since that point
								// lies on the circle.
								if (!Globals.AreEqual(chordLength, 0.0, arcTolerances[i][1] * 1.5))
								{
									runLength++;
									break;
								}
								runLength++;
								// When the run reaches the last edge, the final contour point is
								// counted too, so a run can end at the contour's last point.
								if (j + runLength == clipContour.Count - 1)
								{
									runLength++;
								}
							}
							if (runLength > 2)
							{
								gPoints runPoints = new gPoints();
								for (int k = 0; k < runLength; k++)
								{
									runPoints.Add(clipContour[j + k]);
								}
								// The area of the run's points is zero when they are collinear,
								// and then no bulge is made.
								double runArea = runPoints.Area();
								if (!Globals.AreEqual(runArea, 0.0, Globals.DefaultAreaEquality))
								{
									double runStartAngle = candidateArc.Center.GetAngle(runPoints[0]);
									double runEndAngle = candidateArc.Center.GetAngle(runPoints[runPoints.Count - 1]);
									// A positive area of the run means it turns the other way
									// relative to the arc's angles, so the angles swap and the
									// bulge sign flips.
									if (runArea > 0.0)
									{
										double swapAngle = runStartAngle;
										runStartAngle = runEndAngle;
										runEndAngle = swapAngle;
									}
									double runSweep = Globals.FixAngle(runEndAngle - runStartAngle);
									bulge = Globals.Arc2BulgeChord(candidateArc.Center, candidateArc.Radius, runPoints[0].Distance2D(runPoints[runPoints.Count - 1]), runSweep);
									if (runArea > 0.0)
									{
										bulge *= -1.0;
									}
									// Skips the interior samples of the recognised arc, so the
									// next vertex starts at the arc's end point.
									runLength = runPoints.Count - 2;
									break;
								}
							}
							// Reset before the next reference arc is tried; after a match the
							// break above skips this line and leaves runLength set.
							runLength = 0;
						}
						// j then jumps over the run. Example: a run of 5 points starting at j = 3
						// sets runLength to 3, so j becomes 6 and the loop's increment moves it to
						// 7, the run's last point.
						contourVertexes.Add(clipContour[j].x, clipContour[j].y, clipContour[j].z, bulge);
						j += runLength;
					}
					// The final contour point is added without a bulge.
					contourVertexes.Add(clipContour[clipContour.Count - 1]);
					contourVertexes.RemoveEqualPoints();
					contourVertexes.RemoveInLinePoints();
					// Contours left with fewer than two vertices after clean-up are dropped.
					if (contourVertexes.Count >= 2)
					{
						vdPolyline fixedContourPoly = new vdPolyline();
						fixedContourPoly.MatchProperties(this, Document);
						// The contour vertices are moved from the ECS back to world coordinates
						// before the polyline stores them.
						ECSMatrix.Transform(contourVertexes);
						fixedContourPoly.VertexList = new Vertexes(contourVertexes);
						// Contours with no area are dropped; they come from touching edges rather
						// than real regions.
						if (!Globals.AreEqual(fixedContourPoly.Area(CheckSelfIntersect: false), 0.0, Globals.DefaultAreaEquality))
						{
							combinedCurves.AddItem(fixedContourPoly);
						}
					}
				}
			}
			else
			{
				// Without arc recovery every contour is kept, zero-area ones included, and its
				// points are moved to world coordinates in place.
				foreach (gPoints plainContour in countours)
				{
					vdPolyline plainContourPoly = new vdPolyline();
					plainContourPoly.MatchProperties(this, Document);
					ECSMatrix.Transform(plainContour);
					plainContourPoly.VertexList = new Vertexes(plainContour);
					combinedCurves.AddItem(plainContourPoly);
				}
			}
			return combinedCurves;
		}

		/// <summary>
		/// Uses 3D matching (Flat2d false).
		/// </summary>
		public bool GetBoundaryPolyFromPoint(gPoint origin, double equality, Keys CancelActionKey)
		{
			return GetBoundaryPolyFromPoint(origin, equality, Flat2d: false, CancelActionKey);
		}

		/// <summary>
		/// Looks through the entities of the document's action layout for the boundary around
		/// origin, breaking curves at their intersections. The vertex list is replaced only when a
		/// non-empty boundary is found; without a document the result is false.
		/// </summary>
		public bool GetBoundaryPolyFromPoint(gPoint origin, double equality, bool Flat2d, Keys CancelActionKey)
		{
			vdDocument document = Document;
			if (document == null)
			{
				return false;
			}
			Vertexes vertexes = BoundaryPoly.getBoundaryPoly(origin, document, document.ActionLayout.Entities, equality, breakAtIntersections: true, CancelActionKey, Flat2d);
			if (vertexes == null || vertexes.Count == 0)
			{
				return false;
			}
			VertexList = vertexes;
			return true;
		}

		/// <summary>
		/// Uses Keys.None as the cancel key.
		/// </summary>
		public bool GetBoundaryPolyFromPoint(gPoint origin, double equality)
		{
			return GetBoundaryPolyFromPoint(origin, equality, Keys.None);
		}

		/// <summary>
		/// Works in ECS: the test point is moved into the polyline's plane before it is compared
		/// with the sampled outline.
		/// </summary>
		public override double TestOffsetSide(gPoint pt)
		{
			gPoints samplePointsThis = GetSamplePointsThis(0, 0.0);
			return samplePointsThis.TestOffsetSide(ECSMatrix.GetInvertion().Transform(pt));
		}

		/// <summary>
		/// The sampled outline is offset rather than the bulge vertices, with a pixel size of
		/// 1/1024 of the bounding-box height, so arcs come back as runs of points. Closed pieces
		/// lose their repeated last point and get the closed flag, and every piece is moved to
		/// world coordinates and given this polyline's properties.
		/// </summary>
		public vdCurves getOffsetCurveEx(double offsetDist, int curveResolution, double Equality)
		{
			vdCurves exOffsetCurves = new vdCurves();
			vdArray<Vertexes> exOffsetPieces = OffsetStatic.Offset(new Vertexes(GetSamplePoints(curveResolution, BoundingBox.Height / 1024.0)), offsetDist);
			if (exOffsetPieces != null)
			{
				foreach (Vertexes item in exOffsetPieces)
				{
					bool pieceClosed = item.IsClosed();
					if (pieceClosed)
					{
						item.RemoveAt(item.Count - 1);
					}
					ECSMatrix.Transform(item);
					vdPolyline piecePoly = new vdPolyline();
					piecePoly.SetUnRegisterDocument(Document);
					piecePoly.MatchProperties(this, null);
					piecePoly.VertexList = item;
					if (pieceClosed)
					{
						piecePoly.Flag = VdConstPlineFlag.PlFlagCLOSE;
					}
					exOffsetCurves.AddItem(piecePoly);
				}
			}
			return exOffsetCurves;
		}

		/// <summary>
		/// Offsets the polyline by offsetDist and returns one polyline per resulting piece, already
		/// in world coordinates. Closed results drop their duplicated last vertex and are flagged
		/// closed instead.
		/// </summary>
		public override vdCurves getOffsetCurve(double offsetDist)
		{
			vdCurves offsetCurves = new vdCurves();
			// A copy of the vertex list is offset, so this polyline is never changed.
			Vertexes v = new Vertexes(VertexList);
			// A closed flag is made explicit by repeating the first vertex, so the offset routine
			// sees the closing segment.
			if (Flag == VdConstPlineFlag.PlFlagCLOSE && !v.IsClosed(0.0001))
			{
				v.Add((Vertex)VertexList[0].Clone());
			}
			// The offset runs in the ECS, and each piece is moved back with ECSMatrix.Transform
			// below.
			ECSMatrix.GetInvertion().Transform(v);
			// Spline polylines are offset on their samples (17 per span) and the results are
			// marked as fitting splines again.
			Vertexes original = new Vertexes(GetSamplePoints((SPlineFlag != 0) ? 17 : 0, 0.0));
			if (SPlineFlag != 0)
			{
				v = original;
			}
			vdArray<Vertexes> offsetPieces = OffsetStatic.Offset(v, original, offsetDist);
			if (offsetPieces != null)
			{
				foreach (Vertexes item in offsetPieces)
				{
					bool isClosedPiece = item.IsClosed();
					if (isClosedPiece)
					{
						item.RemoveAt(item.Count - 1);
					}
					ECSMatrix.Transform(item);
					vdPolyline offsetPoly = new vdPolyline();
					offsetPoly.SetUnRegisterDocument(Document);
					offsetPoly.MatchProperties(this, null);
					offsetPoly.VertexList = item;
					if (isClosedPiece)
					{
						offsetPoly.Flag = VdConstPlineFlag.PlFlagCLOSE;
					}
					else
					{
						offsetPoly.Flag = VdConstPlineFlag.PlFlagOPEN;
					}
					if (SPlineFlag != 0)
					{
						offsetPoly.SPlineFlag = VdConstSplineFlag.SFlagFITTING;
					}
					// Update clears the new polyline's caches after its flags were set.
					offsetPoly.Update();
					offsetCurves.AddItem(offsetPoly);
				}
			}
			return offsetCurves;
		}

		/// <summary>
		/// Convenience overload that discards the fitting points and the degree.
		/// </summary>
		public void getSplineData(out gPoints controlpoints, out DoubleArray knots, out DoubleArray weights, out Vector startTangent, out Vector endTangent)
		{
			gPoints FittingPoints = null;
			getSplineData(out controlpoints, out knots, out weights, out startTangent, out endTangent, out FittingPoints);
		}

		/// <summary>
		/// Discards only the degree.
		/// </summary>
		public void getSplineData(out gPoints controlpoints, out DoubleArray knots, out DoubleArray weights, out Vector startTangent, out Vector endTangent, out gPoints FittingPoints)
		{
			int degree = 0;
			getSplineData(out degree, out controlpoints, out knots, out weights, out startTangent, out endTangent, out FittingPoints);
		}

		/// <summary>
		/// Produces spline data in world coordinates. Fitting splines are interpolated in the plane
		/// of the points; control-point splines use the vertices as control points and compute
		/// knots and weights. The interpolation runs in a plane-local frame, so results are
		/// transformed back by the inverse plane and then by ECSMatrix.
		/// </summary>
		public void getSplineData(out int degree, out gPoints controlpoints, out DoubleArray knots, out DoubleArray weights, out Vector startTangent, out Vector endTangent, out gPoints FittingPoints)
		{
			degree = 3;
			bool closedLoop = Flag == VdConstPlineFlag.PlFlagCLOSE;
			startTangent = StartTangent;
			endTangent = EndTangent;
			knots = new DoubleArray();
			weights = new DoubleArray();
			controlpoints = new gPoints();
			FittingPoints = null;
			gPoints vertexPoints = new gPoints();
			foreach (Vertex item in (IEnumerable)VertexList)
			{
				// The vertex points are copied without their bulges, which play no part in a
				// spline.
				vertexPoints.Add(new gPoint(item.VertexPoint));
			}
			if (closedLoop)
			{
				// makeClosed repeats the first point, so a closed spline passes back through its
				// start.
				vertexPoints.makeClosed();
			}
			if (SPlineFlag == VdConstSplineFlag.SFlagFITTING)
			{
				// The points go from world to the ECS and then into the frame of their own plane,
				// where the interpolation works in two dimensions; the tangents follow the same
				// two transforms.
				Matrix invertion = ECSMatrix.GetInvertion();
				gPoints planarPoints = new gPoints();
				planarPoints.AddRange(vertexPoints);
				invertion.Transform(planarPoints);
				Matrix plane = planarPoints.GetPlane();
				plane.Transform(planarPoints);
				Vector planeStartTangent = null;
				Vector planeEndTangent = null;
				if ((object)StartTangent != (object)null)
				{
					planeStartTangent = new Vector(StartTangent);
					invertion.TransformVector(planeStartTangent, false);
					plane.TransformVector(planeStartTangent, false);
				}
				if ((object)EndTangent != (object)null)
				{
					planeEndTangent = new Vector(EndTangent);
					invertion.TransformVector(planeEndTangent, false);
					plane.TransformVector(planeEndTangent, false);
				}
				// The tangent out parameters are overwritten with the tangents the interpolation
				// returns.
				BSpline interpolatedCubicBSpline = BSpline.GetInterpolatedCubicBSpline(planarPoints, closedLoop, 8, planeStartTangent, planeEndTangent, out startTangent, out endTangent);
				FittingPoints = new gPoints();
				if (interpolatedCubicBSpline != null)
				{
					degree = interpolatedCubicBSpline.Degree;
					knots.AddRange(interpolatedCubicBSpline.Knots);
					weights.AddRange(interpolatedCubicBSpline.Weights);
					controlpoints.AddRange(interpolatedCubicBSpline.ControlPoints);
					plane.GetInvertion().Transform(controlpoints);
					ECSMatrix.Transform(controlpoints);
					if (interpolatedCubicBSpline.FittingPoints != null)
					{
						FittingPoints.AddRange(interpolatedCubicBSpline.FittingPoints);
						plane.GetInvertion().Transform(FittingPoints);
						ECSMatrix.Transform(FittingPoints);
					}
					else
					{
						FittingPoints.AddRange(vertexPoints);
					}
				}
				else
				{
					controlpoints = vertexPoints;
					FittingPoints.AddRange(vertexPoints);
				}
			}
			else
			{
				// Control-point branch: the vertex points are moved into the ECS and used as the
				// control points; SFlagQUADRATIC gives degree 2, every other spline degree 3.
				ECSMatrix.GetInvertion().Transform(vertexPoints);
				degree = 3;
				if (SPlineFlag == VdConstSplineFlag.SFlagQUADRATIC)
				{
					degree = 2;
				}
				controlpoints.AddRange(vertexPoints);
				// Knots and weights come from a BSpline built on the points in their plane frame,
				// using the stored Weights and Knots.
				if (vertexPoints.Count > 2)
				{
					gPoints planarControlPoints = new gPoints();
					planarControlPoints.AddRange(vertexPoints);
					planarControlPoints.GetPlane().Transform(planarControlPoints);
					BSpline controlSpline = new BSpline(planarControlPoints, 8, closedLoop, degree, Weights, Knots);
					degree = controlSpline.Degree;
					foreach (double knot in controlSpline.Knots)
					{
						knots.Add(knot);
					}
					foreach (double weight in controlSpline.Weights)
					{
						weights.Add(weight);
					}
				}
				else
				{
					// With two or fewer points the knot vector is count + degree zeros: two points
					// at degree 3 give five zeros, and weights stay empty.
					for (int i = 0; i < vertexPoints.Count + degree; i++)
					{
						knots.Add(0.0);
					}
				}
				// The control points are moved back to world coordinates.
				ECSMatrix.Transform(controlpoints);
			}
		}

		/// <summary>
		/// Stored knots are used only when there are more knots than vertices; otherwise they are
		/// computed, matching the threshold Serialize uses to decide whether knots are stored.
		/// </summary>
		public DoubleArray CalculateKnots()
		{
			if (Knots.Count > VertexList.Count)
			{
				return Knots;
			}
			gPoints controlpoints = null;
			DoubleArray knots = null;
			DoubleArray weights = null;
			Vector startTangent = null;
			Vector endTangent = null;
			getSplineData(out controlpoints, out knots, out weights, out startTangent, out endTangent);
			return knots;
		}

		/// <summary>
		/// Returns the control points in world coordinates; for a control-point spline these are
		/// the vertex points themselves.
		/// </summary>
		public gPoints CalculateControlPoints()
		{
			gPoints controlpoints = null;
			DoubleArray knots = null;
			DoubleArray weights = null;
			Vector startTangent = null;
			Vector endTangent = null;
			getSplineData(out controlpoints, out knots, out weights, out startTangent, out endTangent);
			return controlpoints;
		}

		/// <summary>
		/// Repeatedly joins curves from the selection onto this polyline until no more attach. The
		/// whole pass is one undo group, and the joined curves are returned. When isHatchValidated
		/// is set, joining stops once the outline closes.
		/// </summary>
		internal vdEntities JoinEntities(vdSelection entities, double equality, bool isHatchValidated, bool use2dcompare)
		{
			vdEntities joinedEntities = new vdEntities();
			if (entities == null || entities.Count == 0)
			{
				return joinedEntities;
			}
			if (Document != null)
			{
				// Opening the undo group before any join makes every VertexList change below undo
				// as a single step.
				Document.UndoHistory.StoreUndoGroup(begin: true);
			}
			vdEntities candidateCurves = new vdEntities();
			// Only curves take part; other figures in the selection are ignored.
			foreach (vdFigure item in (IEnumerable)entities)
			{
				if (item is vdCurve)
				{
					candidateCurves.AddItem(item);
				}
			}
			bool joinedOne;
			do
			{
				joinedOne = false;
				// After each successful join the scan starts again from the first candidate,
				// because the new free end may now match a curve that failed before. The outer
				// loop ends after a full scan with no join.
				for (int i = 0; i < candidateCurves.Count; i++)
				{
					if (isHatchValidated && VertexList.IsClosed())
					{
						break;
					}
					joinedOne = JoinEntity((vdCurve)candidateCurves[i], equality, use2dcompare);
					if (joinedOne)
					{
						joinedEntities.AddItem(candidateCurves[i]);
						candidateCurves.RemoveAt(i);
						break;
					}
				}
			}
			while (joinedOne);
			if (Document != null)
			{
				// The group is closed on the normal return path only when a document exists,
				// matching how it was opened.
				Document.UndoHistory.StoreUndoGroup(begin: false);
			}
			return joinedEntities;
		}

		/// <summary>
		/// Uses 3D point matching and does not stop at a closed outline.
		/// </summary>
		public vdEntities JoinEntities(vdSelection entities, double equality)
		{
			return JoinEntities(entities, equality, isHatchValidated: false, use2dcompare: false);
		}

		public vdEntities JoinEntities(vdSelection entities, double equality, bool use2dcompare)
		{
			return JoinEntities(entities, equality, isHatchValidated: false, use2dcompare);
		}

		/// <summary>
		/// Compares end points in 3D.
		/// </summary>
		public bool JoinEntity(vdCurve _figure, double equality)
		{
			return JoinEntity(_figure, equality, use2dcompare: false);
		}

		private static bool AreEqualPoints(gPoint p1, gPoint p2, double equality, bool use2dcompare)
		{
			// With use2dcompare only x and y are compared, so end points at different elevations
			// still match.
			if (!use2dcompare)
			{
				return p1.AreEqual(p2, equality);
			}
			return Globals.AreEqual(p1.x, p2.x, equality) && Globals.AreEqual(p1.y, p2.y, equality);
		}

		/// <summary>
		/// Appends a curve that shares an end point with this polyline, reversing either side as
		/// needed. A curve with opposite extrusion is accepted only when neither side has bulges or
		/// spline data, because flipping the plane would invert the arcs.
		/// </summary>
		public bool JoinEntity(vdCurve _figure, double equality, bool use2dcompare)
		{
			if (_figure == null)
			{
				return false;
			}
			// A closed outline with more than two vertices has no free end to join to.
			if (VertexList.IsClosed() && VertexList.Count > 2)
			{
				return false;
			}
			bool oppositeExtrusion = false;
			bool hasArcsOrSpline = true;
			// Any figure that is not a polyline counts as curved here, as does a polyline with
			// bulges or a spline flag.
			hasArcsOrSpline = HasBulges() || !(_figure is vdPolyline) || ((vdPolyline)_figure).SPlineFlag != 0 || ((vdPolyline)_figure).HasBulges();
			if (!_figure.ExtrusionVector.AreEqual(ExtrusionVector))
			{
				oppositeExtrusion = (_figure.ExtrusionVector * -1.0).AreEqual(ExtrusionVector);
				if (!oppositeExtrusion && hasArcsOrSpline)
				{
					return false;
				}
			}
			// The other figure's ECS, used below to move its locally built points to world
			// coordinates.
			Matrix eCSMatrix = _figure.ECSMatrix;
			Vertexes appendedVertexes = new Vertexes();
			if (_figure is vdPolyline)
			{
				vdPolyline joinPolyline = (vdPolyline)_figure;
				// A polyline with fewer than two vertices has no segment to add.
				if (joinPolyline.VertexList.Count <= 1)
				{
					return false;
				}
				if (joinPolyline.SPlineFlag != 0)
				{
					// A spline polyline is sampled and the samples are moved to world coordinates,
					// so the joined result is a plain polyline.
					gPoints samplePoints = joinPolyline.GetSamplePoints(0, 0.0);
					eCSMatrix.Transform(samplePoints);
					appendedVertexes.AddRange(samplePoints);
				}
				else
				{
					// Plain polyline vertices are already stored in world coordinates, so they are
					// appended as they are, bulges included.
					appendedVertexes.AddRange(joinPolyline.VertexList);
				}
			}
			else if (_figure is vdArc)
			{
				vdArc joinArc = (vdArc)_figure;
				gPoint arcCenter = new gPoint();
				// The arc's vertices are built around a zero center and then placed by eCSMatrix;
				// the bulge describes the arc's sweep and changes sign for opposite extrusion.
				double arcBulge = Globals.Arc2Bulge(arcCenter, joinArc.Radius, joinArc.StartAngle, joinArc.EndAngle);
				if (oppositeExtrusion)
				{
					arcBulge *= -1.0;
				}
				appendedVertexes.Add(new Vertex(gPoint.Polar(arcCenter, joinArc.StartAngle, joinArc.Radius), arcBulge));
				appendedVertexes.Add(new Vertex(gPoint.Polar(arcCenter, joinArc.EndAngle, joinArc.Radius), arcBulge));
				eCSMatrix.Transform(appendedVertexes);
			}
			else
			{
				// Any other curve is sampled and added as points in world coordinates.
				gPoints samplePoints2 = _figure.GetSamplePoints(0, 0.0);
				eCSMatrix.Transform(samplePoints2);
				appendedVertexes.AddRange(samplePoints2);
			}
			if (oppositeExtrusion)
			{
				appendedVertexes.Reverse();
			}
			Vertexes ownVertexes = VertexList.Clone() as Vertexes;
			// An empty list takes the other curve's vertices unchanged.
			if (ownVertexes.Count > 0)
			{
				gPoint appendedStart = appendedVertexes[0].VertexPoint;
				gPoint appendedEnd = appendedVertexes.Last().VertexPoint;
				// Matching the other curve's start to this start means this list is reversed, so
				// the join happens at this polyline's end.
				if (AreEqualPoints(appendedStart, ownVertexes[0].VertexPoint, equality, use2dcompare))
				{
					ownVertexes.Reverse();
				}
				else if (AreEqualPoints(appendedEnd, ownVertexes[0].VertexPoint, equality, use2dcompare))
				{
					// The other curve's end meets this start. If its start does not also meet this
					// end, both lists are reversed: this list then ends at its old start and the
					// other curve begins there.
					if (!AreEqualPoints(appendedStart, ownVertexes.Last(), equality, use2dcompare))
					{
						ownVertexes.Reverse();
						appendedVertexes.Reverse();
					}
				}
				else if (!AreEqualPoints(appendedStart, ownVertexes.Last(), equality, use2dcompare))
				{
					if (AreEqualPoints(appendedEnd, ownVertexes.Last(), equality, use2dcompare))
					{
						appendedVertexes.Reverse();
					}
					else
					{
						return false;
					}
				}
				// The shared vertex is removed from this list; the appended curve supplies it
				// again.
				ownVertexes.RemoveAt(ownVertexes.Count - 1);
			}
			ownVertexes.AddRange(appendedVertexes);
			// The joined list goes through the VertexList setter, so the join is recorded in
			// history; Update is left to the caller.
			VertexList = ownVertexes;
			return true;
		}

		/// <summary>
		/// Rotates the vertex list so the vertex at pt becomes the first one. For closed shapes the
		/// result is closed again by duplicating the new start at the end. Returns false when pt is
		/// not already a vertex, so callers insert the point first.
		/// </summary>
		private bool SetStartVertex(gPoint pt)
		{
			int newStartIndex = VertexList.FindVertexPoint(pt);
			if (newStartIndex == -1)
			{
				return false;
			}
			// The new list is sized to the old count before filling.
			Vertexes rotated = new Vertexes(VertexList.Count);
			for (int i = 0; i < VertexList.Count; i++)
			{
				// The modulo wraps the index; with 5 vertices and newStartIndex = 3 the new order is 3, 4,
				// 0, 1, 2.
				rotated.Add(VertexList[(newStartIndex + i) % VertexList.Count]);
			}
			// A closed flag or closed list must stay closed after the rotation, so the new start
			// is repeated at the end if it is not already.
			if (VertexList.IsClosed() || Flag == VdConstPlineFlag.PlFlagCLOSE)
			{
				if (!rotated.IsClosed())
				{
					rotated.makeClosed();
				}
			}
			VertexList = rotated;
			return true;
		}

		/// <summary>
		/// Builds the pairs of adjacent non-degenerate segments for filleting, each with a point
		/// near the middle of both segments. Zero-length segments are skipped and index is
		/// decreased for each one removed before it, so it keeps pointing at the same corner. For
		/// an open polyline the first entry is empty.
		/// </summary>
		private vdArray<FilletParams> GetFilletPoints(ref int index)
		{
			bool closedOutline = VertexList.IsClosed() || Flag == VdConstPlineFlag.PlFlagCLOSE;
			vdArray<FilletParams> cornerParams = new vdArray<FilletParams>();
			double distSoFar = 0.0;
			// Segments come from the cache, so Update must have run after the latest vertex
			// change.
			CalculateEntities();
			vdEntities validSegments = new vdEntities();
			int entityIndex = -1;
			foreach (vdFigure mEntity in mEntities)
			{
				entityIndex++;
				vdCurve segmentCurve = mEntity as vdCurve;
				if (segmentCurve == null || Globals.AreEqualLength(segmentCurve.Length(), 0.0))
				{
					if (entityIndex < index)
					{
						index--;
					}
				}
				else
				{
					validSegments.AddItem(segmentCurve);
				}
			}
			// distSoFar is the distance from the start to the beginning of the current segment.
			// Example: an open polyline with segments 4, 6 and 10 gives an empty first entry, then
			// points at 2 and 7 for the first corner, then at 7 and 15 for the second.
			for (entityIndex = 0; entityIndex < validSegments.Count; entityIndex++)
			{
				FilletParams item = default(FilletParams);
				if (entityIndex == 0)
				{
					if (!closedOutline)
					{
						vdCurve firstSegment = validSegments[entityIndex] as vdCurve;
						distSoFar += firstSegment.Length();
						cornerParams.AddItem(item);
						continue;
					}
					// For a closed outline the first corner joins the last segment to the first,
					// with its point halfway along the last segment.
					item.curve1 = (validSegments[validSegments.Count - 1] as vdCurve);
					item.ptOnCurve1 = getPointAtDist(Length() - item.curve1.Length() / 2.0);
				}
				else
				{
					item.curve1 = (validSegments[entityIndex - 1] as vdCurve);
					item.ptOnCurve1 = getPointAtDist(distSoFar - item.curve1.Length() / 2.0);
				}
				item.curve2 = (validSegments[entityIndex] as vdCurve);
				item.ptOnCurve2 = getPointAtDist(distSoFar + item.curve2.Length() / 2.0);
				distSoFar += item.curve2.Length();
				cornerParams.AddItem(item);
			}
			return cornerParams;
		}

		/// <summary>
		/// Fillets every corner with the given radius. A non-standard extrusion is handled by
		/// filleting a flattened copy and mapping the result back. Equalities are tightened to
		/// 0.0001 for the operation and restored afterwards.
		/// </summary>
		public void FilletRadius(double Radius)
		{
			if (Globals.AreEqual(Radius, 0.0, Globals.DefaultLinearEquality) || VertexList.Count <= 1)
			{
				return;
			}
			if (SPlineFlag != 0)
			{
				return;
			}
			// Collects, in order, the trimmed segments and the fillet arcs to be joined into the
			// new outline.
			vdEntities entities = new vdEntities();
			bool anyFilleted = false;
			if (!ExtrusionVector.Is001())
			{
				vdPolyline flatCopy = (vdPolyline)Clone(Document);
				Matrix eCSMatrix = new Matrix(ECSMatrix);
				eCSMatrix.GetInvertion().Transform(flatCopy.VertexList, CheckMirror: false);
				flatCopy.ExtrusionVector = new Vector();
				flatCopy.FilletRadius(Radius);
				eCSMatrix.Transform(flatCopy.VertexList, CheckMirror: false);
				VertexList = flatCopy.VertexList;
				Update();
				return;
			}
			double defaultPointEquality = Globals.DefaultPointEquality;
			double defaultLinearEquality = Globals.DefaultLinearEquality;
			Globals.DefaultPointEquality = 0.0001;
			Globals.DefaultLinearEquality = 0.0001;
			int index = -1;
			vdArray<FilletParams> filletPoints = GetFilletPoints(ref index);
			// Each corner's first segment is added, followed by the arc when a fillet was made;
			// internalFilletRadius2 may have trimmed the segments in place, so the list holds the
			// trimmed pieces.
			foreach (FilletParams item in filletPoints)
			{
				vdArc filletArc = internalFilletRadius2(Radius, item.curve1, item.curve2, item.ptOnCurve1, item.ptOnCurve2);
				entities.AddItem(item.curve1);
				if (filletArc != null)
				{
					anyFilleted = true;
					entities.AddItem(filletArc);
				}
			}
			// For an open polyline the last segment is never a first segment of a corner, so it is
			// added here if it is still missing.
			if (filletPoints != null && filletPoints.Count > 0 && !entities.FindItem(filletPoints.last().curve2))
			{
				entities.AddItem(filletPoints.last().curve2);
			}
			if (anyFilleted)
			{
				// Non-planar polylines without bulges are rejoined from sampled segments, so the
				// arcs turn into straight runs.
				bool joinSampled = SPlineFlag == VdConstSplineFlag.SFlagSTANDARD && !Is2D() && !HasBulges();
				bool allJoined = false;
				vdPolyline rejoinedOutline = new vdPolyline();
				rejoinedOutline.MatchProperties(this, Document);
				rejoinedOutline.VertexList = new Vertexes();
				foreach (vdFigure filletEntity in (IEnumerable)entities)
				{
					vdCurve joinCurve = filletEntity as vdCurve;
					if (joinSampled)
					{
						gPoints curveSamplePoints = joinCurve.GetSamplePoints(0, 0.0);
						joinCurve.ECSMatrix.Transform(curveSamplePoints);
						joinCurve = new vdPolyline
						{
							VertexList = new Vertexes(curveSamplePoints),
							ExtrusionVector = ((vdCurve)filletEntity).ExtrusionVector
						};
					}
					// The pieces are chained in order onto an empty polyline with this polyline's
					// properties; the first piece that fails to join stops the chain.
					allJoined = rejoinedOutline.JoinEntity(joinCurve, Globals.DefaultPointEquality);
					if (!allJoined)
					{
						break;
					}
				}
				// If any piece fails to join, the original vertex list is kept.
				if (allJoined)
				{
					rejoinedOutline.VertexList.RemoveEqualPoints();
					VertexList = rejoinedOutline.VertexList;
				}
			}
			// The tolerances are restored on this path; the flattened branch above has returned
			// earlier and did not change them.
			Globals.DefaultPointEquality = defaultPointEquality;
			Globals.DefaultLinearEquality = defaultLinearEquality;
			Update();
		}

		/// <summary>
		/// Index counts corners as listed by GetFilletPoints: for an open polyline corner i lies
		/// between segments i − 1 and i, and corner 0 is the empty entry.
		/// </summary>
		public bool FilletRadiusAtIndex(double Radius, int Index)
		{
			if (Globals.AreEqual(Radius, 0.0, Globals.DefaultLinearEquality) || VertexList.Count <= 1)
			{
				return false;
			}
			if (SPlineFlag != 0)
			{
				return false;
			}
			// A non-standard extrusion is handled like FilletRadius: a flattened copy is filleted
			// and the result is mapped back.
			if (!ExtrusionVector.Is001())
			{
				vdPolyline flatPoly = (vdPolyline)Clone(Document);
				Matrix eCSMatrix = new Matrix(ECSMatrix);
				eCSMatrix.GetInvertion().Transform(flatPoly.VertexList, CheckMirror: false);
				flatPoly.ExtrusionVector = new Vector();
				bool filleted = flatPoly.FilletRadiusAtIndex(Radius, Index);
				eCSMatrix.Transform(flatPoly.VertexList, CheckMirror: false);
				VertexList = flatPoly.VertexList;
				Update();
				return filleted;
			}
			vdEntities entities = new vdEntities();
			vdArray<FilletParams> filletPoints = GetFilletPoints(ref Index);
			// GetFilletPoints has already lowered Index for zero-length segments before it, so the
			// bound check uses the corrected value.
			if (Index >= filletPoints.Count)
			{
				return false;
			}
			double defaultPointEquality = Globals.DefaultPointEquality;
			double defaultLinearEquality = Globals.DefaultLinearEquality;
			Globals.DefaultPointEquality = 0.0001;
			Globals.DefaultLinearEquality = 0.0001;
			int cornerIndex = 0;
			bool indexFilleted = false;
			vdArc cornerArc = null;
			foreach (FilletParams item in filletPoints)
			{
				// Only the chosen corner is filleted; every other corner's segments are added
				// unchanged.
				if (cornerIndex == Index)
				{
					cornerArc = internalFilletRadius2(Radius, item.curve1, item.curve2, item.ptOnCurve1, item.ptOnCurve2);
				}
				entities.AddItem(item.curve1);
				if (cornerIndex == Index && cornerArc != null)
				{
					indexFilleted = true;
					entities.AddItem(cornerArc);
				}
				cornerIndex++;
			}
			if (filletPoints != null && filletPoints.Count > 0 && !entities.FindItem(filletPoints.last().curve2))
			{
				entities.AddItem(filletPoints.last().curve2);
			}
			if (indexFilleted)
			{
				bool rejoinSampled = SPlineFlag == VdConstSplineFlag.SFlagSTANDARD && !Is2D() && !HasBulges();
				bool rejoinedAll = false;
				vdPolyline rejoinedPoly = new vdPolyline();
				rejoinedPoly.MatchProperties(this, Document);
				rejoinedPoly.VertexList = new Vertexes();
				foreach (vdFigure rejoinEntity in (IEnumerable)entities)
				{
					vdCurve rejoinCurve = rejoinEntity as vdCurve;
					if (rejoinSampled)
					{
						gPoints rejoinSamples = rejoinCurve.GetSamplePoints(0, 0.0);
						rejoinCurve.ECSMatrix.Transform(rejoinSamples);
						rejoinCurve = new vdPolyline
						{
							VertexList = new Vertexes(rejoinSamples),
							ExtrusionVector = ((vdCurve)rejoinEntity).ExtrusionVector
						};
					}
					rejoinedAll = rejoinedPoly.JoinEntity(rejoinCurve, Globals.DefaultPointEquality);
					if (!rejoinedAll)
					{
						break;
					}
				}
				if (rejoinedAll)
				{
					rejoinedPoly.VertexList.RemoveEqualPoints();
					VertexList = rejoinedPoly.VertexList;
				}
				else
				{
					// A failed rejoin leaves the vertices as they were and makes the method return
					// false.
					cornerArc = null;
				}
			}
			Globals.DefaultPointEquality = defaultPointEquality;
			Globals.DefaultLinearEquality = defaultLinearEquality;
			Update();
			return cornerArc != null;
		}

		/// <summary>
		/// Fillets two segments and returns the arc, or null. When the arc's ends do not lie on the
		/// original segments or the trimmed segments leave the polyline, both segments are restored
		/// from clones and the fillet is rejected.
		/// </summary>
		private vdArc internalFilletRadius2(double Radius, vdCurve seg1, vdCurve seg2, gPoint p1, gPoint p2)
		{
			if (seg1 == null || seg2 == null)
			{
				return null;
			}
			// Zero-length segments cannot be filleted.
			if (Globals.AreEqual(seg1.Length(), 0.0, 1E-07))
			{
				return null;
			}
			if (Globals.AreEqual(seg2.Length(), 0.0, 1E-07))
			{
				return null;
			}
			// Clones taken before the fillet allow both segments to be restored if the result is
			// rejected.
			vdCurve seg1Copy = seg1.Clone(null) as vdCurve;
			vdCurve seg2Copy = seg2.Clone(null) as vdCurve;
			IvdFillet seg1Fillet = seg1 as IvdFillet;
			IvdFillet seg2Fillet = seg2 as IvdFillet;
			// Both segments must support filleting; lines and arcs are used here.
			if (seg1Fillet == null || seg2Fillet == null)
			{
				return null;
			}
			vdArc arc = new vdArc();
			bool filletDone = seg1Fillet.Fillet(Radius, ref seg2, p1, p2, out arc);
			// A zero-length arc is also rejected, as are trimmed segments whose end points are no
			// longer on this polyline.
			if (arc != null && ((!seg1Copy.PointOnCurve(arc.getStartPoint(), IsInECS: false) && !seg2Copy.PointOnCurve(arc.getStartPoint(), IsInECS: false)) || (!seg1Copy.PointOnCurve(arc.getEndPoint(), IsInECS: false) && !seg2Copy.PointOnCurve(arc.getEndPoint(), IsInECS: false)) || Globals.AreEqual(arc.Length(), 0.0, 1E-07) || !PointOnCurve(seg1.getStartPoint(), IsInECS: false) || !PointOnCurve(seg1.getEndPoint(), IsInECS: false) || !PointOnCurve(seg2.getStartPoint(), IsInECS: false) || !PointOnCurve(seg2.getEndPoint(), IsInECS: false)))
			{
				arc = null;
				seg1.MatchProperties(seg1Copy, Document);
				seg2.MatchProperties(seg2Copy, Document);
				filletDone = false;
			}
			if (!filletDone)
			{
				return null;
			}
			return arc;
		}

		/// <summary>
		/// Fillets a segment of this polyline against a segment of another line, arc or polyline.
		/// All segments plus the arc are rejoined into a new vertex list. The other figure's
		/// segment is looked up by pointOnThis, so that point must be near both figures.
		/// </summary>
		public bool Fillet(double Radius, ref vdCurve withObject, gPoint pointOnThis, gPoint pointOnWithObject, out vdArc arc)
		{
			arc = null;
			// The segment under pointOnThis on this polyline is the one that gets filleted.
			int thisSegIndex = SegmentIndexFromPoint(pointOnThis, Globals.DefaultPointEquality);
			if (thisSegIndex == -1)
			{
				return false;
			}
			vdCurve thisSegment = GetFigureAtSegmentIndex(thisSegIndex);
			if (thisSegment == null)
			{
				return false;
			}
			IvdFillet thisSegFillet = thisSegment as IvdFillet;
			if (thisSegFillet == null)
			{
				return false;
			}
			// Lines and arcs are converted to polylines, so both figures are handled as segment
			// lists.
			vdPolyline withPoly = new vdPolyline();
			if (withObject is vdLine)
			{
				withPoly = ((vdLine)(object)withObject).AsPolyline();
			}
			else if (withObject is vdArc)
			{
				withPoly = ((vdArc)(object)withObject).AsPolyline();
			}
			else
			{
				if (!(withObject is vdPolyline))
				{
					return false;
				}
				withPoly = (vdPolyline)withObject;
			}
			int withSegIndex = withPoly.SegmentIndexFromPoint(pointOnThis, Globals.DefaultPointEquality);
			if (withSegIndex == -1)
			{
				return false;
			}
			vdCurve withSegment = withPoly.GetFigureAtSegmentIndex(withSegIndex);
			if (withSegment == null)
			{
				return false;
			}
			if (!(withSegment is IvdFillet))
			{
				return false;
			}
			// The two segments are trimmed by the fillet, which also returns the arc.
			if (!thisSegFillet.Fillet(Radius, ref withSegment, pointOnThis, pointOnWithObject, out arc))
			{
				return false;
			}
			// The join set holds this polyline's filleted segment, its other segments, the arc,
			// and every segment of the other figure with the filleted one replacing its original.
			vdSelection joinSet = new vdSelection();
			joinSet.AddItem(thisSegFillet);
			int thisSegCount = GetNumSegments();
			for (int i = 0; i < thisSegCount; i++)
			{
				if (i != thisSegIndex)
				{
					joinSet.AddItem(GetSegmentAtIndex(i));
				}
			}
			if (arc != null)
			{
				joinSet.AddItem(arc);
			}
			int withSegCount = withPoly.GetNumSegments();
			for (int i = 0; i < withSegCount; i++)
			{
				if (i == withSegIndex)
				{
					joinSet.AddItem(withSegment);
				}
				else
				{
					joinSet.AddItem(withPoly.GetSegmentAtIndex(i));
				}
			}
			vdPolyline joinedPoly = new vdPolyline();
			// The pieces are chained in any order with 2D matching at tolerance 0.0001, starting
			// from an empty polyline.
			vdEntities joinedParts = joinedPoly.JoinEntities(joinSet, 0.0001, isHatchValidated: false, use2dcompare: true);
			// Nothing joined, or an empty result, means failure and no change to this polyline.
			if (joinedParts.Count <= 0 || joinedPoly.VertexList.Count <= 0)
			{
				return false;
			}
			VertexList = joinedPoly.VertexList;
			Update();
			return true;
		}

		/// <summary>
		/// True when any vertex has a non-zero bulge, as decided by the vertex list.
		/// </summary>
		public bool HasBulges()
		{
			return VertexList.HasBulges();
		}

		/// <summary>
		/// Planarity is tested against the extrusion direction with DefaultCompareZEquality as the
		/// z tolerance.
		/// </summary>
		public bool Is2D()
		{
			return VertexList.Is2D(Globals.DefaultCompareZEquality, ExtrusionVector);
		}

		/// <summary>
		/// Signed area in the ECS plane; the sign gives the orientation that IsClockwise and the
		/// boolean operations rely on. Splines and non-planar shapes use their sampled outline.
		/// </summary>
		public double Area(bool CheckSelfIntersect)
		{
			if (SPlineFlag != 0 || !Is2D())
			{
				return GetSamplePointsThis(0, 0.0).Area();
			}
			Matrix invertion = ECSMatrix.GetInvertion();
			// For a closed flag without an explicit closing vertex the start point is appended, so
			// the closing edge counts: a square stored as four vertices is measured with a fifth.
			Vertexes v = (Vertexes)mVertexes.Clone();
			if (Flag == VdConstPlineFlag.PlFlagCLOSE && !VertexList.Last().AreEqual(getStartPoint()))
			{
				v.Add(getStartPoint());
			}
			invertion.Transform(v);
			return v.Area(CheckSelfIntersect);
		}

		/// <summary>
		/// The parameterless override passes true, so self intersections are checked.
		/// </summary>
		public override double Area()
		{
			return Area(CheckSelfIntersect: true);
		}

		/// <summary>
		/// Returns null when the vertex list reports no self intersection, otherwise the crossing
		/// points.
		/// </summary>
		public gPoints SelfIntersectPoints()
		{
			gPoints gps = null;
			if (VertexList.SelfIntersect(out gps) == 0)
			{
				return null;
			}
			return gps;
		}

		/// <summary>
		/// Segment lengths use arcs only for planar polylines; otherwise bulges are ignored and
		/// chords are measured. The closing segment counts only when Flag is closed.
		/// </summary>
		public override double Length()
		{
			if (SPlineFlag != 0)
			{
				return GetSamplePointsThis(0, 0.0).Length();
			}
			bool isPlanar = Is2D();
			Matrix invertion = ECSMatrix.GetInvertion();
			Vertexes ecsVertexes = (Vertexes)mVertexes.Clone();
			invertion.Transform(ecsVertexes);
			double totalLength = 0.0;
			gPoint segCenter = default(gPoint);
			double segRadius = 0.0;
			double segStartAngle = 0.0;
			double segEndAngle = 0.0;
			// The last vertex adds the closing segment only for a closed flag.
			for (int i = 0; i < ecsVertexes.Count; i++)
			{
				Vertex thisVertex = ecsVertexes[i];
				Vertex nextVertex;
				if (i == ecsVertexes.Count - 1)
				{
					if (Flag != VdConstPlineFlag.PlFlagCLOSE)
					{
						continue;
					}
					nextVertex = ecsVertexes[0];
				}
				else
				{
					nextVertex = ecsVertexes[i + 1];
				}
				bool isArcSegment = false;
				if (isPlanar)
				{
					isArcSegment = Globals.Bulge2Arc(thisVertex, nextVertex, out segCenter, out segRadius, out segStartAngle, out segEndAngle);
				}
				if (!isArcSegment)
				{
					totalLength += thisVertex.Distance3D(nextVertex);
				}
				else
				{
					// Arc length is radius times sweep: a half circle of radius 2 adds 2π ≈ 6.283.
					totalLength += segRadius * Globals.FixAngle(segEndAngle - segStartAngle);
				}
			}
			return totalLength;
		}

		/// <summary>
		/// Parameters start at 0, so adding this offset in getSubPoly and BreakInternal leaves them
		/// unchanged.
		/// </summary>
		public override double getFirstOffsetParam()
		{
			return 0.0;
		}

		public override double getStartParam()
		{
			return 0.0;
		}

		public override double getEndParam()
		{
			return Length();
		}

		/// <summary>
		/// Returns a new point, so callers may change it freely; null for an empty list.
		/// </summary>
		public override gPoint getStartPoint()
		{
			if (mVertexes.Count == 0)
			{
				return null;
			}
			return new gPoint(mVertexes[0].VertexPoint);
		}

		public override gPoint getEndPoint()
		{
			if (mVertexes.Count == 0)
			{
				return null;
			}
			// With a closed flag the last segment returns to the start, so the end point is the
			// start point.
			if (Flag == VdConstPlineFlag.PlFlagCLOSE)
			{
				return getStartPoint();
			}
			return new gPoint(mVertexes.Last().VertexPoint);
		}

		/// <summary>
		/// The parameter of a polyline is its arc length from the start vertex. getDistAtParam,
		/// getParamAtDist, getDistAtPoint and getPointAtDist are therefore identity mappings, and
		/// getEndParam returns Length().
		/// </summary>
		public override double getDistAtParam(double param)
		{
			return param;
		}

		public override double getParamAtDist(double dist)
		{
			return dist;
		}

		public override double getDistAtPoint(gPoint pt)
		{
			return getParamAtPoint(pt);
		}

		public override gPoint getPointAtDist(double dist)
		{
			return getPointAtParam(dist);
		}

		/// <summary>
		/// Resolves a distance along the curve to a point. Spline polylines are walked on a
		/// 128-sample approximation; standard polylines walk the exploded segments and accumulate
		/// their lengths until the segment containing param is found.
		/// </summary>
		public override gPoint getPointAtParam(double param)
		{
			if (!IsParamValid(param))
			{
				throw new vdGeneralException("Wrong input param.");
			}
			// Params within the linear tolerance of either end return the exact end point instead
			// of walking the segments.
			if (Globals.AreEqual(param, getStartParam(), Globals.DefaultLinearEquality))
			{
				return getStartPoint();
			}
			if (Globals.AreEqual(param, getEndParam(), Globals.DefaultLinearEquality))
			{
				return getEndPoint();
			}
			if (mVertexes.Count < 2)
			{
				return null;
			}
			if (SPlineFlag != 0)
			{
				// Splines are walked on their samples; the distance is measured in 3D and the
				// point is moved back to world coordinates.
				gPoint splinePoint = GetSamplePointsThis(128, 0.0).getPointAtDist3d(param);
				return ECSMatrix.Transform(splinePoint);
			}
			CalculateEntities();
			if (mEntities == null)
			{
				return null;
			}
			double distBefore = 0.0;
			double segLength = 0.0;
			// segVertexIndex is the vertex that starts the current segment, which needs one cached
			// segment per vertex.
			int segVertexIndex = 0;
			foreach (vdCurve segCurve in mEntities)
			{
				segLength = segCurve.Length();
				if (distBefore + segLength > param)
				{
					// An arc segment from a vertex with negative bulge runs in the opposite
					// angular direction to the polyline, so the distance is measured from the
					// arc's far end. For an arc of length 10 entered at accumulated distance 30,
					// param 33 maps to 10 - 3 = 7 along the arc.
					if (segCurve is vdArc && mVertexes[segVertexIndex].Bulge < 0.0)
					{
						return segCurve.getPointAtDist(segLength - (param - distBefore));
					}
					return segCurve.getPointAtDist(param - distBefore);
				}
				distBefore += segLength;
				segVertexIndex++;
			}
			// Reached when param lies past the summed segment length even though IsParamValid
			// accepted it, for example on an open polyline whose last vertex adds no segment.
			throw new vdGeneralException("Wrong input param.");
		}

		public override Vector getTangentAtPoint(gPoint pickPoint, out gPoint pointOnCurve)
		{
			// The pick is snapped to the curve first; that point is what the caller gets back.
			pointOnCurve = getClosestPointTo(pickPoint);
			if (pointOnCurve == null)
			{
				return null;
			}
			// Spline polylines return null, with pointOnCurve already set.
			if (SPlineFlag != 0)
			{
				return null;
			}
			// The snapped point picks the segment whose own tangent is returned.
			int tangentSegIndex = SegmentIndexFromPoint(pointOnCurve, Globals.DefaultPointEquality);
			if (tangentSegIndex < 0)
			{
				return null;
			}
			vdCurve figureAtSegmentIndex = GetFigureAtSegmentIndex(tangentSegIndex);
			if (figureAtSegmentIndex == null)
			{
				return null;
			}
			return figureAtSegmentIndex.getTangentAtPoint(pickPoint, out pointOnCurve);
		}

		/// <summary>
		/// Inverse of getPointAtParam. It throws rather than returning a sentinel when the point is
		/// not on the curve, so callers such as getSubPoly and Break wrap it in try/catch.
		/// </summary>
		public override double getParamAtPoint(gPoint pt)
		{
			if (!PointOnCurve(pt, IsInECS: false))
			{
				throw new vdGeneralException("Wrong input param.");
			}
			if (SPlineFlag != 0)
			{
				// The point is moved into the ECS and its distance is measured in 2D along
				// 128-resolution samples; a result outside the valid range throws.
				gPoint pt2 = ECSMatrix.GetInvertion().Transform(pt);
				double distAtPoint2d = GetSamplePointsThis(128, 0.0).getDistAtPoint2d(pt2);
				if (!IsParamValid(distAtPoint2d))
				{
					throw new vdGeneralException("Wrong input param.");
				}
				return distAtPoint2d;
			}
			CalculateEntities();
			if (mEntities == null)
			{
				// An empty cache gives 0.
				return 0.0;
			}
			double paramSoFar = 0.0;
			int pointVertexIndex = 0;
			foreach (vdCurve pointSegment in mEntities)
			{
				if (pointSegment.PointOnCurve(pt, IsInECS: false))
				{
					// Mirrors the reversed-arc handling in getPointAtParam so that both directions
					// agree: the distance along a negative-bulge arc is counted from its end.
					if (pointSegment is vdArc && mVertexes[pointVertexIndex].Bulge < 0.0)
					{
						paramSoFar += pointSegment.Length() - pointSegment.getDistAtPoint(pt);
					}
					else
					{
						paramSoFar += pointSegment.getDistAtPoint(pt);
					}
					return paramSoFar;
				}
				paramSoFar += pointSegment.Length();
				pointVertexIndex++;
			}
			throw new vdGeneralException("Wrong input param.");
		}

		public override bool PointOnCurve(gPoint pt, bool IsInECS)
		{
			// IsInECS false means pt is in world coordinates. Splines are tested in 2D against
			// their 128-resolution samples, and standard polylines ask each cached segment in
			// turn.
			if (!IsInECS)
			{
				if (SPlineFlag != 0)
				{
					return GetSamplePointsThis(128, 0.0).PointOnThis2d(ECSMatrix.GetInvertion().Transform(pt));
				}
				CalculateEntities();
				if (mEntities == null)
				{
					return false;
				}
				foreach (object mEntity in mEntities)
				{
					if (((vdCurve)mEntity).PointOnCurve(pt, IsInECS: false))
					{
						return true;
					}
				}
				return false;
			}
			// An ECS point is moved to world coordinates and tested the same way.
			return PointOnCurve(ECSMatrix.Transform(pt), IsInECS: false);
		}

		/// <summary>
		/// Splits the bulge of the arc segment containing param into the bulge before and after
		/// that point. For a line segment both outputs stay zero and the call still succeeds.
		/// </summary>
		public bool BulgeAtParam(double param, out double bulge, out double PreviousBulge)
		{
			bulge = 0.0;
			PreviousBulge = 0.0;
			// The same segment lookup as InsertPointAtParam uses, so both see the same segment.
			int bulgeSegIndex = SegmentIndexFromParam(param);
			if (bulgeSegIndex == -1)
			{
				return false;
			}
			vdCurve figureAtSegmentIndex = GetFigureAtSegmentIndex(bulgeSegIndex);
			if (figureAtSegmentIndex == null)
			{
				return false;
			}
			if (figureAtSegmentIndex is vdLine)
			{
				return true;
			}
			vdArc segArc = figureAtSegmentIndex as vdArc;
			if (segArc == null)
			{
				return true;
			}
			// The split point's angle around the center is measured in the arc's ECS. Example: a
			// quarter arc split at its middle gives two equal half-sweep bulges.
			gPoint pt = getPointAtParam(param);
			gPoint vertexPoint = new gPoint(VertexList[bulgeSegIndex].VertexPoint);
			gPoint segStart = figureAtSegmentIndex.getStartPoint();
			Matrix invertion = segArc.ECSMatrix.GetInvertion();
			gPoint center = invertion.Transform(segArc.Center);
			pt = invertion.Transform(pt);
			double angle = Globals.GetAngle(center, pt);
			// When the exploded arc starts at the segment's vertex, the arc and the polyline run
			// the same way. Otherwise the arc was built reversed, so the two halves swap and their
			// bulges change sign.
			if (segStart.AreEqual(vertexPoint, Globals.DefaultPointEquality))
			{
				PreviousBulge = Globals.Arc2Bulge(new gPoint(), segArc.Radius, segArc.StartAngle, angle);
				bulge = Globals.Arc2Bulge(new gPoint(), segArc.Radius, angle, segArc.EndAngle);
			}
			else
			{
				bulge = Globals.Arc2Bulge(new gPoint(), segArc.Radius, segArc.StartAngle, angle);
				bulge *= -1.0;
				PreviousBulge = Globals.Arc2Bulge(new gPoint(), segArc.Radius, angle, segArc.EndAngle);
				PreviousBulge *= -1.0;
			}
			return true;
		}

		/// <summary>
		/// Returns the index of the segment that contains the given distance, or -1 for splines,
		/// invalid params or an empty cache. A distance that equals a segment end within
		/// DefaultLinearEquality belongs to the next segment, except at the very end of the last
		/// segment, which still maps to the last index.
		/// </summary>
		public int SegmentIndexFromParam(double param)
		{
			if (SPlineFlag != 0)
			{
				return -1;
			}
			if (!IsParamValid(param))
			{
				return -1;
			}
			double targetDist = getDistAtParam(param);
			CalculateEntities();
			if (mEntities == null)
			{
				return -1;
			}
			double lengthBefore = 0.0;
			double entityLength = 0.0;
			int segmentIndex = 0;
			foreach (object mEntity in mEntities)
			{
				// Example with segments of length 3 and 4: param 3 fails 3 + 0 − tolerance > 3 on
				// the first segment and passes on the second, giving 1; param 7 equals the total
				// on the last segment and also gives 1.
				entityLength = ((vdCurve)mEntity).Length();
				// Subtracting the tolerance makes a param sitting exactly on an interior vertex
				// select the following segment; the first test keeps the end point of the whole
				// curve from falling off the last segment.
				if ((segmentIndex == mEntities.Count - 1 && Globals.AreEqual(lengthBefore + entityLength, targetDist, Globals.DefaultLinearEquality)) || lengthBefore + entityLength - Globals.DefaultLinearEquality > targetDist)
				{
					return segmentIndex;
				}
				lengthBefore += entityLength;
				segmentIndex++;
			}
			return -1;
		}

		/// <summary>
		/// Splits the segment at param by inserting a vertex, keeping the arc shape: the original
		/// vertex receives the bulge of the first sub-arc and the new vertex the bulge of the
		/// second. Returns true without change when a vertex already exists at that point.
		/// </summary>
		public bool InsertPointAtParam(double param)
		{
			bool result = false;
			if (!IsParamValid(param))
			{
				result = false;
			}
			else
			{
				int insertSegIndex = SegmentIndexFromParam(param);
				if (insertSegIndex == -1)
				{
					result = false;
				}
				else
				{
					gPoint insertPoint = getPointAtParam(param);
					// When a vertex already exists at the point, nothing is inserted and the call
					// still succeeds.
					if (mVertexes.FindVertexPoint(insertPoint) != -1)
					{
						result = true;
					}
					else
					{
						double bulge = 0.0;
						double PreviousBulge = 0.0;
						if (!BulgeAtParam(param, out bulge, out PreviousBulge))
						{
							result = false;
						}
						else
						{
							// The bulge must be set before InsertVertex, because the index insertSegIndex
							// still refers to the start vertex of the segment being split only
							// until the new vertex is inserted after it.
							VertexList[insertSegIndex].Bulge = PreviousBulge;
							InsertVertex(insertSegIndex, new Vertex(insertPoint, bulge));
							// Update after inserting clears the cache, so the next param lookup
							// sees the split segment.
							Update();
							result = true;
						}
					}
				}
			}
			return result;
		}

		/// <summary>
		/// Removes the part between param1 and param2. On a closed outline with the pick point
		/// outside that range, the curve is restarted at param2 and the complementary span is
		/// removed instead.
		/// </summary>
		internal bool Trim(double param1, double param2, double ptparam, out vdFigure newEntity)
		{
			newEntity = null;
			if (SPlineFlag != 0)
			{
				return false;
			}
			if (VertexList.Count < 2)
			{
				return false;
			}
			// The params are put in increasing order, so the span between them is well defined.
			if (param1 > param2)
			{
				double swapParam = param1;
				param1 = param2;
				param2 = swapParam;
			}
			// Closure is judged from the sampled outline, so both a closed flag and a repeated
			// last vertex count.
			if (GetSamplePoints(0, 0.0).IsClosed())
			{
				if (ptparam < param1 || ptparam > param2)
				{
					if (InsertPointAtParam(param2) && SetStartVertex(getPointAtParam(param2)))
					{
						Update();
						// Example: length 20, params 5 and 8, pick at 15. The curve restarts at 8
						// and BreakInternal(0, 17) removes the 17 units from 8 round to 5, leaving
						// the 3-unit span between them.
						return BreakInternal(0.0, Length() - (param2 - param1), out newEntity);
					}
				}
			}
			return BreakInternal(param1, param2, out newEntity);
		}

		internal vdPolyline getSubPoly(gPoint p1, gPoint p2)
		{
			if (SPlineFlag != 0)
			{
				return null;
			}
			if (VertexList.Count < 2)
			{
				return null;
			}
			// Both points are projected onto the curve, so points off the curve are accepted.
			gPoint closestTo1 = getClosestPointTo(p1);
			gPoint closestTo2 = getClosestPointTo(p2);
			if (closestTo1 == null || closestTo2 == null)
			{
				return null;
			}
			double subParam1 = default(double);
			double subParam2 = default(double);
			// getParamAtPoint throws for points it does not find on the curve; that ends with null
			// here.
			try
			{
				subParam1 = getParamAtPoint(closestTo1);
				subParam2 = getParamAtPoint(closestTo2);
				getStartParam();
				getEndParam();
			}
			catch
			{
				return null;
			}
			if (subParam1 > subParam2)
			{
				double swapSubParam = subParam1;
				subParam1 = subParam2;
				subParam2 = swapSubParam;
			}
			return getSubPoly(subParam1, subParam2);
		}

		/// <summary>
		/// Returns a copy of the span between two clamped params, or null when that span has zero
		/// length or a split point cannot be found.
		/// </summary>
		public vdPolyline getSubPoly(double param1, double param2)
		{
			double startParam = getStartParam();
			double endParam = getEndParam();
			// Params are clamped to the curve: with length 10, params −2 and 15 become 0 and 10.
			param1 = Math.Min(Math.Max(startParam, param1), endParam);
			param2 = Math.Min(Math.Max(startParam, param2), endParam);
			if (param1 > param2)
			{
				double swapValue = param1;
				param1 = param2;
				param2 = swapValue;
			}
			gPoint startPoint = getStartPoint();
			gPoint subStart = getPointAtParam(param1 + getFirstOffsetParam());
			gPoint subEnd = getPointAtParam(param2 + getFirstOffsetParam());
			getEndPoint();
			if (startPoint == null || subStart == null)
			{
				return null;
			}
			// The working copy gets this polyline's vertices and flags through MatchProperties; a
			// closed shape gets an explicit closing vertex and is opened, so its closing segment
			// can be split like any other.
			vdPolyline splitCopy = new vdPolyline();
			splitCopy.MatchProperties(this, null);
			if (splitCopy.Flag == VdConstPlineFlag.PlFlagCLOSE)
			{
				splitCopy.VertexList.Add(new Vertex(VertexList[0]));
			}
			splitCopy.Flag = VdConstPlineFlag.PlFlagOPEN;
			splitCopy.Update();
			double paramAtDist = param1 + getFirstOffsetParam();
			double paramAtDist2 = param2 + getFirstOffsetParam();
			if (!splitCopy.InsertPointAtParam(paramAtDist))
			{
				return null;
			}
			if (!splitCopy.InsertPointAtParam(paramAtDist2))
			{
				return null;
			}
			Vertexes splitVertexes = new Vertexes();
			splitVertexes.AddRange(splitCopy.VertexList);
			// Both split points are now vertices, so the sub list is the run between their
			// indexes.
			int startIndex = splitVertexes.FindVertexPoint(subStart);
			int endIndex = splitVertexes.FindVertexPoint(subEnd);
			// On a closed list the end point equals the start vertex; a positive param2 that finds
			// index 0 means the closing vertex.
			if (param2 > 0.0 && endIndex == 0 && splitVertexes.IsClosed())
			{
				endIndex = splitVertexes.Count - 1;
			}
			if (startIndex == -1 || endIndex == -1)
			{
				return null;
			}
			Vertexes subVertexes = new Vertexes();
			// The copies of the vertices keep their bulges, so arcs inside the span keep their
			// shape.
			for (int vertexIdx = startIndex; vertexIdx <= endIndex; vertexIdx++)
			{
				subVertexes.Add(new Vertex(splitVertexes[vertexIdx]));
			}
			vdPolyline subPoly = new vdPolyline();
			subPoly.SetUnRegisterDocument(Document);
			subPoly.MatchProperties(this, null);
			subPoly.VertexList = subVertexes;
			subPoly.Flag = VdConstPlineFlag.PlFlagOPEN;
			// A zero-length span gives null.
			if (Globals.AreEqual(subPoly.Length(), 0.0, Globals.DefaultLinearEquality))
			{
				return null;
			}
			return subPoly;
		}

		/// <summary>
		/// Computes start and end widths for each vertex of a piece cut from this polyline by
		/// linear interpolation along the original segment. For widths 2 to 4 over a segment of
		/// length 10, a cut at 5 starts at width 3. Vertices that cannot be located get -1.
		/// </summary>
		private DoubleArray FixedWidths(Vertexes v)
		{
			DoubleArray widthPairs = new DoubleArray();
			if (!HasWidths())
			{
				return widthPairs;
			}
			for (int i = 0; i < v.Count; i++)
			{
				double vertexStartWidth = -1.0;
				double vertexEndWidth = -1.0;
				try
				{
					double vertexParam = getParamAtPoint(v[i]);
					int segIdx = SegmentIndexFromParam(vertexParam);
					if (segIdx >= 0)
					{
						double segStartParam = getParamAtPoint(VertexList[segIdx]);
						double segEndParam = 0.0;
						// The last vertex's segment ends at the full length.
						segEndParam = ((segIdx != VertexList.Count - 1) ? getParamAtPoint(VertexList[segIdx + 1]) : Length());
						double segStartWidth = Widths[segIdx * 2];
						double segEndWidth = Widths[segIdx * 2 + 1];
						double widthDelta = (vertexParam - segStartParam) * (segEndWidth - segStartWidth) / (segEndParam - segStartParam);
						vertexStartWidth = segStartWidth + widthDelta;
						vertexEndWidth = segEndWidth;
						// When the cut falls inside a segment, the preceding vertex's end width is
						// lowered to meet the cut. In the 2-to-4 example above, an end width of 4
						// drops by 4 − 2 − 1 = 1 to 3.
						if (widthDelta > Globals.DefaultLinearEquality && widthPairs.Count > 0)
						{
							widthPairs[widthPairs.Count - 1] -= segEndWidth - segStartWidth - widthDelta;
						}
					}
				}
				catch
				{
				}
				widthPairs.Add(vertexStartWidth);
				widthPairs.Add(vertexEndWidth);
			}
			return widthPairs;
		}

		/// <summary>
		/// Leftover pieces that meet at the old start are joined into one open polyline.
		/// </summary>
		internal bool BreakInternal(double param1, double param2, out vdFigure newEntity)
		{
			return BreakInternal(param1, param2, out newEntity, JoinPoints: true);
		}

		/// <summary>
		/// Breaks the polyline between two params, all in one undo group. On a closed shape whose
		/// start meets the end, the two remaining pieces are joined into one open polyline.
		/// Otherwise this object keeps the first piece and a new polyline for the second is added
		/// to the owner's entities. A zero-length result marks this object deleted.
		/// </summary>
		internal bool BreakInternal(double param1, double param2, out vdFigure newEntity, bool JoinPoints)
		{
			newEntity = null;
			bool result = false;
			gPoint startPoint = getStartPoint();
			// The break points are taken from this polyline before any change, so later index
			// lookups can find them.
			gPoint breakStart = getPointAtParam(param1 + getFirstOffsetParam());
			gPoint breakEnd = getPointAtParam(param2 + getFirstOffsetParam());
			getEndPoint();
			if (startPoint == null || breakStart == null)
			{
				return false;
			}
			if (Document != null)
			{
				Document.UndoHistory.StoreUndoGroup(begin: true);
			}
			// The working copy gets an explicit closing vertex and is opened, so a break across
			// the old start point can be located.
			vdPolyline workCopy = new vdPolyline();
			workCopy.MatchProperties(this, null);
			if (workCopy.Flag == VdConstPlineFlag.PlFlagCLOSE)
			{
				workCopy.VertexList.Add(new Vertex(VertexList[0]));
			}
			workCopy.Flag = VdConstPlineFlag.PlFlagOPEN;
			workCopy.Update();
			double defaultPointEquality = Globals.DefaultPointEquality;
			// Vertex matching during the break uses the break tolerance; the previous point
			// equality is restored before returning.
			Globals.DefaultPointEquality = Globals.DefaultBreakEquality;
			if (workCopy.InsertPointAtParam(param1 + getFirstOffsetParam()) && workCopy.InsertPointAtParam(param2 + getFirstOffsetParam()))
			{
				Vertexes allVertexes = new Vertexes();
				allVertexes.AddRange(workCopy.VertexList);
				int breakStartIndex = allVertexes.FindVertexPoint(breakStart);
				int breakEndIndex = allVertexes.FindVertexPoint(breakEnd);
				if (breakStartIndex != -1 && breakEndIndex != -1)
				{
					Vertexes headVertexes = new Vertexes();
					Vertexes tailVertexes = new Vertexes();
					// The head runs from the first vertex up to the break start, and the tail from
					// the break end to the last vertex.
					for (int i = 0; i <= breakStartIndex; i++)
					{
						headVertexes.Add(new Vertex(allVertexes[i]));
					}
					for (int i = breakEndIndex; i < allVertexes.Count; i++)
					{
						tailVertexes.Add(new Vertex(allVertexes[i]));
					}
					Vertexes rejoinedVertexes = null;
					if (JoinPoints && Globals.AreEqualPoint(headVertexes[0], tailVertexes.Last()))
					{
						// When the head's first point equals the tail's last, the shape was
						// closed. The halves are reversed, joined at that shared point and
						// reversed again, giving one open run from the break end round to the
						// break start.
						headVertexes.Reverse();
						tailVertexes.Reverse();
						rejoinedVertexes = Vertexes.Join(headVertexes, tailVertexes);
						// For a zero-length break the two break points coincide, and one vertex at
						// breakEndIndex is removed before the final reversal.
						if (Globals.AreEqualLength(param1, param2))
						{
							rejoinedVertexes.RemoveAt(breakEndIndex);
						}
						rejoinedVertexes.Reverse();
					}
					if (rejoinedVertexes != null)
					{
						// FixedWidths measures against the current geometry, so the widths must be
						// computed before VertexList is replaced.
						Widths = FixedWidths(rejoinedVertexes);
						VertexList = rejoinedVertexes;
						Flag = VdConstPlineFlag.PlFlagOPEN;
						Update();
					}
					else
					{
						// Widths for both pieces are computed before this polyline's vertices
						// change.
						DoubleArray headWidths = FixedWidths(headVertexes);
						DoubleArray tailWidths = FixedWidths(tailVertexes);
						VertexList = headVertexes;
						Widths = headWidths;
						Flag = VdConstPlineFlag.PlFlagOPEN;
						Update();
						// The tail is added to the owner's collection only when the owner is a
						// vdEntities and the tail has length.
						vdEntities ownerEntities = Owner as vdEntities;
						vdPolyline tailPoly = new vdPolyline();
						tailPoly.SetUnRegisterDocument(Document);
						tailPoly.MatchProperties(this, null);
						tailPoly.VertexList = tailVertexes;
						tailPoly.Widths = tailWidths;
						newEntity = tailPoly;
						if (Globals.AreEqual(tailPoly.Length(), 0.0, Globals.DefaultLinearEquality))
						{
							newEntity = null;
						}
						if (ownerEntities != null && newEntity != null)
						{
							ownerEntities.AddItem(newEntity);
						}
					}
					// A zero-length remainder marks this polyline deleted rather than leaving an
					// empty figure.
					if (Globals.AreEqual(Length(), 0.0, Globals.DefaultLinearEquality))
					{
						Deleted = true;
					}
					result = true;
				}
			}
			// The point equality is restored before the undo group closes.
			Globals.DefaultPointEquality = defaultPointEquality;
			if (Document != null)
			{
				Document.UndoHistory.StoreUndoGroup(begin: false);
			}
			return result;
		}

		public override bool Split(gPoint point, vdSelection newEntities)
		{
			// Splitting at either end point is refused.
			if (Globals.AreEqualPoint(getStartPoint(), point))
			{
				return false;
			}
			if (Globals.AreEqualPoint(getEndPoint(), point))
			{
				return false;
			}
			if (!PointOnCurve(point, IsInECS: false))
			{
				return false;
			}
			vdPolyline splitSource = (vdPolyline)Clone(Document);
			// Both pieces are computed from a clone: from the start to the point, and from the
			// point's param to the end.
			newEntities.AddItem(splitSource.getSubPoly(getStartPoint(), point));
			newEntities.AddItem(splitSource.getSubPoly(getParamAtPoint(point), Length()));
			return newEntities.Count > 0;
		}

		/// <summary>
		/// Returns the vertex lists obtained by splitting at the points closest to pts, sorted by
		/// distance and with duplicates removed. Null means fewer than two pieces. On a closed
		/// outline the first and last pieces are rejoined, because the start vertex is not a real
		/// split.
		/// </summary>
		public vdArray<Vertexes> SplitPolylineWithPoints(gPoints pts)
		{
			if (SPlineFlag != 0)
			{
				return null;
			}
			if (VertexList.Count < 2)
			{
				return null;
			}
			DoubleArray pointParams = new DoubleArray();
			gPoints splitPoints = new gPoints();
			// Each point is projected onto the curve; points that cannot be projected are skipped.
			foreach (gPoint pt in pts)
			{
				gPoint closestPointTo = getClosestPointTo(pt);
				if (!(closestPointTo == null))
				{
					splitPoints.Add(closestPointTo);
					pointParams.Add(getParamAtPoint(closestPointTo));
				}
			}
			double iParam = 0.0;
			double jParam = 0.0;
			// Points and params are sorted together, so each point stays paired with its param.
			for (int i = 0; i < splitPoints.Count; i++)
			{
				iParam = pointParams[i];
				for (int j = i + 1; j < splitPoints.Count; j++)
				{
					jParam = pointParams[j];
					if (iParam > jParam)
					{
						gPoint swapSplitPoint = splitPoints[i];
						splitPoints[i] = splitPoints[j];
						splitPoints[j] = swapSplitPoint;
						double swapParamValue = pointParams[i];
						pointParams[i] = pointParams[j];
						pointParams[j] = swapParamValue;
						iParam = jParam;
					}
				}
			}
			gPoints distinctPoints = new gPoints();
			DoubleArray distinctParams = new DoubleArray();
			int lastDistinct = 0;
			// Params within point equality of the last kept one are dropped as repeats.
			distinctPoints.Add(splitPoints[0]);
			distinctParams.Add(pointParams[0]);
			for (int i = 1; i < pointParams.Count; i++)
			{
				if (Globals.AreEqual(distinctParams[lastDistinct], pointParams[i], Globals.DefaultPointEquality))
				{
					continue;
				}
				distinctPoints.Add(splitPoints[i]);
				distinctParams.Add(pointParams[i]);
				lastDistinct++;
			}
			if (distinctPoints.Count < 1)
			{
				return null;
			}
			// The working clone has an explicit closing vertex and is opened, so its segments can
			// be indexed from start to end.
			vdPolyline splitPoly = (vdPolyline)Clone(null);
			if (splitPoly.Flag == VdConstPlineFlag.PlFlagCLOSE)
			{
				splitPoly.VertexList.makeClosed();
			}
			splitPoly.Flag = VdConstPlineFlag.PlFlagOPEN;
			splitPoly.VertexList.RemoveEqualPoints();
			for (int i = 0; i < distinctParams.Count; i++)
			{
				// Each split param becomes a vertex, so every piece starts and ends on a vertex.
				splitPoly.InsertPointAtParam(distinctParams[i]);
			}
			Int32Array breakIndexes = new Int32Array();
			// breakIndexes holds 0, the segment index found at each split param, and the last
			// vertex index. A param on an interior vertex selects the following segment, so a
			// split at vertex 2 of 5 gives 0, 2 and 4, and the pieces 0–2 and 2–4.
			breakIndexes.Add((object)0);
			for (int i = 0; i < distinctParams.Count; i++)
			{
				int breakSegIndex = splitPoly.SegmentIndexFromParam(distinctParams[i]);
				if (breakSegIndex >= 0)
				{
					breakIndexes.Add((object)breakSegIndex);
				}
			}
			breakIndexes.Add((object)(splitPoly.VertexList.Count - 1));
			// Fewer than three entries means no split point was found.
			if (breakIndexes.Count < 3)
			{
				return null;
			}
			vdArray<Vertexes> splitPieces = new vdArray<Vertexes>();
			for (int i = 0; i < breakIndexes.Count - 1; i++)
			{
				// Equal neighbouring indexes would give an empty piece and are skipped.
				if (breakIndexes[i] == breakIndexes[i + 1])
				{
					continue;
				}
				Vertexes pieceVertexes = new Vertexes();
				for (int j = breakIndexes[i]; j <= breakIndexes[i + 1]; j++)
				{
					pieceVertexes.Add(new Vertex(splitPoly.VertexList[j]));
				}
				splitPieces.AddItem(pieceVertexes);
			}
			if (splitPieces.Count < 2)
			{
				return null;
			}
			if (splitPoly.VertexList.IsClosed())
			{
				splitPieces[0] = Vertexes.Join(splitPieces[0], splitPieces[splitPieces.Count - 1]);
				splitPieces.RemoveLast();
			}
			return splitPieces;
		}

		public override bool Break(gPoint p1, gPoint p2, out vdFigure newEntity)
		{
			// Spline polylines and single vertices cannot be broken.
			newEntity = null;
			if (SPlineFlag != 0)
			{
				return false;
			}
			if (VertexList.Count < 2)
			{
				return false;
			}
			// Both points are projected onto the curve and their params ordered; BreakInternal
			// then removes the span between them and may return a second piece in newEntity.
			gPoint nearP1 = getClosestPointTo(p1);
			gPoint nearP2 = getClosestPointTo(p2);
			if (nearP1 == null || nearP2 == null)
			{
				return false;
			}
			double breakParam1;
			double breakParam2;
			try
			{
				breakParam1 = getParamAtPoint(nearP1);
				breakParam2 = getParamAtPoint(nearP2);
				getStartParam();
				getEndParam();
			}
			catch
			{
				return false;
			}
			if (breakParam1 > breakParam2)
			{
				double swapBreakParam = breakParam1;
				breakParam1 = breakParam2;
				breakParam2 = swapBreakParam;
			}
			return BreakInternal(breakParam1, breakParam2, out newEntity);
		}

		internal int GetNumOfSubEntities(bool removeZeroLengthCurves)
		{
			// The cache is filled first; zero-length segments can be left out of the count.
			CalculateEntities();
			if (!removeZeroLengthCurves)
			{
				return mEntities.Count;
			}
			int subCount = 0;
			foreach (object mEntity in mEntities)
			{
				vdCurve subCurve = ((vdFigure)mEntity) as vdCurve;
				if (subCurve != null && !Globals.AreEqualLength(subCurve.Length(), 0.0))
				{
					subCount++;
				}
			}
			return subCount;
		}

		/// <summary>
		/// Lazily builds the segment cache without hatch explosion. The cache stays until Update
		/// clears it, so callers that edit mVertexes directly must call Update before querying
		/// segments again.
		/// </summary>
		private void CalculateEntities()
		{
			if (mEntities == null)
			{
				mEntities = InternalExplode(exlodeHatch: false);
			}
		}

		public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
		{
			// Matching an object to itself is skipped, since the setters would otherwise copy its
			// data onto itself.
			if ((object)this == (object)_from)
			{
				return;
			}
			base.MatchProperties(_from, thisdocument);
			// The hatch is copied from any hatch figure, not only from polylines.
			IvdHatchFigure hatchFigure = _from as IvdHatchFigure;
			if (hatchFigure != null)
			{
				HatchProperties = hatchFigure.HatchProperties;
			}
			vdPolyline fromPolyline = _from as vdPolyline;
			if (fromPolyline != null)
			{
				// The polyline data are copied through the setters, so each array and list is
				// cloned rather than shared.
				VertexList = fromPolyline.VertexList;
				if (fromPolyline.mWeights != null)
				{
					Weights = fromPolyline.Weights;
				}
				else
				{
					// A missing array is copied as null, so arrays left from before do not
					// survive; Widths becomes an empty array instead, per its setter.
					Weights = null;
				}
				if (fromPolyline.mKnots != null)
				{
					Knots = fromPolyline.Knots;
				}
				else
				{
					Knots = null;
				}
				if (fromPolyline.mWidths != null)
				{
					Widths = fromPolyline.Widths;
				}
				else
				{
					Widths = null;
				}
				SPlineFlag = fromPolyline.SPlineFlag;
				Flag = fromPolyline.Flag;
				StartTangent = fromPolyline.StartTangent;
				EndTangent = fromPolyline.EndTangent;
				// The sample cache is copied too, and an empty copy is stored as null.
				mSamplePoints = new gPoints();
				mSamplePoints.AddRange(fromPolyline.mSamplePoints);
				if (mSamplePoints.Count == 0)
				{
					mSamplePoints = null;
				}
				PLineDrawFlag = fromPolyline.PLineDrawFlag;
			}
		}

		/// <summary>
		/// Moves grip points. When all grips move, the whole shape is translated. Otherwise vertex
		/// grips move their vertices and adjust adjacent arc bulges so the arc keeps passing
		/// through its midpoint, while mid-segment grips reshape an arc or, on a line, move both
		/// end vertices by a recursive call.
		/// </summary>
		public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
		{
			// Returns at once when there are no indexes or no movement, or when the move event
			// handler returns true.
			if (Indexes == null || Indexes.Count == 0 || (dx == 0.0 && dy == 0.0 && dz == 0.0) || RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz))
			{
				return;
			}
			// The grip cache is rebuilt if its size no longer matches the current vertex and bulge
			// layout, because indexes refer to that layout.
			if (mGipPoints != null && mGipPoints.Count != GetValidGripPointsItems())
			{
				mGipPoints = null;
			}
			// The grip list has the vertex grips first, then one grip per segment that gets a
			// middle grip.
			gPoints gripPoints = GetGripPoints();
			// Moving every grip translates the whole shape, bulges and widths unchanged.
			if (Indexes.Count == gripPoints.Count)
			{
				Matrix matrix = new Matrix();
				matrix.TranslateMatrix(dx, dy, dz);
				Transformby(matrix);
			}
			else
			{
				vdArc adjacentArc = null;
				Vertexes movedVertexes = VertexList.Clone() as Vertexes;
				bool midGripInGroup = false;
				// Indexes below the vertex count are vertex grips; higher ones are middle grips.
				// midGripInGroup stops middle grips from being handled on their own when several
				// grips move together.
				foreach (int index in Indexes)
				{
					if (index < VertexList.Count)
					{
						movedVertexes[index].x += dx;
						movedVertexes[index].y += dy;
						movedVertexes[index].z += dz;
					}
					else if (Indexes.Count > 1)
					{
						midGripInGroup = true;
					}
				}
				// Update clears the old caches before segments are rebuilt from the moved
				// vertices.
				Update();
				bool reshapeArc = false;
				foreach (int index2 in Indexes)
				{
					// Segments are rebuilt from movedVertexes on every pass, so they include
					// bulges changed by earlier passes.
					mEntities = InternalExplode(exlodeHatch: false, movedVertexes);
					if (index2 < VertexList.Count)
					{
						if (mEntities != null && SPlineFlag == VdConstSplineFlag.SFlagSTANDARD)
						{
							if (index2 < mEntities.Count)
							{
								adjacentArc = (mEntities[index2] as vdArc);
							}
							// The outgoing arc is adjusted only for the closing segment of a
							// closed polyline whose first vertex is not moving too.
							reshapeArc = (Flag == VdConstPlineFlag.PlFlagCLOSE && index2 == mEntities.Count - 1 && !Indexes.Contains(0));
							if (adjacentArc != null && reshapeArc)
							{
								gPoint pointAtDist = adjacentArc.getPointAtDist(adjacentArc.Length() / 2.0);
								gPoint pt2 = new gPoint(movedVertexes[index2]);
								gPoint pt3;
								if (Flag == VdConstPlineFlag.PlFlagCLOSE && index2 == mEntities.Count - 1)
								{
									pt3 = new gPoint(movedVertexes[0]);
								}
								else if (index2 < VertexList.Count - 1)
								{
									pt3 = new gPoint(movedVertexes[index2 + 1]);
								}
								else
								{
									pt3 = new gPoint(movedVertexes[index2]);
								}
								gPoint Center2 = null;
								double Radius2 = 0.0;
								double StartAngle2 = 0.0;
								double EndAngle2 = 0.0;
								double bulge2 = 0.0;
								if (Globals.ArcFrom3Points(pt2, pt3, pointAtDist, out Center2, out Radius2, out StartAngle2, out EndAngle2))
								{
									bulge2 = Globals.Arc2Bulge(Center2, Radius2, StartAngle2, EndAngle2);
								}
								// If the fitted arc does not start at the segment's first point,
								// it runs the other way, so the bulge sign flips.
								if (!pt2.AreEqual(Center2.Polar(StartAngle2, Radius2), Globals.DefaultPointEquality))
								{
									bulge2 *= -1.0;
								}
								movedVertexes[index2].Bulge = bulge2;
							}
							adjacentArc = null;
							// The incoming arc is the segment ending at the moved vertex; for
							// vertex 0 of a closed polyline it is the closing segment.
							if (Flag == VdConstPlineFlag.PlFlagCLOSE && index2 == 0)
							{
								adjacentArc = (mEntities[mEntities.Count - 1] as vdArc);
							}
							else if (index2 > 0 && index2 < mEntities.Count)
							{
								adjacentArc = (mEntities[index2 - 1] as vdArc);
							}
							reshapeArc = (Flag == VdConstPlineFlag.PlFlagCLOSE && index2 == 0 && !Indexes.Contains(VertexList.Count - 1));
							if (adjacentArc != null && reshapeArc)
							{
								gPoint pointAtDist2 = adjacentArc.getPointAtDist(adjacentArc.Length() / 2.0);
								gPoint pt4;
								if (Flag == VdConstPlineFlag.PlFlagCLOSE && index2 == 0)
								{
									pt4 = new gPoint(movedVertexes[VertexList.Count - 1]);
								}
								else
								{
									pt4 = new gPoint(movedVertexes[index2 - 1]);
								}
								gPoint pt5 = new gPoint(movedVertexes[index2]);
								gPoint Center3 = null;
								double Radius3 = 0.0;
								double StartAngle3 = 0.0;
								double EndAngle3 = 0.0;
								double bulge3 = 0.0;
								if (Globals.ArcFrom3Points(pt4, pt5, pointAtDist2, out Center3, out Radius3, out StartAngle3, out EndAngle3))
								{
									bulge3 = Globals.Arc2Bulge(Center3, Radius3, StartAngle3, EndAngle3);
								}
								if (!pt4.AreEqual(Center3.Polar(StartAngle3, Radius3), Globals.DefaultPointEquality))
								{
									bulge3 *= -1.0;
								}
								// A NaN bulge, from a degenerate three-point arc, is replaced by a
								// straight segment.
								if (double.IsNaN(bulge3))
								{
									bulge3 = 0.0;
								}
								if (Flag == VdConstPlineFlag.PlFlagCLOSE && index2 == 0)
								{
									movedVertexes[VertexList.Count - 1].Bulge = bulge3;
								}
								else
								{
									movedVertexes[index2 - 1].Bulge = bulge3;
								}
							}
						}
					}
					else if (!midGripInGroup)
					{
						if (mEntities == null)
						{
							mEntities = InternalExplode(exlodeHatch: false, movedVertexes);
						}
						gripPoints = GetGripPoints();
						int gripSegIndex = -1;
						gPoint pt = new gPoint(gripPoints[index2]);
						pt.x += dx;
						pt.y += dy;
						pt.z += dz;
						if (index2 < gripPoints.Count)
						{
							// The grip's segment is found from its position before the move; a
							// grip that matches no segment is skipped.
							gripSegIndex = SegmentIndexFromPoint(gripPoints[index2], 1E-06);
						}
						if (gripSegIndex == -1)
						{
							continue;
						}
						// For an arc segment the grip moves the arc's midpoint: a new arc is
						// fitted through the segment's ends and the moved grip.
						adjacentArc = (mEntities[gripSegIndex] as vdArc);
						if (adjacentArc != null)
						{
							gPoint Center = null;
							double Radius = 0.0;
							double StartAngle = 0.0;
							double EndAngle = 0.0;
							double bulge = 0.0;
							if (Globals.ArcFrom3Points(adjacentArc.getStartPoint(), adjacentArc.getEndPoint(), pt, out Center, out Radius, out StartAngle, out EndAngle))
							{
								bulge = Globals.Arc2Bulge(Center, Radius, StartAngle, EndAngle);
							}
							if (!((gPoint)movedVertexes[gripSegIndex]).AreEqual(Center.Polar(StartAngle, Radius), Globals.DefaultPointEquality))
							{
								bulge *= -1.0;
							}
							if (double.IsNaN(bulge))
							{
								bulge = 0.0;
							}
							movedVertexes[gripSegIndex].Bulge = bulge;
							continue;
						}
						// A straight segment's middle grip moves both end vertices by recursing
						// with those two indexes, wrapping to vertex 0 after the last. The
						// recursive call assigns the vertices and calls Update, so this call
						// returns at once.
						Int32Array segEndIndexes = new Int32Array();
						segEndIndexes.AddItem(gripSegIndex);
						int segEndIndex = gripSegIndex + 1;
						if (segEndIndex >= VertexList.Count)
						{
							segEndIndex = 0;
						}
						segEndIndexes.AddItem(segEndIndex);
						MoveGripPointsAt(segEndIndexes, dx, dy, dz);
						return;
					}
				}
				// The moved vertices are stored through the setter, so the edit is recorded in
				// history.
				VertexList = movedVertexes;
			}
			Update();
		}

		/// <summary>
		/// Counts the grips: one per vertex, plus one per arc segment and, when middle grips are
		/// enabled, one per straight segment. The counting must match GetGripPoints.
		/// </summary>
		internal override int GetValidGripPointsItems()
		{
			// Example: a closed square with one bulged segment and middle grips turned off has 4 +
			// 1 = 5 grips.
			int gripCount = VertexList.Count;
			if (SPlineFlag != 0)
			{
				return gripCount;
			}
			bool planarPoly = Is2D();
			bool hasArcs = HasBulges();
			if (!planarPoly && hasArcs)
			{
				return gripCount;
			}
			for (int i = 0; i < VertexList.Count; i++)
			{
				Vertex vertex = new Vertex(VertexList[i]);
				Vertex vertex2;
				if (i == VertexList.Count - 1)
				{
					if (Flag != VdConstPlineFlag.PlFlagCLOSE)
					{
						continue;
					}
					vertex2 = new Vertex(VertexList[0]);
				}
				else
				{
					vertex2 = new Vertex(VertexList[i + 1]);
				}
				bool arcSegment = false;
				if (planarPoly && !Globals.AreEqual(vertex.Bulge, 0.0, Globals.DefaultBulgeEquality) && !Globals.AreEqual(vertex.Distance2D(vertex2), 0.0, Globals.DefaultBulgeEquality))
				{
					arcSegment = true;
				}
				if (!arcSegment)
				{
					if (Document != null && Document.GlobalRenderProperties != null && Document.GlobalRenderProperties.EnableMiddleGripForPolylines)
					{
						gripCount++;
					}
				}
				else
				{
					gripCount++;
				}
			}
			return gripCount;
		}

		public override gPoints GetGripPoints()
		{
			// Cached in mGipPoints until something clears it; MoveGripPointsAt clears it when its
			// size no longer matches.
			if (mGipPoints != null)
			{
				return mGipPoints;
			}
			mGipPoints = new gPoints();
			// An event handler may supply the grips itself, and its list is returned as is.
			if (RaiseOnGetGripPoints(mGipPoints))
			{
				return mGipPoints;
			}
			foreach (Vertex item in (IEnumerable)VertexList)
			{
				mGipPoints.Add(new gPoint(item.VertexPoint));
			}
			if (SPlineFlag != 0)
			{
				return mGipPoints;
			}
			bool planarOutline = Is2D();
			bool anyBulges = HasBulges();
			if (!planarOutline && anyBulges)
			{
				return mGipPoints;
			}
			Matrix invertion = ECSMatrix.GetInvertion();
			gPoint arcCenterPt = new gPoint();
			double Radius = 0.0;
			double StartAngle = 0.0;
			double EndAngle = 0.0;
			for (int i = 0; i < VertexList.Count; i++)
			{
				Vertex vertex = new Vertex(VertexList[i]);
				Vertex vertex2;
				if (i == VertexList.Count - 1)
				{
					if (Flag != VdConstPlineFlag.PlFlagCLOSE)
					{
						continue;
					}
					vertex2 = new Vertex(VertexList[0]);
				}
				else
				{
					vertex2 = new Vertex(VertexList[i + 1]);
				}
				vertex = invertion.Transform(vertex);
				vertex2 = invertion.Transform(vertex2);
				bool arcMidGrip = false;
				if (planarOutline)
				{
					arcMidGrip = Globals.Bulge2Arc(vertex, vertex2, out arcCenterPt, out Radius, out StartAngle, out EndAngle);
				}
				if (!arcMidGrip)
				{
					if (Document != null && Document.GlobalRenderProperties != null && Document.GlobalRenderProperties.EnableMiddleGripForPolylines)
					{
						mGipPoints.Add(ECSMatrix.Transform(gPoint.MidPoint(vertex, vertex2)));
					}
				}
				else
				{
					// The arc's grip sits at the middle angle. Start 0° and end 90° give 45°;
					// start 350° and end 10° give 350° + 20/2 = 360°, since FixAngle turns −340°
					// into 20°.
					mGipPoints.Add(ECSMatrix.Transform(gPoint.Polar(arcCenterPt, StartAngle + Globals.FixAngle(EndAngle - StartAngle) / 2.0, Radius)));
				}
			}
			return mGipPoints;
		}

		internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
			// The hatch follows the document only when the base class accepts the change.
			if (!base.SetDocument(document, isDocumentUnregister))
			{
				return false;
			}
			if (mHatchProperties != null)
			{
				mHatchProperties.SetDocument(document, isDocumentUnregister);
			}
			return true;
		}

		public override void InitializeProperties()
		{
			// Resets every polyline field to its default before the base class resets shared
			// properties.
			VertexList.RemoveAll();
			mSplineFlag = VdConstSplineFlag.SFlagSTANDARD;
			mFlag = VdConstPlineFlag.PlFlagOPEN;
			mWeights = null;
			mWidths = null;
			mKnots = null;
			mHatchProperties = null;
			mStartTangent = null;
			mEndTangent = null;
			mPLineDrawFlag = PLineDrawFlags.Default;
			base.InitializeProperties();
		}

		internal override bool InternalsetDocumentDefaults()
		{
			if (!base.InternalsetDocumentDefaults())
			{
				return false;
			}
			// A new polyline takes the document's active hatch when that hatch has a fill mode
			// set.
			if (Document.ActiveHatchProperties.FillMode != 0)
			{
				HatchProperties = Document.ActiveHatchProperties;
			}
			return true;
		}

		public override void InternalSetOwner(vdBaseObject owner)
		{
			base.InternalSetOwner(owner);
			// The hatch is owned by this polyline while the polyline has an owner, and is detached
			// when it loses one.
			vdBaseObject hatchOwner = (owner != null) ? this : null;
			if (mHatchProperties != null)
			{
				mHatchProperties.InternalSetOwner(hatchOwner);
			}
		}

		public override string ToString()
		{
			// Returns the localised display name for the runtime type.
			return GlobalizedDictionary.Dictionary[GetType().Name];
		}

		/// <summary>
		/// Samples the bulge outline in ECS. SegmentPoints records, for each sample, the index of
		/// the vertex that starts its segment. Arcs are sampled with a resolution derived from
		/// radius and sweep unless an explicit resolution without pixel size is given.
		/// </summary>
		internal gPoints GetBulgeSamplePoints(int curveResolution, double pixelSize)
		{
			int arcResolution = curveResolution;
			double arcPixelSize = pixelSize;
			// Without an explicit resolution and pixel size, arcs use the document's settings, or
			// 500 and 1 without a document.
			if (curveResolution == 0 || pixelSize == 0.0)
			{
				arcResolution = 500;
				arcPixelSize = 1.0;
				if (Document != null)
				{
					arcResolution = Document.ActiveLayOut.CurveResolution;
					arcPixelSize = Document.ActivePureDrawEntities.CurveResPixelSize;
				}
			}
			Matrix invertion = ECSMatrix.GetInvertion();
			gPoints bulgeSamples = new gPoints();
			gPoint bulgeCenter = new gPoint();
			double Radius = 0.0;
			double StartAngle = 0.0;
			double EndAngle = 0.0;
			Matrix matrix = new Matrix();
			bulgeSamples = new gPoints();
			bulgeSamples.SegmentPoints = new Int32Array();
			Vertex vertex = null;
			Vertex vertex2 = null;
			int lastVertexIndex = VertexList.Count - 1;
			for (int i = 0; i < VertexList.Count; i++)
			{
				vertex = invertion.Transform(VertexList[i]);
				// The last vertex adds the closing segment only for a closed flag; for an open
				// polyline the loop ends and vertex2 holds the last vertex.
				if (i == VertexList.Count - 1)
				{
					if (Flag != VdConstPlineFlag.PlFlagCLOSE)
					{
						break;
					}
					vertex2 = invertion.Transform(VertexList[0]);
					lastVertexIndex = 0;
				}
				else
				{
					vertex2 = invertion.Transform(VertexList[i + 1]);
					lastVertexIndex = i + 1;
				}
				// Straight segments add only their start vertex.
				if (!grBulgePline.bulge2Arc(vertex, vertex2, ref bulgeCenter, ref Radius, ref StartAngle, ref EndAngle))
				{
					bulgeSamples.SegmentPoints.AddItem(i);
					bulgeSamples.Add(new gPoint(vertex));
					continue;
				}
				int arcSegments;
				// An explicit segment count with no pixel size is used for every arc as given.
				if (pixelSize == 0.0 && curveResolution > 0)
				{
					arcSegments = curveResolution;
				}
				else
				{
					arcSegments = Globals.getArcNumSegments(arcResolution, arcPixelSize, Radius, EndAngle - StartAngle);
				}
				// The arc is sampled around the origin, its end point added, and the samples moved
				// by the center.
				gPoints arcPoints = Globals.GetArcSamplePoints(arcSegments, Radius, StartAngle, EndAngle);
				arcPoints.Add(gPoint.Polar(new gPoint(), EndAngle, Radius));
				// Negative bulges run clockwise, so the counter-clockwise samples are reversed to
				// follow the vertex order.
				if (VertexList[i].Bulge < 0.0)
				{
					arcPoints.Reverse();
				}
				matrix.IdentityMatrix();
				matrix.TranslateMatrix(bulgeCenter.x, bulgeCenter.y, bulgeCenter.z);
				// The arc's last point is skipped, because the next segment's start vertex or the
				// final point supplies it.
				for (int j = 0; j < arcPoints.Count - 1; j++)
				{
					bulgeSamples.SegmentPoints.AddItem(i);
					bulgeSamples.Add(matrix.Transform(arcPoints[j]));
				}
			}
			// The final end point is added once, tagged with its vertex index (0 for a closed
			// outline); a single-vertex open polyline gives no samples.
			if (vertex2 != null)
			{
				bulgeSamples.SegmentPoints.AddItem(lastVertexIndex);
				bulgeSamples.Add(new gPoint(vertex2));
			}
			return bulgeSamples;
		}

		internal gPoints GetSamplePoints(int curveResolution, double pixelSize, Vertexes verts)
		{
			if (SPlineFlag == VdConstSplineFlag.SFlagSTANDARD)
			{
				return GetBulgeSamplePoints(curveResolution, pixelSize);
			}
			// The spline is rebuilt as a grSPline in the ECS, with vertices and tangents moved
			// through the inverse ECS.
			Matrix matrix = new Matrix(ECSMatrix);
			matrix.Invert();
			grSPline splineCurve = new grSPline();
			splineCurve._Vertexes.AddRange(VertexList);
			splineCurve.mWeights = mWeights;
			splineCurve.mKnots = mKnots;
			if ((object)StartTangent != (object)null)
			{
				splineCurve.startTangent = new Vector(StartTangent);
			}
			if ((object)EndTangent != (object)null)
			{
				splineCurve.endTangent = new Vector(EndTangent);
			}
			matrix.Transform(splineCurve._Vertexes);
			if ((object)splineCurve.startTangent != (object)null)
			{
				matrix.TransformVector(splineCurve.startTangent, false);
			}
			if ((object)splineCurve.endTangent != (object)null)
			{
				matrix.TransformVector(splineCurve.endTangent, false);
			}
			splineCurve._isclosed = (Flag == VdConstPlineFlag.PlFlagCLOSE);
			splineCurve.mSplineFlag = (grSPline.SplineFlag)SPlineFlag;
			gPoints splineSamples = new gPoints();
			// An explicit segment count with zero pixel size is kept; any other input takes the
			// document settings, or 500 and 1.
			if (!(pixelSize == 0.0 && curveResolution > 0))
			{
				curveResolution = 500;
				pixelSize = 1.0;
				if (Document != null)
				{
					curveResolution = Document.ActiveLayOut.CurveResolution;
					pixelSize = Document.ActivePureDrawEntities.CurveResPixelSize;
				}
			}
			splineSamples.AddRange(splineCurve.GetSamplePoints(curveResolution, pixelSize));
			// Repeated samples are removed, so consecutive points differ.
			splineSamples.RemoveEqualPoints();
			return splineSamples;
		}

		public override gPoints GetSamplePoints(int curveResolution = 0, double pixelSize = 0.0)
		{
			// Points come back in the ECS; callers apply ECSMatrix to get world coordinates.
			return GetSamplePoints(curveResolution, pixelSize, VertexList);
		}

		public bool AppendVertex(Vertex point)
		{
			if (point == null)
			{
				return false;
			}
			// The vertex is cloned and the list changed in place, without events or history;
			// Update then clears the caches.
			VertexList.Add((Vertex)point.Clone());
			Update();
			return true;
		}

		public void InsertVertex(int IndexAfter, Vertex vertex)
		{
			// Inserts after IndexAfter; a null vertex or out-of-range index throws. The list is
			// changed in place, without events or history.
			if (vertex != null && IndexAfter >= 0 && IndexAfter < VertexList.Count)
			{
				VertexList.InsertAt(IndexAfter + 1, (Vertex)vertex.Clone());
				Update();
				return;
			}
			throw new vdGeneralException("wrong input value.");
		}

		public int SegmentIndexFromPoint(gPoint point, double equality)
		{
			// The point is projected onto the curve and its param is looked up; a point that
			// cannot be projected gives −1.
			gPoint closestPointTo = getClosestPointTo(point);
			if (closestPointTo == null)
			{
				return -1;
			}
			return SegmentIndexFromParam(getParamAtPoint(closestPointTo));
		}

		/// <summary>
		/// For standard polylines the snap limit is raised to the vertex count plus 5 so that every
		/// segment is tested, then restored.
		/// </summary>
		public override gPoint getClosestPointTo(gPoint givenPoint)
		{
			if (SPlineFlag == VdConstSplineFlag.SFlagSTANDARD)
			{
				int maximumOsnaps = OsnapPoints.DefaultMaximumOsnaps;
				OsnapPoints.DefaultMaximumOsnaps = VertexList.Count + 5;
				gPoint result = base.getClosestPointTo(givenPoint);
				OsnapPoints.DefaultMaximumOsnaps = maximumOsnaps;
				return result;
			}
			// For splines a point already on the curve is returned as a copy; otherwise the
			// nearest point of the 128-resolution outline is found in the ECS and moved back.
			if (PointOnCurve(givenPoint, IsInECS: false))
			{
				return new gPoint(givenPoint);
			}
			Region region = new Region(GetSamplePointsThis(128, 0.0));
			Matrix invertion = ECSMatrix.GetInvertion();
			gPoint closestOnRegion = region.getClosestPointTo(invertion.Transform(givenPoint), true);
			if (closestOnRegion != null)
			{
				closestOnRegion = ECSMatrix.Transform(closestOnRegion);
			}
			return closestOnRegion;
		}

		public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps)
		{
			if (mode == OsnapMode.NONE)
			{
				return false;
			}
			int count = osnaps.Count;
			// The centre snap needs a closed, planar polyline with at least three vertices; the
			// centroid of its 128-resolution world samples is used.
			if (mode == OsnapMode.GEOCENTER)
			{
				if (Flag != VdConstPlineFlag.PlFlagCLOSE && !VertexList.IsClosed())
				{
					return false;
				}
				if (VertexList.Count < 3)
				{
					return false;
				}
				if (!Is2D())
				{
					return false;
				}
				int centroidResolution = 128;
				gPoints outlinePoints = GetSamplePoints(centroidResolution, 0.0);
				ECSMatrix.Transform(outlinePoints);
				gPoint centroid = outlinePoints.Centroid();
				if (centroid != null)
				{
					osnaps.AddItem(new OsnapPoint(centroid, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
				}
				return osnaps.Count != count;
			}
			// Splines snap END to every vertex and NEA to the samples cached by the last draw;
			// without that cache nothing is added.
			if (SPlineFlag != 0)
			{
				if (mode == OsnapMode.END)
				{
					foreach (gPoint item2 in (IEnumerable)VertexList)
					{
						osnaps.AddItem(new OsnapPoint(item2, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
					}
				}
				else if (mode == OsnapMode.NEA)
				{
					if (mSamplePoints == null)
					{
						return osnaps.Count != count;
					}
					vdPolyline samplePoly = new vdPolyline(null, new Vertexes(mSamplePoints));
					return samplePoly.getOsnapPoints(object2viewcs, mode, pickPoi, LastPoi, SegCount, osnaps);
				}
				return osnaps.Count != count;
			}
			// SegCount −1 asks for every segment, but only when there are fewer segments than
			// DefaultMaximumOsnaps; otherwise only the given segment is snapped.
			if (SegCount == -1)
			{
				int numSegments = GetNumSegments();
				if (numSegments < OsnapPoints.DefaultMaximumOsnaps)
				{
					for (int i = 0; i < numSegments; i++)
					{
						vdCurve segmentAtIndex = GetSegmentAtIndex(i);
						if (segmentAtIndex != null)
						{
							// Each segment takes this polyline's thickness before snapping.
							segmentAtIndex.Thickness = Thickness;
							segmentAtIndex.getOsnapPoints(segmentAtIndex.ECSMatrix * object2viewcs, mode, pickPoi, LastPoi, -1, osnaps);
						}
					}
				}
			}
			else
			{
				vdCurve segmentAtIndex2 = GetSegmentAtIndex(SegCount);
				if (segmentAtIndex2 != null)
				{
					segmentAtIndex2.Thickness = Thickness;
					segmentAtIndex2.getOsnapPoints(segmentAtIndex2.ECSMatrix * object2viewcs, mode, pickPoi, LastPoi, -1, osnaps);
				}
			}
			return osnaps.Count != count;
		}

		private int GetNumSegments()
		{
			// Open: vertices − 1; closed: one more for the closing segment; 0 for splines or fewer
			// than two vertices. Four vertices give 3 or 4.
			if (SPlineFlag != 0)
			{
				return 0;
			}
			if (VertexList.Count < 2)
			{
				return 0;
			}
			int segCount = VertexList.Count - 1;
			if (Flag == VdConstPlineFlag.PlFlagCLOSE)
			{
				segCount++;
			}
			return segCount;
		}

		public vdCurve GetSegmentAtPoint(gPoint pt)
		{
			// An index of −1 from the lookup gives null.
			return GetSegmentAtIndex(SegmentIndexFromPoint(pt, Globals.DefaultPointEquality));
		}

		/// <summary>
		/// Builds the segment starting at vertex index in ECS coordinates: an arc when the polyline
		/// is planar and the bulge describes an arc, otherwise a line. Returns null for the last
		/// vertex of an open polyline.
		/// </summary>
		private vdCurve GetSegmentAtIndex(int index)
		{
			if (SPlineFlag != 0)
			{
				return null;
			}
			if (index < 0 || index >= VertexList.Count)
			{
				return null;
			}
			bool planarSegs = Is2D();
			gPoint segArcCenter = new gPoint();
			double Radius = 0.0;
			double StartAngle = 0.0;
			double EndAngle = 0.0;
			Matrix invertion = ECSMatrix.GetInvertion();
			Vertex vertex = VertexList[index];
			Vertex vertex2;
			if (index == VertexList.Count - 1)
			{
				if (Flag != VdConstPlineFlag.PlFlagCLOSE)
				{
					return null;
				}
				vertex2 = VertexList[0];
			}
			else
			{
				vertex2 = VertexList[index + 1];
			}
			vertex = invertion.Transform(vertex);
			vertex2 = invertion.Transform(vertex2);
			bool isBulgeArc = false;
			if (planarSegs)
			{
				isBulgeArc = Globals.Bulge2Arc(vertex, vertex2, out segArcCenter, out Radius, out StartAngle, out EndAngle);
			}
			if (!isBulgeArc)
			{
				return new vdLine(vertex, vertex2);
			}
			return new vdArc(null, segArcCenter, Radius, StartAngle, EndAngle);
		}

		public vdCurve GetFigureAtSegmentIndex(int index)
		{
			// The same segment, moved to world coordinates and given this polyline's properties: a
			// line has both ends transformed, an arc only its center, keeping its radius and
			// angles.
			vdCurve segmentAtIndex = GetSegmentAtIndex(index);
			if (segmentAtIndex == null)
			{
				return null;
			}
			if (segmentAtIndex is vdLine)
			{
				vdLine segLine = segmentAtIndex as vdLine;
				segLine.MatchProperties(this, null);
				segLine.StartPoint = ECSMatrix.Transform(segLine.StartPoint);
				segLine.EndPoint = ECSMatrix.Transform(segLine.EndPoint);
				return segLine;
			}
			vdArc segArcFigure = segmentAtIndex as vdArc;
			segArcFigure.MatchProperties(this, null);
			segArcFigure.Center = ECSMatrix.Transform(segArcFigure.Center);
			return segArcFigure;
		}

		/// <summary>
		/// Spline polylines cannot be extended, so the extend options are reduced to the other
		/// operand. Two splines are intersected on their 2D samples.
		/// </summary>
		public override bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints)
		{
			bool anyIntersection = false;
			if (pEntity == null)
			{
				return false;
			}
			if (SPlineFlag != 0)
			{
				// VdIntExtendBoth becomes VdIntExtendArg and VdIntExtendThis becomes
				// VdIntOnBothOperands, so only the other operand is ever extended.
				if (intersectOption == VdConstInters.VdIntExtendBoth)
				{
					intersectOption = VdConstInters.VdIntExtendArg;
				}
				else if (intersectOption == VdConstInters.VdIntExtendThis)
				{
					intersectOption = VdConstInters.VdIntOnBothOperands;
				}
				if (pEntity is vdPolyline && ((vdPolyline)pEntity).SPlineFlag != 0)
				{
					gPoints samplePointsThis = GetSamplePointsThis(128, 0.0);
					gPoints samplePointsThis2 = ((vdPolyline)pEntity).GetSamplePointsThis(128, 0.0);
					gPoints splineIntersections = Globals.IntersOnBoth2D(samplePointsThis, samplePointsThis2);
					if (splineIntersections.Count == 0)
					{
						return false;
					}
					intPoints.AddRange(splineIntersections);
					return true;
				}
			}
			CalculateEntities();
			if (mEntities == null)
			{
				return false;
			}
			// Each cached segment adds its own points; the call comes before || so every segment
			// is tested even after a hit.
			foreach (object mEntity in mEntities)
			{
				anyIntersection = (((vdFigure)mEntity).IntersectWith(pEntity, intersectOption, intPoints) || anyIntersection);
			}
			return anyIntersection;
		}

		public override vdEntities Explode()
		{
			// Full explode, including hatch patterns and the solid polyhatch for varying widths.
			return InternalExplode(exlodeHatch: true);
		}

		private vdEntities InternalExplode(bool exlodeHatch)
		{
			// Used for the segment cache: no hatch explode and no width polyhatch.
			return InternalExplode(exlodeHatch, VertexList);
		}

		/// <summary>
		/// Explodes into lines and arcs, a single sampled polyline for splines, or a solid
		/// polyhatch when varying widths are present. Undo recording is switched off while the
		/// parts are built.
		/// </summary>
		private vdEntities InternalExplode(bool exlodeHatch, Vertexes verts)
		{
			vdEntities explodedEntities = new vdEntities();
			explodedEntities.SetUnRegisterDocument(Document);
			if (Document != null)
			{
				// A user explode keeps the document's extra-property matching and the segment
				// cache uses none; undo recording is off until the pops at the end.
				Document.PushMatchXproperties(exlodeHatch ? Document.MatchXproperties : vdDocument.MatchXpropertiesFlag.None);
				Document.UndoHistory.PushEnable(bvalue: false);
			}
			// The boundary is left out only when exploding a hatch whose boundary is hidden.
			if (!exlodeHatch || HatchProperties == null || HatchProperties.DrawBoundary)
			{
				if (SPlineFlag != 0)
				{
					gPoints splinePts = null;
					// Samples cached by Draw are reused if present.
					splinePts = ((mSamplePoints == null) ? GetSamplePoints(128, 0.0, verts) : mSamplePoints);
					vdPolyline explodedPoly = new vdPolyline();
					explodedPoly.MatchProperties(this, null);
					explodedPoly.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD;
					explodedPoly.VertexList.RemoveAll();
					foreach (gPoint item in splinePts)
					{
						explodedPoly.VertexList.Add(new Vertex(ECSMatrix.Transform(item)));
					}
					explodedEntities.AddItem(explodedPoly);
				}
				else
				{
					double constWidth = constantwidth();
					// Varying widths (constantwidth 0) with no hatch become one solid polyhatch
					// built from the width outlines.
					if (exlodeHatch && HatchProperties == null && HasWidths() && constWidth == 0.0)
					{
						Matrix invertion = ECSMatrix.GetInvertion();
						Vertexes ecsVerts = new Vertexes(VertexList);
						invertion.Transform(ecsVerts);
						double pixelSize = 0.0;
						int curveResolution = 500;
						if (Document != null)
						{
							curveResolution = Document.ActiveLayOut.CurveResolution;
							pixelSize = Document.ActivePureDrawEntities.CurveResPixelSize;
						}
						vdArray<int> offsetParams;
						vdArray<gPoints> polyWidth = OffsetStatic.getPolyWidth(ecsVerts, Flag == VdConstPlineFlag.PlFlagCLOSE, PenWidth, Widths, curveResolution, pixelSize, out offsetParams);
						vdPolyhatch widthHatch = new vdPolyhatch();
						widthHatch.MatchProperties(this, null);
						widthHatch.PenWidth = 0.0;
						widthHatch.LineWeight = VdConstLineWeight.LW_0;
						widthHatch.Thickness = Thickness;
						widthHatch.ExtrusionVector = ExtrusionVector;
						widthHatch.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
						widthHatch.HatchProperties.FillBkColor = new vdColor(vdColor.ColorType.ByBlock);
						widthHatch.HatchProperties.DrawBoundary = true;
						for (int outlineIndex = 0; outlineIndex < polyWidth.Count; outlineIndex++)
						{
							gPoints widthOutline = polyWidth[outlineIndex];
							if (widthOutline.Count != 0)
							{
								vdPolyline explodedPoly = new vdPolyline();
								explodedPoly.VertexList = new Vertexes(widthOutline);
								if (offsetParams[outlineIndex] == 0)
								{
									// Pieces whose offset parameter is 0 are open strips;
									// appending them reversed makes a closed outline that can be
									// filled.
									for (int i = widthOutline.Count - 1; i >= 0; i--)
									{
										explodedPoly.VertexList.Add(widthOutline[i]);
									}
								}
								// Every outline is flagged closed so the polyhatch can fill it.
								explodedPoly.Flag = VdConstPlineFlag.PlFlagCLOSE;
								widthHatch.PolyCurves.AddItem(new vdCurves(new vdCurve[] { explodedPoly }));
							}
						}
						explodedEntities.AddItem(widthHatch);
					}
					else
					{
						bool planarVerts = Is2D();
						Matrix invertion2 = ECSMatrix.GetInvertion();
						gPoint explodeArcCenter = new gPoint();
						double Radius = 0.0;
						double StartAngle = 0.0;
						double EndAngle = 0.0;
						for (int i = 0; i < verts.Count; i++)
						{
							Vertex vertex = new Vertex(verts[i]);
							Vertex vertex2;
							if (i == verts.Count - 1)
							{
								if (Flag != VdConstPlineFlag.PlFlagCLOSE)
								{
									continue;
								}
								vertex2 = new Vertex(VertexList[0]);
							}
							else
							{
								vertex2 = new Vertex(verts[i + 1]);
							}
							vertex = invertion2.Transform(vertex);
							vertex2 = invertion2.Transform(vertex2);
							bool bulgeIsArc = false;
							if (planarVerts)
							{
								bulgeIsArc = Globals.Bulge2Arc(vertex, vertex2, out explodeArcCenter, out Radius, out StartAngle, out EndAngle);
							}
							if (!bulgeIsArc)
							{
								vdLine lineSeg = new vdLine();
								lineSeg.MatchProperties(this, null);
								// Each segment gets the common width, or 0 when widths vary.
								lineSeg.PenWidth = constWidth;
								lineSeg.StartPoint = ECSMatrix.Transform(vertex.VertexPoint);
								lineSeg.EndPoint = ECSMatrix.Transform(vertex2.VertexPoint);
								explodedEntities.AddItem(lineSeg);
							}
							else
							{
								vdArc arcSeg = new vdArc();
								arcSeg.MatchProperties(this, null);
								arcSeg.Center = ECSMatrix.Transform(explodeArcCenter);
								arcSeg.Radius = Radius;
								arcSeg.PenWidth = constWidth;
								arcSeg.StartAngle = StartAngle;
								arcSeg.EndAngle = EndAngle;
								explodedEntities.AddItem(arcSeg);
							}
						}
					}
				}
			}
			// Patterned hatches explode into their pattern entities; a solid fill adds nothing
			// here.
			if (exlodeHatch && HatchProperties != null && HatchProperties.FillMode != 0 && HatchProperties.FillMode != VdConstFill.VdFillModeSolid)
			{
				HatchProperties.Explode(ECSMatrix, explodedEntities);
			}
			if (Document != null)
			{
				// The matching mode and undo state are popped so they match the pushes above.
				Document.PopMatchXproperties();
				Document.UndoHistory.PopEnable();
			}
			return explodedEntities;
		}

		public void Reverse()
		{
			// Vertex order and width entries are reversed in place, then Update clears the caches;
			// UnionEx and SubtractSimple use this to reach positive area.
			VertexList.Reverse();
			Widths.Reverse();
			Update();
		}

		/// <summary>
		/// With auto-normal hatching on a non-planar outline, the ECS follows the vertex normal,
		/// flipped to agree with the extrusion's z direction. The cached matrix is reused until
		/// reset.
		/// </summary>
		public override Matrix ECSMatrix
		{
			get
			{
				if (HatchProperties != null && HatchProperties.HatchMode == vdRender.HatchingMethod.AutoNormal)
				{
					if (mEcsMatrix != null)
					{
						return mEcsMatrix;
					}
					mEcsMatrix = new Matrix();
					Vector vector = ExtrusionVector;
					if (!Is2D())
					{
						vector = VertexList.GetNormal();
						if ((object)vector != (object)null && vector.z * ExtrusionVector.z < 0.0)
						{
							vector *= -1.0;
						}
					}
					if ((object)vector != (object)null)
					{
						mEcsMatrix.ApplyECS2WCS(vector);
					}
				}
				else
				{
					// A standard extrusion returns the shared identity matrix without caching.
					if (ExtrusionVector.Is001())
					{
						return Matrix.Identity;
					}
					if (mEcsMatrix != null)
					{
						return mEcsMatrix;
					}
					mEcsMatrix = new Matrix();
					mEcsMatrix.ApplyECS2WCS(ExtrusionVector);
				}
				return mEcsMatrix;
			}
		}

		/// <summary>
		/// Transforms vertices, tangents (keeping their lengths) and widths (scaled by the XY
		/// scale). The hatch is transformed by the change of ECS, which is why the matrix is taken
		/// before base.Transformby.
		/// </summary>
		public override void Transformby(Matrix mat)
		{
			if (mat.IsUnitMatrix())
			{
				return;
			}
			// oldEcs combines the current ECS with the transform, taken before the vertices and
			// extrusion change.
			Matrix oldEcs = ECSMatrix * mat;
			base.PenColor.Transformby(mat, ExtrusionVector);
			Vertexes transformedVertexes = VertexList.Clone() as Vertexes;
			mat.Transform(transformedVertexes);
			VertexList = transformedVertexes;
			if ((object)StartTangent != (object)null)
			{
				double length = StartTangent.Length;
				Vector vector = StartTangent.Clone() as Vector;
				mat.TransformVector(vector, normalize: true);
				vector *= length;
				StartTangent = vector;
			}
			if ((object)EndTangent != (object)null)
			{
				double length2 = EndTangent.Length;
				Vector vector2 = EndTangent.Clone() as Vector;
				mat.TransformVector(vector2, normalize: true);
				vector2 *= length2;
				EndTangent = vector2;
			}
			if (mWidths != null)
			{
				DoubleArray scaledWidths = mWidths.Clone() as DoubleArray;
				for (int i = 0; i < scaledWidths.Count; i++)
				{
					// Every width is scaled by the transform's XY scale, so doubling the scale
					// doubles each width.
					scaledWidths[i] *= mat.Properties.GetScaleXY();
				}
				Widths = scaledWidths;
			}
			base.Transformby(mat);
			if (HatchProperties != null)
			{
				// mat2 maps the old ECS plus transform into the new ECS, so the hatch pattern
				// stays put relative to the shape.
				Matrix mat2 = oldEcs * ECSMatrix.GetInvertion();
				HatchProperties.Transformby(mat2);
				HatchProperties.HatchOrigin = mat.Transform(HatchProperties.HatchOrigin);
			}
		}

		/// <summary>
		/// Clearing mEntities here is what invalidates the cached exploded segments; every method
		/// that reads mEntities through CalculateEntities relies on Update having run after the
		/// vertex list changed, or it sees segments from the old shape.
		/// </summary>
		public override void Update()
		{
			base.Update();
			if (HatchProperties != null)
			{
				// The hatch is told to refresh whenever the polyline changes.
				HatchProperties.InternalUpdate();
			}
			mEntities = null;
		}

		/// <summary>
		/// Draws the hatch fill, then either width strips (solid or outlined, plus a copy at the
		/// thickness when extruded) or the sampled outline. A Break status stops drawing at once.
		/// </summary>
		public override vdRender.DrawStatus Draw(vdRender render)
		{
			// Locked on the same object as the BoundingBox fill, so drawing and box building do
			// not overlap.
			lock (this)
			{
				double drawPixelSize = render.CurveResPixelSize;
				// ListStart returning true means the render supplied the result and drawing stops.
				if (ListStart(render))
				{
					return render.StatusDraw;
				}
				vdRender.DrawStatus statusDraw = base.Draw(render);
				if (statusDraw == vdRender.DrawStatus.Successed)
				{
					// The samples are cached here for NEA snapping and explode.
					mSamplePoints = GetSamplePointsThis(render.CurveResolution, drawPixelSize);
					if (mSamplePoints.Count > 1)
					{
						bool hasEcs = !ECSMatrix.IsUnitMatrix();
						if (hasEcs)
						{
							// The ECS is pushed, so the ECS samples and width outlines are drawn
							// in place.
							render.PushMatrix(ECSMatrix);
						}
						bool drawBoundary = true;
						if (HatchProperties != null)
						{
							drawBoundary = HatchProperties.DrawBoundary;
						}
						if (render.Display == vdRender.DisplayMode.BOUNDINGBOX)
						{
							drawBoundary = true;
						}
						// The hatch is filled first, so the boundary and width strips are drawn
						// over it.
						bool hatchFilled = render.Display != vdRender.DisplayMode.BOUNDINGBOX && HatchProperties != null;
						if (hatchFilled)
						{
							statusDraw = HatchProperties.FillRegion(render);
							hatchFilled = (statusDraw != vdRender.DrawStatus.Break);
						}
						// Extruded hatches are filled a second time at the top.
						if (Thickness != 0.0 && hatchFilled)
						{
							Matrix mat = new Matrix();
							mat.TranslateMatrix(0.0, 0.0, Thickness);
							render.PushMatrix(mat);
							statusDraw = HatchProperties.FillRegion(render);
							render.PopMatrix();
						}
						if (statusDraw != vdRender.DrawStatus.Break)
						{
							double constDrawWidth = constantwidth();
							// Width strips are used when the polyline has widths and they vary, or
							// when the linetype is solid.
							if (render.Display != vdRender.DisplayMode.BOUNDINGBOX && HasWidths() && (constDrawWidth == 0.0 || render.PenStyle.LineType.IsSolid()))
							{
								// Only the OpenGL renderer keeps a constant width from the pen;
								// other renderers draw widths solely through the strips.
								if (!(render.ActiveRender is vdrawglRender))
								{
									constDrawWidth = 0.0;
								}
								// A zero-width pen without linetype is pushed, so strip edges are
								// drawn thin; the locked pen is cleared and restored afterwards.
								vdGdiPenStyle widthPen = new vdGdiPenStyle(render);
								widthPen.SetLwWidth(0.0, null);
								widthPen.SetStdWidth(0.0);
								widthPen.LineType = null;
								vdGdiPenStyle savedLockPen = render.LockPenStyle;
								render.LockPenStyle = null;
								render.PushPenstyle(widthPen);
								// The vertices are moved into the ECS because the ECS matrix is
								// already pushed.
								Vertexes drawVertexes = VertexList;
								if (hasEcs)
								{
									drawVertexes = new Vertexes(VertexList);
									ECSMatrix.GetInvertion().Transform(drawVertexes);
								}
								vdArray<int> offsetParam;
								vdArray<gPoints> polyWidth = OffsetStatic.getPolyWidth(drawVertexes, Flag == VdConstPlineFlag.PlFlagCLOSE, PenWidth, Widths, render.CurveResolution, render.PixelSize, out offsetParam);
								for (int i = 0; i < polyWidth.Count; i++)
								{
									gPoints outlineToFill = polyWidth[i];
									if (outlineToFill.Count == 0)
									{
										continue;
									}
									// Outlines with a non-zero offset parameter are filled or
									// outlined according to PLineDrawFlag; every outline is drawn
									// again with thickness further down.
									if (offsetParam[i] != 0)
									{
										if (PLineDrawFlag == PLineDrawFlags.SolidWidths)
										{
											if (render.ActiveRender is vdrawglRender)
											{
												((vdrawglRender)render.ActiveRender).DrawHatchedPolyPolygon(this, new vdArray<gPoints>(new gPoints[] { outlineToFill }), null, new gPoint(), setSolidFill: true);
											}
											else
											{
												render.DrawSolidPolygon(this, outlineToFill, vdRender.PolygonType.Simple);
											}
										}
										else
										{
											render.DrawPLine(this, outlineToFill);
										}
									}
									statusDraw = render.StatusDraw;
									if (statusDraw == vdRender.DrawStatus.Break)
									{
										break;
									}
								}
								if (PLineDrawFlag == PLineDrawFlags.SolidWidths && Thickness != 0.0 && statusDraw != vdRender.DrawStatus.Break)
								{
									Matrix mat2 = new Matrix();
									mat2.TranslateMatrix(0.0, 0.0, Thickness);
									render.PushMatrix(mat2);
									for (int i = 0; i < polyWidth.Count; i++)
									{
										gPoints topOutline = polyWidth[i];
										if (topOutline.Count != 0 && offsetParam[i] != 0)
										{
											if (render.ActiveRender is vdrawglRender)
											{
												((vdrawglRender)render.ActiveRender).DrawHatchedPolyPolygon(this, new vdArray<gPoints>(new gPoints[] { topOutline }), null, new gPoint(), setSolidFill: true);
											}
											else
											{
												render.DrawSolidPolygon(this, topOutline, vdRender.PolygonType.Simple);
											}
											statusDraw = render.StatusDraw;
											if (statusDraw == vdRender.DrawStatus.Break)
											{
												break;
											}
										}
									}
									render.PopMatrix();
								}
								// Each outline is drawn with the polyline's thickness.
								if (statusDraw != vdRender.DrawStatus.Break)
								{
									for (int i = 0; i < polyWidth.Count; i++)
									{
										gPoints edgeOutline = polyWidth[i];
										if (edgeOutline.Count != 0)
										{
											render.DrawPLine(this, edgeOutline, Thickness, vdRender.PolylineFlag.None);
											statusDraw = render.StatusDraw;
											if (statusDraw == vdRender.DrawStatus.Break)
											{
												break;
											}
										}
									}
								}
								render.PopPenstyle();
								render.LockPenStyle = savedLockPen;
							}
							else if (Thickness != 0.0 || drawBoundary)
							{
								// The sampled outline is drawn with thickness; a flag value is
								// passed when the boundary is drawn over a filled hatch.
								render.DrawPLine(this, mSamplePoints, Thickness, (vdRender.PolylineFlag)((drawBoundary && HatchProperties != null && HatchProperties.FillMode != 0) ? 8192 : 0));
								statusDraw = render.StatusDraw;
							}
						}
						if (hasEcs)
						{
							render.PopMatrix();
						}
					}
				}
				// AfterDraw and ListEnd run on every path after ListStart, including a break.
				AfterDraw(render);
				if (ListEnd(render))
				{
					statusDraw = render.StatusDraw;
				}
				return statusDraw;
			}
		}

		/// <summary>
		/// Polylines with widths are meshed through a solid polyhatch built from the width
		/// outlines; others through their samples, closed when a fill is set.
		/// </summary>
		public override vdPolyface ToMesh(int CurveResolution)
		{
			if (HasWidths())
			{
				Matrix invertion = ECSMatrix.GetInvertion();
				Vertexes meshVertexes = new Vertexes(VertexList);
				invertion.Transform(meshVertexes);
				double pixelSize = 0.0;
				int curveResolution = CurveResolution;
				if (curveResolution == 0 && Document != null)
				{
					// The document's curve resolution is written to both the local and the
					// parameter.
					curveResolution = (CurveResolution = Document.ActiveLayOut.CurveResolution);
					pixelSize = Document.ActivePureDrawEntities.CurveResPixelSize;
				}
				vdArray<int> offsetParams;
				vdArray<gPoints> polyWidth = OffsetStatic.getPolyWidth(meshVertexes, Flag == VdConstPlineFlag.PlFlagCLOSE, PenWidth, Widths, curveResolution, pixelSize, out offsetParams);
				vdPolyhatch meshHatch = new vdPolyhatch();
				meshHatch.MatchProperties(this, null);
				meshHatch.PenWidth = 0.0;
				meshHatch.LineWeight = VdConstLineWeight.LW_0;
				meshHatch.Thickness = Thickness;
				meshHatch.ExtrusionVector = ExtrusionVector;
				meshHatch.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
				meshHatch.HatchProperties.FillBkColor = new vdColor(vdColor.ColorType.ByBlock);
				meshHatch.HatchProperties.DrawBoundary = false;
				for (int i = 0; i < polyWidth.Count; i++)
				{
					gPoints meshOutline = polyWidth[i];
					if (meshOutline.Count != 0)
					{
						vdPolyline meshOutlinePoly = new vdPolyline();
						meshOutlinePoly.VertexList = new Vertexes(meshOutline);
						// Strips with a zero offset parameter are closed by appending their points
						// reversed.
						if (offsetParams[i] == 0)
						{
							for (int j = meshOutline.Count - 1; j >= 0; j--)
							{
								meshOutlinePoly.VertexList.Add(meshOutline[j]);
							}
						}
						meshOutlinePoly.Flag = VdConstPlineFlag.PlFlagCLOSE;
						meshHatch.PolyCurves.AddItem(new vdCurves(new vdCurve[] { meshOutlinePoly }));
					}
				}
				return meshHatch.ToMesh(curveResolution);
			}
			// Without widths the samples form one contour, closed when a fill is set so the mesh
			// can be filled.
			gPoints samplePoints = GetSamplePoints(CurveResolution, 0.0);
			bool fillMesh;
			if (HatchProperties != null && HatchProperties.FillMode != 0)
			{
				fillMesh = true;
				if (!samplePoints.IsClosed())
				{
					samplePoints.makeClosed();
				}
			}
			else
			{
				fillMesh = false;
			}
			vdArray<gPoints> meshContours = new vdArray<gPoints>();
			meshContours.AddItem(samplePoints);
			return vdFigure.ToMesh(this, meshContours, Thickness, fillMesh, false);
		}

		private void AddSegment(gPoints prevpois, gPoints points, Matrix mInv, vdArray<SimplePolygonSegment> ret)
		{
			// Turns two consecutive scan-line point sets into one shape: one point and two points
			// make a triangle; two and two make a rectangle when the x values match, a
			// parallelogram when the widths are equal, and a trapezium otherwise. Shapes that are
			// not valid are dropped.
			SimplePolygonSegment simplePolygonSegment = null;
			prevpois.RemoveEqualPoints();
			points.RemoveEqualPoints();
			if (prevpois.Count == 1 && points.Count == 2)
			{
				simplePolygonSegment = new SimplePolygonSegment(SimplePolygonSegment.GeometryType.Triangle, gPoints.Create(prevpois[0], points[1], points[0]), isSubtructed: false, mInv);
				if (simplePolygonSegment.IsValid)
				{
					ret.AddItem(simplePolygonSegment);
				}
			}
			else if (prevpois.Count == 2 && points.Count == 1)
			{
				simplePolygonSegment = new SimplePolygonSegment(SimplePolygonSegment.GeometryType.Triangle, gPoints.Create(prevpois[0], prevpois[1], points[0]), isSubtructed: false, mInv);
				if (simplePolygonSegment.IsValid)
				{
					ret.AddItem(simplePolygonSegment);
				}
			}
			else if (prevpois.Count == 2 && points.Count == 2)
			{
				if (Globals.AreEqual(prevpois[0].x, points[0].x, Globals.DefaultPointEquality) && Globals.AreEqual(prevpois[1].x, points[1].x, Globals.DefaultPointEquality))
				{
					simplePolygonSegment = new SimplePolygonSegment(SimplePolygonSegment.GeometryType.Rectangle, gPoints.Create(prevpois[0], prevpois[1], points[0], points[1]), isSubtructed: false, mInv);
					if (simplePolygonSegment.IsValid)
					{
						ret.AddItem(simplePolygonSegment);
					}
				}
				else if (Globals.AreEqual(prevpois[0].Distance3D(prevpois[1]), points[0].Distance3D(points[1]), Globals.DefaultPointEquality))
				{
					simplePolygonSegment = new SimplePolygonSegment(SimplePolygonSegment.GeometryType.Parallelogram, gPoints.Create(prevpois[0], prevpois[1], points[0], points[1]), isSubtructed: false, mInv);
					if (simplePolygonSegment.IsValid)
					{
						ret.AddItem(simplePolygonSegment);
					}
				}
				else
				{
					simplePolygonSegment = new SimplePolygonSegment(SimplePolygonSegment.GeometryType.Trapezium, gPoints.Create(prevpois[0], prevpois[1], points[0], points[1]), isSubtructed: false, mInv);
					if (simplePolygonSegment.IsValid)
					{
						ret.AddItem(simplePolygonSegment);
					}
				}
			}
		}

		/// <summary>
		/// Decomposes the outline into simple shapes along horizontal scan lines after rotating by
		/// angle_direction, then adds a chord segment for each arc.
		/// </summary>
		public vdArray<SimplePolygonSegment> GetPolygonsAreas(double angle_direction)
		{
			vdPolyline rotatedCopy = (vdPolyline)Clone(null);
			// The copy is given clockwise orientation, so the scan follows a known direction.
			if (!rotatedCopy.IsClockwise())
			{
				rotatedCopy.Reverse();
			}
			// matrix moves the copy into its ECS and rotates it by −angle_direction, and invertion
			// maps the results back.
			Matrix matrix = new Matrix();
			matrix.Multiply(rotatedCopy.ECSMatrix.GetInvertion());
			matrix.RotateZMatrix(0.0 - angle_direction);
			Matrix invertion = matrix.GetInvertion();
			rotatedCopy.Transformby(matrix);
			vdArray<SimplePolygonSegment> areaSegments = new vdArray<SimplePolygonSegment>();
			gPoints cornerPoints = new gPoints();
			foreach (Vertex item in (IEnumerable)rotatedCopy.VertexList)
			{
				cornerPoints.Add(item);
			}
			vdArray<gPoints> clipSource = new vdArray<gPoints>();
			clipSource.AddItem(cornerPoints);
			vdArray<ClippingOperation> plOp = new vdArray<ClippingOperation>();
			// A single operand with XOr lets the clipper split the outline into simple contours.
			plOp.AddItem(ClippingOperation.XOr);
			SimplePolygonSegment simplePolygonSegment = null;
			object countoursPolygonObject = PolygonClipper.getCountoursPolygonObject(clipSource, plOp);
			if (countoursPolygonObject != null)
			{
				vdArray<gPoints> countours = PolygonClipper.getCountours(countoursPolygonObject, clipSource);
				if (countours != null)
				{
					foreach (gPoints areaContour in countours)
					{
						// The scan levels are the distinct y values of the contour's vertices; x
						// is set to 0 so points are merged by y alone.
						gPoints levelPoints = new gPoints();
						levelPoints.AddRange(areaContour);
						levelPoints.shortAscendingY();
						foreach (object item3 in (IEnumerable)levelPoints)
						{
							((gPoint)item3).x = 0.0;
						}
						levelPoints.RemoveEqualPoints();
						gPoints prevpois = null;
						foreach (gPoint level in (IEnumerable)levelPoints)
						{
							gPoints contourCopy = new gPoints();
							contourCopy.AddRange(areaContour);
							contourCopy.RemoveEqualPoints();
							// The contour's crossings with the horizontal line at this level.
							gPoints allHorizodalLinePoints = contourCopy.GetAllHorizodalLinePoints(level.y);
							if (prevpois != null)
							{
								if (prevpois.Count < 3 && allHorizodalLinePoints.Count < 3)
								{
									AddSegment(prevpois, allHorizodalLinePoints, invertion, areaSegments);
								}
								else
								{
									gPoints points = allHorizodalLinePoints;
									gPoints lowerPoints = prevpois;
									// When a level has more than two crossings, the points 0.0001
									// above it decide which of them bound the band: for each, the
									// nearest point of prevpois is taken.
									if (prevpois.Count > 2)
									{
										double y = prevpois[0].y + 0.0001;
										gPoints allHorizodalLinePoints2 = areaContour.GetAllHorizodalLinePoints(y);
										lowerPoints = new gPoints();
										foreach (gPoint item5 in (IEnumerable)allHorizodalLinePoints2)
										{
											prevpois.shortByPointOrigin(item5);
											lowerPoints.Add(prevpois[0]);
										}
									}
									// The same choice is made for the upper level, using points
									// 0.0001 below it.
									if (allHorizodalLinePoints.Count > 2)
									{
										double y2 = allHorizodalLinePoints[0].y - 0.0001;
										gPoints allHorizodalLinePoints3 = areaContour.GetAllHorizodalLinePoints(y2);
										points = new gPoints();
										foreach (gPoint item6 in (IEnumerable)allHorizodalLinePoints3)
										{
											allHorizodalLinePoints.shortByPointOrigin(item6);
											points.Add(allHorizodalLinePoints[0]);
										}
									}
									AddSegment(lowerPoints, points, invertion, areaSegments);
								}
							}
							prevpois = allHorizodalLinePoints;
						}
					}
				}
			}
			Vertex vertexItem;
			Vertex vertexItem2;
			// Each arc adds a chord segment through its end vertices and its midpoint, with
			// isSubtructed set for a positive bulge; the closing segment is always examined.
			for (int i = 0; i < rotatedCopy.VertexList.Count; i++)
			{
				vertexItem = rotatedCopy.VertexList[i];
				if (i == rotatedCopy.VertexList.Count - 1)
				{
					vertexItem2 = rotatedCopy.VertexList[0];
				}
				else
				{
					vertexItem2 = rotatedCopy.VertexList[i + 1];
				}
				if (Globals.Bulge2Arc(vertexItem, vertexItem2, out var pointOnCurve, out var Radius, out var StartAngle, out var EndAngle))
				{
					simplePolygonSegment = new SimplePolygonSegment(SimplePolygonSegment.GeometryType.Chord, gPoints.Create(vertexItem, vertexItem2, gPoint.Polar(pointOnCurve, StartAngle + Globals.FixAngle(EndAngle - StartAngle) / 2.0, Radius)), vertexItem.Bulge > 0.0, invertion);
					if (simplePolygonSegment.IsValid)
					{
						areaSegments.AddItem(simplePolygonSegment);
					}
				}
			}
			return areaSegments;
		}

		/// <summary>
		/// Chamfers the corner at vertex index. Returns 1 when the corner was cut or a line added
		/// to result, and 0 otherwise. The distances must fit within both adjacent segments.
		/// </summary>
		public int ChamferAtIndex(int index, double argument1, double argument2, vdDocument.ChamferMethodEnum method, bool trim, vdEntities result)
		{
			int chamfered = 0;
			if (Globals.AreEqual(argument1, 0.0, Globals.DefaultLinearEquality) || Globals.AreEqual(argument2, 0.0, Globals.DefaultLinearEquality))
			{
				return chamfered;
			}
			if (SPlineFlag != 0)
			{
				return chamfered;
			}
			if (!ExtrusionVector.Is001())
			{
				vdPolyline flatChamferCopy = (vdPolyline)Clone(Document);
				Matrix eCSMatrix = new Matrix(ECSMatrix);
				eCSMatrix.GetInvertion().Transform(flatChamferCopy.VertexList, CheckMirror: false);
				flatChamferCopy.ExtrusionVector = new Vector();
				chamfered = flatChamferCopy.ChamferAtIndex(index, argument1, argument2, method, trim, result);
				eCSMatrix.Transform(flatChamferCopy.VertexList, CheckMirror: false);
				VertexList = flatChamferCopy.VertexList;
				Update();
				return chamfered;
			}
			// Index 0 has no previous vertex, so no corner is chamfered there.
			if (index < 1)
			{
				return chamfered;
			}
			if (index > VertexList.Count)
			{
				return chamfered;
			}
			gPoint prevCorner = null;
			gPoint chamferCorner = null;
			gPoint nextCorner = null;
			gPoint chamferStart = null;
			gPoint chamferEnd = null;
			// The extrusion is standard here, so the samples are also world points.
			gPoints samplePoints = GetSamplePoints(0, 0.0);
			int startVertexIndex = index;
			int endVertexIndex = index + 1;
			bool insertEnd = true;
			// A repeated closing sample is dropped, so index ranges count real corners.
			if (samplePoints[samplePoints.Count - 1].AreEqual(samplePoints[samplePoints.Count - 2]))
			{
				samplePoints.RemoveLast();
			}
			// Beyond the last segment the corner is vertex 0 of a closed polyline, with the
			// segment to vertex 1 as the next one.
			if (index > samplePoints.Count - 2)
			{
				if (Flag == VdConstPlineFlag.PlFlagCLOSE || VertexList.IsClosed())
				{
					if (VertexList.IsClosed())
					{
						prevCorner = VertexList[index - 1].AsgPoint();
						chamferCorner = samplePoints[0];
						nextCorner = samplePoints[1];
						startVertexIndex = index;
						endVertexIndex = 0;
						insertEnd = false;
						Flag = VdConstPlineFlag.PlFlagCLOSE;
					}
					else
					{
						prevCorner = VertexList[index - 1].AsgPoint();
						chamferCorner = samplePoints[0];
						nextCorner = samplePoints[1];
						startVertexIndex = 0;
						endVertexIndex = 1;
					}
				}
				else
				{
					return chamfered;
				}
			}
			else
			{
				prevCorner = VertexList[index - 1].AsgPoint();
				chamferCorner = VertexList[index].AsgPoint();
				if (index == VertexList.Count - 1)
				{
					if (Flag == VdConstPlineFlag.PlFlagCLOSE || VertexList.IsClosed())
					{
						nextCorner = samplePoints[0];
					}
					else
					{
						return chamfered;
					}
				}
				else
				{
					nextCorner = VertexList[index + 1].AsgPoint();
				}
			}
			// Distance method: both distances must fit within their segments. Example: corner at
			// the origin, previous at (10,0), next at (0,10), distances 2 and 3 give start (2,0)
			// and end (0,3).
			if (method == vdDocument.ChamferMethodEnum.Distance)
			{
				double prevDist = chamferCorner.Distance3D(prevCorner);
				double absArgument1 = Math.Abs(argument1);
				double nextDist = chamferCorner.Distance3D(nextCorner);
				double absArgument2 = Math.Abs(argument2);
				if (prevDist < absArgument1 || nextDist < absArgument2)
				{
					return chamfered;
				}
				chamferStart = chamferCorner.Polar(chamferCorner.GetAngle(prevCorner), argument1);
				chamferEnd = chamferCorner.Polar(chamferCorner.GetAngle(nextCorner), argument2);
			}
			else
			{
				// Angle method: argument2 is an angle from the previous segment's direction; the
				// guide line through the start point meets the polyline, and the second hit from
				// the start is the end.
				chamferStart = chamferCorner.Polar(chamferCorner.GetAngle(prevCorner), argument1);
				if (!Globals.PointOnLine(prevCorner, chamferCorner, chamferStart))
				{
					return chamfered;
				}
				gPoint angleGuide = chamferStart.Polar(Globals.FixAngle(chamferCorner.GetAngle(prevCorner) - argument2), 1.0);
				gPoints chamferHits = new gPoints();
				IntersectWith(new vdLine(null, chamferStart, angleGuide), VdConstInters.VdIntExtendArg, chamferHits);
				if (chamferHits.Count == 2)
				{
					chamferHits.shortByPointOrigin(chamferStart);
					chamferEnd = chamferHits[1];
					if (!Globals.PointOnLine(chamferCorner, nextCorner, chamferEnd))
					{
						return chamfered;
					}
				}
				else
				{
					return chamfered;
				}
			}
			// Trimming replaces the corner vertex with the start point and inserts the end point
			// after it, or for the closing corner overwrites vertex 0.
			if (trim)
			{
				Vertexes trimmedVertexes = VertexList.Clone() as Vertexes;
				trimmedVertexes[startVertexIndex] = new Vertex(chamferStart);
				if (insertEnd)
				{
					trimmedVertexes.InsertAt(endVertexIndex, new Vertex(chamferEnd));
				}
				else
				{
					trimmedVertexes[endVertexIndex] = new Vertex(chamferEnd);
				}
				VertexList = trimmedVertexes;
				Update();
				chamfered = 1;
			}
			else
			{
				// Without trimming the polyline is unchanged and a chamfer line is added to
				// result.
				result.SetUnRegisterDocument(Document);
				vdLine chamferLine = new vdLine(Document, chamferStart, chamferEnd);
				result.AddItem(chamferLine);
				chamfered = 1;
			}
			return chamfered;
		}

		public int Chamfer(double argument1, double argument2, vdDocument.ChamferMethodEnum method, bool trim, out vdEntities result)
		{
			int chamferTotal = 0;
			result = new vdEntities();
			if (Globals.AreEqual(argument1, 0.0, Globals.DefaultLinearEquality) || Globals.AreEqual(argument2, 0.0, Globals.DefaultLinearEquality))
			{
				return chamferTotal;
			}
			if (SPlineFlag != 0)
			{
				return chamferTotal;
			}
			if (!ExtrusionVector.Is001())
			{
				vdPolyline flatChamferPoly = (vdPolyline)Clone(Document);
				Matrix eCSMatrix = new Matrix(ECSMatrix);
				eCSMatrix.GetInvertion().Transform(flatChamferPoly.VertexList, CheckMirror: false);
				flatChamferPoly.ExtrusionVector = new Vector();
				chamferTotal = flatChamferPoly.Chamfer(argument1, argument2, method, trim, out result);
				eCSMatrix.Transform(flatChamferPoly.VertexList, CheckMirror: false);
				VertexList = flatChamferPoly.VertexList;
				Update();
				return chamferTotal;
			}
			bool passedEnd = false;
			// After a trimmed chamfer a vertex is inserted, so the index jumps by two to reach the
			// next original corner.
			int chamferIndex = 1;
			// The loop ends once the index passes the vertex count plus one.
			while (!passedEnd)
			{
				if (ChamferAtIndex(chamferIndex, argument1, argument2, method, trim, result) == 0)
				{
					chamferIndex++;
				}
				else
				{
					chamferIndex++;
					if (trim)
					{
						chamferIndex++;
					}
					chamferTotal++;
				}
				if (chamferIndex > VertexList.Count + 1)
				{
					passedEnd = true;
				}
			}
			return chamferTotal;
		}

		public bool CreateBulge(gPoint Spt, gPoint Ept, gPoint Mpt)
		{
			// The three points are moved into the ECS, and the vertices found for the first two
			// must exist.
			Spt = ECSMatrix.GetInvertion().Transform(Spt);
			Ept = ECSMatrix.GetInvertion().Transform(Ept);
			Mpt = ECSMatrix.GetInvertion().Transform(Mpt);
			int startIdx = VertexList.FindVertexPoint(Spt);
			int endIdx = VertexList.FindVertexPoint(Ept);
			if (startIdx == -1 || endIdx == -1)
			{
				return false;
			}
			if (startIdx > endIdx)
			{
				gPoint swapPt = new gPoint(Spt);
				Spt = new gPoint(Ept);
				Ept = new gPoint(swapPt);
				int swapIdx = startIdx;
				startIdx = endIdx;
				endIdx = swapIdx;
			}
			gPoint Center = null;
			double Radius = 0.0;
			double StartAngle = 0.0;
			double EndAngle = 0.0;
			if (!Globals.ArcFrom3Points(Spt, Ept, Mpt, out Center, out Radius, out StartAngle, out EndAngle))
			{
				return false;
			}
			// The bulge goes on the first vertex, and every vertex between the two is removed.
			// Example: start at vertex 1 and end at vertex 4 removes vertices 2 and 3.
			double newBulge = Globals.Arc2Bulge(Center, Radius, StartAngle, EndAngle);
			// The sign flips when the arc does not start at the start point.
			if (!Spt.AreEqual(Center.Polar(StartAngle, Radius), Globals.DefaultPointEquality))
			{
				newBulge *= -1.0;
			}
			Vertexes bulgeVertexes = new Vertexes(VertexList);
			ECSMatrix.GetInvertion().Transform(bulgeVertexes);
			bulgeVertexes[startIdx].Bulge = newBulge;
			for (int i = startIdx + 1; i < endIdx; i++)
			{
				bulgeVertexes.RemoveAt(startIdx + 1);
			}
			ECSMatrix.Transform(bulgeVertexes);
			VertexList = bulgeVertexes;
			Update();
			return true;
		}

		/// <summary>
		/// Replaces runs of four vertices that lie on one arc with a bulged segment, working in ECS
		/// with bulge equality 0.0001 for the duration.
		/// </summary>
		public int AutoBulge(double tolerance)
		{
			int result = 0;
			Vertexes ecsBulgeVertexes = new Vertexes(VertexList);
			ECSMatrix.GetInvertion().Transform(ecsBulgeVertexes);
			double defaultBulgeEquality = Globals.DefaultBulgeEquality;
			Globals.DefaultBulgeEquality = 0.0001;
			bool flag = false;
			int index = 0;
			while (!flag)
			{
				// A successful fit restarts at index 0; otherwise index moves on and result counts
				// the attempt.
				if (CreatePolylineArc4P(ecsBulgeVertexes, index, tolerance))
				{
					index = 0;
				}
				else
				{
					result++;
					index++;
				}
				if (index > ecsBulgeVertexes.Count - 3)
				{
					break;
				}
			}
			// The tolerance is restored, the vertices are moved back to world and stored through
			// the setter.
			Globals.DefaultBulgeEquality = defaultBulgeEquality;
			ECSMatrix.Transform(ecsBulgeVertexes);
			VertexList = ecsBulgeVertexes;
			Update();
			return result;
		}

		/// <summary>
		/// Fits an arc through vertices index, index+1 and index+3 and accepts it when index+2 lies
		/// on it too; the two middle vertices are removed. A tolerance limits each chord length,
		/// and zero disables that limit.
		/// </summary>
		private bool CreatePolylineArc4P(Vertexes verts, int index, double tolerance)
		{
			int firstIndex = index;
			if (firstIndex > verts.Count - 4)
			{
				return false;
			}
			if (tolerance != 0.0)
			{
				if (gPoint.Distance2D(verts[firstIndex], verts[firstIndex + 1]) > tolerance)
				{
					return false;
				}
				if (gPoint.Distance2D(verts[firstIndex + 1], verts[firstIndex + 2]) > tolerance)
				{
					return false;
				}
				if (gPoint.Distance2D(verts[firstIndex + 2], verts[firstIndex + 3]) > tolerance)
				{
					return false;
				}
			}
			gPoint Center = null;
			double Radius = 0.0;
			double StartAngle = 0.0;
			double EndAngle = 0.0;
			// The arc goes through vertices index and index+3, passing index+1; index+2 must lie
			// on it too.
			if (!Globals.ArcFrom3Points(verts[firstIndex], verts[firstIndex + 3], verts[firstIndex + 1], out Center, out Radius, out StartAngle, out EndAngle))
			{
				return false;
			}
			if (Globals.PointOnArc(Center, Radius, StartAngle, EndAngle, verts[firstIndex + 2]))
			{
				double fitBulge = Globals.Arc2Bulge(Center, Radius, StartAngle, EndAngle);
				if (!((gPoint)verts[firstIndex]).AreEqual(Center.Polar(StartAngle, Radius), Globals.DefaultPointEquality))
				{
					fitBulge *= -1.0;
				}
				verts[firstIndex].Bulge = fitBulge;
				// Two middle vertices are removed, so index+1 is now the old index+3.
				for (int i = firstIndex; i < firstIndex + 2; i++)
				{
					verts.RemoveAt(firstIndex + 1);
				}
				// Tries to extend the arc from the same start without the chord limit; its result
				// is ignored.
				CreatePolylineArc4P(verts, index, 0.0);
				return true;
			}
			return false;
		}

		public override void Serialize(Serializer serializer)
		{
			// Defaults are skipped: no hatch without fill, no open flag, no standard spline flag,
			// no empty arrays.
			base.Serialize(serializer);
			if (mHatchProperties != null && mHatchProperties.FillMode != 0)
			{
				serializer.Serialize(mHatchProperties, "HatchProperties");
			}
			if (mFlag != VdConstPlineFlag.PlFlagOPEN)
			{
				serializer.Serialize(mFlag, "Flag");
			}
			if (mSplineFlag != 0)
			{
				serializer.Serialize(mSplineFlag, "SPlineFlag");
			}
			if (mWeights != null && mWeights.Count > 0)
			{
				serializer.Serialize(mWeights, "Weights");
			}
			// Knots are written only when there are more than vertices, matching CalculateKnots.
			if (mKnots != null && mKnots.Count > mVertexes.Count)
			{
				serializer.Serialize(mKnots, "Knots");
			}
			if (mWidths != null && mWidths.Count > 0)
			{
				serializer.Serialize(mWidths, "Widths");
			}
			// The draw flag, vertices and tangents are always written, even null tangents.
			serializer.Serialize(mPLineDrawFlag, "PLineDrawFlag");
			serializer.Serialize(mVertexes, "VertexList");
			serializer.Serialize(mStartTangent, "StartTangent");
			serializer.Serialize(mEndTangent, "EndTangent");
		}

		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			// Fields are set directly, with no setters, events, history or cloning; unknown names
			// return false for the caller to handle.
			if (base.DeSerialize(deserializer, fieldname, value))
			{
				return true;
			}
			if (fieldname == "HatchProperties")
			{
				mHatchProperties = (vdHatchProperties)value;
			}
			else if (fieldname == "Flag")
			{
				mFlag = (VdConstPlineFlag)value;
			}
			else if (fieldname == "SPlineFlag")
			{
				mSplineFlag = (VdConstSplineFlag)value;
			}
			else if (fieldname == "Weights")
			{
				mWeights = (DoubleArray)value;
			}
			else if (fieldname == "Knots")
			{
				mKnots = (DoubleArray)value;
			}
			else if (fieldname == "Widths")
			{
				mWidths = (DoubleArray)value;
			}
			else if (fieldname == "PLineDrawFlag")
			{
				mPLineDrawFlag = (PLineDrawFlags)value;
			}
			else if (fieldname == "VertexList")
			{
				mVertexes = (Vertexes)value;
			}
			else if (fieldname == "StartTangent")
			{
				mStartTangent = (Vector)value;
			}
			else if (fieldname == "EndTangent")
			{
				mEndTangent = (Vector)value;
			}
			else
			{
				return false;
			}
			return true;
		}

		internal override bool IsCurveDepend => true;

		/// <summary>
		/// A zero vertex hash yields zero for the whole object.
		/// </summary>
		public override int GetCompareHash()
		{
			// The usual 17/23 hash combining is used; the hatch joins in only when present.
			int compareHash = 17;
			compareHash = compareHash * 23 + GetType().GetHashCode();
			compareHash = compareHash * 23 + Flag.GetHashCode();
			int compareHashCode = VertexList.GetCompareHashCode();
			if (compareHashCode == 0)
			{
				return 0;
			}
			compareHash = compareHash * 23 + compareHashCode;
			compareHash = compareHash * 23 + SPlineFlag.GetHashCode();
			if (HatchProperties != null)
			{
				compareHash = compareHash * 23 + HatchProperties.GetCompareHashCode();
			}
			return compareHash;
		}
	}
}
