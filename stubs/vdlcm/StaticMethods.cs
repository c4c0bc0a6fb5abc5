// Stand-in for the outside licence runtime "vdlcm" that the CAD engine's LicManager forwards to.
// The real runtime is not available. This stand-in always refuses: no licence is validated, no
// type is licensed, and no licence value is accepted, so the engine runs in the evaluation mode
// its own code decides on.
using System;
using System.Reflection;

namespace vdlcm
{
    public static class StaticMethods
    {
        /// <summary>Runtime licence checks of the engine's components.</summary>
        public static class RuntimeLicense
        {
            /// <summary>Returns the licence of the component; always null (no licence).</summary>
            public static object Validate(Type type, object instance, Assembly callingAssembly)
            {
                return null;
            }

            /// <summary>Whether the component type is licensed; always false.</summary>
            public static bool IsLicensed(Type type)
            {
                return false;
            }
        }

        /// <summary>Licence state of the engine; always 0 (not licensed).</summary>
        public static int _isl()
        {
            return 0;
        }

        /// <summary>Checks a licence value for a file; always 0 (not valid).</summary>
        public static int VLCV(string lcval, string filename)
        {
            return 0;
        }
    }
}
