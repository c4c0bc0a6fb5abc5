using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
    /// <summary>
    /// Each member is an explicit type code, not a flag. The codes fall into groups: 1000 to 1005
    /// for string, binary and handle values, 1010 to 1013 for point-like values, 1040 to 1042 for
    /// reals, and 1070 to 1071 for integers. XD_NULL (0) is the default for an unset property.
    /// Because the codes are explicit, reordering members never changes them.
    /// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("798502A6-9E1C-4bd4-AA0A-AE8526887F62")]
    [ComVisible(true)]
    public enum VdConstXPropType
    {
        /// <summary>
        /// Constant specifying xrecord property of no type.
        /// </summary>
        XD_NULL = 0,
        /// <summary>
        /// Constant specifying xrecord property of string type.
        /// </summary>
        XD_STRING = 1000,
        /// <summary>
        /// Constant specifying xrecord property of binary data type.
        /// </summary>
        XD_BINDATA = 1004,
        /// <summary>
        /// Constant specifying xrecord property of object handle type.
        /// </summary>
        XD_OBJHANDLE = 1005,
        /// <summary>
        /// Constant specifying xrecord property of 3d point type.
        /// </summary>
        XD_POINT = 1010,
        /// <summary>
        /// Constant specifying xrecord property of world coordinate of point type.
        /// </summary>
        XD_WORLDPOS = 1011,
        /// <summary>
        /// Constant specifying xrecord property of world coordinate of displacement type.
        /// </summary>
        XD_WORLDDISP = 1012,
        /// <summary>
        /// Constant specifying xrecord property of world coordinate of direction type.
        /// </summary>
        XD_WORLDDIR = 1013,
        /// <summary>
        /// Constant specifying xrecord property of real number type.
        /// </summary>
        XD_REAL = 1040,
        /// <summary>
        /// Constant specifying xrecord property of distance type.
        /// </summary>
        XD_DIST = 1041,
        /// <summary>
        /// Constant specifying xrecord property of scale type.
        /// </summary>
        XD_SCALE = 1042,
        /// <summary>
        /// Constant specifying xrecord property of integer type.
        /// </summary>
        XD_INT = 1070,
        /// <summary>
        /// Constant specifying xrecord property of long integer type.
        /// </summary>
        XD_LONG = 1071,
    }
}
