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

        #endregion
    }
}
