/*
 * Holds the display settings for a document comparison, exposed to COM through the
 * IvdCompareDocumentSettings interface. The five colors and the fade value live in fields of each
 * instance and are stored exactly as given. DecimalPrecision and CollectionLimit keep no field;
 * they read and write static values in MiviTro.Geometry.Globals, so every instance shares those
 * two values.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using MiviTro.Render;
using MiviTro.Geometry;
using MiviTro.Serialize;
using System.Drawing.Drawing2D;
using System.Runtime.InteropServices;


namespace MiviTro.Professional.vdObjects
{
    #region vdCompareDocumentSettings
    /// <summary>Defines Compare Settings for the vtDrawCompareDocuments</summary>
    /// <exclude/>
    [Guid("62C45E28-CD8E-4B10-952D-5E3BE5CB8C22")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdCompareDocumentSettings))]
    [ComVisible(true)]
    [TypeConverter(typeof(vdBaseObjectExpandableObjectConverter))]

    public class vdCompareDocumentSettings : IvdCompareDocumentSettings
    {
        /// <summary>Creates a new Instane os CompareDocumentSettings</summary>
        public vdCompareDocumentSettings()
        {
        }

        /// <summary>
        /// Each color property stores whatever Color it is given with no checks, so it can be set
        /// to any Color.
        /// </summary>
        Color mSameObjectsColor = Color.Gray;

        public Color SameObjectsColor
        {
            get { return mSameObjectsColor; }
            set { mSameObjectsColor = value; }
        }

        /// <summary>
        /// Being a byte, this stays within 0 to 255 and the setter adds no further limit; the
        /// default is 25.
        /// </summary>
        byte mDifferentObjectsFadeEffect = 25;

        public byte DifferentObjectsFadeEffect
        {
            get { return mDifferentObjectsFadeEffect; }
            set { mDifferentObjectsFadeEffect = value; }
        }

        Color mIncomparableObjectsColor = Color.LightGray;

        public Color IncomparableObjectsColor
        {
            get { return mIncomparableObjectsColor; }
            set { mIncomparableObjectsColor = value; }
        }

        Color mNoMatchingObjectsColor1 = Color.Red;

        public Color NoMatchingObjectsColor1
        {
            get { return mNoMatchingObjectsColor1; }
            set { mNoMatchingObjectsColor1 = value; }
        }

        Color mNoMatchingObjectsColor2 = Color.Green;

        public Color NoMatchingObjectsColor2
        {
            get { return mNoMatchingObjectsColor2; }
            set { mNoMatchingObjectsColor2 = value; }
        }

        Color mRectangleColor = Color.Yellow;

        public Color RectangleColor
        {
            get { return mRectangleColor; }
            set { mRectangleColor = value; }
        }

        /// <summary>
        /// The setter clamps to 0..12, so 15 is stored as 12 and -3 as 0. The value is global, so
        /// setting it through one instance changes it for all instances.
        /// </summary>
        public int DecimalPrecision
        {
            get { return MiviTro.Geometry.Globals.CompareDecimalPrecision; }
            set { MiviTro.Geometry.Globals.CompareDecimalPrecision = Math.Max(0, Math.Min(12, value)); }
        }

        /// <summary>
        /// Only negative values are clamped, so -5 becomes 0 and there is no upper bound. Like
        /// DecimalPrecision, this writes a static value shared by all instances.
        /// </summary>
        public int CollectionLimit
        {
            get { return MiviTro.Geometry.Globals.CompareCollectionLimit; }
            set { MiviTro.Geometry.Globals.CompareCollectionLimit = Math.Max(0, value); }
        }

    }	//end vdCompareDocumentSettings class
    #endregion //vdCompareDocumentSettings
}		//end namespace
