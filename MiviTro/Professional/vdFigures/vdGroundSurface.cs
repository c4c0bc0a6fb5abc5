/*
 * Models a terrain surface from a cloud of 3D points. The points are Delaunay-triangulated on
 * demand, and those triangles feed three views: a triangle polyface, a regular grid mesh whose
 * vertex heights come from the triangles, and contour curves cut at given Z levels. Derived
 * geometry (triangles, grid mesh, contours, temporary polyface) lives in non-serialized caches
 * that are built lazily on first access and dropped by Update, so callers change properties and
 * then call Update before drawing again. LockTriangles keeps the triangle cache across Update and
 * makes Serialize write it, which is how triangles supplied through SelectUserTriangles persist.
 * Setters share one pattern: a before-modify event may cancel, then history is recorded, the field
 * is set and an after-modify event is raised.
 */
namespace MiviTro.Professional.vdFigures
{
    using System;
	using System.ComponentModel;
    using System.Drawing;
    using MiviTro.Geometry;
	using MiviTro.Professional.vdCollections;
	using MiviTro.Professional.vdObjects;
	using MiviTro.Professional.vdPrimaries;
	using MiviTro.Render;
	using MiviTro.Serialize;
	using System.Drawing.Design;
	using MiviTro.Professional.PropertyList;
	using System.Collections.Generic;
	using MiviTro.Professional.Constants;
	using System.Runtime.InteropServices;
	using static MiviTro.Render.vdRender;

	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IvdGroundSurface))]
	[Guid("43D631F7-389A-480D-B760-D359BF450C32")]
	public sealed class vdGroundSurface : vdFigure, IvdGroundSurface, ISupportdMappedImages, ISupportSmoothAngle, ISupportGradientColors, ISectionClipCoverFacesColor, IvdToMesh
	{
	    public const string classname = "vdGroundSurface";
		/// <summary>
		/// Values are bit flags. Draw tests each bit separately, so MeshWithContours draws both the
		/// grid mesh and the contours. getOsnapPoints and Explode compare with ==, so only the
		/// single Triangle or Mesh values take their branches there.
		/// </summary>
		[Flags]
		[ComVisible(true)]
		[TypeConverter(typeof(EnumTypeConverter))]
		[Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
		public enum DisplayMode
		{
			None = 0,
            Triangle = 1,
			Mesh = 2,
			Contours = 4,
			MeshWithContours = Mesh | Contours
		}
		DisplayMode mDispMode = DisplayMode.Triangle;
		/// <summary>
		/// Grid spacing in drawing units used by the Mesh getter; it must be positive for the grid
		/// loops there to advance and finish.
		/// </summary>
		double mMeshSize = 1.0;
		/// <summary>
		/// May stay null until the Points getter creates it; Serialize writes this field directly,
		/// not the getter's value.
		/// </summary>
		gPoints mPoints;
		/// <summary>
		/// Z heights at which contours are cut. A level's position in this array is also the index
		/// used to interpolate its contour colour.
		/// </summary>
		DoubleArray mContourLevels = new DoubleArray();
		bool mFitContours = false;
		bool mGradientFill = false;
		bool mLockTriangles = false;
		vdColor mGradientMinimunColor = new vdColor();
		vdColor mGradientMaximunColor = new vdColor();
		double mGroundLevel = 0.0;
		[NonSerialized, IgnoreFromObjectWalker]
		gTriangles mTriangles;
		[NonSerialized, IgnoreFromObjectWalker]
		vdPolyface mMesh;
		[NonSerialized, IgnoreFromObjectWalker]
		vdPolyCurves mContours;
		[NonSerialized]
		double mSmoothAngle = -1.0;
		[NonSerialized, IgnoreFromObjectWalker]
		vdMappedImages mMappedImages = new vdMappedImages();


		/// <summary>
		/// Chains to the parameterless constructor first so the colour owners are set before the
		/// document is attached and defaults are applied.
		/// </summary>
		public vdGroundSurface(vdDocument doc) : this()
		{
			SetUnRegisterDocument(doc);
			setDocumentDefaults();
		}
		/// <summary>
		/// Assigns through the Points setter, which stores a clone, so later edits to the caller's
		/// collection do not reach this figure.
		/// </summary>
		public vdGroundSurface(vdDocument doc, gPoints points) : this(doc)
		{
			Points = points;
		}
		public vdGroundSurface() 
		{
			mGradientMinimunColor.InternalSetOwner(this);
			mGradientMaximunColor.InternalSetOwner(this);
		}

		#region vdFigure Public properties
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("SmoothAngle")]
		[GlobalizedDescription("Controls the lighting smoothness of polyfaces.")]
		public double SmoothAngle
		{
			get
			{
				// Caps the reported angle at 90; for example, a stored 120 reads as 90. The unset
				// value -1 passes through unchanged.
				return Math.Min(90, mSmoothAngle);
			}
			set
			{
				if (SmoothAngle.Equals(value))
					return;

				// If a before-modify handler returns false, the change is abandoned with no
				// history entry and no after-modify event.
				if (!RaiseOnBeforeModify("SmoothAngle", value))
					return;

				AddHistory("SmoothAngle", value);

				mSmoothAngle = value;

				RaiseOnAfterModify("SmoothAngle");
			}
		}

		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("MappedImages")]
		[GlobalizedDescription("Get/Set the mapped images of the object.")]
		public vdMappedImages MappedImages
		{
			get
			{
				return mMappedImages;
			}
		}
		
		/// <summary>
		/// Only flips the flag and clears no caches; the lock matters on the next Update, when
		/// UpdateTriangles decides whether to keep mTriangles.
		/// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("LockTriangles")]
		[GlobalizedDescription("Enable/Disable the recalculation of triangulation after the Update method.")]
		public  bool LockTriangles
		{
			get
			{
				return mLockTriangles; 
			}
			set
			{
				if (LockTriangles.Equals(value))
					return;

				if (!RaiseOnBeforeModify("LockTriangles",value))
					return;

				AddHistory("LockTriangles", value);

				mLockTriangles = value;

				RaiseOnAfterModify("LockTriangles");
			}
		}
		
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("GradientFill")]
		[GlobalizedDescription("Specifies if the contours will be drawn as closed filled curves.")]
		public  bool GradientFill
		{
			get
			{
				 return mGradientFill; 
			}
			set
			{
				if (GradientFill.Equals(value))
					return;

				if (!RaiseOnBeforeModify("GradientFill",value))
					return;

				AddHistory("GradientFill", value);

				mGradientFill = value;

				RaiseOnAfterModify("GradientFill");
			}
		}

		
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("GradientMinimunColor")]
		[GlobalizedDescription("Specifies the color of the first level of contour curves.")]
		public vdColor GradientMinimunColor
		{
			get
			{
				return mGradientMinimunColor; 
			}
			set
			{
				if (!RaiseOnBeforeModify("GradientMinimunColor", value))
					return;

				AddHistory("GradientMinimunColor", value);

				// Copies into the existing instance rather than replacing it, so the owner set in
				// the constructor stays attached.
				mGradientMinimunColor.CopyFrom(value);

				RaiseOnAfterModify("GradientMinimunColor");
			}
		}

		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("GradientMaximunColor")]
		[GlobalizedDescription("Specifies the color of the last level of contour curves.")]
		public vdColor GradientMaximunColor
		{
			get
			{
				return mGradientMaximunColor; 
			}
			set
			{
				if (!RaiseOnBeforeModify("GradientMaximunColor",value))
					return;

				AddHistory("GradientMaximunColor", value);

				mGradientMaximunColor.CopyFrom(value);

				RaiseOnAfterModify("GradientMaximunColor");
			}
		}

		
		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("FitContours")]
		[GlobalizedDescription("Specifies if the contours will be drawn as Splines vdPolylines with flag SFlagFITTING.")]
		public  bool FitContours
		{
			get
			{
				 return mFitContours;
			}
			set
			{
				if (value == mFitContours)
					return;

				if (FitContours.Equals(value))
					return;

				if (!RaiseOnBeforeModify("FitContours",value))
					return;

				AddHistory("FitContours", value);

				mFitContours = value;
				// Dropping the contour cache makes the next Contours access rebuild the polylines
				// with or without the fitting spline flag.
				mContours = null;

				RaiseOnAfterModify("FitContours");
			}
		}

		
		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("ContourLevels")]
		[GlobalizedDescription("Get/Set an array of doubles indicating the contours of the object.")]
		public DoubleArray ContourLevels
		{
			get
			{
				return mContourLevels;
			}
			set
			{
				if (!RaiseOnBeforeModify("ContourLevels",value))
					return;

				AddHistory("ContourLevels", value);

				// Stores a clone so later edits to the caller's array have no effect. The contour
				// cache is rebuilt only after it is cleared, for example by Update.
				mContourLevels = (DoubleArray)value.Clone();

				RaiseOnAfterModify("ContourLevels");
			}
		}

		[Browsable(false)]
		[GlobalizedDisplayName("Contours")]
		[GlobalizedDescription("Calculates the contours as vdPolyCurves.")]
		public vdPolyCurves Contours
		{
			get
			{
                // CalculateContours returns null when there are no levels, so in that case the
                // cache stays null and each access recomputes.
                if (mContours == null)
					mContours = CalculateContours();

				return mContours;
			}
		}

		internal vdPolyface Mesh
		{
			get
			{
				// Builds a grid of vertices over the XY extent of the bounding box, joins them
				// into quads, then lifts each vertex to the surface height taken from the
				// triangles.
				if (mMesh == null)
				{
					if (Triangles == null)
						return null;
					mMesh = new vdPolyface();
					mMesh.InternalSetOwner(this);
					mMesh.PenColor = new vdColor(vdColor.ColorType.ByBlock);
					mMesh.LineWeight = VdConstLineWeight.LW_BYBLOCK;
					Box box = new Box(BoundingBox);
					gPoint aux;

					int X_Divider = 0, Y_Divider = 0;

					// Vertices are added column by column: X in the outer loop, Y in the inner.
					// For a 0..2 box with MeshSize 1 this gives X_Divider = 3, Y_Divider = 3 and 9
					// vertices, where vertex (xi, yi) has 1-based index xi*Y_Divider + yi + 1.
					for (double X = box.Left; X <= box.Right; X += MeshSize)
					{
						X_Divider++;

						Y_Divider = 0;

						for (double Y = box.Bottom; Y <= box.Top; Y += MeshSize)
                        {
							Y_Divider++;

                            aux = new gPoint(X, Y, 0);
							mMesh.VertexList.Add(aux);
						}
					}

					// Face indices here are 1-based. Each face is four indices followed by -1 as a
					// terminator.
					int i = 1;

					int j;

					// Only X_Divider-1 columns start quads, because the last column has no column
					// to its right. Each pass of k advances i by exactly one column.
					for (j = 1; j < X_Divider; j++)
					{
						for (int k = 1; k <= Y_Divider; k++)
						{
							// The top vertex of each column (i a multiple of Y_Divider) has
							// nothing above it, so it is skipped. With Y_Divider = 3, column one
							// yields quads (1,2,5,4) and (2,3,6,5), and i = 3 is skipped; a 3x3
							// grid gives 4 quads.
							if ((i % Y_Divider) == 0)
							{
								i++;
								continue;
							}

							mMesh.FaceList.AddItem(i);
							mMesh.FaceList.AddItem(i + 1);
							mMesh.FaceList.AddItem(i + Y_Divider + 1);
							mMesh.FaceList.AddItem(i + Y_Divider);
							mMesh.FaceList.AddItem(-1);

							i++;
                        } //END FOR Y
					} //END FOR X

					// Elevation is applied after the faces are built, because faces refer only to
					// indices.
					CalculateMeshElevation(mMesh, Triangles);

					mMesh.GradientColors = GradientColors;
					mMesh.SmoothAngle = SmoothAngle;
					mMesh.MappedImages.CopyFrom(MappedImages);

					mMesh.SectionClipCoverFacesColor = SectionClipCoverFacesColor;
				}

				return mMesh;
			}
		}

		/// <summary>
		/// Every vertex starts at mGroundLevel. The search stops at the first triangle that
		/// contains the point and whose GetInterpolationPoint call returns true, so vertices
		/// outside all triangles keep the ground level. Cost grows with vertices times triangles.
		/// </summary>
		void CalculateMeshElevation(vdPolyface mesh, gTriangles triangles)
		{
			foreach (gPoint p in mesh.VertexList)
			{
				p.z = mGroundLevel;

				foreach (gTriangle t in triangles)
				{
					if (t.IsPointInThis(p))	
					{
						if (t.GetInterpolationPoint(p))
						break;
					}

				}

			}
		}

		[Browsable(false)]
		public  gTriangles Triangles
		{
			get
			{
				// Triangulates lazily from Points. The result is kept until UpdateTriangles clears
				// it, which it does not do while LockTriangles is set.
				if (mTriangles == null)
					mTriangles = Delaunay.Triangulate(Points, 8, 0.0);
				
				return mTriangles; 
			}
		}


		public override Box BoundingBox
		{
			get
			{
				// Double-checked lock on this, the same lock Draw holds, so concurrent readers
				// fill the empty box from Points only once.
				if (mBoundBox.IsEmpty)
				{
					lock (this)
					{
						if (mBoundBox.IsEmpty)
							mBoundBox.AddPoints(Points);
						return mBoundBox;
					}
				}
				else
				{
					return mBoundBox;
				}
			}
		}

		[Editor(typeof(gPointsTypeEditor), typeof(UITypeEditor))]
		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("Points")]
		[GlobalizedDescription("Get/Set a collection of points needed to draw the surface.")]
		public gPoints Points
		{
			get
			{
				// Never returns null: an empty collection is created on first access.
				if (mPoints == null)
					mPoints = new gPoints();
				return mPoints; 
			}
			set
			{
				if (!RaiseOnBeforeModify("Points",value))
					return;

				AddHistory("Points", value);

				// Stores a clone and leaves the cached triangles, mesh and contours alone; they
				// follow the new points only after Update.
				mPoints = (gPoints)value.Clone();

				RaiseOnAfterModify("Points");
			}
		}

		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("DispMode")]
		[GlobalizedDescription("Get/Set the display mode for the vdGroundSurface object.")]
		public  vdGroundSurface.DisplayMode DispMode
		{
			get
			{
				 return mDispMode;
			}
			set
			{
				if (DispMode.Equals(value))
					return;

				if (!RaiseOnBeforeModify("DispMode", value))
					return;

				AddHistory("DispMode", value);

				mDispMode = value;

				RaiseOnAfterModify("DispMode");
			}
		}


		[Editor(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
		[TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("MeshSize")]
		[GlobalizedDescription("Represents the size in drawing units of each mesh when the surface is drawn.")]
		public  double MeshSize
		{
			get
			{
				 return mMeshSize;
			}
			set
			{
				// Values within the length tolerance of Globals.AreEqualLength count as unchanged
				// and raise no events.
				if (Globals.AreEqualLength(MeshSize, value))
					return;

				if (!RaiseOnBeforeModify("MeshSize", value))
					return;

				AddHistory("MeshSize", value);

				mMeshSize = value;

				RaiseOnAfterModify("MeshSize");
			}
		}

		[Editor(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
		[TypeConverter(typeof(DoubleLinearConverter))]
		[GlobalizedCategory("Geometry")]
		[GlobalizedDisplayName("GroundLevel")]
		[GlobalizedDescription("Represents the Z value of the Ground used while calculating the Mesh of the vdGroundSurface.")]
		public double GroundLevel
		{
			get
			{
				return mGroundLevel;
			}
			set
			{
				if (Globals.AreEqualLength(GroundLevel, value))
					return;

				if (!RaiseOnBeforeModify("GroundLevel", value))
					return;

				AddHistory("GroundLevel", value);

				mGroundLevel = value;
				// Dropping the mesh makes the next Mesh access recompute vertex heights, so
				// vertices outside the triangles take the new level.
				mMesh = null;

				RaiseOnAfterModify("GroundLevel");
			}
		}

		[NonSerialized, IgnoreFromObjectWalker]
		vdPolyface mTempPolyFace;
		/// <summary>
		/// Cached polyface with three vertices per triangle, not shared between triangles. Triangle
		/// k (counting from 0) uses vertices 3k+1..3k+3 and the face 3k+1, 3k+2, 3k+3, 3k+1, -1,
		/// with the first index repeated to close the face.
		/// </summary>
		vdPolyface GetTrianglePolyFace()
		{
			if (mTempPolyFace != null)
				return mTempPolyFace;

			mTempPolyFace = new vdPolyface();
			mTempPolyFace.InternalSetOwner(this);
			mTempPolyFace.MatchProperties(this, this.Document);

			int i = 1;
			foreach (gTriangle t in Triangles)
			{
				mTempPolyFace.VertexList.Add(t.P1);
				mTempPolyFace.VertexList.Add(t.P2);
				mTempPolyFace.VertexList.Add(t.P3);

				mTempPolyFace.FaceList.AddItem(i++);
				mTempPolyFace.FaceList.AddItem(i++);
				mTempPolyFace.FaceList.AddItem(i++);

				mTempPolyFace.FaceList.AddItem(i - 3);
				mTempPolyFace.FaceList.AddItem(-1);
			}

			mTempPolyFace.GradientColors = GradientColors;
			mTempPolyFace.SmoothAngle = SmoothAngle;

			// The effective angle falls back from the unset -1 to the document's value.
			// ClearVerticies is called whenever that effective angle is non-zero.
			var smoothAngle = mTempPolyFace.SmoothAngle;
			if (smoothAngle == -1 && Document != null)
				smoothAngle = Document.SmoothAngle;
			if (smoothAngle != 0)
				mTempPolyFace.ClearVerticies();
			mTempPolyFace.MappedImages.CopyFrom(MappedImages);
			mTempPolyFace.SectionClipCoverFacesColor = SectionClipCoverFacesColor;

			return mTempPolyFace;
		}

		[NonSerialized]
		ElevatedGradientColors mGradientColors;

		[Browsable(false)]
		public ElevatedGradientColors GradientColors
		{
			get
			{
				// When GradientFill is off, the result is an empty gradient even if explicit
				// colours were set. Otherwise it is the explicit gradient, or two stops running
				// from the bounding box ZMin to ZMax.
				ElevatedGradientColors result = new ElevatedGradientColors();
				if (!GradientFill)
					return result;

				if (mGradientColors != null)
					return mGradientColors;

				result.SetAt(BoundingBox.ZMin, GradientMinimunColor.SystemColor);
				result.SetAt(BoundingBox.ZMax, GradientMaximunColor.SystemColor);

				return result;
			}
			set
			{
				if (!RaiseOnBeforeModify("GradientColors", value))
					return;

				AddHistory("GradientColors", value);

				if (value == null)
					mGradientColors = null;
				else
					mGradientColors = (ElevatedGradientColors)value.Clone();

				RaiseOnAfterModify("GradientColors");
			}
		}
        #endregion

        #region UserMethods

		/// <summary>
		/// Forces the vdGroundSurface object to calculate the triangle mesh using the correspondent triangles.
		/// <para>When we set <paramref name="triangles"/> to null the vdGroundSurface object will start to
		/// calculate the triangle mesh based on its points so we need to remove the Enable lock.</para>
		/// <para>When we call this method with a <paramref name="triangles"/> parameter that is not null the vdGroundSurface object
		/// will calculate the triangle mesh to the ones indicated. This is usefull when we want to calculate the mesh using
		/// a different Algorithm so we need to enable lock.</para>
		/// </summary>
		public void SelectUserTriangles(gTriangles triangles)
		{
            // With null, only the lock is released; mTriangles is kept until the next Update
            // clears it and triangulates from the points again.
            if (triangles == null)
			{
				LockTriangles = false;
				return;
			}

            LockTriangles = true;
			mTriangles = triangles;
		}

		public int GetNumMappedImages()
		{
			return mMappedImages.Count;
		}

		public IBindMappedImage GetMappedImageAt(int index)
		{
			var numImages = GetNumMappedImages();

			// Returns null for any index outside 0..count-1, including when there are no images.
			if (numImages == 0 ||
				index < 0 ||
				index >= numImages)
				return null;

			return mMappedImages[index];
		}

		public IBindMappedImage[] GetMappedImages()
		{
			var numImages = GetNumMappedImages();
			// Returns null rather than an empty array when there are no images.
			if (numImages == 0)
				return null;

			IBindMappedImage[] images = new IBindMappedImage[numImages];
			for (int i = 0; i < mMappedImages.Count; i++)
			{
				images[i] = GetMappedImageAt(i);
			}

			return images;
		}

        /// <summary>
        /// Retrieves the minimum Z point from the mPoint collection.
        /// </summary>
        public double MinLevel()
        {
            // Returns 0.0 for no points. It sorts a copy by Z, so mPoints keeps its order, and
            // takes the first item.
            if (mPoints == null || mPoints.Count == 0)
                return 0.0;
            gPoints aux = new gPoints();
            aux.AddRange(mPoints);
            aux.shortAscendingZ();

            return aux[0].z;
        }
        /// <summary>
        /// Retrieves the maximum Z point from the mPoint collection.
        /// </summary>
        public double MaxLevel()
        {
            // Same approach as MinLevel, but takes the last item of the Z-sorted copy.
            if (mPoints == null || mPoints.Count == 0)
                return 0.0;
            gPoints aux = new gPoints();
            aux.AddRange(mPoints);
            aux.shortAscendingZ();

            return aux[aux.Count-1].z;
        }

        /// <summary>
        /// Calculates the contourLevels array
        /// </summary>
        /// <param name="step">step between each level</param>
        /// <param name="minLevel">smallest level</param>
        /// <param name="maxLevel">higest level</param>
        public void CalculateContourLevels(double step, double minLevel, double maxLevel)
        {
            // Replaces the array without events, history or clearing the contour cache. Levels lie
            // strictly between min and max; for example, step 2 with min 0 and max 7 gives 2, 4,
            // 6. Step must be positive for the loop to end.
            mContourLevels = new DoubleArray();
            for (double d = minLevel + step; d < maxLevel; d += step)
            {
                mContourLevels.Add(d);
            }
        }
        /// <summary>
        /// Calculates the contourLevels array
        /// </summary>
        /// <param name="levels">means how many contours divitions the array will have between min and max level</param>
        /// <param name="minLevel">smallest level</param>
        /// <param name="maxLevel">higest level</param>
        public void CalculateContourLevels(int levels, double minLevel, double maxLevel)
        {
            // Splits the range into equal parts and keeps the inner boundaries. For example,
            // levels 4 with min 0 and max 8 gives step 2 and levels 2, 4, 6, which is levels-1
            // values. With levels 0 and max above min, the step is infinite and no level is added.
            double step = (maxLevel - minLevel) / levels;
            CalculateContourLevels(step, minLevel, maxLevel);
        }
  
        /// <summary>
        /// Calculates a contour based on a point and a normal
        /// </summary>
        public void CalculateContours(gPoint planePoint, Vector planeNormal, ref vdPolyCurves result)
        {
            // Each triangle the plane cuts gives one segment, used when
            // Intersection3DTrianglePlane returns 1. The segments are gathered as temporary lines
            // in a selection with events frozen, then chained into polylines.
            if (result == null)
                result = new vdPolyCurves();

            vdSelection metaFigures = new vdSelection();
            metaFigures.FreezeEvents = true;
            foreach (gTriangle t in Triangles)
            {
                gPoint p1, p2;
                if (Globals.Intersection3DTrianglePlane(t.mp1, t.mp2, t.mp3, planeNormal, planePoint, out p1, out p2) == 1)
                {
                    vdLine l = new vdLine();
                    l.StartPoint = p1;
                    l.EndPoint = p2;
                    metaFigures.AddItem(l, false, vdSelection.AddItemCheck.Nochecking);
                }
            }

            vdCurves newCurves = new vdCurves();
            bool found = true;
            // Each pass joins segments into a new polyline within a 1e-06 tolerance. The loop ends
            // once notAppended has as many items as metaFigures, and the polyline from that last
            // pass is still added.
            while (found)
            {
                vdPolyline poly = new vdPolyline();
                vdEntities notAppended = poly.JoinEntities(metaFigures, 1e-06);
                if (notAppended.Count == metaFigures.Count)
                    found = false;
                newCurves.AddItem(poly);
                poly.InternalSetOwner(this);
                poly.SetUnRegisterDocument(Document);
                poly.setDocumentDefaults();
                // Contours draw by-block, so colour and weight come from this figure unless
                // UpdateContourColor sets a colour.
                poly.PenColor.ByBlock = true;
                poly.LineWeight = VdConstLineWeight.LW_BYBLOCK;
                if (mFitContours)
                    poly.SPlineFlag = VdConstSplineFlag.SFlagFITTING;
                if (found)
                    foreach (vdFigure item in notAppended)
                    {
                        metaFigures.RemoveItem(item);
                    }
            }
            // Adds exactly one vdCurves group per call, so the groups in result line up with the
            // planes cut, in call order.
            result.AddItem(newCurves);
        }

        /// <summary>
        /// Calcultes all the contours using the vdGroundSurface.Points and vdGroundSurface.ContourLevels
        /// </summary>
        private vdPolyCurves CalculateContours()
        {
            // Returns null when there are no levels, which leaves the Contours cache empty.
            if (mContourLevels == null || mContourLevels.Count == 0)
                return null;

            vdPolyCurves result = new vdPolyCurves();
            double min = MinLevel();
            double max = MaxLevel();
            // Each level is cut with the horizontal plane z = level; only origin.z changes between
            // levels.
            Vector normal = new Vector(0, 0, 1);
            gPoint origin = new gPoint(0, 0, 0);
            foreach (double z in mContourLevels)
            {
                // A level outside the points' Z range still gets an empty group, so group i keeps
                // matching mContourLevels[i] for colouring.
                if (z < min || z > max)
                {
                    result.AddItem(new vdCurves());
                    continue;
                }
                    
                origin.z = z;
                CalculateContours(origin, normal, ref result);
            }
            // i is the group index and therefore the level index passed to UpdateContourColor.
            int i = 0;
            foreach (vdCurves curves in result)
            {
                foreach (vdCurve curve in curves)
                    UpdateContourColor(curve,i, GradientFill, GradientMinimunColor, GradientMaximunColor);
                i++;
            }
            return result;
        }

        #endregion UserMethods

        #region vdPrimary Overrides

        /// <summary>
        /// After the base check, only the mapped images are searched, and the search stops once a
        /// dependency is found or this figure is deleted.
        /// </summary>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
		{
			base.GetTableDependecies(args);
			if (args.IsObjectFound)
				return;
			if (Deleted)
				return;
			MappedImages.GetTableDependecies(args);
		}

		public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
		{
			// Matching from itself would copy the figure onto itself, so it returns at once.
			if (this == (object)_from)
				return;

			base.MatchProperties(_from, thisdocument);

			vdGroundSurface figure = _from as vdGroundSurface;
			if (figure == null)
				return;

			// Copied through the setters, so events and history apply.
			Points = figure.Points;
			DispMode = figure.DispMode;
			MeshSize = figure.MeshSize;
			LockTriangles = figure.LockTriangles;
			// The triangles are cloned when present so the two figures never share a cache that
			// Transformby changes in place.
			mTriangles = figure.mTriangles == null ? figure.mTriangles : figure.mTriangles.Clone() as gTriangles;
			mMappedImages.CopyFrom(figure.MappedImages);
			mSmoothAngle = figure.mSmoothAngle;
			SectionClipCoverFacesColor = figure.SectionClipCoverFacesColor;
		}
		public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
		{
			// While the triangles are locked, grips do not move.
			if (LockTriangles)
				return;

			if (Indexes == null || Indexes.Count == 0 || (dx == 0 && dy == 0 && dz == 0))
				return;

			// A handler that returns true has handled the move itself, so the default move is
			// skipped.
			if (RaiseOnMoveGripPointsAt(Indexes, dx,dy, dz))
				return;

			// A cached grip list whose count no longer matches the points is discarded and rebuilt
			// by GetGripPoints.
			if (mGipPoints != null && mGipPoints.Count != GetValidGripPointsItems())
				mGipPoints = null;

			gPoints mypoints = GetGripPoints();
			// Moving every grip is treated as a whole-figure translation through Transformby.
			if (Indexes.Count == mypoints.Count)
			{
				Matrix mat = new Matrix();
				mat.TranslateMatrix(dx, dy, dz);
				Transformby(mat);
			}
			else
			{
				// Without a registered document, points are edited in place with no history.
				// Otherwise a clone is edited and assigned through the Points setter so the change
				// is recorded.
				if (!IsDocumentRegister)
				{
					foreach (int i in Indexes)
					{
						// Indexes at or beyond the point count are ignored.
						if (i < Points.Count)
						{
							Points[i].x += dx;
							Points[i].y += dy;
							Points[i].z += dz;
						}
					}
				}
				else
				{
					gPoints ps = Points.Clone() as gPoints;
					foreach (int i in Indexes)
					{
						if (i < Points.Count)
						{
							ps[i].x += dx;
							ps[i].y += dy;
							ps[i].z += dz;
						}
					}

					Points = ps;
				}
			}
			// Update drops the unlocked triangulation and the other caches, so everything is
			// rebuilt from the moved points.
			Update();
		}

		public override gPoints GetGripPoints()
		{
			if (mGipPoints != null)
				return mGipPoints;

			mGipPoints = new gPoints();

			if (RaiseOnGetGripPoints(mGipPoints))
				return mGipPoints;

			// The grip list is the Points collection itself, not a copy, so edits to the grips
			// change the points.
			mGipPoints = Points;
			return mGipPoints;
		}

		internal override int GetValidGripPointsItems()
		{
			return Points.Count;
		}

		public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps)
		{
			if (mode == OsnapMode.NONE)
				return false;

			// The method returns true only if this call added at least one snap point.
			int InitialOsnaps = osnaps.Count;

			// In Triangle mode the triangle polyface supplies the snap points and its return value
			// is passed on.
			if (DispMode == DisplayMode.Triangle && Triangles != null)
			{
				var polyface = GetTrianglePolyFace();
				if (polyface != null)
					return polyface.getOsnapPoints(object2viewcs, mode, pickPoi, LastPoi, SegCount, osnaps);
			}

			if (mode == OsnapMode.END)
			{
				if (DispMode == DisplayMode.Triangle && Triangles != null)
				{
				foreach (gTriangle T in Triangles)
				{
					osnaps.AddItem(new OsnapPoint(T.mp1, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
					osnaps.AddItem(new OsnapPoint(T.mp2, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
					osnaps.AddItem(new OsnapPoint(T.mp3, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
				}
				}
				else if (DispMode == DisplayMode.Mesh && Mesh != null)
				{
					foreach (gPoint p in Mesh.VertexList)
					{
						osnaps.AddItem(new OsnapPoint(p, mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
					}
				}
			}
			return osnaps.Count != InitialOsnaps;
		}

		/// <summary>
		/// Copies the grid mesh into a new polyface bound to the document, then takes this figure's
		/// common properties. It returns null when no triangulation exists.
		/// </summary>
		public vdPolyface ToMesh(int CurveResolution)
		{
			if (Mesh == null)
				return null;
			vdPolyface plyFace = new vdPolyface(Document);
			plyFace.MatchProperties(Mesh, Document);
			plyFace.MatchProperties(this,null);
			return plyFace;
		}
		/// <summary>
		/// Triangle mode gives one vd3DFace per triangle, with the fourth vertex repeating the
		/// first. Mesh mode gives a single polyface. Any other mode value returns an empty list.
		/// </summary>
		public override vdEntities Explode()
		{
			vdEntities figures = new vdEntities();
			figures.SetUnRegisterDocument(Document);
			if (Triangles == null) return figures;

			// Pushes the None match-xproperties flag while the pieces take this figure's
			// properties, and pops it afterwards.
			if (Document != null)
				Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.None);
			if (DispMode == DisplayMode.Triangle && Triangles != null)
			{
				vd3DFace _f;
				gPoints Pnts;
				foreach (gTriangle T in Triangles)
				{
					_f = new vd3DFace();
					_f.MatchProperties(this,null);
					Pnts = _f.VertexList;
					Pnts[0].CopyFrom(T.mp1);
					Pnts[1].CopyFrom(T.mp2);
					Pnts[2].CopyFrom(T.mp3);
					Pnts[3].CopyFrom(T.mp1);
					figures.AddItem(_f);
				}
			}
			else if (DispMode == DisplayMode.Mesh && Mesh != null)
			{
				var plyFace = ToMesh(0);
				plyFace.MatchProperties(this,null);
				figures.AddItem(plyFace);
			}
			if (Document != null)
				Document.PopMatchXproperties();

			return figures;
		}
		/// <summary>
		/// Passes the document on to the owned colours and mapped images only after the base
		/// accepts it.
		/// </summary>
		internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
			if (!base.SetDocument(document, isDocumentUnregister))
				return false;
			mGradientMaximunColor.SetUnRegisterDocument(document);
			mGradientMinimunColor.SetUnRegisterDocument(document);
			mMappedImages.SetDocument(document, isDocumentUnregister);

			return true;
		}
		/// <summary>
		/// Clears the points and resets the smooth angle to unset (-1) before the base resets
		/// common properties.
		/// </summary>
		public override void InitializeProperties()
		{
			Points.RemoveAll();
			mSmoothAngle = -1.0;
			base.InitializeProperties();
		}
		public override string ToString()
		{
			return GlobalizedDictionary.Dictionary[GetType().Name];
		}
		
		public override void Transformby(Matrix mat)
		{
			// An identity matrix changes nothing, so it returns early.
			if (mat.IsUnitMatrix()) return;
			var newPnts = Points.Clone() as gPoints;
			mat.Transform(newPnts);
			Points = newPnts;

			// Locked triangles are transformed here because Update will not rebuild them; unlocked
			// ones are rebuilt from the transformed points.
			if (LockTriangles && mTriangles != null)
				mTriangles.TransformBy(mat);

			mMappedImages.Transformby(mat);
			base.Transformby(mat);
		}
		void UpdateTriangles()
		{
			// The triangle polyface is always dropped, while the triangles are kept when locked.
			mTempPolyFace = null;
			if (!LockTriangles)
				mTriangles = null;
		}
		/// <summary>
		/// Clears every derived cache so the next draw or query rebuilds it from the current
		/// properties.
		/// </summary>
		public override void Update()
		{
			base.Update();
			mMappedImages.Update();
			UpdateTriangles();
			mContours = null;
			mMesh = null;
		}
		public override void InternalSetOwner(vdBaseObject owner)
		{
			base.InternalSetOwner(owner);

			// A null owner detaches the mapped images; otherwise this figure becomes their owner.
			var o = owner == null ? null : (vdBaseObject)this;
			mMappedImages.InternalSetOwner(o);
        }
        /// <summary>
        /// Starts each curve as by-block with no hatch. If either gradient colour is null, by-block
        /// or foreground, the curve stays that way; otherwise its colour is interpolated in RGB by
        /// level index.
        /// </summary>
        private void UpdateContourColor(vdCurve curve, int index, bool isSolidFill, vdColor MinimumColor, vdColor MaximumColor)
        {
            curve.PenColor.ByBlock = true;
            curve.LineWeight = VdConstLineWeight.LW_BYBLOCK;
            if (curve is IvdHatchFigure)
                ((IvdHatchFigure)curve).HatchProperties = null;
            if (MinimumColor == null || MinimumColor.ByBlock || MinimumColor.IsForGround||
                MaximumColor == null || MaximumColor.ByBlock || MaximumColor.IsForGround)
                return;

            var penColor = curve.PenColor;

            // With gradient fill, any curve that supports hatching is filled solid without its
            // boundary.
            if (isSolidFill && curve is IvdHatchFigure)
            {
                ((IvdHatchFigure)curve).HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
                ((IvdHatchFigure)curve).HatchProperties.DrawBoundary = false;

            }
			gPoint minXYZ
				= new gPoint(MinimumColor.Red, MinimumColor.Green, MinimumColor.Blue);
			gPoint maxXYZ
				= new gPoint(MaximumColor.Red, MaximumColor.Green, MaximumColor.Blue);

			// The factor runs from 0 at the first level to 1 at the last. With 5 levels, index 2
			// gives 0.5, so (0,0,255) to (255,0,0) yields (127.5,0,127.5), which the byte cast
			// makes (127,0,127).
			double factor = (double)index / ((double)mContourLevels.Count - 1);

			gPoint fcolor = minXYZ + (maxXYZ - minXYZ) * factor;

			penColor.FromRGB((byte)fcolor.x, (byte)fcolor.y, (byte)fcolor.z);
			curve.Thickness = 0;
			if (index > 0)
				curve.Thickness = mContourLevels.getMinimunThanValue(mContourLevels[index]) - mContourLevels[index];
		}

        #endregion vdPrimary Overrides

		public override Draw3DFlagEnum Draw3DFlag
		{
			get
			{
				return Draw3DFlagEnum.ExcludeFromList;
			}
		}

		#region ISectionClipCoverFacesColor Members

		/// <summary>
		/// Color.Empty means unset, and Serialize skips it.
		/// </summary>
		System.Drawing.Color mSectionClipCoverFacesColor = System.Drawing.Color.Empty;

		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("SectionClipCoverFacesColor")]
		[GlobalizedDescription("Color that used to fill the Section clip faces.")]
		[ScriptSerialize]
		public Color SectionClipCoverFacesColor
		{
			get
			{
				return mSectionClipCoverFacesColor;
			}
			set
			{
				if (!RaiseOnBeforeModify("SectionClipCoverFacesColor", value))
					return;

				AddHistory("SectionClipCoverFacesColor", value);

				mSectionClipCoverFacesColor = value;

				RaiseOnAfterModify("SectionClipCoverFacesColor");
			}
		}

		#endregion

		#region vdRenderable Implementation
		public override DrawStatus Draw(vdRender render)
		{
			// Holds the same lock as BoundingBox while drawing.
			lock (this)
			{
				DrawStatus result = render.StatusDraw;

				// Without a triangulation nothing is drawn and AfterDraw is not called.
				if (Triangles == null)
					return DrawStatus.Failed;

				result = base.Draw(render);

				// Parts are drawn only after the base draw succeeds. Each later part is skipped
				// once a draw returns Break.
				if (result == DrawStatus.Successed)
				{
				if ((DispMode & DisplayMode.Triangle) == DisplayMode.Triangle)
				{
					vdPolyface mesh = GetTrianglePolyFace();
					if (mesh != null)
						result = mesh.Draw(render);
				}

				if (result != DrawStatus.Break)
					if ((DispMode & DisplayMode.Mesh) == DisplayMode.Mesh && Mesh != null)
						result = Mesh.Draw(render);

				if (result != DrawStatus.Break)
					if ((DispMode & DisplayMode.Contours) == DisplayMode.Contours && Contours != null)
					{
						foreach (vdCurves c in Contours)
						foreach (vdCurve curve in c)
							{
							result = curve.Draw(render);
							if (result == DrawStatus.Break)
								break;
						}
					}
				}
				// Reached after the base draw whether or not it succeeded.
				AfterDraw(render);
			return result;
			}
        }
		#endregion

        #region DeSerialize/Serialize

        public override void Serialize(Serializer serializer)
		{
			base.Serialize(serializer);

			serializer.Serialize(mDispMode, "DispMode");
			serializer.Serialize(mMeshSize, "MeshSize");
			serializer.Serialize(mPoints, "Points");
			serializer.Serialize(mContourLevels, "ContourLevels");
			serializer.Serialize(mFitContours, "FitContours");
			serializer.Serialize(mGradientFill, "GradientFill");
			serializer.Serialize(mGradientMinimunColor, "GradientMinimunColor");
			serializer.Serialize(mGradientMaximunColor, "GradientMaximunColor");
			serializer.Serialize(mGroundLevel, "GroundLevel");
			// The lock flag and triangles are written only when locked. On load, their absence
			// leaves the lock off, so the triangles are recomputed from the points.
			if (LockTriangles)
			{
				serializer.Serialize(mLockTriangles, "LockTriangles");
				serializer.Serialize(mTriangles, "Triangles");
			}
			// Optional fields are written only when they differ from their defaults, and
			// DeSerialize leaves those defaults in place when a field is absent.
			if (mMappedImages.Count > 0)
				serializer.Serialize(mMappedImages, "MappedImages");

			if (SmoothAngle != -1.0)
				serializer.Serialize(SmoothAngle, "SmoothAngle");
			if (mGradientColors != null && mGradientColors.Count > 0)
				serializer.Serialize(mGradientColors, "GradientColors");

			if (!vdRender.IsColorEmpty(mSectionClipCoverFacesColor))
				serializer.Serialize(mSectionClipCoverFacesColor, "SectionClipCoverFacesColor");
		}

		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // The base handles its own fields first. The method returns true only for a field name
            // it recognises, and casts each value directly.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if (fieldname == "DispMode")
				mDispMode = (DisplayMode)value;
			else if (fieldname == "MeshSize")
				mMeshSize = (double)value;
			else if (fieldname == "Points")
				mPoints = (gPoints)value;
			else if (fieldname == "ContourLevels")
				mContourLevels = (DoubleArray)value;
			else if (fieldname == "FitContours")
				mFitContours = (bool)value; 
			else if (fieldname == "GradientFill")
				mGradientFill =(bool)value;
			else if (fieldname == "GradientMinimunColor")
				mGradientMinimunColor = (vdColor)value;
			else if (fieldname == "GradientMaximunColor")
				mGradientMaximunColor = (vdColor)value;
			else if (fieldname == "LockTriangles")
				mLockTriangles = (bool)value;
			else if (fieldname == "Triangles")
				mTriangles = (gTriangles)value;
			else if (fieldname == "GroundLevel")
				mGroundLevel = (double)value;
			else if (fieldname == "MappedImages")
				mMappedImages = (vdMappedImages)value;
			else if (fieldname == "SmoothAngle")
				mSmoothAngle = (double)value;
			else if (fieldname == "GradientColors")
				mGradientColors = (ElevatedGradientColors)value;
			else if (fieldname == "SectionClipCoverFacesColor")
				mSectionClipCoverFacesColor = (Color)value;
			else
				return false;
            return true;
        }

		// <summary>
		// Calculate Hash code for vdGroundSurface figure
		// </summary>
		public override int GetCompareHash()
		{
			int result = 17;
			result = result * 23 + GetType().GetHashCode();

			int auxInt = 0;
			if (LockTriangles && mTriangles != null)
				auxInt = mTriangles.GetCompareHashCode();
			else
				auxInt = Points.GetCompareHashCode();
			if (0 == auxInt)
				return 0;
			result = result * 23 + auxInt;

			return result;
		}
		#endregion
	}
}
