/*
 * Holds display settings for IFC models: edge effect, window and space colours, selection mode and
 * the arc sample count. The first four are stored per instance and persisted through Serialize and
 * DeSerialize by field name. The arc sample count lives in a static field, so every instance
 * shares it and it is not serialized. The colour getters turn an empty or all-zero colour into
 * Color.Empty, and that returned value is what gets saved.
 */
using System;
using System.ComponentModel;
using MiviTro.Serialize;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using System.Drawing;
using MiviTro.Render;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;

namespace ixvoTo
{
    [TypeConverter(typeof(vdBaseObjectExpandableObjectConverter))]
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), Guid("AED06952-704F-425F-8D74-915E0D9346B5"), ComDefaultInterfaceAttribute(typeof(IvdIFCRenderProperties))]
    public sealed class ixvoToRenderProperties : IvdProxySerializer, IVDSerialise, IvdIFCRenderProperties
    {
        /// <summary>
        /// Static and internal: there is one value per process, other code in the assembly reads it
        /// directly, and any instance's ArcSamples setter changes it for all.
        /// </summary>
        internal static int mArcSamples = 8;

        #region Members
        private vdRenderGlobalProperties.EdgeEffectFlag mEdgeEffect = vdRenderGlobalProperties.EdgeEffectFlag.AutoDetect;
        private Color mIFCWindowColor = Color.FromArgb(30, 0, 128, 128);
        private Color mIFCSpaceColor = Color.FromArgb(10, 0, 0, 0);
        private SelectionFlag mSelectionMode = SelectionFlag.Product;
        #endregion

        /// <summary>
        /// Initializes a new instance of the <c>ixvoToRenderProperties</c> class.
        /// </summary>
        public ixvoToRenderProperties()
        {
        }
        /// <summary>
        /// Gets or sets the <see cref="MiviTro.Render.vdRenderGlobalProperties.EdgeEffectFlag">EdgeEffect</see> of the model.
        /// </summary>
        public vdRenderGlobalProperties.EdgeEffectFlag EdgeEffect
        {
            get
            {
                return this.mEdgeEffect;
            }
            set
            {
                this.mEdgeEffect = value;
            }
        }
        /// <summary>
        /// Gets or sets the Windows color in the IFC.
        /// </summary>
        public Color IFCWindowColor
        {
            get
            {
                // A colour whose four ARGB components are all zero is treated the same as an empty
                // colour and returned as Color.Empty. Any other value, including one that is
                // nearly transparent, is returned as stored.
                if (vdRender.IsColorEmpty(this.mIFCWindowColor) || 
                    (this.mIFCWindowColor.R==0 && this.mIFCWindowColor.G==0
                    && this.mIFCWindowColor.B==0 && this.mIFCWindowColor.A==0) )
                {
                    return Color.Empty;
                }
                return this.mIFCWindowColor;
            }
            set
            {
                this.mIFCWindowColor = value;
            }
        }

        /// <summary>
        /// Gets or sets the Spaces color in the IFC.
        /// </summary>
        public Color IFCSpaceColor
        {
            get
            {
                // Applies the same rule as IFCWindowColor: an empty or all-zero colour comes back
                // as Color.Empty.
                if (vdRender.IsColorEmpty(this.mIFCSpaceColor) ||
                    (this.mIFCSpaceColor.R == 0 && this.mIFCSpaceColor.G == 0
                    && this.mIFCSpaceColor.B == 0 && this.mIFCSpaceColor.A == 0))
                {
                    return Color.Empty;
                }
                return this.mIFCSpaceColor;
            }
            set
            {
                this.mIFCSpaceColor = value;
            }
        }
        /// <summary>
        /// Gets or Sets the TriangulatedFaceSet Sides used for rendering. Between 4 and 24, Default 8.
        /// </summary>
        public int ArcSamples
        {
            get
            {
                return mArcSamples;
            }
            set
            {
                // Clamps the value to the range 4 to 24: for example, 2 becomes 4, 30 becomes 24
                // and 10 stays 10. Because the field is static, the new value applies to every
                // instance at once.
                mArcSamples = Math.Min(24, Math.Max(4, value));
            }
        }

        public SelectionFlag SelectionMode
        {
            get { return mSelectionMode; }
            set { mSelectionMode = value; }
        }

        [ComVisible(true)]
        public enum SelectionFlag : int
        {
            Single,
            Product
        }

        #region IvdProxySerializer Members

        public void Serialize(Serializer serializer)
        {
            // Values are read through the getters, so a colour stored as all zeros is saved as
            // Color.Empty. ArcSamples is not written.
            serializer.Serialize(this.EdgeEffect, "EdgeEffect");
            serializer.Serialize(this.IFCWindowColor, "IFCWindowColor");
            serializer.Serialize(this.IFCSpaceColor, "IFCSpaceColor");
            serializer.Serialize(this.SelectionMode, "SelectionMode");
        }
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Each recognised name is cast and assigned through its setter, then returns true; a
            // value of another type makes the cast throw. An unknown name returns false so that
            // the caller can handle it.
            if (fieldname == "EdgeEffect")
            {
                this.EdgeEffect = (vdRenderGlobalProperties.EdgeEffectFlag)value;
                return true;
            }
            if (fieldname == "IFCWindowColor")
            {
                this.IFCWindowColor = (Color)value;
                return true;
            }
            if (fieldname == "IFCSpaceColor")
            {
                this.IFCSpaceColor = (Color)value;
                return true;
            }
            if (fieldname == "SelectionMode")
            {
                this.SelectionMode = (SelectionFlag)value;
                return true;
            }
            return false;
        }

        #endregion
    }
}
