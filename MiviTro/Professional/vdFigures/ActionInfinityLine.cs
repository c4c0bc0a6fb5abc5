using System;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;


namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Interactive infinity line.
    /// </summary>
    internal class ActionInfinityLine : ActionEntity
    {
        vdInfinityLine line;
        /// <summary>
        /// Creates a new instance of this object.
        /// </summary>
        /// <param name="reference">The reference point in WCS</param>
        /// <param name="layout">The active layout</param>
        /// <param name="isRay">true for ray-type object , false for are xline-type.</param>
        public ActionInfinityLine(MiviTro.Geometry.gPoint reference, vdLayout layout, bool isRay)
            : base(reference, layout)
        {
            line = new vdInfinityLine();
            line.SetUnRegisterDocument(layout.Document);
            line.setDocumentDefaults();
            // The start point given is the base of the new line. Its direction stays at the
            // default until the pointer moves.
            line.BasePoint = reference;
            if (isRay)
            {
                line.InfinityType = vdInfinityLine.InfinityTypes.Ray;
            }
            else
            {
                line.InfinityType = vdInfinityLine.InfinityTypes.XLine;
            }
        }
        /// <summary>
        /// Gets or sets the reference point of this action entity.
        /// </summary>
        public override MiviTro.Geometry.gPoint ReferencePoint
        {
            get
            {
                return base.ReferencePoint;
            }
            set
            {
                base.ReferencePoint = value;
                if (ReferencePoint != null && Entity != null && Layout != null)
                {
                    // A new reference point is changed from world to user coordinates before it
                    // becomes the base point.
                    line.BasePoint = this.Layout.Document.World2UserMatrix.Transform(this.ReferencePoint);
                }
            }
        }
        /// <summary>
        /// Returns always TRUE (hide the rubber line segment)
        /// </summary>
        public override bool HideRubberLine
        {
            get
            {
                return true;
            }
        }
        /// <summary>
        /// Gets the infinity line entity object <see cref="vdInfinityLine"/>.
        /// </summary>
        public override vdFigure Entity
        {
            get { return line; }
        }
        /// <summary>
        /// Called when the position of the Action Object changes.
        /// </summary>
        /// <param name="newPosition"></param>
        protected override void OnMyPositionChanged(MiviTro.Geometry.gPoint newPosition)
        {
            // The direction runs from the base to the pointer, so its length is the distance to
            // the pointer. Placing the pointer on the base gives a zero vector.
            line.Direction = new MiviTro.Geometry.Vector(line.BasePoint, newPosition);
        }

        /// <summary>
        /// Gets the false entity (Returns always TRUE since the interactive preview is using manual rendering).
        /// </summary>
        public override bool needUpdate
        {
            get
            {
                return true;
            }
        }
    }
}
