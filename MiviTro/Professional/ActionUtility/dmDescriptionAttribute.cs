using System;
using System.ComponentModel;

namespace MiviTro.Professional.ActionUtility
{
    /// <summary>The description of a display-mode property (shown in the property lists).</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field)]
    public sealed class dmDescriptionAttribute : DescriptionAttribute
    {
        public dmDescriptionAttribute(string description)
            : base(description)
        {
        }
    }
}
