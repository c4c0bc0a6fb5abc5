/*
 * Exposes the vdBaseObject held in mObj to COM callers as its IUnknown pointer, as the object
 * itself, and as a type name.
 */
namespace IxreNia
{
    [System.Runtime.InteropServices.ComVisibleAttribute(true), System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.GuidAttribute("98ABCAE6-D229-4d32-BD7C-0BB95EE4DFC3"), System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(IxveVo.vdObject))]
    public abstract class cvdObject : IxveVo.vdObject, MiviTro.Professional.vdObjects.IWrapperObjectPtr
    {
        protected MiviTro.Professional.vdObjects.vdBaseObject mObj;
        
        internal cvdObject()
        {
        }
        
        internal MiviTro.Professional.vdObjects.vdBaseObject Wrapper
        {
            get
            {
                return this.mObj;
            }
        }
        
        public int objectptr
        {
            get
            {
                // Gets the wrapper's IUnknown pointer as a 64-bit value, and the unchecked cast
                // keeps only its low 32 bits.
                return unchecked((int)(System.Runtime.InteropServices.Marshal.GetIUnknownForObject(this.Wrapper)).ToInt64());
            }
        }
        
        public object WrapperObject
        {
            get
            {
                return this.Wrapper;
            }
        }
        
        /// <summary>
        /// Proxy figures report their type name unchanged; other objects are upper-cased with the
        /// invariant culture, so a type named Line gives LINE.
        /// </summary>
        public virtual string ObjectType
        {
            get
            {
                if ((this.Wrapper is MiviTro.Serialize.IvdProxyFigure))
                {
                    return this.Wrapper.GetType().Name;
                }
                return this.Wrapper.GetType().Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture);
            }
        }
    }
}
