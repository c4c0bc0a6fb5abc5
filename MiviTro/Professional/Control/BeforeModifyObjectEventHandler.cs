using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle BeforeModify events.
	/// </summary>
	[ComVisible(false)]
	public delegate void BeforeModifyObjectEventHandler(object sender, string propertyname, object newvalue, ref bool cancel);
}
