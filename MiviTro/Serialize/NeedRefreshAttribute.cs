using System;

namespace MiviTro.Serialize
{
    /// <summary>
    /// used for propertygrid:
    /// This Propertie causes the refresh of the property grid
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    public sealed class NeedRefreshAttribute : Attribute
    {
        #region Constructor

        // Summary:
        //     this property need to refresh the values of the property grid
        public NeedRefreshAttribute()
        {
        }

        #endregion
    }
}
