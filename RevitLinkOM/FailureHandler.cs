/*
 * Acts as a Revit failure preprocessor: it deletes warnings and rolls the transaction back at the
 * first failure of any other severity, keeping that failure's description and severity text for
 * the caller to read.
 */
using System.Collections.Generic;
using Autodesk.Revit.DB;

namespace RevitLinkOM
{
    public class FailureHandler : IFailuresPreprocessor
    {
        public string ErrorMessage { get; set; }
        public string ErrorSeverity { get; set; }

        public FailureHandler() {


            ErrorMessage = "";
            ErrorSeverity = "";
        }

        public FailureProcessingResult PreprocessFailures(FailuresAccessor failuresAccessor)
        {
            IList<FailureMessageAccessor> failureMessages = failuresAccessor.GetFailureMessages();


            // Both properties are overwritten per message, so they describe the last one examined;
            // an empty list leaves them empty and returns Continue.
            foreach (FailureMessageAccessor f in failureMessages)
            {
                FailureDefinitionId id = f.GetFailureDefinitionId();

                try
                {
                    ErrorMessage = f.GetDescriptionText();
                    
                }
                catch
                {
                    ErrorMessage = "Unknown Error";
                }

                // If reading the severity throws, the message is neither deleted nor rolled back
                // and the loop moves on.
                try
                {
                    FailureSeverity fseverity = f.GetSeverity();

                    ErrorSeverity = fseverity.ToString();

                    if (fseverity == FailureSeverity.Warning)
                        failuresAccessor.DeleteWarning(f);
                    else
                    {
                        return FailureProcessingResult.ProceedWithRollBack;
                    }
                }
                catch
                {
                }
            }
            return FailureProcessingResult.Continue;
        }
    }


  

 
}
