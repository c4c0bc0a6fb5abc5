/*
 * Command-line front end: the first argument selects an operation, and the result is written to
 * standard output. If no operation completes, "error" is printed instead.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace CryptHelp4
{
    // Class Program
    sealed class Program
    {

        /// <summary>
        /// Mode "0" takes text, a Boolean string and an sn, where an empty sn becomes null; mode
        /// "1" takes text and an sn. Modes "2" and "3" call the Rijndael methods directly with the
        /// default key and IV, which gives the same result as modes 0 and 1 without sn. Missing
        /// arguments or an unparsable Boolean throw and are caught, leaving "error".
        /// </summary>
        [STAThread]
        public static void Main(string[] args)
        {
            string Result= "error"; 
            try
            {
                if (args.Length > 0)
                {
                    string[] switchExpr2 = args;
                    // CompareString with false performs a binary, case-sensitive comparison.
                    if (Operators.CompareString(switchExpr2[0], "0", false) == 0)
                    {
                        Result =CryptoZ.EncryptStringForUrl(switchExpr2[1], Conversions.ToBoolean(switchExpr2[2]), switchExpr2[3].Length==0? null: switchExpr2[3]);
                    }
                    else if (Operators.CompareString(switchExpr2[0], "1", false) == 0)
                    {
                        Result = CryptoZ.DecryptStringFromUrl(switchExpr2[1],  switchExpr2[2].Length == 0 ? null : switchExpr2[2]);
                    }
                    else if (Operators.CompareString(switchExpr2[0], "2", false) == 0)
                    {
                        StringInterleaver sObs = new StringInterleaver();
                        string key = sObs.UnObfuscateString("RIJNDAEL_KEY_PLACEHOLDER_32CHARS");
                        string phrase = sObs.UnObfuscateString("RIJNDAEL_IV__PLACEHOLDER_32CHARS");
                        Result = CryptoZ.EncryptRJ256(key, phrase, switchExpr2[1]);
                    }
                    else if (Operators.CompareString(switchExpr2[0], "3", false) == 0)
                    {
                        StringInterleaver sObs = new StringInterleaver();
                        string key = sObs.UnObfuscateString("RIJNDAEL_KEY_PLACEHOLDER_32CHARS");
                        string phrase = sObs.UnObfuscateString("RIJNDAEL_IV__PLACEHOLDER_32CHARS");
                        Result = CryptoZ.DecryptRJ256(key, phrase, switchExpr2[1]);
                    }
                }
                
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception tEx = ex;
                ProjectData.ClearProjectError();
            }
            // Prints "False" when a Rijndael method failed internally, and "error" after a caught
            // exception, an unknown mode or no arguments.
            Console.WriteLine(Result);
        }
    }
}
