namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Where a point lies against a closed mesh, as vd3pTriangle.IspointInside gives it: an even
    /// number of ray crossings is outside, an odd one inside, and a point on a face is online.
    /// </summary>
    public enum BooleanOperationSituation
    {
        outside = 0,
        inside = 1,
        online = 2,
    }
}
