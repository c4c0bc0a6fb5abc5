using System;
using System.Runtime.InteropServices;
using System.Collections;
namespace IxreNia
{
	/// <summary>
	/// COM-visible wrapper over dimension styles. It follows the same deleted-entry rules as the
	/// blocks wrapper.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IxveVo.vdDimstyles))]
	[Guid("B5F670B8-6946-4258-AFEA-317365D49FBA")]
	[ComVisible(true) ]
	public class cvdDimstyles : IxreNia.cvdObject, IxveVo.vdDimstyles
	{
		internal new MiviTro.Professional.vdCollections.vdDimstyles Wrapper
		{
			get
			{
				return (MiviTro.Professional.vdCollections.vdDimstyles)mObj;
			}

		}
		internal cvdDimstyles(MiviTro.Professional.vdCollections.vdDimstyles wrapObj)
		{
			mObj=wrapObj;
		}
		private bool IgnoreDeleted
		{
			get
			{
				// Shared document-wide setting, read fresh on each access.
				return cvdDocument.mIgnoreDeleted;
			}
		}

		#region vdDimstyles Members

		public  IxveVo.vdDimstyle Start
		{
			get
			{
				object obj = Wrapper.ListPosition.Start();
				// Advances past deleted styles. If none remain, the result is null and the cursor
				// sits past the end.
				if (IgnoreDeleted)
				{
					MiviTro.Professional.vdPrimaries.vdDimstyle aConEnt = obj as MiviTro.Professional.vdPrimaries.vdDimstyle;
					while (aConEnt != null && aConEnt.Deleted)
					{
						aConEnt = Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdDimstyle;
					}
					obj = aConEnt;
				}
				if (obj == null)
					return null;
				return new cvdDimstyle((MiviTro.Professional.vdPrimaries.vdDimstyle)obj); 
			}
		}

		public  IxveVo.vdDimstyle Last
		{
			get
			{
				// Steps backwards so the last live style is returned.
				object obj = Wrapper.ListPosition.Last();
				if (IgnoreDeleted)
				{
					MiviTro.Professional.vdPrimaries.vdDimstyle aConEnt = obj as MiviTro.Professional.vdPrimaries.vdDimstyle;
					while (aConEnt != null && aConEnt.Deleted)
					{
						aConEnt = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdDimstyle;
					}
					obj = aConEnt;
				}
				if (obj == null)
					return null;
				return new cvdDimstyle((MiviTro.Professional.vdPrimaries.vdDimstyle)obj); 
			}
		}

		public  IxveVo.vdDimstyle Next
		{
			get
			{  
				object obj = Wrapper.ListPosition.Next();
				if (IgnoreDeleted)
				{
					MiviTro.Professional.vdPrimaries.vdDimstyle aConEnt = obj as MiviTro.Professional.vdPrimaries.vdDimstyle;
					while (aConEnt != null && aConEnt.Deleted)
					{
						aConEnt = Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdDimstyle;
					}
					obj = aConEnt;
				}
				if (obj == null)
					return null;
				return new cvdDimstyle((MiviTro.Professional.vdPrimaries.vdDimstyle)obj); 
			
			}
		}

		public  IxveVo.vdDimstyle Previous
		{
			get
			{
				object obj = Wrapper.ListPosition.Previous();
				if (IgnoreDeleted)
				{
					MiviTro.Professional.vdPrimaries.vdDimstyle aConEnt = obj as MiviTro.Professional.vdPrimaries.vdDimstyle;
					while (aConEnt != null && aConEnt.Deleted)
					{
						aConEnt = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdDimstyle;
					}
					obj = aConEnt;
				}
				if (obj == null)
					return null;
				return new cvdDimstyle((MiviTro.Professional.vdPrimaries.vdDimstyle)obj); 
			}
		}

		public bool SetPosition(IxveVo.vdDimstyle entity)
		{			
			// The argument must be a cvdDimstyle, or the cast throws.
			return Wrapper.ListPosition.SetPosition( ((IxreNia.cvdDimstyle)entity).Wrapper); 
		}




		/// <summary>
		/// With deleted styles ignored, Index is counted over live styles only. For example, with
		/// S0, deleted S1 and S2, index 1 gives S2.
		/// </summary>
		public  IxveVo.vdDimstyle this[int Index]
		{
			get 
			{
				if (IgnoreDeleted)
				{
					Int32 i = 0;
					foreach (MiviTro.Professional.vdPrimaries.vdDimstyle dim in Wrapper)
					{
						if (!dim.Deleted)
						{
							if (i == Index)
								return new cvdDimstyle(dim);
							++i;
						}
					}
				}
				// Also reached when the live index is out of range, and then the raw list is
				// indexed instead.
				return new cvdDimstyle((MiviTro.Professional.vdPrimaries.vdDimstyle)this.Wrapper[Index]); 
			}
		}

		public Int32 Count
		{
			get 
			{
				if (IgnoreDeleted)
				{
					Int32 count = 0;
					foreach (MiviTro.Professional.vdPrimaries.vdDimstyle dim in Wrapper)
					{
						if (!dim.Deleted)
							++count;
					}
					return count;
				}
				return Wrapper.Count;
			}
		}

		public  IxveVo.vdDimstyle Add(string Name)
		{ 
			// No null check. If Wrapper.Add returns null, the client gets a wrapper around null.
			return new cvdDimstyle((MiviTro.Professional.vdPrimaries.vdDimstyle)Wrapper.Add(Name)); 
		}

		public  IxveVo.vdDimstyle FindName(string Name)
		{ 
			MiviTro.Professional.vdPrimaries.vdDimstyle ds=Wrapper.FindName(Name);
			if (ds==null)
				return null;
			return new cvdDimstyle(ds); 
		}

		public bool AddItem(IxveVo.vdDimstyle Object)
		{
			Wrapper.AddItem(((IxreNia.cvdDimstyle)Object).Wrapper);
			// Reports true regardless of the underlying result.
			return true;
		}

		public bool RemoveItem(IxveVo.vdDimstyle Object)
		{
			return Wrapper.RemoveItem(((IxreNia.cvdDimstyle)Object).Wrapper);
		}
		#endregion

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			int i = 0;
			// Array length comes from Count, which must use the same filter as the loop below.
			Array arr = Array.CreateInstance(typeof(object), Count);
			foreach (MiviTro.Professional.vdPrimaries.vdDimstyle dim in Wrapper)
			{
				if (IgnoreDeleted && dim.Deleted)
					continue;
				object obj = new cvdDimstyle(dim);
				arr.SetValue(obj, i);
				++i;
			}
			return arr.GetEnumerator();
		}

		#endregion
	}
} 
