/*
 * Defines a COM-visible, read-only view of one stored value: the owning object, the property name
 * and the value.
 */
using System.Runtime.InteropServices;

namespace MiviTro.Professional.UndoRedo
{
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("C7C26BF3-A88B-4473-A19B-B0D5712B3596")
    ]
    public interface IPropertyValue
    {
        string ToString();

        object ObjectOfProperty { get; }

        string PropertyName { get; }

        object Value { get; }
    }
}
