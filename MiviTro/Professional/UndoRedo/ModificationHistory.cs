using System.Collections.Generic;
using System.Reflection;
using MiviTro.Serialize;

namespace MiviTro.Professional.UndoRedo
{
    /// <summary>
    /// Undo-Redo functionality tool.
    /// </summary>
    /// <remarks>
    /// The tool stores the values of the predefined properties of a document and redo/undo
    /// </remarks>
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.ComDefaultInterface(typeof(MiviTro.Professional.UndoRedo.IModificationHistory))]
	[System.Runtime.InteropServices.Guid("9146F367-DF12-4D2F-8F2A-A0B1D88CDAE7")]
    public class ModificationHistory : BaseObject, IModificationHistory
    {
        /// <summary>
        /// Each stack entry is an object, a property name and the value to restore. Group markers
        /// are stored as entries on UndoGroup objects.
        /// </summary>
        private Stack<PropertyValue> redoStack;
        private Stack<PropertyValue> undoStack;
        private bool mIsInAction;
        private int m_groupcount;
        /// <summary>
        /// A stack of enable flags, so callers can nest disable and enable scopes. The top flag
        /// decides Enable, and an empty stack means disabled.
        /// </summary>
        private Stack<bool> mCanWrite;

        /// <summary>
        /// <para>ModificationHistory Constructor</para>  
        /// </summary> 
        public ModificationHistory()
        {
            Init();
        }

        private void Init()
        {
            if (mCanWrite == null)
                mCanWrite = new Stack<bool>();
            // A base "true" is kept so Enable holds after a clear, but leftover pushed flags
            // survive Init.
            if (mCanWrite.Count == 0)
                mCanWrite.Push(true);
            mIsInAction = false;
            redoStack = new Stack<PropertyValue>();
            undoStack = new Stack<PropertyValue>();
        }

        /// <summary>
        /// <para>Make a Group Undo</para>  
        /// </summary>
        /// <param name="groupLength">groupLength</param>	 	
        public void MakeGroup(int groupLength)
        {
            if (undoStack.Count < groupLength)
                return;

            Stack<PropertyValue> stack = new Stack<PropertyValue>();
            for (int i = 0; i < groupLength; i++)
            {
                PropertyValue value = undoStack.Pop();
                stack.Push(value);
            }
            StoreUndoGroup(true);

            for (int i = 0; i < groupLength; i++)
            {
                undoStack.Push(stack.Pop());
            }
            StoreUndoGroup(false);
        }

        /// <summary>
        /// <para>Clear Redo stack</para>  
        /// <returns>void</returns> 	
        /// </summary>
        public void ClearRedoStack()
        {
            if (redoStack.Count > 0)
                redoStack.Clear();
        }

        /// <summary>
        /// <para>Clear all stacks</para>  
        /// <returns>void</returns> 	
        /// </summary>
        public void Clear()
        {
            redoStack.Clear();
            undoStack.Clear();
            Init();
        }

        /// <summary>
        /// <para>Intercept a property value before it will changed</para>  
        /// </summary>
        /// <param name="propObject">propObject</param>
        /// <param name="propName">propName</param> 
        /// <param name="propVal">propVal</param>
        /// 
        public void Store(object propObject, string propName, object propVal)
        {
            if (mIsInAction)
                return;

            if (!Enable) return;

            // Changes to names the object's type does not expose as a public property are ignored.
            PropertyInfo prop = propObject.GetType().GetProperty(propName);
            
            if (prop == null)
                return;

            StoreInternal(undoStack, false, propObject, propName, propVal);
        }

        /// <summary>
        /// <para>Gets the length of the undo stack</para>  
        /// </summary>
        public int UndoStackLength
        {
            get { return undoStack.Count; }
        }

        /// <summary>
        /// <para>Gets the length of the redo stack</para>  
        /// </summary>
        public int RedoStackLength
        {
            get { return redoStack.Count; }
        }

        /// <summary>
        /// <para>Gets an array of the undo stack</para>  
        /// </summary>
        /// <returns>IPropertyValue[]</returns>
        public PropertyValue[] GetUndoItemArray()
        {
            return undoStack.ToArray();
        }

        /// <summary>
        /// <para>Gets an array of the redo stack</para>  
        /// </summary>
        /// <returns>IPropertyValue[]</returns>
        public PropertyValue[] GetRedoItemArray()
        {
            return redoStack.ToArray();
        }

        internal void StoreInternal(Stack<PropertyValue> stack, bool IsRedoStack, object propObject, string propName, object value)
        {
            if(!Enable)
                return;

            if (propObject is ISupportUndoStream)
            {
                if (!((ISupportUndoStream)propObject).SupportUndoWrite)
                    return;
            }
             
            AddToStack(stack, IsRedoStack, propObject, propName, value, true, true);
        }

        /// <summary>
        /// <para>adds a PropertyValue to the stack</para>  
        /// </summary>
        /// <param name="stack">stack</param>
        /// <param name="IsRedoStack">IsRedoStack</param> 
        /// <param name="propObject">propObject</param>
        /// <param name="propName">propName</param>
        /// <param name="value">value</param> 
        /// <param name="FireEvents">FireEvents</param> 
        /// <param name="cloneValue">cloneValue</param> 
        /// 
        public void AddToStack(Stack<PropertyValue> stack, bool IsRedoStack, object propObject, string propName, object value, bool FireEvents, bool cloneValue)
        {
            if (FireEvents && OnStoreValue != null)
            {
                bool Cancel = false;
                OnStoreValue(this, IsRedoStack, propObject, propName, value, ref Cancel);

                if (Cancel)
                    return;
            }
            // A new edit clears redo, except for view-only properties, group markers, and pushes
            // made during undo or redo, so panning or zooming keeps the redo history.
            if (!IsInAction && !IsRedoStack && string.Compare( propName,"viewcenter",true)!=0 && string.Compare(propName, "viewsize", true) != 0 && string.Compare(propName, "World2ViewMatrix", true) != 0 && !(propObject is UndoGroup))
            {
                ClearRedoStack();
            }

            object cloneValues = value;
            // ICloneable values are copied so later changes to the live object do not change the
            // stored value.
            if (cloneValue && value is System.ICloneable)
                cloneValues = ((System.ICloneable)value).Clone();
            PropertyValue newValue = new PropertyValue(propObject, propName, cloneValues);
          
            stack.Push(newValue);

            if (FireEvents && OnAfterStoreValue != null)
            {
                OnAfterStoreValue(this, IsRedoStack, propObject, propName,  value); 
            }
        }

        /// <summary>
        /// <para>Intercept a property value before it will changed</para>  
        /// </summary>
        /// <param name="propObject">propObject</param>
        /// <param name="propName">propName</param> 
        /// <param name="newvalue">newvalue</param>
        /// 
        public void StoreEx(object propObject, string propName, object newvalue)
        {
            if (mIsInAction)
                return;

            if (!Enable) return;

            object currentValue = propObject.GetType().GetProperty(propName).GetValue(propObject, null);
            // This compares references, so equal boxed value types still count as different and
            // get stored.
            if (currentValue == newvalue)
                return;

            StoreInternal(undoStack, false, propObject, propName, currentValue);
        }


        /// <summary>
        /// <para>Store a Group begin or end</para>  
        /// </summary>
        /// <param name="begin">true if begin, false if end.</param> 
        public void StoreUndoGroup(bool begin)
        {
            StoreUndoGroup(begin, "GROUP");
        }

        /// <summary>
        /// <para>Store a Group begin or end</para>  
        /// </summary>
        /// <param name="begin">true if begin, false if end.</param> 
        /// <param name="description">The description of the group.</param> 
        public void StoreUndoGroup(bool begin, string description)
        {
            if (mIsInAction)
                return;	
			
            if (!Enable) return;
            // An end marker that comes straight after a begin marker cancels the empty group by
            // popping the begin marker, instead of pushing an end.
            if (!begin && undoStack.Count > 0)
            {
                PropertyValue peek = undoStack.Peek();
                if (peek.ObjectOfProperty is UndoGroup && peek.PropertyName == "Group" && peek.Value.Equals(!begin) )
                {
                    undoStack.Pop();
                    return;
                }
            }


            UndoGroup group = new UndoGroup(description); 
            // The live value is the opposite of the stored one, so restoring the stored value
            // during undo or redo really changes the property.
            group.Group = !begin;
            StoreInternal(undoStack, false, group, "Group", begin);
        }





        /// 
        /// On Going Group Counting
        /// 

        /// <summary>
        /// <para>Gets the on going group count</para>  
        /// </summary> 
        public int GroupCount
        {
            get { return m_groupcount; }
        }


		public bool IsInAction
		{ 
			get
			{
				return mIsInAction;
			}
			set
			{
				mIsInAction=value;
			}
		}

        /// <summary>
        /// <para>Call the public update method of the object if its implement IUpdate</para>  
        /// </summary>  
        public void UpdateObject(object obj)
        {
            if(obj is IUpdate)
                ((IUpdate)obj).Update();
        }

        /// <summary>
        /// <para>Call the public invalidate method of the object if its implement IInvalidate</para>  
        /// </summary>  
        public void InvalidateObject(object obj)
        {
            if (obj is IInvalidate)
                ((IInvalidate)obj).Invalidate();
        }

        public void PushEnable(bool bvalue)
        {
            lock (mCanWrite)
            {
                mCanWrite.Push(bvalue);
            }
        }

        public void PopEnable()
        {
            lock (mCanWrite)
            {
                if (mCanWrite.Count > 0)
                    mCanWrite.Pop();
            }
        }

        /// <summary>
        /// <para>Gets the current staus of the tool.</para>  
        /// </summary>    
        public bool Enable
        {
            get
            {
                return mCanWrite.Count > 0 && mCanWrite.Peek();
            } 
        }

        /// <summary>
        /// <para>Gets whether an undo operation is available.</para>  
        /// </summary>  
        public bool CanUndo
        {
            get { return undoStack.Count > 0; }
        }  

        /// <summary>
        /// <para>Gets whether a redo operation is available.</para>  
        /// </summary>  
        public bool CanRedo
        {
            get { return redoStack.Count > 0; }
        }

        /// <summary>
        /// <para>Performs a undo operation if operation available.</para>  
        /// </summary>   
        public void Undo()
        {
			mIsInAction=true;
            do
            {
                Undo1();
            }
            while (m_groupcount > 0);
			mIsInAction=false;
        }


        /// <summary>
        /// <para>Performs a redo operation if operation available.</para>  
        /// </summary>   
        public void Redo()
        {
			mIsInAction=true;
            do
            {
                Redo1();
            }
            while (m_groupcount > 0);
			mIsInAction=false;
        }


        /// <summary>
        /// <para>Gets the undo stack collection</para>  
        /// </summary>  
        public Stack<PropertyValue> UndoStackCollection
        {
            get { return undoStack; }
        }


        /// <summary>
        /// <para>Gets the redo stack collection</para>  
        /// </summary>  
        public Stack<PropertyValue> RedoStackCollection
        {
            get { return redoStack; }
        }


        private void Undo1()
        {
            if (!CanUndo)
            {
                m_groupcount = 0;
                return;
            }
            PropertyValue undoValue = undoStack.Pop();
            object currentValue = undoValue.GetCurrentObjectPropertyValue();

            // The current value goes onto redo before the stored one is applied, so the step can
            // be reversed.
            AddToStack(redoStack, true, undoValue.ObjectOfProperty, undoValue.PropertyName, currentValue, true, true);

            // Writes are disabled while the stored value is applied, so property setters that call
            // Store do not record it again.
            PushEnable(false);
            undoValue.UpdateObjectPropertyValue(true, true);
            PopEnable();
            if (undoValue.ObjectOfProperty is UndoGroup)
            {
                if (!((bool)undoValue.Value))
                    m_groupcount++;
                else
                    m_groupcount--;
            }
        }


        private void Redo1()
        {
            if (!CanRedo)
            {
                m_groupcount = 0;
                return;
            }
            PropertyValue undoValue = redoStack.Pop();
            object currentValue = undoValue.GetCurrentObjectPropertyValue();

            AddToStack(undoStack, false, undoValue.ObjectOfProperty, undoValue.PropertyName, currentValue, true, true);

            PushEnable(false);
            undoValue.UpdateObjectPropertyValue(true, true);
            PopEnable();
            // During redo the begin marker (true) comes first, so the sign is reversed: it lowers
            // the count below zero, the loop ends, and only that marker is replayed.
            if (undoValue.ObjectOfProperty is UndoGroup)
            {
                if (!((bool)undoValue.Value))
                    m_groupcount++;
                else
                    m_groupcount--;
            }
        }


        /// <summary>
        /// <para>Gets the top item of the Undo stack</para>  
        /// </summary>     
        public PropertyValue LatestUndoHistoryValue
        {
            get
            {
                if (undoStack == null || undoStack.Count == 0)
                    return null;
                return undoStack.Peek();
            }
        }


        /// <summary>
        /// <para>Occurs before the value is stored.</para>  
        /// </summary>
        public event StoreValueEventHandler OnStoreValue; 
        public delegate void StoreValueEventHandler(object sender, bool isRedo, object propObject, string propName, object value, ref bool Cancel);

        /// <summary>
        /// <para>Occurs after the value is stored.</para>  
        /// </summary>
        public event AfterStoreValueEventHandler OnAfterStoreValue; 
        public delegate void AfterStoreValueEventHandler(object sender, bool isRedo, object propObject, string propName, object value);


    }
}
