/*
 * A COM-visible ViewCube settings object that wraps a vdScreenCube3D, plus the argument type
 * passed when a cube or compass item is clicked. The owner constructor creates the screen cube
 * first and then assigns defaults through the property setters, so those values reach it. When no
 * screen cube exists, from the parameterless constructor or after Dispose, getters return fixed
 * fallbacks and setters do nothing, except Display, which still stores its flags. Display decodes
 * its flag bits into separate screen-cube settings: visibility, coordinate system, compass and
 * cube visibility, and three feature switches.
 */
using System;

namespace MiviTro.Professional.vdObjects
{
    using MiviTro.Geometry;
    using MiviTro.Serialize;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Render;
    using MiviTro.Actions;
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using System.Drawing;
    using MiviTro.Professional.vdCollections;

    /// <summary>
    /// Captures the pick id, item type and default view at creation. Renderview and PickVector are
    /// read from the sender's screen cube each time they are accessed, not stored.
    /// </summary>
    internal class ViewCubeClickArgs : IViewCubeClickArgs
    {
        vdViewCube mSender;
        int mpickId=-1;
        CubePickItemTypeFlag mpickItemType;
        vdView mdefaultCalculatedView;
        /// <summary>
        /// Starts false; only the public setter changes it.
        /// </summary>
        bool mCancel;

        internal ViewCubeClickArgs(vdViewCube sender,int pickId,CubePickItemTypeFlag pickItemType, vdView defaultCalculatedView)
        {
            mSender = sender;
            mpickId = pickId;
            mpickItemType = pickItemType;
            mdefaultCalculatedView = defaultCalculatedView;
        }
        public vdViewCube sender
        {
            get { return mSender; }
        }

        public int PickId
        {
            get { return mpickId; }
        }

        public CubePickItemTypeFlag PickItemType
        {
            get { return mpickItemType; }
        }

        public IvdRenderingView Renderview
        {
            get { return sender.screencube.Renderview; }
        }

        public Vector PickVector
        {
            get 
            {
                // Only Cube picks resolve through the cube figure. Every other item type is looked
                // up in the compass with the same id.
                if (PickItemType == CubePickItemTypeFlag.Cube)
                    return sender.screencube.Cube.ViewPick(PickId);
                return sender.screencube.Compass.ViewPick(PickId);
            }
        }

        public vdView DefaultCalculatedView
        {
            get { return mdefaultCalculatedView; }
        }

        public bool Cancel
        {
            get { return mCancel; }
            set { mCancel = value; }
        }
    }

