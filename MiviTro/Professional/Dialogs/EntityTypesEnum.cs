/*
 * Lists entity kinds as an internal enum. The values count up from zero in declaration order, so
 * vdLine is 0 and CustomType is 24.
 */
namespace MiviTro.Professional.Dialogs
{
	enum EntityTypesEnum
	{
		vdLine,
        vdArc,
        vdCircle,
        vdEllipse,
        vdPolyline,
        vdMultiline,
        vdRect,
        vdText,
        vdMText,
        vdArcAlignedText,
        vdPolyhatch,
        vd3DFace,
        vdPolyface,
        vdGroundSurface,
        vdInsert,
        vdPoint,
        vdPointCloud,
        vdDimension,
        vdLeader,
        vdViewport,
        vdHelix,
        vdImage,
        vdInfinityLine,
        vdAttrib,
        CustomType,
	}
}
