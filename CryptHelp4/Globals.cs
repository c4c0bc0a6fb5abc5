/*
 * Holds process-wide statics: a Hashtable that is null until something assigns it, and one shared
 * character-reordering helper.
 */
using System.Collections;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace CryptHelp4
{
    // Class Globals
    public sealed class Globals
    {
        public static Hashtable stateVars;

        // ***Global variables and constants***
        internal static StringObfuscate StringHelper = new StringObfuscate();

        
    }
}
