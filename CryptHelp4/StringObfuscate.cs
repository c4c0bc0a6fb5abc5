/*
 * Internal copy of StringInterleaver with identical reordering code, so both classes produce the
 * same output. Globals holds one shared instance, which the CryptoZ URL helpers use to recover key
 * and IV text.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace CryptHelp4
{
    // Class StringObfuscate

    class StringObfuscate
    {
        internal string Interleave(string sInput)
        {
            return ObfuscateString(sInput);
        }

        // outputs an unobfuscated string
        internal string Deinterleave(string sInput)
        {
            return UnObfuscateString(sInput);
        }

        // obfuscate a string
        internal string ObfuscateString(string sInput)
        {
            // Example with an even length: "abcd" gives "db" then "ca", so the result is "dbca".
            string sOut = "";
            int i;
            int strlen = sInput.Length;

            // put all letters in last to first
            for (i = strlen; i >= 1; i += -2)
                sOut += Strings.Mid(sInput, i, 1);

            // put all letters in first to length-1
            for (i = strlen - 1; i >= 1; i += -2)
                sOut += Strings.Mid(sInput, i, 1);

            return sOut;
        }
        // Unobfuscate a string
        internal string UnObfuscateString(string sInput)
        {
            string sOut = "";
            int strlen = sInput.Length;
            int remainder = strlen % 2;
            int i, mid;
            mid = (int)(strlen / 2);

            // For even lengths the second-half character is read first: "dbca" (mid 2) yields "ab"
            // and then "cd".
            for (i = (mid + remainder); i >= 1; i += -1)
            {
                if (remainder == 0)
                    sOut += Strings.Mid(sInput, i + mid, 1);

                sOut += Strings.Mid(sInput, i, 1);

                // On odd lengths, position i + mid at i = 1 is mid + 1, which was already read as
                // the first-half character at i = mid + 1. Skipping it prevents that character
                // from being duplicated.
                if (remainder == 1 & i != 1)
                    sOut += Strings.Mid(sInput, i + mid, 1);

            }

            return sOut;
        }
    }
}
