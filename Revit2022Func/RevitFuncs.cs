/*
 * Static Revit helpers: one casts a fixed integer to a parameter group, the other copies an MEP
 * model's electrical systems into a list.
 */
using System.Collections.Generic;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;

namespace Revit2022Func
{
    public class RevitFuncs
    {
        private const int ElectricalSystemGroupId = -5000130;

        public static Autodesk.Revit.DB.BuiltInParameterGroup ElectricalSystemEnum()
        {
            return (Autodesk.Revit.DB.BuiltInParameterGroup)ElectricalSystemGroupId;
        }

        public static List<Autodesk.Revit.DB.Electrical.ElectricalSystem> getElectricalSystems(Autodesk.Revit.DB.MEPModel model)
        {
            List<Autodesk.Revit.DB.Electrical.ElectricalSystem> temp = new List<Autodesk.Revit.DB.Electrical.ElectricalSystem>();
            // Each system from the returned collection is added in iteration order; an empty
            // collection yields an empty list.
            foreach (var elecSystem in model.GetElectricalSystems())
            {
                temp.Add(elecSystem);
            }
            return temp;
        }
    }
}
