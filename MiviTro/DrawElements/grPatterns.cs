namespace MiviTro.DrawElements
{
    using System;

    // The fixed fill patterns of the print styles (PSFillStyleFlag) and of the screen hatches.
    // Their names are the DPI patterns grPattern.ModifyByDpiY knows: it sets the spacing (and the
    // dashes) of their lines for the resolution drawn at, so the lines here only give the angles
    // and a spacing of one unit.

    /// <summary>Horizontal lines.</summary>
    public class grPatternHorizontal : grPattern
    {
        public grPatternHorizontal() : base("u10")
        {
            _patterns.AddItem(new grPatternLine(0.0, 0, 0, 0, 1, new double[0]));
        }
    }
    /// <summary>Vertical lines.</summary>
    public class grPatternVertical : grPattern
    {
        public grPatternVertical() : base("U10_90")
        {
            _patterns.AddItem(new grPatternLine(Math.PI / 2.0, 0, 0, -1, 0, new double[0]));
        }
    }
    /// <summary>Lines rising at 45 degrees.</summary>
    public class grPatternFDiagonal : grPattern
    {
        public grPatternFDiagonal() : base("U10_135")
        {
            _patterns.AddItem(new grPatternLine(Math.PI / 4.0, 0, 0, -Math.Sqrt(0.5), Math.Sqrt(0.5), new double[0]));
        }
    }
    /// <summary>Lines falling at 135 degrees.</summary>
    public class grPatternBDiagonal : grPattern
    {
        public grPatternBDiagonal() : base("U10_45")
        {
            _patterns.AddItem(new grPatternLine(3.0 * Math.PI / 4.0, 0, 0, -Math.Sqrt(0.5), -Math.Sqrt(0.5), new double[0]));
        }
    }
    /// <summary>Horizontal and vertical lines.</summary>
    public class grPatternCross : grPattern
    {
        public grPatternCross() : base("u20")
        {
            _patterns.AddItem(new grPatternLine(0.0, 0, 0, 0, 1, new double[0]));
            _patterns.AddItem(new grPatternLine(Math.PI / 2.0, 0, 0, -1, 0, new double[0]));
        }
    }
    /// <summary>Lines at 45 and at 135 degrees.</summary>
    public class grPatternDiagCross : grPattern
    {
        public grPatternDiagCross() : base("U10_45_135")
        {
            _patterns.AddItem(new grPatternLine(Math.PI / 4.0, 0, 0, -Math.Sqrt(0.5), Math.Sqrt(0.5), new double[0]));
            _patterns.AddItem(new grPatternLine(3.0 * Math.PI / 4.0, 0, 0, -Math.Sqrt(0.5), -Math.Sqrt(0.5), new double[0]));
        }
    }
    /// <summary>Dashed horizontal and vertical lines that make a checkerboard of boxes.</summary>
    public class grPatternBoxes : grPattern
    {
        public grPatternBoxes() : base("u22")
        {
            _patterns.AddItem(new grPatternLine(0.0, 0, 0, 0, 1, new double[] { 1, -1 }));
            _patterns.AddItem(new grPatternLine(Math.PI / 2.0, 0, 0, -1, 0, new double[] { 1, -1 }));
        }
    }
    /// <summary>Small squares on a grid.</summary>
    public class grPatternSquareDots : grPattern
    {
        public grPatternSquareDots() : base("u33")
        {
            _patterns.AddItem(new grPatternLine(0.0, 0, 0, 0, 1, new double[] { 0.125, -0.875 }));
            _patterns.AddItem(new grPatternLine(Math.PI / 2.0, 0, 0, -1, 0, new double[] { 0.125, -0.875 }));
            _patterns.AddItem(new grPatternLine(0.0, 0, 0.125, 0, 1, new double[] { 0.125, -0.875 }));
            _patterns.AddItem(new grPatternLine(Math.PI / 2.0, 0.125, 0, -1, 0, new double[] { 0.125, -0.875 }));
        }
    }
}
