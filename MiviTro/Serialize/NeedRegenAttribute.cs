using System;

namespace MiviTro.Serialize
{
    /// <summary>
    /// used for propertygrid:
    /// This Propertie causes the refresh of the designer
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    public sealed class NeedRegenAttribute : Attribute
    {
        #region Constructor

        public NeedRegenAttribute()
        {
        }

        #endregion
    }
}
