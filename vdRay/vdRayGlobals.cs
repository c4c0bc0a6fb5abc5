/*
 * Stores a static, settable resources DLL name shared across the whole program.
 */
namespace vdRay
{
    public static class vdRayGlobals
    {
        private static string mResourcesDllName = "";

        public static string ResourcesDllName
        {
            get { return mResourcesDllName; }
            set { mResourcesDllName = value; }
        }
    }
}
