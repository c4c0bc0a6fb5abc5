/*
 * Declares a COM contract with an AlignToView flag and an integer AlignToViewSize.
 */
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdPrimaries
{
  [ComVisible(true), Guid("8A33F69D-DE1E-4bdd-9593-E76E3966CE5A")]
  public interface IAlignToView
  {
    bool AlignToView { get; set; }
    int AlignToViewSize { get; set; }
  }
}
