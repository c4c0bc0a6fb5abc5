/*
 * Declares the COM contract of a figure whose hatch settings are one settable vdHatchProperties
 * object.
 */
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("137527E5-341F-4569-965B-1AA4BAC1E55A")]
  public interface IvdHatchFigure
  {
    vdHatchProperties HatchProperties { get; set; }
  }
}