    [ComVisible(true)]
    [ComDefaultInterface(typeof(IvdViewCube))]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("FA51504C-C925-48ba-AC3E-B01293B920D3") ]
    [TypeConverter(typeof(vdBaseObjectExpandableObjectConverter))]
    public class vdViewCube : vdBaseObject, IvdViewCube ,IDisposable
    {
        public const string classname = "vdViewCube";
        vdScreenCube3D mscreencube;

        /// <summary>
        /// Leaves mscreencube null, so every property below falls back to its null-case behaviour.
        /// </summary>
        internal vdViewCube() { }

        internal vdViewCube(object owner)
        {
            // Must come before the property assignments below, because each setter returns early
            // while mscreencube is null.
            mscreencube = new vdScreenCube3D(owner);
            InternalSetOwner(owner as vdBaseObject);
            Display = vdViewCube.ViewCubeDisplayFlags.Default;
            Size = vdViewCube.CubeSize.Normal;
            Opacity = 50;
            Location = vdViewCube.CubeLocationFlag.RightTop;
        }


        /// <summary>
        /// The size of the ViewCube displayed 
        /// </summary>
        [NeedRedraw]
        [GlobalizedDisplayName("Size")]
        [GlobalizedDescription("Specifies the size of the View 3d cube.")]
        public CubeSize Size
        {
            get
            {
                if (mscreencube == null)
                    return CubeSize.Normal;
                return mscreencube.Size;
            }
            set
            {
                if (mscreencube == null) return;
                mscreencube.Size = value;
            }
        }

        internal Rectangle ViewRect
        {
            get
            {
                // Returns Rectangle.Empty when any required part is missing or the block is
                // hidden, so callers can treat an empty rectangle as "not on screen".
                if (mscreencube == null || mscreencube.Render == null || mscreencube.Renderview==null || !mscreencube.IsBlockVisible()) return Rectangle.Empty;
                return mscreencube.Render.ClientRectangle;
            }
        }

        /// <summary>
        /// The location on the screen that the ViewCube is displayed.
        /// </summary>
        [NeedRedraw]
        [GlobalizedDisplayName("Location")]
        [GlobalizedDescription("Specifies the corner on the screen where the View 3d Cube is displayed.")]
        public CubeLocationFlag Location
        {
            get
            {
                if (mscreencube == null)
                    return CubeLocationFlag.RightTop;
                // Both casts convert by numeric value, so CubeLocationFlag and
                // vdScreenBlock.LocationFlag must list their corners in the same order.
                return (CubeLocationFlag)mscreencube.Location;
            }
            set
            {
                if (mscreencube == null) return;
                mscreencube.Location = (vdScreenBlock.LocationFlag)value;
            }
        }
        /// <summary>
        /// Specifies the Opacity of the 3d View cube displayed.
        /// </summary>
        [NeedRedraw]
        [GlobalizedDisplayName("Opacity")]
        [GlobalizedDescription("Specifies the tranparency of View 3d Cube.")]
        public byte Opacity
        {
            get
            {
                if (mscreencube == null) return 0;
                // Maps the 0..255 alpha back to a percentage, rounding up. For example, alpha 127
                // gives 100*127/255 = 49.8, which becomes 50.
                return (byte)Math.Ceiling(100d*mscreencube.AlphaBlending/255d);
            }
            set
            {
                if (mscreencube == null) 
                    return;
                // Clamps the input to 100, then scales it to 0..255, and the byte cast truncates.
                // For example, 50 gives 127.5, stored as 127, which the getter reports as 50
                // again; any value from 100 to 255 stores 255.
                mscreencube.AlphaBlending =(byte) ((255d * Math.Min(value,(byte)100) )/ 100d);
            }
        }

        [ComVisible(true)]
        [TypeConverter(typeof(EnumTypeConverter))]
        [EditorAttribute(typeof(FlagEnumUIEditor),typeof(System.Drawing.Design.UITypeEditor))]
        public enum CubeLocationFlag
	    {
            LeftTop,
            RightTop,
            LeftBottom,
            RightBottom
	    }

        [ComVisible(true)]
        [TypeConverter(typeof(EnumTypeConverter))]
        [EditorAttribute(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public enum CubeSize
        {
            Small,
            Normal,
            Large,
        }

        internal vdScreenCube3D screencube
        {
            get { return mscreencube; }
        }
        
        public bool ContainsMouse(int x, int y)
        {
            // The client point is tested against the screen cube's render bounds. The result is
            // false whenever the block is hidden or no render exists.
            return (screencube.IsBlockVisible() && screencube.Render != null && screencube.Render.Contains(new Point(x,y)));
        }

        internal void Update()
        {
            if (mscreencube != null)
                mscreencube.Update();
        }

        /// <summary>
        /// Disposes the screen cube before nulling it, then clears the owner link and finishes with
        /// the base dispose.
        /// </summary>
        public override void Dispose()
        {
            if (mscreencube != null)
                mscreencube.Dispose(true);
            mscreencube = null;
            InternalSetOwner(null);
            base.Dispose();
        }

        ViewCubeDisplayFlags mViewCubeDispalyFlags = ViewCubeDisplayFlags.Default;

        [ComVisible(true)]
        [TypeConverter(typeof(EnumTypeConverter))]
        [EditorAttribute(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [Flags]
        public enum ViewCubeDisplayFlags
        {
            /// <summary>
            /// VisibleAll sets bits 1 through 32 but not HideCube (64), so it leaves the cube
            /// figure shown.
            /// </summary>
            VisibleAll = 1 | 2 | 4 | 8 | 16 | 32,
            Hidden = 0,
            Visible = 1,
            ViewportsOn = 2,
            Wire2dOn = 4,
            CompassOn =8,
            UserCSOn = 16,
            ZoomExtentsOnViewChange = 32,
            HideCube = 64,

            /// <summary>
            /// Default is 57: visible, compass on, user coordinate system and zoom extents on view
            /// change; viewports and 2D wireframe are off.
            /// </summary>
            Default = 1 | 8 | 16 | 32,
        }
        /// <summary>
        /// Defines how the viewcube is displayed.
        /// </summary>
        [NeedRedraw]
        [GlobalizedDisplayName("Display")]
        [GlobalizedDescription("Defines how the view 3d cube is displayed.")]
        public ViewCubeDisplayFlags Display
        {
            get { return mViewCubeDispalyFlags; }
            set
            {
                // The flags are stored before the null check, so the getter returns the new value
                // even when there is no screen cube to apply it to.
                mViewCubeDispalyFlags = value;
                if (mscreencube == null)
                    return;
                // Each bit is applied independently on every set. For example, Default (57) yields
                // visible, user CS, compass shown, cube shown, wire2d off, viewports off and zoom
                // extents on.
                mscreencube.Visible = ((mViewCubeDispalyFlags & ViewCubeDisplayFlags.Visible) != 0);
                if ((mViewCubeDispalyFlags & ViewCubeDisplayFlags.UserCSOn) != 0)
                    mscreencube.Tranformation = vdScreenBlock.TranformationFlag.UserCS;
                else
                    mscreencube.Tranformation = vdScreenBlock.TranformationFlag.WorldCS;
                if ((mViewCubeDispalyFlags & ViewCubeDisplayFlags.CompassOn) != 0)
                    mscreencube.Compass.visibility = vdFigure.VisibilityEnum.Visible;
                else
                    mscreencube.Compass.visibility = vdFigure.VisibilityEnum.Invisible;
                // HideCube affects only the cube figure, while the Visible bit above controls the
                // whole screen block, so the compass can stay shown with the cube hidden.
                if ((mViewCubeDispalyFlags & ViewCubeDisplayFlags.HideCube) != 0)
                    mscreencube.Cube.visibility = vdFigure.VisibilityEnum.Invisible;
                else
                    mscreencube.Cube.visibility = vdFigure.VisibilityEnum.Visible;

                mscreencube.mWire2dOn = ((mViewCubeDispalyFlags & ViewCubeDisplayFlags.Wire2dOn) != 0);
                mscreencube.mViewportsOn = ((mViewCubeDispalyFlags & ViewCubeDisplayFlags.ViewportsOn) != 0);
                mscreencube.mZoomExtentsOnViewChange = ((mViewCubeDispalyFlags & ViewCubeDisplayFlags.ZoomExtentsOnViewChange) != 0);
                
            }
        }
    }
}
