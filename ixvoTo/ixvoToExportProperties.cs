/*
 * Holds the IFC schema version chosen for export, defaulting to IFC4, and derives from it how
 * polyface meshes are written and whether images are embedded. The derived values are read-only
 * and follow the version, which is the only stored state, so Clone copies just that value.
 */
using System;
using System.ComponentModel;
using MiviTro.Serialize;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;

namespace ixvoTo
{
    [TypeConverter(typeof(vdBaseObjectExpandableObjectConverter))]
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), Guid("4B43441E-59EF-482C-8F45-C406451216A8"), ComDefaultInterfaceAttribute(typeof(IvdIFCExportProperties))]
    public sealed class ixvoToExportProperties : IvdIFCExportProperties, ICloneable
    {
        private IFCVersionEnum mversion = IFCVersionEnum.IFC4;
        /// <summary>
        /// Initializes a new instance of the <c>ixvoToExportProperties</c> class.
        /// </summary>
        public ixvoToExportProperties()
        {
        }
        /// <summary>
        /// Gets or sets the IFC version used for the export.
        /// </summary>
        public IFCVersionEnum IFCVersion
        {
            get {
                return this.mversion;
            }
            set
            {
                this.mversion = value;
            }
        }

        /// <summary>
        /// Relies on the enum's ordering. Any version ordered before IFC4 is written as faceted
        /// breps, while IFC4 and any later value use triangulated face sets.
        /// </summary>
        internal IFCPolyFaceTypeEnum IFCPolyFaceType
        {
            get
            {
                if (this.mversion < IFCVersionEnum.IFC4)
                {
                    return IFCPolyFaceTypeEnum.IfcFacetedBrep;
                }

                return IFCPolyFaceTypeEnum.TriangulatedFaceSet;
            }
        }

        /// <summary>
        /// Images are embedded only for IFC4 and later versions; earlier versions return false.
        /// </summary>
        internal bool EmbedImages
        {
            get
            {
                if (this.mversion < IFCVersionEnum.IFC4)
                {
                    return false;
                }
                return true;
            }
        }

        #region ICloneable Members

        public object Clone()
        {
            ixvoToExportProperties newobj = new ixvoToExportProperties();
            newobj.IFCVersion= this.IFCVersion;
            return newobj;
        }

        #endregion
    }
}
