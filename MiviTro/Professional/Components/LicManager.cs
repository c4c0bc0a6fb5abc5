/*
 * Static pass-through to vdlcm.StaticMethods: each method forwards its arguments unchanged and
 * returns that call's result. Only _VLCV catches exceptions.
 */
using System;
using System.Windows.Forms;  
using vdlcm;

namespace MiviTro.Professional.Components
{
        public static class LicManager
        {
            public static object Validate(System.Type type, object instance,System.Reflection.Assembly callingAssembly)
            {
                return vdlcm.StaticMethods.RuntimeLicense.Validate(type, instance,callingAssembly);
            }
            public static bool IsLicensed(Type type)
            {
                return vdlcm.StaticMethods.RuntimeLicense.IsLicensed(type);
            }

            public static int _ISL()
            {

                return vdlcm.StaticMethods._isl();

            }
            public static int _VLCV(string lcval, string filename)
            {
                // Any exception thrown by VLCV is swallowed and returned as 0, so a 0 result can
                // come either from VLCV itself or from a thrown exception.
                try
                {
                    return vdlcm.StaticMethods.VLCV(lcval, filename);
                }
                catch
                {
                    return 0;
                }

            }

        }//LicManager  
}//Namespace
