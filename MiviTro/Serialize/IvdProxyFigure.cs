namespace MiviTro.Serialize
{
    /// <summary>
    /// Marks a figure class of another program that is registered as a proxy figure: a document
    /// that can not load the class draws it through vdProxyFigure (proxy type 1).
    /// </summary>
    public interface IvdProxyFigure
    {
    }
}
