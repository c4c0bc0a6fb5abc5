using System;

namespace MiviTro.Geometry
{
    /// <summary>Angle constants in radians.</summary>
    public static class Consts
    {
        public const double PI = Math.PI;
        public const double HalfPI = Math.PI / 2.0;
        public const double PI_div_6 = Math.PI / 6.0;
    }

    /// <summary>Angle constants in radians.</summary>
    public static class DefConstants
    {
        public const double rad30 = Math.PI / 6.0;
        public const double rad90 = Math.PI / 2.0;
        public const double rad150 = 5.0 * Math.PI / 6.0;
        public const double rad180 = Math.PI;
    }

    /// <summary>Angle constants in radians.</summary>
    public static class GlobalsConstants
    {
        public const double PI = Math.PI;
        public const double PIDIV2 = Math.PI / 2.0;
        public const double TWOPI = 2.0 * Math.PI;
    }

    /// <summary>The results of the segment/plane intersection of Globals (Intersection3DSegmentPlane).</summary>
    public enum vdIntersectionType
    {
        INT_NONE = 0,
        INT_POINT = 1,
        INT_ONPLANE = 2,
    }
}
