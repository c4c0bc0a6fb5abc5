/*
 * Builds and draws a swept mesh body: closed point loops sampled from each section are placed
 * along sampled path points by a chain of matrices, and consecutive matrices are joined by
 * four-sided faces. Draw pushes Placement and calls DrawFaces, and ToMesh builds the same quads
 * into a vdPolyface with Placement baked in. Both first call CalculateDrawProperties, which fills
 * the cached path points, section loops, matrices and mThickness2d only while one of the first
 * three is null. Update nulls them, so edits to Sections, Path or the parameters reach the
 * geometry after the next Update. When CoverTopFaces is set, caps are added at the first and last
 * matrix.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.ComponentModel;
//
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections;
using MiviTro.Render;
using MiviTro.Generics;
using MiviTro.Professional.PeripheralClasses;
using MiviTro.Professional.ComponentModel;
using MiviTro.Professional.Constants;
using MiviTro.Professional.ControlObjects;
using MiviTro.Actions;
using MiviTro.Professional.vdCommandLine;

namespace ixvoTo
{
	/// <summary>
	/// This object represents a MiviTro sectionpath entity.
	/// Sectionpath Entity is a mesh body created by distributing the specified set of section curves along the specified path curve. 
	/// </summary>
	[Guid("5FCBA620-7E32-4AA1-A699-2BDE3850DE6A")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IvdSectionPath))]
	[ComVisible(true)]
	public class vdSectionPath : vdFigure, IToPolyface, IvdSectionPath
	{
		#region Members
		/// <summary>
		/// Path points of editing points
		/// </summary>
		private gPoints mPathPoints = null;
		/// <summary>
		/// Section points for editing points
		/// </summary>
		private vdArray<gPoints> mSectionPoints = null;
		/// <summary>
		/// Matrixes of section
		/// </summary>
		private vdArray<Matrix> mMatrixes = null;
		/// <summary>
		/// Thickness of shapes
		/// </summary>
		private double mThickness2d = 0;
		#endregion
		#region vdFigure overrides
		/// <summary>
		/// Serializes this entity to a VSF document.
		/// </summary>
		/// <param name="serializer">The vdSerializer instance that helds the file.</param>
		public override void Serialize(MiviTro.Serialize.Serializer serializer)
		{
			// Writes the sweep fields after the base figure data; each name here must match a
			// branch in DeSerialize or the value is not read back.
			base.Serialize(serializer);
			// Sections and Path are written from their fields, while the remaining values are read
			// through the properties, so Placement is never written as null.
			serializer.Serialize(this.msections, "Sections");
			serializer.Serialize(this.mpath, "Path");
			serializer.Serialize(Placement, "Placement");
			serializer.Serialize(StartParam, "StartParam");
			serializer.Serialize(EndParam, "EndParam");
			serializer.Serialize(CoverTopFaces, "CoverTopFaces");
            serializer.Serialize(GenSectionMatrix, "GenSectionMatrix");
		}
		/// <summary>
		/// Deserializes this entity from a VSF document.
		/// </summary>
		/// <param name="deserializer">The vdSerializer instance that helds the file.</param>
		/// <param name="fieldname">The field name to deserialize.</param>
		/// <param name="value">The field value.</param>
		public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
		{
			// Base fields are tried first, and a field the base consumed is not looked at again
			// here.
			if (base.DeSerialize(deserializer, fieldname, value))
				return true;
			// Sections and Path go straight to their fields without AddHistory; the other values
			// pass through the property setters, which record history and, for Placement, store a
			// clone.
			if (fieldname == "Sections")
                msections = (vdPolyCurves)value;
            else if (fieldname == "Path")
				this.mpath = (vdCurves)value;
            else if (fieldname == "Placement")
                this.Placement = (Matrix)value;
			else if (fieldname == "StartParam")
				this.StartParam = (double)value;
			else if (fieldname == "EndParam")
				this.EndParam = (double)value;
			else if (fieldname == "CoverTopFaces")
				this.CoverTopFaces = (bool)value;
            else if (fieldname == "GenSectionMatrix")
                this.GenSectionMatrix = (bool)value;
			else return false;
			// Returning false for an unknown name (else branch) leaves the field unhandled for the
			// caller.
			return true;
		}

        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
        }

        public override void MatchProperties(MiviTro.Professional.vdObjects.vdPrimary _from, MiviTro.Professional.vdObjects.vdDocument thisdocument)
        {
            // Matching an entity to itself would only reassign its own values, so it returns
            // before the base copy as well.
            if (this == _from) return;
            base.MatchProperties(_from, thisdocument);
            vdFigure ent = _from as vdFigure;
            if (ent == null)
                return;
            vdSectionPath sweep = ent as vdSectionPath;
            if (sweep == null) return;
            // Clones are assigned so the two entities do not end up holding the same section and
            // path collections.
            this.Sections = sweep.Sections.Clone();
            this.Path = sweep.Path.Clone();
            // The Placement setter clones its argument again, so this stores a clone of a clone.
            this.Placement = sweep.Placement.Clone() as Matrix;
            this.StartParam = sweep.StartParam;
            this.EndParam = sweep.EndParam;
            this.CoverTopFaces = sweep.CoverTopFaces;
            this.GenSectionMatrix = sweep.GenSectionMatrix;
        }
		#endregion
		#region ICommand Members
        /// <summary>
        /// Both collections start empty rather than null, so a default-constructed entity can be
        /// serialized, drawn and assigned a document.
        /// </summary>
        vdPolyCurves msections = new vdPolyCurves();
        vdCurves mpath = new vdCurves();
        /// <summary>
        /// Both parameters default to -1 and are passed unchanged to gPoints.Trim by getPathPoints.
        /// </summary>
        double mstartparam = -1, mendparam = -1;
		
		/// <summary>
		/// Read by ToMesh and DrawFaces to decide whether cap faces or hatches are produced at the
		/// two ends.
		/// </summary>
		bool mcovertopfaces= true;
        /// <summary>
        /// Backing field of Placement; the Placement getter and setter substitute a fresh Matrix
        /// whenever it is null.
        /// </summary>
        Matrix mworldmatrix = new Matrix();

        /// <summary>
        /// Init property of generating section matrix.
        /// if it is true then every section matrix will be generated.
        /// </summary>
        internal bool GenSectionMatrix
        {
            // Read only by Generate3dPathMatrixes, and only for a two-point path; any other point
            // count forces it true there.
            get { return mGenSectionMatrix; }
            set { mGenSectionMatrix = value; }
        }
        /// <summary>
        /// Changed without AddHistory, unlike the public properties, yet serialized and copied by
        /// MatchProperties.
        /// </summary>
        bool mGenSectionMatrix = true;

		/// <summary>
		/// Class cosntructor.
		/// </summary>
		public vdSectionPath() { }
		/// <summary>
		/// Class constructor
		/// </summary>
        /// <param name="doc">Document that the object belongs to.</param>
        public vdSectionPath(MiviTro.Professional.vdObjects.vdDocument doc) : this()
		{
			// With a null document the entity stays unattached and no document defaults are
			// applied.
			if (doc != null)
			{
				this.SetUnRegisterDocument(doc);
				this.setDocumentDefaults();
			}
		}

        /// <summary>
        /// Passes the newly selected document on to the section and path collections so they belong
        /// to the same document as the entity.
        /// </summary>
        protected override void OnDocumentSelected(MiviTro.Professional.vdObjects.vdDocument document)
        {
            base.OnDocumentSelected(document);
            this.Sections.SetUnRegisterDocument(document);
            this.Path.SetUnRegisterDocument(document);
        }


		/// <summary>
		/// Constructs a sweep entity passing Document , section, thickness and Correction Matrix.
		/// </summary>
		/// <param name="doc">Parent document for this entity.</param>
		/// <param name="section">section curve for this entity.</param>
		/// <param name="thicknes">length of the straight path along the z axis.</param>
        /// <param name="ecsmatrix">Correction Matrix for this entity.</param>
        public vdSectionPath(MiviTro.Professional.vdObjects.vdDocument doc, vdCurve section, double thicknes, Matrix ecsmatrix)
			: this(doc)
		{
            // The single section curve becomes one curve set, so Sections holds exactly one entry.
            this.msections.AddItem(new vdCurves(section));
            // The path is a line from the origin to (0,0,thicknes); for thicknes 10 it runs from
            // (0,0,0) to (0,0,10), which Generate3dPathMatrixes answers with two translation-only
            // matrices and CalculateDrawProperties turns into mThickness2d = 10.
            this.mpath = new vdCurves(new vdLine() { StartPoint = new gPoint(), EndPoint = new gPoint(0, 0, thicknes) });
            // Assigned to the field directly, so no clone is taken and no history is recorded,
            // unlike the Placement setter.
            this.mworldmatrix = ecsmatrix;
		}

        /// <summary>
        /// Wraps the points as the vertices of a polyline and hands it to the curve constructor
        /// with the same thickness and matrix.
        /// </summary>
        public vdSectionPath(MiviTro.Professional.vdObjects.vdDocument doc, gPoints section,double thicknes, Matrix ecsmatrix)
            : this(doc, new vdPolyline() { VertexList = new Vertexes(section) }, thicknes, ecsmatrix)
        {
        }
		/// <summary>
		/// Property that checks If Cap end must cober ears
		/// </summary>
		public bool CoverTopFaces
		{ 
			get
			{			
				return this.mcovertopfaces;
			}
			set
			{
				// History is recorded before the new value is stored; the cached draw data is left
				// alone until Update.
				this.AddHistory("CoverTopFaces", value);
				this.mcovertopfaces = value;
			}
		}
		/// <summary>
		/// Property that gets or sets the Start parameter of section that is along path.
		/// </summary>
		public double StartParam
		{
			get
			{
				return this.mstartparam;
			}
			set
			{
				// Sets only the value used by getPathPoints; cached path points keep the old trim
				// until Update clears them.
				this.AddHistory("StartParam", value);
				this.mstartparam=value;
			}
		}
		/// <summary>
        /// Property that gets or sets the End parameter of section that is along Path.
		/// </summary>
		public double EndParam
		{
			get
			{
				return this.mendparam;
			}
			set
			{
				this.AddHistory("EndParam", value);
				this.mendparam=value;
			}
		}

        #region

        /// <summary>
        /// Each read builds a new Matrix from Placement, so the entity's ECS always follows
        /// Placement.
        /// </summary>
        public override MiviTro.Geometry.Matrix ECSMatrix
        {
            get
            {
                return new MiviTro.Geometry.Matrix(this.Placement);
            }
        }

		/// <summary>
		/// Matrix that defines the distiration of any point of entity from the World Cordinate System
		/// </summary>
        [BrowsableAttribute(false)]
		public Matrix Placement
		{
			get
			{
                // Replaces a null backing matrix lazily, so callers never receive null.
                if (this.mworldmatrix == null) this.mworldmatrix = new Matrix();
                return this.mworldmatrix;
            }
			set
			{
				this.AddHistory("Placement", value);
                // Null resets to a fresh Matrix; any other value is stored as value.Clone() rather
                // than the argument itself.
                if (value == null)
                    this.mworldmatrix=new Matrix(); 
                else
                    this.mworldmatrix = value.Clone() as Matrix;
			}
		}
        /// <summary>
        /// Collection that holds cutting sections 
        /// </summary>
        public vdPolyCurves Sections
        {
            get
            {
                return msections;
            }
            set
            {
                // Records history and swaps the collection; section loops already cached stay in
                // use until Update.
                AddHistory("Sections", value);
                msections = value as vdPolyCurves;
            }
        }
        /// <summary>
		/// Collection that holds path.
		/// </summary>
		public vdCurves Path
		{
			get
			{
				return mpath;
			}
			set
			{
				this.AddHistory("Path", value);
                mpath = value as vdCurves;
			}
		}

        #endregion
        #region Drawing
        /// <summary>
        /// Samples the path curves into points, with arcsamples per arc and tolerance 5e-05, then
        /// trims them by StartParam and EndParam.
        /// </summary>
        private gPoints getPathPoints(int arcsamples)
        {
            // This local shares the field's name and hides it; the field is assigned only by
            // CalculateDrawProperties.
            gPoints mPathPoints = UtilsForOpen.getCurvesPathPoints(this.mpath, arcsamples, 5e-05);
            mPathPoints.Trim(StartParam, EndParam);
            // A trim that leaves a single point gets a second one just above it in Z at twice
            // DefaultLinearEquality, because matrix generation needs at least two points.
            if (mPathPoints.Count == 1)
                mPathPoints.Add(mPathPoints[0] + new gPoint(0, 0, Globals.DefaultLinearEquality * 2));
            return mPathPoints;
        }

        /// <summary>
        /// Produces one point loop per entry of msections in the same order, so index i here lines
        /// up with msections[i].Operation in the cap code.
        /// </summary>
        private vdArray<gPoints> getSectionPoints(int arcsamples)
        {
            vdArray<gPoints> mSectionPoints = new vdArray<gPoints>();
            foreach (MiviTro.Professional.vdCollections.vdCurves section in this.msections)
            {
                gPoints pnts = UtilsForOpen.getCurvesPathPoints(section, arcsamples, 5e-05);
                // Closing each loop gives the face loops, which run j up to Count - 1, a quad for
                // the edge back to the first point.
                pnts.makeClosed();
                mSectionPoints.AddItem(pnts);
            }
            return mSectionPoints;
        }

        /// <summary>
        /// Used for planar paths: one matrix per path point, oriented by an extrusion vector there
        /// and, at mitred points, stretched by GetDiagonalScale so the section widens to meet both
        /// legs.
        /// </summary>
        private static vdArray<Matrix> Generate3dPathMatrixes2(gPoints Path)
        {
            vdArray<Matrix> mMatrixes = new vdArray<Matrix>();
            // Fewer than two points give no direction, so an empty list is returned.
            if (Path.Count < 2) return mMatrixes;
            vdArray<Vector> _extr = new vdArray<Vector>();
            // On a closed path the last point repeats the first, so Path[Count - 2] is the real
            // predecessor of Path[0] and the seam uses the bisecting direction of the two edges
            // meeting there.
            bool isClosed = Path.IsClosed();
            if (!isClosed)
                _extr.AddItem(Vector.CreateExtrusion(Path[0], Path[1]));
            else
                _extr.AddItem(Vector.CreateExtrusion(Path[Path.Count - 2], Path[0], Path[1]));
            // Interior points use the three-point extrusion of their neighbours; after the loop i
            // equals Count - 1, the index of the last point.
            int i = 1;
            for (; i < Path.Count - 1; i++)
            {
                _extr.AddItem(Vector.CreateExtrusion(Path[i - 1], Path[i], Path[i + 1]));
            }

            // An open path ends on the last segment's direction; a closed path reuses the seam
            // direction so the last station matches the first.
            if (!Path.IsClosed())
                _extr.AddItem(Vector.CreateExtrusion(Path[i - 1], Path[i]));
            else
                _extr.AddItem(Vector.CreateExtrusion(Path[Path.Count - 2], Path[0], Path[1]));

            //find arbitrary axes
            for (i = 0; i < _extr.Count; i++)
            {
                Matrix mat = new Matrix();
                // Interior points get the corner stretch; the ends of an open path keep an
                // unscaled matrix, while a closed path treats index 0 and the last index as the
                // seam corner.
                if (i > 0 && i < _extr.Count - 1)
                    GetDiagonalScale(Path[i - 1], Path[i], Path[i + 1], ref mat);
                else if (isClosed)
                {
                    // At the seam _extr.Count - 2 equals Path.Count - 2, the point before the
                    // repeated closing point.
                    if (i == 0)
                        GetDiagonalScale(Path[_extr.Count - 2], Path[i], Path[i + 1], ref mat);
                    else
                        GetDiagonalScale(Path[i - 1], Path[i], Path[1], ref mat);
                }
                // The scaled matrix is then turned to the extrusion direction and moved to the
                // path point, so the section is drawn in that station's plane.
                mat.ApplyECS2WCS(_extr[i]);
                mat.TranslateMatrix(Path[i]);
                mMatrixes.AddItem(mat);

            }
            return mMatrixes;
        }

        /// <summary>
        /// Chooses the station matrices for the cached path: translation-only for a two-point run
        /// kept unoriented or parallel to Z, Generate3dPathMatrixes2 for planar paths, and a
        /// segment-by-segment frame chain for other 3D paths.
        /// </summary>
        private static vdArray<Matrix> Generate3dPathMatrixes(gPoints path, bool genmat)
        {
            // genmat is honoured only for a two-point path; longer paths always get oriented
            // frames.
            if (path.Count != 2) genmat = true;
            vdArray<Matrix> mMatrixes = new vdArray<Matrix>();
            bool isjust2points = path.Count == 2;

            if (isjust2points)
            {
                gPoint p1 = path[0];
                gPoint p2 = path[1];
                Vector v = new Vector(path[0], path[1]);
                // Without genmat, or with a segment whose X and Y are both near zero, each end
                // gets a pure translation, leaving sections in their own XY plane; this is the
                // case the thickness constructor produces.
                if (!genmat ||
                    (Globals.AreEqual(v.x, 0, Globals.DefaultVectorEquality) && Globals.AreEqual(v.y, 0, Globals.DefaultVectorEquality)))
                {
                    Matrix m1 = new Matrix();
                    m1.TranslateMatrix(p1);
                    mMatrixes.AddItem(m1);
                    Matrix m2 = new Matrix();
                    m2.TranslateMatrix(p2);
                    mMatrixes.AddItem(m2);
                    return mMatrixes;
                }
            }

            // Planar paths, as judged by UtilsForOpen.IsPoints2d at 5e-05, leave here and never
            // reach the twist-correcting chain below.
            if (UtilsForOpen.IsPoints2d(path, 5e-05))
            {
                return Generate3dPathMatrixes2(path);
            }

            // Open path P0..P3 trace: i = 1 gives stations P0, P1 (stretched) and mid(P1,P2); i =
            // 2 gives mid(P1,P2), P2 and P3; i = 3 breaks, giving six matrices with mid(P1,P2)
            // repeated.
            bool isClosed = path.IsClosed();
            Matrix lastsecmat = null;
            for (int i = 1; i < path.Count; i++)
            {
                // On an open path the last segment is covered by the previous iteration, whose
                // pnt3 is the final point.
                if (!isClosed && i == path.Count - 1 && !isjust2points)
                    break;
                gPoint pnt1 = path[i - 1];
                gPoint pnt2 = path[i];
                // After the first segment, or on a closed path, stations start at the segment
                // midpoint so adjacent iterations meet halfway along each edge.
                if (i > 1 || isClosed)
                {
                    pnt1 = gPoint.MidPoint(pnt1, pnt2);
                }
                gPoint pnt3;
                // Past the last point, pnt3 falls back to the midpoint toward path[1]; for a
                // two-point path that midpoint is path[1] itself.
                if (i < path.Count - 1)
                {
                    pnt3 = path[i + 1];
                }
                else
                    pnt3 = gPoint.MidPoint(pnt2, path[1]);
                // The end station is pulled back to the midpoint except where the next point is
                // the real end of an open path.
                if (i < path.Count - 2 || (isClosed && i == path.Count - 2))
                    pnt3 = gPoint.MidPoint(pnt2, pnt3);
                double k = 1;
                Vector normal = null;
                // k is the stretch for the corner station at pnt2; normal stays null when the
                // three points give no plane.
                k = GetDiagonalScale(pnt1, pnt2, pnt3, out normal);

                Matrix mat;
                Vector v;
                Vector v2;
                mat = new Matrix();
                v = Vector.CreateExtrusion(pnt1, pnt2);
                v2 = null;
                // Crossing the plane normal with the extrusion fixes the frame's second axis in
                // the corner plane; without a normal only the extrusion orients the frame.
                if (normal != null)
                    v2 = Vector.CrossProduct(normal, v);

                // From the second iteration on, the new start frame is expressed in the previous
                // end frame and rotated about Z by minus the 2D angle of its X axis, so the start
                // section lines up with where the previous iteration ended; the first iteration
                // uses angle 0.
                double angle = 0;
                //many problems, if section traverse the normal system
                if (lastsecmat != null)
                {
                    Matrix lastmat = new Matrix();
                    if (v2 != null)
                        lastmat.ApplyECS2WCS(v, v2);
                    else
                        lastmat.ApplyECS2WCS(v);
                    lastmat.TranslateMatrix(pnt1);
                    lastmat.Multiply(lastsecmat);
                    angle = -lastmat.Xdir.Angle2DDirection();
                }
                // The twist correction is applied before orienting and translating, so it turns
                // the section in its own plane.
                mat.RotateZMatrix(angle);
                if (v2 == null)
                    mat.ApplyECS2WCS(v);
                else
                    mat.ApplyECS2WCS(v, v2);
                mat.TranslateMatrix(pnt1);
                mMatrixes.AddItem(mat);
                //if it is just 2 points it will not generate multiple sections
                if (!isjust2points)
                {
                    // Corner station: bisecting extrusion at pnt2 with local X stretched by k, so
                    // a 90 degree bend widens the section by about 1.414.
                    mat = new Matrix();
                    v = Vector.CreateExtrusion(pnt1, pnt2, pnt3);
                    mat.RotateZMatrix(angle);
                    mat.ScaleMatrix(k, 1, 1);
                    if (normal != null)
                        v2 = Vector.CrossProduct(normal, v);
                    else v2 = null;
                    if (v2 == null)
                        mat.ApplyECS2WCS(v);
                    else
                        mat.ApplyECS2WCS(v, v2);
                    mat.TranslateMatrix(pnt2);
                    mMatrixes.AddItem(mat);
                }
                // The closing station of the iteration; for a two-point path it reuses the segment
                // direction because pnt3 coincides with pnt2.
                mat = new Matrix();
                v = Vector.CreateExtrusion(pnt2, pnt3);
                if (isjust2points)
                    v = Vector.CreateExtrusion(pnt1, pnt2);
                mat.RotateZMatrix(angle);
                if (normal != null)
                    v2 = Vector.CrossProduct(normal, v);
                else v2 = null;
                if (v2 == null)
                    mat.ApplyECS2WCS(v);
                else
                    mat.ApplyECS2WCS(v, v2);
                mat.TranslateMatrix(pnt3);
                mMatrixes.AddItem(mat);
                // Keeps the inverse of the end frame for the next iteration's twist correction.
                lastsecmat = mat.GetInvertion();
            }
            return mMatrixes;
        }

        /// <summary>
        /// Fills the cache used by drawing, meshing and snapping; the arcsamples of the first call
        /// after Update are kept until the next Update, whatever later callers pass.
        /// </summary>
        private void CalculateDrawProperties(int arcsamples)
        {
            // Any one null member forces all three to be rebuilt together, keeping them consistent
            // with each other.
            if (this.mPathPoints != null && this.mSectionPoints != null && this.mMatrixes != null) return;
            this.mPathPoints = this.getPathPoints(arcsamples);
            this.mSectionPoints = this.getSectionPoints(arcsamples);
            this.mMatrixes = Generate3dPathMatrixes(mPathPoints, this.GenSectionMatrix);

            // A non-zero mThickness2d lets DrawFaces draw the body as a thick polyline; it is set
            // only for one section, two path points and two parallel Z axes.
            mThickness2d = 0;
            if (mSectionPoints.Count != 1) return;
            if (mPathPoints.Count != 2) return;
            if (mMatrixes.Count != 2) return;
            // A Z-axis dot product within 1e-05 of 1 means both stations share the same direction.
            if (!Globals.AreEqual(mMatrixes[0].Zdir.Dot(mMatrixes[1].Zdir), 1, 1e-05)) return;

            // The path span measured in the first station's frame; for the thickness-10
            // constructor case it is (0,0,10), so mThickness2d becomes 10.
            Matrix invertion = mMatrixes[0].GetInvertion();
            Vector v = new Vector(invertion.Transform(mPathPoints[1]) - invertion.Transform(mPathPoints[0]));
            mThickness2d = v.z;
        }

        /// <summary>
        /// arcsamples is clamped to at most mArcSamples and at least 4, with zero or negative
        /// meaning mArcSamples; a request of 2 becomes 4.
        /// </summary>
        public vdPolyface ToMesh(int arcsamples)
        {
            if (arcsamples <= 0) arcsamples = ixvoToRenderProperties.mArcSamples;
            arcsamples = Math.Min(ixvoToRenderProperties.mArcSamples, arcsamples);
            arcsamples = Math.Max(4, arcsamples);
            this.CalculateDrawProperties(arcsamples);
            vdPolyface PFace = new vdPolyface();
            PFace.SelectingMode = PolyFaceSelectingMode.SolidBase;
            PFace.MatchProperties(this, Document);//must be matched because of generate polyfaces
            // Every section edge j and station pair i adds four vertices: edge start and end at
            // station i, then edge end and start at station i + 1.
            foreach (gPoints path in this.mSectionPoints)
            {
                for (int j = 0; j < path.Count - 1; j++)
                {
                    for (int i = 0; i < this.mMatrixes.Count - 1; i++)
                    {
                        PFace.VertexList.Add(Placement.Transform(this.mMatrixes[i].Transform(path[j])));
                        PFace.VertexList.Add(Placement.Transform(this.mMatrixes[i].Transform(path[j + 1])));
                        PFace.VertexList.Add(Placement.Transform(this.mMatrixes[i + 1].Transform(path[j + 1])));
                        PFace.VertexList.Add(Placement.Transform(this.mMatrixes[i + 1].Transform(path[j])));
                    }
                }
            }

            // Vertex indices here are 1-based: the pre-increment gives 1,2,3,4 for the first quad,
            // each closed by -1, and the vertex count is a multiple of four so the loop ends
            // exactly.
            for (int i = 0; i < PFace.VertexList.Count; )
            {
                PFace.FaceList.Add(++i);
                PFace.FaceList.Add(++i);
                PFace.FaceList.Add(++i);
                PFace.FaceList.Add(++i);
                PFace.FaceList.Add(-1);
            }

            // Without caps the mesh is just the side faces.
            if (!this.CoverTopFaces) return PFace;

            vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation> operationflags = new vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation>();
            {
                vdArray<gPoints> contours = new vdArray<gPoints>();
                for (int i = 0; i < this.mSectionPoints.Count; i++)
                {
                    operationflags.AddItem(msections[i].Operation);
                    // Each loop is copied with Area() > 0 as Clone's second argument, so the copy
                    // depends on the loop's winding sign before clipping.
                    gPoints orientedSecs = this.mSectionPoints[i].Clone(false, this.mSectionPoints[i].Area()>0);
                    contours.AddItem(orientedSecs);
                }

                // Combines the loops with each section's Operation into one cap face set; a null
                // result leaves the mesh without caps.
                MiviTro.Geometry.GpcWrapper.ClippingPolyFace clippingPoly = PolygonClipper.getCountoursPolyface(contours, operationflags);
                if (clippingPoly != null)
                {
                    // All cap vertices take the Z of the first loop's first point, so the cap sits
                    // in the section plane before being placed by a station matrix.
                    double z = 0;
                    if (contours.Count > 0 && contours[0].Count > 0)
                        z = contours[0][0].z;
                    for (int i = 0; i < clippingPoly.vertices.Count; i++)
                        clippingPoly.vertices[i].z = z;

                    // Cap indices are relative to the clipper's own vertex list; Math.Abs drops
                    // their sign and preOffset moves them past existing vertices, so with 40 side
                    // vertices clipper index 3 becomes -43.
                    int preOffset = PFace.VertexList.Count;
                    for (int i = 0; i < clippingPoly.vertices.Count; i++)
                        PFace.VertexList.Add((gPoint)Placement.Transform(this.mMatrixes[0].Transform(clippingPoly.vertices[i])));
                    for (int i = 0; i < clippingPoly.facelist.Count; i += 5)
                    {
                        PFace.FaceList.AddItem(-(Math.Abs(clippingPoly.facelist[i]) + preOffset));
                        PFace.FaceList.AddItem(-(Math.Abs(clippingPoly.facelist[i + 1]) + preOffset));
                        PFace.FaceList.AddItem(-(Math.Abs(clippingPoly.facelist[i + 2]) + preOffset));
                        PFace.FaceList.AddItem(-(Math.Abs(clippingPoly.facelist[i + 3]) + preOffset));
                        PFace.FaceList.AddItem(-1);
                    }

                    // The second cap reuses the same faces placed by the last station matrix,
                    // closing the far end.
                    preOffset = PFace.VertexList.Count;
                    for (int i = 0; i < clippingPoly.vertices.Count; i++)
                        PFace.VertexList.Add((gPoint)Placement.Transform(this.mMatrixes.last().Transform(clippingPoly.vertices[i])));
                    for (int i = 0; i < clippingPoly.facelist.Count; i += 5)
                    {
                        PFace.FaceList.AddItem(-(Math.Abs(clippingPoly.facelist[i]) + preOffset));
                        PFace.FaceList.AddItem(-(Math.Abs(clippingPoly.facelist[i + 1]) + preOffset));
                        PFace.FaceList.AddItem(-(Math.Abs(clippingPoly.facelist[i + 2]) + preOffset));
                        PFace.FaceList.AddItem(-(Math.Abs(clippingPoly.facelist[i + 3]) + preOffset));
                        PFace.FaceList.AddItem(-1);
                    }
                }
                return PFace;
            }
        }

        /// <summary>
        /// Snaps against one face, identified by the element id that DrawFaces assigns under
        /// RenderSelect.
        /// </summary>
        public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps)
        {
            if (mode == OsnapMode.None) return false;
            int osnapli = osnaps.Count;
            // Zero or negative segment counts carry no face id, so nothing is snapped.
            if (SegCount <= 0) return false;
            int arc = ixvoToRenderProperties.mArcSamples;
            this.CalculateDrawProperties(arc);
            // The id is divided by four and compared with (i+1)*(j+1)*(k+1), the product DrawFaces
            // stores in ElementUserId.
            int usedSegCount = SegCount / 4;
            for (int i = 0; i < this.mSectionPoints.Count; i++)
            {
                gPoints path = this.mSectionPoints[i];
                for (int j = 0; j < path.Count - 1; j++)
                {
                    for (int k = 0; k < this.mMatrixes.Count - 1; k++)
                    {
                        if (usedSegCount == (i + 1) * (j + 1) * (k + 1))
                        {
                            gPoints gps = new gPoints(this.mMatrixes[k].Transform(path[j]),
                                this.mMatrixes[k].Transform(path[j + 1]),
                                this.mMatrixes[k + 1].Transform(path[j + 1]),
                                this.mMatrixes[k+1].Transform(path[j]));
                            // The quad is built with station matrices only and then moved into
                            // view space by object2viewcs.
                            object2viewcs.Transform(gps);
                            // Nearest modes split the quad into triangles (0,1,2) and (2,3,0) and
                            // interpolate the pick's depth inside the one that contains it; the
                            // first hit returns at once.
                            if ((mode & (OsnapMode.NEA | OsnapMode.NEA_3D)) != 0)
                            {
                                gPoint poi = new gPoint(pickPoi);
                                double z = poi.z;
                                bool bFound = false;
                                if (Globals.PointInTriangle(pickPoi, gps[0], gps[1], gps[2]))
                                {
                                    if (Globals.InterpolatePointInTriangle(pickPoi, gps[0],
                                        gps[1], gps[2], ref z))
                                    {
                                        bFound = true;
                                        poi.z = z;
                                    }
                                }
                                else if (gps.Count > 3 && Globals.PointInTriangle(pickPoi, gps[2], gps[3], gps[0]))
                                {
                                    if (Globals.InterpolatePointInTriangle(pickPoi, gps[2], gps[3], gps[0], ref z))
                                    {
                                        bFound = true;
                                        poi.z = z;
                                    }
                                }

                                if (bFound)
                                {
                                    osnaps.AddItem(new OsnapPoint(
                                              poi,
                                              mode,
                                              Matrix.Identity,
                                              Matrix.Identity,
                                              OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
                                    return true;
                                }
                            }
                            else
                            {
                                // Other modes close the quad and let each edge line add its own
                                // snap points into the same list.
                                gps.makeClosed();
                                for (int x = 0; x < gps.Count - 1; x++)
                                {
                                    vdLine ll = new vdLine() { StartPoint = gps[x], EndPoint = gps[x + 1] };
                                    ll.getOsnapPoints(Matrix.Identity, mode, pickPoi, LastPoi, -1, osnaps);
                                }
                            }

                        }
                    }
                }
            }
            // Reports success when any snap point was added by this call.
            return osnapli != osnaps.Count;
        }


        /// <summary>
        /// Draws the body in the Placement frame already pushed by Draw: a thick polyline for the
        /// simple extrusion case, one polyface for ifcrender, otherwise one DrawFace4 per quad,
        /// then the end caps.
        /// </summary>
        private MiviTro.Render.vdRender.DrawStatus DrawFaces(MiviTro.Render.vdRender render)
        {
            int arc = ixvoToRenderProperties.mArcSamples;
            this.CalculateDrawProperties(arc);
            // RenderSelect is excluded from the thick-polyline shortcut so selection still gets
            // per-face ids.
            if (this.mThickness2d != 0 && !(render is RenderSelect))
            {
                render.PushMatrix(this.mMatrixes[0]);
                render.DrawPLine(this, this.mSectionPoints[0], this.mThickness2d);
                render.PopMatrix();
            }
            else
            {
                // Vertices go station-fastest: within a section, point j at station k sits at
                // 1-based position j*M + k + 1 (M = station count); with M = 3 the first face is
                // 1,4,5,2.
                if (render is ifcrender)
                {
                    Int32Array faces = new Int32Array();
                    gPoints gps = new gPoints();
                    for (int i = 0; i < this.mSectionPoints.Count; i++)
                    {
                        gPoints path = this.mSectionPoints[i];
                        for (int j = 0; j < path.Count; j++)
                        {
                            for (int k = 0; k < this.mMatrixes.Count; k++)
                            {
                                gps.Add(this.mMatrixes[k].Transform(path[j]));
                                if (k < this.mMatrixes.Count - 1 && j < path.Count - 1)
                                {
                                    // gps.Count right after the add is the 1-based index of the
                                    // vertex just added; +M is the next point at the same station
                                    // and +1 the same point at the next station.
                                    int ind = gps.Count;
                                    faces.AddItem(ind);
                                    faces.AddItem(ind + this.mMatrixes.Count);
                                    faces.AddItem(ind + this.mMatrixes.Count + 1);
                                    faces.AddItem(ind + 1);
                                    faces.AddItem(-1);
                                }

                            }
                        }
                    }
                    render.DrawPolyface(this, faces, gps);
                }
                else
                {
                    for (int i = 0; i < this.mSectionPoints.Count; i++)
                    {
                        gPoints path = this.mSectionPoints[i];
                        // Drawing stops early once the render reports a failure status.
                        if (render.StatusDraw != vdRender.DrawStatus.Success)
                            break;
                        for (int j = 0; j < path.Count - 1; j++)
                        {
                            if (render.StatusDraw != vdRender.DrawStatus.Success)
                                break;
                            for (int k = 0; k < this.mMatrixes.Count - 1; k++)
                            {
                                // Pending messages in the render queue end the current station
                                // loop.
                                if (!render.IsMessageQueEmpty())
                                    break;
                                // Each quad's id is the product of its 1-based section, edge and
                                // station indices, which getOsnapPoints matches later; the id is
                                // reset to -1 afterwards.
                                if (render is RenderSelect)
                                    (render as RenderSelect).ElementUserId = (i + 1) * (j + 1) * (k + 1);
                                render.DrawFace4(this,
                                    this.mMatrixes[k].Transform(path[j]),
                                   this.mMatrixes[k].Transform(path[j + 1]),
                                   this.mMatrixes[k + 1].Transform(path[j + 1]),
                                   this.mMatrixes[k + 1].Transform(path[j]),
                                    k == 0, true, true, true);
                            }
                        }
                    }
                    if (render is RenderSelect)
                        (render as RenderSelect).ElementUserId = -1;
                }
            }

            // Caps are skipped when disabled, after a failed draw, or in bounding-box display.
            if (!CoverTopFaces) return render.StatusDraw;
            if (render.StatusDraw == vdRender.DrawStatus.Success)
            {
                if (render.Display != vdRender.DisplayMode.BOUNDINGBOX)
                {
                    {
                        MiviTro.DrawElements.grHatch hatch = new MiviTro.DrawElements.grHatch();

                        // One hatch holds every section loop with its Operation, so holes and
                        // unions are resolved together.
                        for (int i = 0; i < this.mSectionPoints.Count; i++)
                        {
                            MiviTro.DrawElements.grPLine pl = new MiviTro.DrawElements.grPLine();
                            pl.Points.AddRange(mSectionPoints[i]);
                            hatch.Childs.AddItem(pl);
                            hatch.operationFlag.AddItem(this.msections[i].Operation);
                        }
                        // The same hatch is drawn at the first and the last station to close both
                        // ends.
                        render.PushMatrix(this.mMatrixes[0]);
                        hatch.Draw(render);
                        render.PopMatrix();

                        render.PushMatrix(this.mMatrixes.last());
                        hatch.Draw(render);
                        render.PopMatrix();
                    }
                }
            }

            return render.StatusDraw;
        }


        #endregion
        #region Basic overrides
        /// <summary>
        /// An identity transform is skipped; otherwise it is folded into Placement through the
        /// setter, which records history and stores a clone.
        /// </summary>
        public override void Transformby(Matrix mat)
        {
            if (mat.IsUnitMatrix()) return;
            Placement *= mat;
            base.Transformby(mat);
        }
        /// <summary>
        /// Computed lazily by drawing the entity into a BoundingBoxRender, so the box includes
        /// Placement and the caps.
        /// </summary>
        public override MiviTro.Geometry.Box BoundingBox
        {
            get
            {
                if (this.mBoundBox.IsEmpty && !this.mBoundBox.IsCalculated) //if not assigned
                {
                    // The check is repeated under the lock so only one thread computes the box;
                    // Draw's own lock(this) is reentrant for the same thread.
                    lock (this)
                    {
                        if (this.mBoundBox.IsEmpty)
                        {
                            MiviTro.Render.BoundingBoxRender bbrender = new MiviTro.Render.BoundingBoxRender(1); //renders children too
                            bbrender.StartDraw(true);
                            if (bbrender.Started)
                            {
                                this.Draw(bbrender);
                                bbrender.EndDraw();
                            }
                            this.mBoundBox.CopyFrom(bbrender.BoundigBox);
                        }
                        return this.mBoundBox;
                    }
                }
                return this.mBoundBox;
            }
        }
        /// <summary>
        /// Clears the cached path points, loops, matrices and thickness so the next draw, mesh or
        /// snap rebuilds them from the current sections, path and parameters.
        /// </summary>
        public override void Update()
        {
            base.Update();
            mPathPoints = null;
            mSectionPoints = null;
            mMatrixes = null;
            mThickness2d = 0;
        }

        /// <summary>
        /// Returns a single polyface built with the default arc samples.
        /// </summary>
        public override vdEntities Explode()
        {
            vdEntities ents = new vdEntities();
            ents.AddItem(this.ToMesh(0));
            return ents;
        }

        /// <summary>
        /// Builds a corner frame: into the plane of the three points, stretch local X by k =
        /// |1/sin(ang)|, and back to world, where ang is the angle from the leg toward p1 to the
        /// bisector.
        /// </summary>
        private static void GetDiagonalScale(gPoint _p1, gPoint _p2, gPoint _p3, ref Matrix mat)
		{
			// Right-angle trace: p1 (0,0,0), p2 (1,0,0), p3 (1,1,0) give v1 (-1,0), v2 (0,1),
			// bisector at 135 degrees, ang -45 degrees, k about 1.414.
			Vector Normal = Vector.NormalVector(_p1, _p2, _p3);
			mat.ApplyWCS2ECS(Normal);
			gPoint p1 = mat.Transform(_p1);
			gPoint p2 = mat.Transform(_p2);
			gPoint p3 = mat.Transform(_p3);
			Vector v1 = new Vector();
			v1.x = p1.x - p2.x;
			v1.y = p1.y - p2.y;
			v1.z = p1.z - p2.z;
			v1.Normalize();
			Vector v2 = new Vector();
			v2.x = p3.x - p2.x;
			v2.y = p3.y - p2.y;
			v2.z = p3.z - p2.z;
			v2.Normalize();
			Vector v = new Vector();
			v.x = (v1.x + v2.x) / 2;
			v.y = (v1.y + v2.y) / 2;
			v.z = (v1.z + v2.z) / 2;
			// k stays 1 when the averaged direction cannot be normalized or ang is 0 or a right
			// angle; excluding 0 avoids dividing by sin 0.
			double k = 1;
			if (v.Normalize())
			{
				double ang = Globals.getAngleDir(v.x,v.y) - Globals.getAngleDir(v1.x, v1.y);
				if (!Globals.AreEqual(ang,Globals.HalfPI,Globals.DefaultLinearEquality) &&
					!Globals.AreEqualAngle(ang, 0))
					k = System.Math.Abs(1 / System.Math.Sin(ang));
			}
			mat.ScaleMatrix(k, 1, 1);
            mat.ApplyECS2WCS(Normal);
		}


        /// <summary>
        /// Same stretch as the ref overload, but returns k and the plane normal instead of building
        /// a matrix, for the 3D chain to apply itself.
        /// </summary>
        private static double GetDiagonalScale(gPoint _p1, gPoint _p2, gPoint _p3, out Vector normal)
        {
            gPoint p1 = _p1;
            gPoint p2 = _p2;
            gPoint p3 = _p3;
            // When no normal can be computed the normal is returned null and k is 1.
            if (!Vector.CalculateNormal3P(_p1, _p2, _p3, out normal))
            {
                normal = null;
                return 1;
            }

            Matrix mat = new Matrix();
            mat.ApplyWCS2ECS(normal);
            p1 = mat.Transform(_p1);
            p2 = mat.Transform(_p2);
            p3 = mat.Transform(_p3);

            Vector v1 = new Vector(p2, p1);
            Vector v2 = new Vector(p2, p3);
            Vector v = (v1 + v2) / 2;
            double k = 1;
            if (v.Normalize())
            {
                // Measured in the plane's local XY, so only the in-plane angle between the
                // bisector and the first leg counts.
                double ang = Globals.getAngleDir(v.x, v.y) - Globals.getAngleDir(v1.x, v1.y);
                if (!Globals.AreEqualAngle(ang, Globals.HalfPI) &&
                    !Globals.AreEqualAngle(ang, 0))
                    k = System.Math.Abs(1 / System.Math.Sin(ang));
            }
            return k;
        }

        /// <summary>
        /// Draws under a lock on the entity, so the lazily cached geometry is filled by one thread
        /// at a time.
        /// </summary>
        public override MiviTro.Render.vdRender.DrawStatus Draw(MiviTro.Render.vdRender render)
        {
            lock (this)
            {
                // ListStart returning true ends the call with the render's status, skipping the
                // faces.
                if (this.ListStart(render)) return render.StatusDraw;
                MiviTro.Render.vdRender.DrawStatus status = base.Draw(render);
                if (status == vdRender.DrawStatus.Success)
                {
                    // Faces are drawn inside Placement, so station matrices stay in the entity's
                    // local frame.
                    render.PushMatrix(this.Placement);
                    status = DrawFaces(render);
                    render.PopMatrix();
                }
				
                this.AfterDraw(render);
                if (ListEnd(render)) return render.StatusDraw;
                return status;
            }
        }
        #endregion

		#endregion
	}

}
