using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Holds the background mask settings of an object.
    /// </summary>
    internal class BkMask
    {
        /// <summary>
        /// Kept as float, so values written through Offset lose precision.
        /// </summary>
        private float mOffset;
        private vdColor mcolor;
        private bool mIsValid;
        private bool mIsBorderValid;
        private VdConstLineWeight mBorderPenWidth;
        private vdColor mBordercolor;

        /// <summary>
        /// Gets/Sets whether the mask is applied.
        /// </summary>
        public bool IsValid
        {
            get { return mIsValid; }
            set { mIsValid = value; }
        }

        /// <summary>
        /// Gets/Sets the offset of the mask.
        /// </summary>
        public double Offset
        {
            get { return mOffset; }
            set { mOffset = (float)value; }
        }

        /// <summary>
        /// Returns the mask color attached to the document of the given owner.
        /// </summary>
        public vdColor GetColor(vdBaseObject owner)
        {
            if (mcolor == null) mcolor = new vdColor();
            // On every read the color is bound to the owner's document, as an unregistered child.
            mcolor.SetDocument(owner.Document, true);
            return mcolor;
        }

        public void SetColor(vdColor color)
        {
            // A null argument resets the stored color to a new default vdColor before the copy.
            if (color == null || mcolor == null) mcolor = new vdColor();
            mcolor.CopyFrom(color);
        }

        /// <summary>
        /// Gets/Sets whether the border of the mask is drawn.
        /// </summary>
        public bool IsBorderValid
        {
            get { return mIsBorderValid; }
            set { mIsBorderValid = value; }
        }

        public VdConstLineWeight BorderPenWidth
        {
            get { return mBorderPenWidth; }
            set { mBorderPenWidth = value; }
        }

        /// <summary>
        /// Returns the border color attached to the document of the given owner.
        /// </summary>
        public vdColor GetBorderColor(vdBaseObject owner)
        {
            if (mBordercolor == null) mBordercolor = new vdColor();
            mBordercolor.SetDocument(owner.Document, true);
            return mBordercolor;
        }

        public void SetBorderColor(vdColor color)
        {
            // Works like SetColor: a null argument resets the border color to a new default
            // vdColor.
            if (color == null || mBordercolor == null) mBordercolor = new vdColor();
            mBordercolor.CopyFrom(color);
        }
    }
}
