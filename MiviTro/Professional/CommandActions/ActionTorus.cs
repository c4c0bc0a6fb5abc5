/*
 * Previews a torus as a polyface while the user picks its secondary radius; the center, main
 * radius and segment counts stay fixed. Each cursor move sets the secondary radius to the 2D
 * distance from the reference point and rebuilds the torus.
 */
using System;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using System.Runtime.InteropServices;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdFigures;
using MiviTro.Actions;
using MiviTro.Generics;
using MiviTro.Professional.Constants;

namespace MiviTro.Professional.CommandActions
{
    [ComVisible(true)]
    [ClassInterface( ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IBaseAction))]
    [Guid("84082B45-7DA8-4d9a-AF77-3F626E99E11D")]
internal class ActionTorus : ActionEntity
	{
	vdPolyface face;
	double SecRadius;
	double MainRad;
	gPoint cen;
	gPoint refpt;
	int lon;
	int seclon;
	public ActionTorus(gPoint RefPt,gPoint Center, double MainRadius,vdLayout lay , int numofsegments, int SecondaryResolution) : base(RefPt,lay)
    {
	    // DISTANCE is added so the user may type the radius instead of picking a point.
	    ValueTypeProp |= valueType.DISTANCE;
	    face = new vdPolyface();
        face.SetUnRegisterDocument(lay.Document);
	    face.setDocumentDefaults();
	    cen = Center;
	    MainRad = MainRadius;
	    refpt = RefPt;
	    lon = numofsegments;
	    seclon = SecondaryResolution;

	    // The first build uses a secondary radius of 0, the field's default, until the cursor
	    // moves.
	    face.CreateTorus(Center , MainRadius , SecRadius , numofsegments , seclon);
    }
	public override bool HideRubberLine
    {
        get { return false; }
    }
	public override vdFigure Entity
    {
        get { return face; }
    }
	public override bool needUpdate
    {
        get { return true; }
    }

	protected override void  OnMyPositionChanged(gPoint newPosition)
    {
	    SecRadius = gPoint.Distance2D(refpt ,newPosition);
	    face.CreateTorus(cen , MainRad , SecRadius , lon , seclon);
    }
	public override object Value
    {
        get
        {
            // Parsed input and typed distances are returned unchanged. A picked point becomes its
            // 2D distance from the reference point, and anything else gives null.
            if (IsParsed)
            {
                return base.Value;
            }
            if (base.Value is double)
            {
                return base.Value;
            }
            else if (base.Value is gPoint)
            {
                return gPoint.Distance2D(refpt , (gPoint) base.Value);
            }
            return null;
        }
    }
}
}
