using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdObjects
{
	/// <summary>
	/// Represents the method that will handle a  <c>vdDocument.FilterObject</c> event.
	/// </summary>
    public delegate void FilterObjectEventHandler(object sender, object obj, ref bool AddTo);
}
