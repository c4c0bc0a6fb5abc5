using System;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;

namespace IxreNia
{
	/// <summary>
	/// COM-visible wrapper over a drawing layout; every member reads or writes the wrapped layout,
	/// so changes take effect on the drawing at once.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true),
		   System.Runtime.InteropServices.ClassInterface(
		System.Runtime.InteropServices.ClassInterfaceType.None),
	   System.Runtime.InteropServices.Guid("77CCD086-F8D1-4009-8E2C-7F056AD5F188"),
		   System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdLayout))]
	public class cvdLayout : cvdPrimary, IxveVo.vdLayout
	{
		internal MiviTro.Professional.vdPrimaries.vdLayout Wrapper
		{
			get
			{
				return (MiviTro.Professional.vdPrimaries.vdLayout)mObj;
			}
		}
		private cvdRender mRender = new cvdRender();
		/// <summary>
		/// The colour is seeded from the layout's background before the change handler is attached,
		/// so loading it here does not write back to the layout.
		/// </summary>
		internal cvdLayout(MiviTro.Professional.vdPrimaries.vdLayout wrapObj)
		{
			this.mObj = wrapObj;
			color.Wrapper.FromSystemColor(Wrapper.BkColorEx);
			// The colour object is detached from the document's registration, so edits to it reach
			// the layout only through the handler below.
			color.Wrapper.SetUnRegisterDocument(Wrapper.Document);
			color.OnColorValueChanged += new cvdColor.ColorValueChanged(color_OnColorValueChanged);
			// The render wrapper is bound once here; it keeps pointing at the render object the
			// layout had when this wrapper was built.
			this.mRender.SelectWrapper(Wrapper.Render, Wrapper.Document);
		}
		~cvdLayout()
		{
			color.OnColorValueChanged -= new cvdColor.ColorValueChanged(color_OnColorValueChanged);
		}
		private cvdColor color = new cvdColor(new MiviTro.Professional.vdObjects.vdColor());
		/// <summary>
		/// Writes the colour back as the layout background; a colour that is neither an index nor a
		/// true colour clears the background to Color.Empty instead of converting.
		/// </summary>
		private void color_OnColorValueChanged(object sender)
		{
			if (!color.Wrapper.IsColorIndexOrTrueColor)
			{
				this.Wrapper.BkColorEx = System.Drawing.Color.Empty;
				return;
			}
			this.Wrapper.BkColorEx = color.Wrapper.AsSystemColor(); ;
		}
		/// <summary>
		/// Gets the bounding box.
		/// </summary>
		/// <returns></returns>
		public object GetBoundingBox()
		{
			// With no entities the box is empty, so the user limits, moved from user to world
			// space, are returned instead.
			Box tmpBox = new Box(Wrapper.Entities.GetBoundingBox(true, true));
			if (tmpBox.IsEmpty)
			{
				Box tmpUserLimits = new Box(Wrapper.Limits);
				tmpUserLimits.TransformBy(Wrapper.User2WorldMatrix);
				tmpBox.AddBox(tmpUserLimits);
			}
			return Variants.Box2variant(tmpBox);
		}
        /// <summary>
        /// Gets the entities.
        /// </summary>
        /// <value>
        /// The entities.
        /// </value>
        public IxveVo.vdEntities Entities
        {
            get 
            {
                return new cvdEntities(Wrapper.Entities); 
            }
        }
        public string Name
        {
            get
            {
                return Wrapper.Name;
            }
            set
            {
                // Renaming to the same name, case-insensitively, is a no-op; without this check
                // the lookup below would find this layout and throw.
                if (string.Compare(value, Wrapper.Name, true) == 0)
                    return;
                // A name already used by another layout throws rather than creating a duplicate.
                if (Wrapper.Document.LayOuts.FindName(value) != null)
                    throw (new System.Exception("Name already exists."));
                Wrapper.Name = value;
            }
        }
        /// <summary>
        /// Gets or sets the view center.
        /// </summary>
        /// <value>
        /// The view center.
        /// </value>
        public object ViewCenter
        {
            get { return Variants.GPoint2Variant(Wrapper.ViewCenter); }
            set { Wrapper.ViewCenter = Variants.Variant2GPoint(value); }
        }
        /// <summary>
        /// Gets or sets the size of the view.
        /// </summary>
        /// <value>
        /// The size of the view.
        /// </value>
        public double ViewSize
        {
            get { return Wrapper.ViewSize; }
            set { Wrapper.ViewSize = value; }
        }
        /// <summary>
        /// Gets or sets the active view port.
        /// </summary>
        /// <value>
        /// The active view port.
        /// </value>
        public IxveVo.vdViewport ActiveViewPort
        {
            get
            {
                if (Wrapper.ActiveViewPort == null)
                    return null;
                return new cvdViewport(Wrapper.ActiveViewPort);
            }
            set
            {
                // Null clears the active viewport; any other value must be a cvdViewport or the
                // cast throws.
                if (value == null)
                {
                    Wrapper.ActiveViewPort = null;
                    return;
                }
                Wrapper.ActiveViewPort = ((cvdViewport)value).Wrapper;
            }
        }
        /// <summary>
        /// Gets or sets the space mode.
        /// </summary>
        /// <value>
        /// The space mode.
        /// </value>
        public IxveVo.VdConstSpaceMode SpaceMode
        {
            get { return (IxveVo.VdConstSpaceMode)Wrapper.SpaceMode; }
            set { Wrapper.SpaceMode = (MiviTro.Professional.Constants.VdConstSpaceMode)value; }
        }
        /// <summary>
        /// Gets or sets the limits.
        /// </summary>
        /// <value>
        /// The limits.
        /// </value>
        public object Limits
        {
            get { return Variants.Box2variant(Wrapper.Limits); }
            set { Wrapper.Limits = Variants.Variant2Box(value); }
        }
        /// <summary>
        /// Gets the printer.
        /// </summary>
        /// <value>
        /// The printer.
        /// </value>
        public IxveVo.vdPrint Printer
        {
            get { return new cvdPrint(Wrapper.Printer); }
        }
        /// <summary>
        /// Gets or sets the axis3 d rotations.
        /// </summary>
        /// <value>
        /// The axis3 d rotations.
        /// </value>
        public object Axis3DRotations
        {
            get
            {
                // Angles come from the inverse of the world-to-view matrix, the camera's placement
                // in world space.
                double y = 0.0, p = 0.0, r = 0.0;
                MiviTro.Geometry.MatrixProperties.getRotations(Wrapper.World2ViewMatrix.GetInvertion(), out y, out p, out r);
                return new double[] { y, p, r };
            }
            set
            {
                // The input is x, y, z in degrees; each is converted to radians and normalized
                // before use.
                MiviTro.Geometry.gPoint rotations = Variants.Variant2GPoint(value);
                rotations.x = MiviTro.Geometry.Globals.FixAngle(MiviTro.Geometry.Globals.DegreesToRadians(rotations.x));
                rotations.y = MiviTro.Geometry.Globals.FixAngle(MiviTro.Geometry.Globals.DegreesToRadians(rotations.y));
                rotations.z = MiviTro.Geometry.Globals.FixAngle(MiviTro.Geometry.Globals.DegreesToRadians(rotations.z));
                // The target is read before the matrix is reset, so the camera keeps its target
                // and only its rotation changes.
                MiviTro.Geometry.gPoint targetPoint = new MiviTro.Geometry.gPoint(Wrapper.World2ViewMatrix.GetInvertion().Offset);
                Wrapper.World2ViewMatrix.IdentityMatrix();
                Wrapper.World2ViewMatrix.TranslateMatrix(-targetPoint.x, -targetPoint.y, -targetPoint.z);
                // The order Z, then Y, then X with negated angles must stay as it is; changing it
                // gives a different view for the same three angles.
                Wrapper.World2ViewMatrix.RotateZMatrix(-rotations.z);
                Wrapper.World2ViewMatrix.RotateYMatrix(-rotations.y);
                Wrapper.World2ViewMatrix.RotateXMatrix(-rotations.x);
            }
        }
        /// <summary>
        /// Gets or sets the target point.
        /// </summary>
        /// <value>
        /// The target point.
        /// </value>
        public object TargetPoint
        {
            get
            {
                // The target is the offset of the inverted view matrix, the view origin expressed
                // in world coordinates.
                Matrix matView = new Matrix(Wrapper.World2ViewMatrix);
                matView.Invert();
                var pt = new MiviTro.Geometry.gPoint(matView.Offset);
                return Variants.GPoint2Variant(pt);
            }
            set
            {
                MiviTro.Geometry.gPoint newValue = Variants.Variant2GPoint(value);
                Matrix matView = new Matrix(Wrapper.World2ViewMatrix);
                matView.Invert();
                var oldValue = new MiviTro.Geometry.gPoint(matView.Offset);
                // The inverted matrix is shifted by the difference between the new and old target,
                // then inverted back, so the rotation is kept and only the position moves.
                MiviTro.Geometry.gPoint delta = newValue - oldValue;
                matView.TranslateMatrix(delta);
                matView.Invert();
                Wrapper.World2ViewMatrix = matView;
            }
        }
        /// <summary>
        /// Gets or sets the view3 d mode.
        /// </summary>
        /// <value>
        /// The view3 d mode.
        /// </value>
        public IxveVo.VdConstDrawMode View3DMode
        {
            get
            {
                switch (Wrapper.RenderMode)
                {
                    // Wire2d reads back as vdc_3D_NODEPTH even when it was set as vdc_PLANW,
                    // because both values store Wire2d.
                    case MiviTro.Render.vdRender.Mode.Wire2d: return IxveVo.VdConstDrawMode.vdc_3D_NODEPTH;
                    case MiviTro.Render.vdRender.Mode.Wire3d: return IxveVo.VdConstDrawMode.vdc_3D;
                    case MiviTro.Render.vdRender.Mode.Shade: return IxveVo.VdConstDrawMode.vdc_SHADE;
                    case MiviTro.Render.vdRender.Mode.ShadeOn: return IxveVo.VdConstDrawMode.vdc_SHADE_ON;
                    case MiviTro.Render.vdRender.Mode.Hide: return IxveVo.VdConstDrawMode.vdc_HIDE;
                    case MiviTro.Render.vdRender.Mode.Render: return IxveVo.VdConstDrawMode.vdc_RENDER;
                    case MiviTro.Render.vdRender.Mode.RenderOn: return IxveVo.VdConstDrawMode.vdc_RENDER_ON;
                    // Any render mode not listed reads as vdc_PLANW.
                    default: return IxveVo.VdConstDrawMode.vdc_PLANW;
                }
            }
            set
            {
                // Values not listed are ignored and leave the render mode unchanged.
                switch (value)
                {
                    case IxveVo.VdConstDrawMode.vdc_PLANW:
                    case IxveVo.VdConstDrawMode.vdc_3D_NODEPTH: Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d; break;
                    case IxveVo.VdConstDrawMode.vdc_3D: Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.Wire3d; break;
                    case IxveVo.VdConstDrawMode.vdc_HIDE: Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.Hide; break;
                    case IxveVo.VdConstDrawMode.vdc_SHADE: Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.Shade; break;
                    case IxveVo.VdConstDrawMode.vdc_SHADE_ON: Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.ShadeOn; break;
                    case IxveVo.VdConstDrawMode.vdc_RENDER: Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.Render; break;
                    case IxveVo.VdConstDrawMode.vdc_RENDER_ON: Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.RenderOn; break;
                }
            }
        }
        /// <summary>
        /// Gets or sets a value indicating whether [Show Hiden Edges].
        /// </summary>
        /// <value>
        ///   <c>true</c> if [Show Hiden Edges]; otherwise, <c>false</c>.
        /// </value>
        public IxveVo.VdConstShowEdge showEdge
        {
            get
            {
                if (Wrapper.ShowHidenEdges == false) return IxveVo.VdConstShowEdge.EdgeOFF;
                return IxveVo.VdConstShowEdge.EdgeON;
            }
            set
            {
                // Any value other than EdgeON turns hidden edges off.
                Wrapper.ShowHidenEdges = value == IxveVo.VdConstShowEdge.EdgeON;
            }
        }
        /// <summary>
        /// Gets the sections.
        /// </summary>
        /// <value>
        /// The sections.
        /// </value>
        public IxveVo.vdSectionClips Sections
        {
            get { return new cvdSectionCLips(Wrapper.Sections); }
        }
        /// <summary>
        /// Gets or sets the lens angle.
        /// </summary>
        /// <value>
        /// The lens angle.
        /// </value>
        public double LensAngle
        {
            get { return Wrapper.LensAngle; }
            set { Wrapper.LensAngle = value; }
        }
        /// <summary>
        /// Gets or sets the focal length.
        /// </summary>
        /// <value>
        /// The focal length.
        /// </value>
        public double FocalLength
        {
            get { return Wrapper.FocalLength; }
            set { Wrapper.FocalLength = value; }
        }
        /// <summary>
        /// Gets or sets the perspective mode.
        /// </summary>
        /// <value>
        /// The perspective mode.
        /// </value>
        public IxveVo.VdConstPerspectiveMod PerspectiveMod
        {
            get { return (IxveVo.VdConstPerspectiveMod)Wrapper.PerspectiveMod; }
            set { Wrapper.PerspectiveMod = (MiviTro.Render.vdRender.VdConstPerspectiveMod)value; }
        }
        /// <summary>
        /// Gets the matrix.
        /// </summary>
        /// <value>
        /// The matrix.
        /// </value>
        public IxveVo.vdmatrix Matrix
        {
            get { return new cvdmatrix(Wrapper.World2ViewMatrix); }
        }
        /// <summary>
        /// Transforms a point between the world (0), user (1) and view (2) coordinate systems.
        /// </summary>
        /// <param name="point"></param>
        /// <param name="from"></param>
        /// <param name="to"></param>
        public void TransPoint(ref object point, int from, int to)
        {
            MiviTro.Geometry.Matrix m = GetFromToMatrix(from, to);
            MiviTro.Geometry.gPoint pt = Variants.Variant2GPoint(point);
            pt = m.Transform(pt);
            point = Variants.GPoint2Variant(pt);
        }
        /// <summary>
        /// Codes: 0 world, 1 user, 2 view. Pairs that need the user system are built through the
        /// inverse of the world-to-user matrix; equal codes or codes outside 0-2 throw.
        /// </summary>
        private MiviTro.Geometry.Matrix GetFromToMatrix(int from, int to)
        {
            MiviTro.Geometry.Matrix m = new Matrix();
            if (from == 0 && to == 2)
                m = new MiviTro.Geometry.Matrix(Wrapper.World2ViewMatrix);
            else if (from == 2 && to == 0)
                m = new MiviTro.Geometry.Matrix(Wrapper.World2ViewMatrix.GetInvertion());
            else if (from == 0 && to == 1)
                m = new MiviTro.Geometry.Matrix(Wrapper.World2UserMatrix);
            else if (from == 1 && to == 2)
            {
                // User to view: user to world by the inverse, then world to view.
                m = new MiviTro.Geometry.Matrix(Wrapper.World2UserMatrix.GetInvertion());
                m.Multiply(Wrapper.World2ViewMatrix);
            }
            else if (from == 1 && to == 0)
                m = new MiviTro.Geometry.Matrix(Wrapper.World2UserMatrix.GetInvertion());
            else if (from == 2 && to == 1)
            {
                // View to world by the inverse, then world to user.
                m = new MiviTro.Geometry.Matrix(Wrapper.World2ViewMatrix.GetInvertion());
                m.Multiply(Wrapper.World2UserMatrix);
            }
            else
                throw new Exception("Wrong parameters.");
            return m;
        }
        /// <summary>
        /// Transforms an entity between the world (0), user (1) and view (2) coordinate systems.
        /// </summary>
        /// <param name="entity"></param>
        /// <param name="from"></param>
        /// <param name="to"></param>
        public void TransEntity(IxveVo.vdFigure entity, int from, int to)
        {
            MiviTro.Geometry.Matrix m = GetFromToMatrix(from, to);
            // Entities whose wrapped object is not a vdFigure are left untouched without error.
            if (entity.WrapperObject is MiviTro.Professional.vdPrimaries.vdFigure)
                (entity.WrapperObject as MiviTro.Professional.vdPrimaries.vdFigure).Transformby(m);
        }
        /// <summary>
        /// Transforms a boundary box between the world (0), user (1) and view (2) coordinate systems.
        /// </summary>
        /// <param name="Boundary"></param>
        /// <param name="from"></param>
        /// <param name="to"></param>
        public void TransBoundary(ref object Boundary, int from, int to)
        {
            MiviTro.Geometry.Matrix m = GetFromToMatrix(from, to);
            MiviTro.Geometry.Box b = Variants.Variant2Box(Boundary);
            b.TransformBy(m);
            Boundary = Variants.Box2variant(b);
        }
        public void Rp2World(ref object point)
        {
            MiviTro.Geometry.gPoint p = Variants.Variant2GPoint(point);
            // Uses the document's active render, not this layout's, so the result depends on the
            // layout shown at the time.
            p = Wrapper.Document.ActiveRender.ViewToRealWorldPoint(p);
            point = Variants.GPoint2Variant(p);
        }
        /// <summary>
        /// Gets the back ground color.
        /// </summary>
        /// <value>
        /// The back ground color.
        /// </value>
        public IxveVo.vdColor BkColorEx
        {
            // Returns the shared colour object; changes made to it are written to the layout
            // through the change handler.
            get { return this.color; }
        }
        /// <summary>
        /// Gets or sets the Elevation.
        /// </summary>
        /// <value>
        /// The elevation.
        /// </value>
        public double Elevation
        {
            get
            {
                // Elevation is defined only when the user Z axis is world Z; otherwise it reads as
                // 0 and writes are ignored.
                if (Wrapper.World2UserMatrix.Zdir.Is001() == false) return 0;
                // The user matrix offset holds the negated elevation, e.g. offset z -5 gives
                // elevation 5.
                return Wrapper.World2UserMatrix.Offset.z * -1.0;
            }
            set
            {
                if (Wrapper.World2UserMatrix.Zdir.Is001() == false) return ;
                MiviTro.Geometry.gPoint pt = new MiviTro.Geometry.gPoint(Wrapper.World2UserMatrix.Offset);
                pt.z = value * -1.0;
                Wrapper.World2UserMatrix.Offset = pt;
            }
        }
        /// <summary>
        /// Gets the render.
        /// </summary>
        /// <value>
        /// The render.
        /// </value>
        public IxveVo.vdRender Render
        {
            get { return this.mRender; }
        }
        /// <summary>
        /// Gets or sets the color of the edge.
        /// </summary>
        /// <value>
        /// The color of the edge.
        /// </value>
        public int EdgeColor
        {
            get { return Wrapper.EdgeColor.ToArgb(); }
            set
            {
                // Zero means no edge colour (Color.Empty); any other int is taken as ARGB, so
                // opaque black is sent as 0xFF000000 and not as 0.
                if (value == 0)
                {
                    Wrapper.EdgeColor = System.Drawing.Color.Empty;
                    return;
                }
                Wrapper.EdgeColor = System.Drawing.Color.FromArgb(value);
            }
        }
    }
}
