using System;

namespace MiviTro.Serialize
{
    /// <summary>
    /// used for propertygrid:
    /// This Propertie causes the refresh of the designer
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    public sealed class NeedRedrawAttribute : Attribute
    {
        #region Constructor

        public NeedRedrawAttribute()
        {
        }

        public NeedRedrawAttribute(bool needRedraw)
        {
            mNeedRedraw = needRedraw;
        }

        bool mNeedRedraw = true;
        /// <summary>True when a change of the property needs the drawing to be redrawn.</summary>
        public bool NeedRedraw
        {
            get { return mNeedRedraw; }
        }

        #endregion
    }
}
