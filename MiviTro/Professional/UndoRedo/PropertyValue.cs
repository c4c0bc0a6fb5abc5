using System;
using System.Reflection;
using MiviTro.Serialize;

namespace MiviTro.Professional.UndoRedo
{
    /// <summary>
    /// <para>Property Item</para>
    /// </summary>
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.ComDefaultInterface(typeof(MiviTro.Professional.UndoRedo.IPropertyValue))]
	[System.Runtime.InteropServices.Guid("832C62D4-3076-4D72-A8E1-B99C1B332F9B")]
    public class PropertyValue : BaseObject, IPropertyValue
    {
        private string PropName;
        private object PropVal;
        private object PropObject;
        private PropertyInfo mPropInfo;

        /// <summary>
        /// <para>PropertyValue Constructor.</para>  
        /// </summary>  
        /// <param name="propObject">propObject</param>
        /// <param name="propName">propName</param>
        /// <param name="propVal">propVal</param>
        public PropertyValue(object propObject, string propName, object propVal)
        {
            PropObject = propObject;
            PropName = propName;
            PropVal = propVal;
			// The PropertyInfo is resolved once here. With a null object, or an unknown name,
			// reads return null and writes do nothing.
			if(PropObject != null)
				mPropInfo = PropObject.GetType().GetProperty(PropName);
        }

        /// <summary>
        /// <para>Generates the String of the instance</para>  
        /// </summary>  
        /// <returns>string</returns>
        public override string ToString()
        {
            // This throws if the object or the stored value is null.
            return PropObject.GetType().Name + "," + PropName + "," + PropVal.ToString();
        }

        /// <summary>
        /// <para>Gets the Property's Object</para>  
        /// </summary>	
        public object ObjectOfProperty
        {
            get { return PropObject; }
        }

        /// <summary>
        /// <para>Gets the Property's name</para>  
        /// </summary> 	
        public string PropertyName
        {
            get { return PropName; }
        }

        /// <summary>
        /// <para>Gets the Property's value</para>  
        /// </summary>	
        public object Value
        {
            get { return PropVal; }
        }


        private object mXprop = null;
        /// <summary>
        /// <para>External property</para>  
        /// </summary>
        public object Xprop
        {
            get { return mXprop; }
            set { mXprop = value; }
        }


        /// <summary>
        /// <para>Gets the current overall Value</para>  
        /// </summary> 	
        /// <returns>Object</returns>
        /// <remarks>Call this method before update the property with the new value</remarks>
        public object GetCurrentObjectPropertyValue()
        {
            if (mPropInfo == null)
                return null;

            return mPropInfo.GetValue(PropObject, null);

        }

        /// <summary>
        /// <para>Set the property's value to the actual object.</para>  
        /// </summary>
        /// <param name="bUpdateObject">true to call the object's method update.</param>
        /// <param name="bInvalidateObject">true to call the object's method invalidate.</param>
        public void UpdateObjectPropertyValue(bool bUpdateObject, bool bInvalidateObject)
        {
            if (mPropInfo == null)
                return;

            Xprop = null;
            bool invalidateable = PropObject is IInvalidate;
            bool updatable = PropObject is IUpdate;

            // Objects that support both update and invalidate are invalidated before the change as
            // well as after, so the old area is redrawn along with the new one.
            if (bInvalidateObject && invalidateable && updatable)
                ((IInvalidate)PropObject).Invalidate();

            mPropInfo.SetValue(PropObject, PropVal, null);

            // Update runs after the value is set, so the object recomputes from the restored
            // state.
            if (bUpdateObject && updatable)
                ((IUpdate)PropObject).Update();

            if (bInvalidateObject && invalidateable)
                ((IInvalidate)PropObject).Invalidate();
        }



    }

}
