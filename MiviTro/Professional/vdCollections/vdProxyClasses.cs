using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Reflection;

using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// <para>Επεφτειακό Αντικείμενο Τύπου vdCollection</para>
    /// <para>Collection of vdProxyClass entities</para>
    /// </summary>
    ///<log date="03/06/2006">Creation Date</log>
    [Guid("D46D7A91-7CF7-4D3A-B5AE-7085904100F2")]
    [ComDefaultInterface(typeof(IvdProxyClasses))]
    [ClassInterface(ClassInterfaceType.None)]
    [ComVisible(true)]
    [Browsable(false)]
    public sealed class vdProxyClasses : BaseObject, IVDSerialise, IEnumerable, IvdProxyClasses
    {
        public const string classname = "vdProxyClasses";

        /// <summary>
        /// Keyed by the class's short name (CommonName, which Add(Type) takes from Type.Name). The
        /// first class registered under a name is kept, and later ones with the same name are
        /// ignored.
        /// </summary>
        private Dictionary<string, vdProxyClass> mList = new Dictionary<string, vdProxyClass>();
        
        /// <summary>
        /// Constructor.
        /// ctor.
        /// </summary>
        public vdProxyClasses()
            : base()
        {
        }

        /// <summary>
        /// <para>Επιστρέφει το vdProxyClass με το όνομα που δίνεται ως όρισμα.</para>
        /// <para>Returns the vdProxyClass with the name given as the parameter.</para>
        /// </summary>
        /// <param name="item">Το όνομα που ψάχνουμε.
        /// The name, which we are searching.</param>
        public vdProxyClass this[string item]
        {
            // Returns null rather than throwing when no class is registered under the name.
            get
            {
                if (!mList.ContainsKey(item))
                {
                    return null;
                }
                return mList[item];
            }
        }

        /// <summary>
        /// <para>Επιστρέφει το πλήθος των vdProxyClasses.</para>
        /// <para>Returns the vdProxyClasses count.</para>
        /// </summary>
        public int Count
        {
            get { return mList.Count; }
        }

        /// <summary>
        /// <para>Ελέγχει αν η κλάση implements το interface με όνομα InterfaceName</para>
        /// <para>Check if the type implements the interface with name InterfaceName</para>
        /// </summary>
        /// <param name="t">Η κλάση Τύπου System.Type που θέλουμε να ελέγξουμε.
        /// The type Τύπου System.Type that we want to check.</param>
        /// <param name="InterfaceName">Το όνομα του interface κατά το οποίο ελέγχουμε την κλάση.
        /// The type name of the interface that will be check.</param>
        ///<log date="03/06/2006">Creation Date</log>
        public static bool TypeContainsInterface(System.Type t, string InterfaceName)
        {
            return MiviTro.Serialize.Activator.TypeContainsInterface(t, InterfaceName);
        }

        /// <summary>
        /// <para>Προσθέτει στο vdProxyClasses συλλογή μιας κλάσης vdProxyClass.</para>
        /// <para>Add to vdClasses collection the vdProxyClass.</para>
        /// </summary>
        public bool Add(System.Type type)
        {
            if (type == null)
                return false;
            // An already registered name returns true before the interface checks, so a second
            // type with the same short name is reported as added but is not stored.
            if (mList.ContainsKey(type.Name))
                return true;
            byte iType = 2;
            // Only types implementing IvdProxySerializer can be registered. Those that also
            // implement IvdProxyFigure get proxy type 1; all others get 2.
            if (!TypeContainsInterface(type, "IvdProxySerializer"))
                return false;

            if (TypeContainsInterface(type, "IvdProxyFigure"))
                iType = 1;
            Add(iType, type.Name, type.FullName, type.Assembly.FullName, type.Assembly.ManifestModule.Name);

            return true;
        }
        /// <summary>
        /// <para>Προσθέτει στο vdProxyClasses το vdProxyClass με τα στιγμιότυπα που δίνονται ως ορίσματα.</para>
        /// <para>Add to vdClasses collection the vdProxyClass.</para>
        /// </summary>
        public void Add(byte proxytype, string CommonName, string FullTypeName, string DllName, string DllFileName)
        {
            if (mList.ContainsKey(CommonName))
                return;
        
            vdProxyClass t = new vdProxyClass(proxytype, CommonName, FullTypeName, DllName, DllFileName);
            AddItem(t);
        }
        /// <summary>
        /// Every add path ends here; null values and duplicate names are ignored silently.
        /// </summary>
        internal void AddItem(vdProxyClass value)
        {
            if (value == null)
                return;
            if (mList.ContainsKey(value.CommonName))
                return;

            mList.Add(value.CommonName, value);
        }

        /// <summary>
        /// <para>Προσθέτει στο vdProxyClasses το item.</para>
        /// <para>Add item in vdProxyClasses.</para>
        /// </summary>
        /// <param name="item">Ορισμα τύπου vdProxyClass
        /// Parameter type of vdProxyClass
        /// </param>
        public void Add(object item)
        {
            // Items that are not vdProxyClass become null through the cast and are ignored.
            AddItem(item as vdProxyClass);
        }

        /// <summary>
        /// <para>Αφαιρεί όλα τα vdProxyClasses από την συλλογή.</para>
        /// <para>Remove all the vdProxyClasses from the collection.</para>
        /// </summary>
        public void RemoveAll()
        {
            if (mList == null) return;
            mList.Clear();
        }

        /// <summary>
        /// <para>Επιστρέφει το vdProxyClass με το όνομα που δίνεται ως όρισμα.</para>
        /// <para>Returns the vdProxyClass with the name given as the parameter.</para>
        /// </summary>
        /// <param name="Name">Το όνομα που ψάχνουμε.
        /// The name, which we are searching.</param>
        public vdProxyClass FindName(string Name)
        {
            return this[Name];
        }

        /// <summary>
        /// Each registered class adds its own type to the activator.
        /// </summary>
        internal void AddTypeToActivator(MiviTro.Serialize.Activator actiVator)
        {
            foreach (vdProxyClass k in this)
                k.AddTypeToActivator(actiVator);
        }

        /// <summary>
        /// Serialization function.
        /// Συνάρτηση serialization.
        /// </summary>
        public void Serialize(Serializer serializer)
        {
            // Only the items are written, with no count. DeSerialize rebuilds the set one "_Item"
            // at a time through AddItem, so duplicate names in the stream collapse to the first.
            foreach (KeyValuePair<string, vdProxyClass> t in mList)
                serializer.Serialize(t.Value, "_Item");
        }

        /// <summary>
        /// Deserialization function.
        /// Συνάρτηση deserialization.
        /// </summary>
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // A null "_Item" is reported as not handled, and a non-null value of another type
            // makes the cast throw.
            if (fieldname == "_Item" && value != null)
            {
                AddItem((vdProxyClass)value);
            }
            else
                return false;
            return true;
        }

        public IEnumerator GetEnumerator()
        {
            return mList.Values.GetEnumerator();
        }
        internal void Disconect()
        {
            RemoveAll();
        }
    }
}
