/*
 * Static helpers that build Revit API objects: creation options for external parameter
 * definitions, and string filter rules.
 */
using Autodesk.Revit.DB;
namespace Revit2023Func
{
    public class Revit2023Func
    {
        public static ExternalDefinitionCreationOptions getExternalDefinitionOptions2023(string defName)
        {
            // Definitions created from these options are typed as text.
            return new ExternalDefinitionCreationOptions(defName, SpecTypeId.String.Text);
        }

        public static FilterStringRule getFilterStringRule(ParameterValueProvider provider, FilterStringRuleEvaluator evaluator)
        {
            // The rule compares parameter values against an empty string.
            return new FilterStringRule(provider, evaluator, string.Empty);
        }
    }
}
