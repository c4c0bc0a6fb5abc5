namespace MiviTro.DrawElements
{
    // The other built-in patterns of the hatch pattern table (vdHatchPatterns): SOLID, U1, U2
    // and INVISIBLE. Their lines are given in drawing units with a spacing of one unit.

    /// <summary>Solid fill: a pattern with no lines, which grPattern.IsSolid reports as solid.</summary>
    public class grPatternSolid : grPattern
    {
        public grPatternSolid() : base("SOLID")
        {
        }
    }
    /// <summary>User-defined single hatch: one family of parallel lines.</summary>
    public class grPatternSingle : grPattern
    {
        public grPatternSingle() : base("U1")
        {
            _patterns.AddItem(new grPatternLine(0.0, 0, 0, 0, 1, new double[0]));
        }
    }
    /// <summary>User-defined double hatch: two crossing families of parallel lines.</summary>
    public class grPatternDouble : grPattern
    {
        public grPatternDouble() : base("U2")
        {
            _patterns.AddItem(new grPatternLine(0.0, 0, 0, 0, 1, new double[0]));
            _patterns.AddItem(new grPatternLine(Geometry.Globals.HALF_PI, 0, 0, 0, 1, new double[0]));
        }
    }
    /// <summary>A pattern whose only line is a gap, so nothing of it is drawn.</summary>
    public class grPatternInvisible : grPattern
    {
        public grPatternInvisible() : base("INVISIBLE")
        {
            _patterns.AddItem(new grPatternLine(0.0, 0, 0, 0, 1, new double[] { -1.0 }));
        }
    }
}
