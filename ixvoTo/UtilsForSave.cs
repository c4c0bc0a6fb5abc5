/*
 * Turns the program's points, vectors and matrices into new GeometryGym IFC entities in the given
 * database; the placement builder combines the point and direction converters.
 */
using GeometryGym.Ifc;
using MiviTro.Geometry;

namespace ixvoTo
{
    internal static class UtilsForSave
    {

        internal static IfcCartesianPoint getPoint(gPoint pt, DatabaseIfc db)
        {
            return new IfcCartesianPoint(db, pt.x, pt.y, pt.z);
        }


        internal static IfcDirection getVector(Vector v, DatabaseIfc db)
        {
            return new IfcDirection(db, v.x, v.y, v.z);
        }


        internal static IfcAxis2Placement3D getMatrixAxisPlacement3D(Matrix m, DatabaseIfc db)
        {
            // Offset becomes the location, Zdir the axis and Xdir the reference direction; each
            // call adds new entities to db.
            return new IfcAxis2Placement3D(getPoint(m.Offset, db), getVector(m.Zdir, db), getVector(m.Xdir, db));
        }
    }
}
