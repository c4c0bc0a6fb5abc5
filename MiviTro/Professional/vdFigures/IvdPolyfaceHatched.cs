using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>COM interface of vdPolyfaceHatched (a polyface filled with a hatch).</summary>
    [ComVisible(true)]
    public interface IvdPolyfaceHatched : IvdPolyface
    {
    }
}
