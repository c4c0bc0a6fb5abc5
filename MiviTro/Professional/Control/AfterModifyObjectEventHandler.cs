using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
	/// <summary>
	/// Represents a method that handle AfterModify events.
	/// </summary>
	[ComVisible(false)]
	public delegate void AfterModifyObjectEventHandler(object sender, string propertyname);
}
