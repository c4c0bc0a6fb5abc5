/*
 * Declares the COM contracts of an enumerable, name-indexed collection of proxy class descriptions
 * and of one description, with a byte proxy type, common name, full type name and DLL name.
 */
using System.Runtime.InteropServices;
using System.Collections;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("7197A12B-D722-4377-81B8-8C87BFC45EB3")]
  public interface IvdProxyClasses: IEnumerable
  {
    /// <summary>
    /// One Add takes a System.Type and returns a bool; the overload below takes the description's
    /// parts as separate values.
    /// </summary>
    bool Add(System.Type type);
    int Count { get; }
    vdProxyClass FindName(string Name);
    void RemoveAll();
    vdProxyClass this[string item] { get; }
    void Add(byte proxytype, string CommonName, string FullTypeName, string DllName, string DllFileName);
  }

  [ComVisible(true), Guid("D754B997-F617-46CB-AA57-0759FC2915B9")]
  public interface IvdProxyClass
  {
    /// <summary>
    /// The clone is marshalled as an IDispatch pointer, so COM clients receive it as an automation
    /// object.
    /// </summary>
    [return: MarshalAs(UnmanagedType.IDispatch)]
    object Clone();
    string CommonName { get; set; }
    string DllName { get; set; }
    string FullTypeName { get; set; }
    byte ProxyType { get; set; }
  }
}
