using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Actions
{
    /// <summary>
    /// Exposes an action that allows to select the objects of a drawing using 
    /// a visual selection window. 
    /// </summary>
    public class ActionGetRectFromPointCrossingDCS : ActionGetRectFromPointSelectDCS
    {

        /// <summary>
        /// This is a rectangle selection that always uses the crossing style, whatever the drag
        /// direction.
        /// </summary>
        public ActionGetRectFromPointCrossingDCS(bool UseTransparentFill)
            : base(UseTransparentFill)
        {
        }


        /// <summary>
        /// This selection mode means that all objects that either enclose or cross the selection window are selected.
        /// </summary>
        public override bool IsCrossing
        {
            get
            {
                return true;
            }
        }
    }
}
