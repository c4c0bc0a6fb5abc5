/*
 * Declares the COM contract that vdHandle implements: an unsigned 64-bit value, set from or
 * written as hexadecimal text, compared by value.
 */
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("599E9748-0C11-4788-ACDE-3EB63449255E")]
  public interface IvdHandle
  {
    bool Equals(vdHandle p);
    void FromString(string str);
    void InternalSetValue(ulong value);
    void SetValueFromString(string str);
    string ToString();
    string ToStringValue();
    ulong Value { get; }
  }
}
