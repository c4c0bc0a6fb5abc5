/*
 * Outcome of an action, where Cancel is 0, Success is 1 and Other is 2.
 */
using System.Runtime.InteropServices;

namespace MiviTro.Actions
{
    [ComVisible(true)]
    public enum StatusCode
    {
        Cancel,
        Success,
        Other
    }
}
