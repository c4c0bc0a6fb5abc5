/*
 * Marks render-side objects as a distinct XML type from the serialize-side base.
 */
namespace MiviTro.Render
{
	[System.Xml.Serialization.XmlType(TypeName="BaseObject_Render")]
	public abstract class BaseObject : MiviTro.Serialize.BaseObject
	{
		public BaseObject() : base () {}
	}
}
