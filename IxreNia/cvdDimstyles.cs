/*
 * Exposes a document's dimension-style collection to COM clients by wrapping a library vdDimstyles
 * collection and returning a new cvdDimstyle wrapper for each style handed out. Start, Next, Last,
 * Previous and SetPosition all move the wrapped collection's single ListPosition cursor, so Next
 * and Previous continue from whichever call moved it last. When the static
 * cvdDocument.mIgnoreDeleted flag is on, navigation, indexing, Count and enumeration treat styles
 * marked Deleted as absent. Styles can be added by name or as existing wrappers, looked up by name
 * and removed.
 */
using System;
using System.Runtime.InteropServices;
using System.Collections;
using Microsoft.Win32;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;

namespace IxreNia
{
	/// <summary>
	/// vdDimstyles Collection.
	/// </summary>
	[global::System.Runtime.InteropServices.ComVisibleAttribute(true),
     global::System.Runtime.InteropServices.GuidAttribute("B5F670B8-6946-4258-AFEA-317365D49FBA"),
     global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None),
     global::System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(global::IxveVo.vdDimstyles))]
	public class cvdDimstyles : cvdObject, IxveVo.vdDimstyles, System.Collections.IEnumerable
	{
		internal MiviTro.Professional.vdCollections.vdDimstyles Wrapper
		{
			get
			{
                return (MiviTro.Professional.vdCollections.vdDimstyles)base.mObj;
			}
		}
		internal cvdDimstyles(MiviTro.Professional.vdCollections.vdDimstyles wrapObj)
		{
            base.mObj = wrapObj;
		}

        private bool IgnoreDeleted
        {
            get
            {
                return cvdDocument.mIgnoreDeleted;
            }
        }

		public IxveVo.vdDimstyle Start 
		{
			get 
			{
                // With deleted styles hidden, the loop walks forward past them, so a collection in
                // which every style is deleted yields null.
                vdDimstyle vdObj = Wrapper.ListPosition.Start() as vdDimstyle;
                if (IgnoreDeleted)
                {
                    while (vdObj != null && vdObj.Deleted)
                    {
                        vdObj = Wrapper.ListPosition.Next() as vdDimstyle;
                    }
                }

				return (vdObj==null)?null:new cvdDimstyle(vdObj);
			}
		}
		
		public IxveVo.vdDimstyle Last 
		{
			get 
			{
                // Steps backward from the end past deleted styles, leaving the cursor on the style
                // returned.
                vdDimstyle vdObj = Wrapper.ListPosition.Last() as vdDimstyle;
                if (IgnoreDeleted)
                {
                    while (vdObj != null && vdObj.Deleted)
                    {
                        vdObj = Wrapper.ListPosition.Previous() as vdDimstyle;
                    }
                }
                return (vdObj == null) ? null : new cvdDimstyle(vdObj);
			}
		}
		public IxveVo.vdDimstyle Next 
		{
			get 
			{
                vdDimstyle vdObj = Wrapper.ListPosition.Next() as vdDimstyle;
                if (IgnoreDeleted)
                {
                    while (vdObj != null && vdObj.Deleted)
                    {
                        vdObj = Wrapper.ListPosition.Next() as vdDimstyle;
                    }
                }
                return (vdObj == null) ? null : new cvdDimstyle(vdObj);
			}
		}
		public IxveVo.vdDimstyle Previous
		{
			get 
			{
                vdDimstyle vdObj = Wrapper.ListPosition.Previous() as vdDimstyle;
                if (IgnoreDeleted)
                {
                    while (vdObj != null && vdObj.Deleted)
                    {
                        vdObj = Wrapper.ListPosition.Previous() as vdDimstyle;
                    }
                }
                return (vdObj == null) ? null : new cvdDimstyle(vdObj);
			}
		}
		public bool SetPosition(IxveVo.vdDimstyle entity)
		{
			// Moves the cursor to the given style so a later Next or Previous continues from it;
			// the argument must be a cvdDimstyle or the cast throws InvalidCastException.
			return Wrapper.ListPosition.SetPosition(((cvdDimstyle)entity).Wrapper);
		}


		public IxveVo.vdDimstyle this[int Index]
		{
			get
			{
                // Index counts live styles only: for S0, S1 (deleted) and S2, Index 1 returns S2.
                // An Index beyond the live styles drops to the raw indexer below, which counts
                // deleted styles too.
                if (IgnoreDeleted)
                {
                    int cnt = 0;
                    foreach (vdObject vdObj in Wrapper)
                    {
                        if (vdObj.Deleted) continue;
                        if (Index == cnt)
                            return new cvdDimstyle((vdDimstyle)vdObj);
                        cnt++;
                    }
                }
				return new cvdDimstyle(Wrapper[Index]);
			}
		}

        public int Count
        {
            get
            {
                if (IgnoreDeleted)
                {
                    int cnt = 0;
                    foreach (vdDimstyle vdObj in Wrapper)
                    {
                        if (vdObj.Deleted) continue;
                        cnt++;
                    }
                    return cnt;
                }
                return Wrapper.Count;
            }
        }
		public IxveVo.vdDimstyle Add(string Name)
		{
			// Wraps whatever the library returns for the new name.
			return new cvdDimstyle(Wrapper.Add(Name));
		}
        public IxveVo.vdDimstyle FindName(string Name)
        {
            vdDimstyle vdObj = Wrapper.FindName(Name);
            // A name with no match gives the caller null instead of a wrapper.
            return (vdObj == null) ? null : new cvdDimstyle(vdObj);
        }
        public bool AddItem(IxveVo.vdDimstyle Object)
        {
            Wrapper.AddItem(((cvdDimstyle)Object).Wrapper);
            // Reports true whatever the library call does.
            return true;
        }
        public bool RemoveItem(IxveVo.vdDimstyle Object)
        {
            return Wrapper.RemoveItem(((cvdDimstyle)Object).Wrapper);
        }
        #region IEnumerable Members

        public IEnumerator GetEnumerator()
        {
            int cnt = 0;
            // Count is read before the loop and already excludes deleted styles when the flag is
            // set, so the array length matches the number of wrappers stored below.
            Array arr = Array.CreateInstance(typeof(object), Count);

            foreach (vdDimstyle vdObj in Wrapper)
            {
                if (IgnoreDeleted)
                    if (vdObj.Deleted) continue;
                object wrp = (object)new cvdDimstyle(vdObj);
                arr.SetValue(wrp, cnt);
                ++cnt;
            }
            return arr.GetEnumerator();    
        }

        #endregion
    }
}
