/*
 * Resolves, once per process, a delegate that calls a segment's Evaluate for each index in a
 * range. It prefers a public static GetSegements_For method on MiviTro.Advanced.Delegates, found
 * by type lookup or by loading MiviTro.Advanced.dll, and otherwise falls back to the local loop.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Render ;
using MiviTro.Professional.Constants;
using Assembly = System.Reflection.Assembly;
using System.Reflection;
namespace MiviTro.Advanced.Render
{
    static class Initials
    {
        static bool mInit = false;
        internal static GetSegements_For_Delegate LoadedSegements_For_Func = null;
        static void Init()
        {
            if (mInit == true) return;

            // The flag is set before the attempt, so a failed load is never retried and later
            // calls get the local fallback.
            mInit = true;
            try
            {
                Type t = Type.GetType("MiviTro.Advanced.Delegates");
                if (t == null)
                {

                    Assembly mAssembly = Assembly.LoadFrom(Serialize.Activator.FindFile("MiviTro.Advanced.dll"));

                    if (mAssembly == null)
                        return;
                    t = mAssembly.GetType("MiviTro.Advanced.Delegates");
                    if (t == null) return;
                }


                // A missing method or a mismatched signature makes CreateDelegate throw, and the
                // empty catch then leaves the field null.
                LoadedSegements_For_Func = (GetSegements_For_Delegate)Delegate.CreateDelegate(typeof(GetSegements_For_Delegate), t.GetMethod("GetSegements_For"));


            }
            catch
            { }

        }

        public static GetSegements_For_Delegate GetSegements_For_Func()
        {
            Init();
            if (LoadedSegements_For_Func != null)
                return LoadedSegements_For_Func;
            return new GetSegements_For_Delegate(GetSegements_For);
        }



        public static ObjectForIdResult GetSegements_For(IObjectForId segment, int fromInclusive, int toExclusive
      )
        {
            ObjectForIdResult res = ObjectForIdResult.Successed;
            // Returns the last Evaluate result: from 2 to 5 evaluates 2, 3 and 4, stopping early
            // and returning Break if one yields it; an empty range returns Successed.
            for (int i = fromInclusive; i < toExclusive; i++)
            {
                res = segment.Evaluate(i);

                if (res == ObjectForIdResult.Break)
                    break;
            }
            return res;
        }

    }

}
