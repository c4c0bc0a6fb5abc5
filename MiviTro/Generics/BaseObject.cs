using System.Drawing.Drawing2D;
using System.Xml.Serialization;
using MiviTro.Serialize;
using MiviTro.Geometry;

namespace MiviTro.Generics
{
    /// <summary>
    /// <para>Αντικειμενο Πίνακας.</para>
    /// <para>Base object of the generic arrays.</para>
    /// </summary>
    [XmlType(TypeName = "BaseObject_Generics")]
    public abstract class BaseObject : MiviTro.Serialize.BaseObject
    {
        /// <summary>
        /// Abstract base for the generic arrays. XmlType gives it an XML type name distinct from
        /// MiviTro.Serialize.BaseObject.
        /// </summary>
        public BaseObject()
            : base()
        {
        }

    }

}
