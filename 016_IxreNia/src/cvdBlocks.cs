using System;
using System.Runtime.InteropServices;
using System.Collections;
using System.IO;
namespace IxreNia
{
	/// <summary>
	/// COM-visible wrapper over a block collection. Navigation, indexing, counting and enumeration
	/// skip deleted blocks whenever the document-wide ignore-deleted flag is set.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IxveVo.vdBlocks))]
	[Guid("A088E4C0-E6D3-4fe0-902A-266D79C194A9")]
	[ComVisible(true) ]
	public class cvdBlocks : IxreNia.cvdObject, IxveVo.vdBlocks
	{
		internal new MiviTro.Professional.vdCollections.vdBlocks Wrapper
		{
			get
			{
				return (MiviTro.Professional.vdCollections.vdBlocks)mObj;
			}

		}
		internal cvdBlocks(MiviTro.Professional.vdCollections.vdBlocks wrapObj)
		{
			mObj=wrapObj;
		}
		/// <summary>
		/// Read on every call, so changing the document flag changes the behaviour of existing
		/// wrappers at once.
		/// </summary>
		private bool IgnoreDeleted
		{
			get
			{
				return cvdDocument.mIgnoreDeleted;
			}
		}

		#region vdBlocks Members

		public  IxveVo.vdBlock Start
		{
			get 
			{  
				object obj = Wrapper.ListPosition.Start();
				// Keeps stepping forward until a live block or the end of the list. An empty list
				// or an all-deleted list yields null, and the list position is left past the end.
				if (IgnoreDeleted)
				{
					MiviTro.Professional.vdPrimaries.vdBlock aConEnt = obj as MiviTro.Professional.vdPrimaries.vdBlock;
					while (aConEnt != null && aConEnt.Deleted)
					{
						aConEnt = Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdBlock;
					}
					obj = aConEnt;
				}
				if (obj==null)
					return null;
				return new cvdBlock((MiviTro.Professional.vdPrimaries.vdBlock)obj); 
			}
		}

		public  IxveVo.vdBlock Last
		{
			get
			{  
				object obj = Wrapper.ListPosition.Last();
				// Walks backwards from the last block, so Last returns the final live block, not
				// the final stored one.
				if (IgnoreDeleted)
				{
					MiviTro.Professional.vdPrimaries.vdBlock aConEnt = obj as MiviTro.Professional.vdPrimaries.vdBlock;
					while (aConEnt != null && aConEnt.Deleted)
					{
						aConEnt = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdBlock;
					}
					obj = aConEnt;
				}
				if (obj==null)
					return null;
				return new cvdBlock((MiviTro.Professional.vdPrimaries.vdBlock)obj); 
			}
		}

		public  IxveVo.vdBlock Next
		{
			get
			{
				// Moves the shared list position, so calling Next and Previous in turn walks the
				// same cursor.
				object obj = Wrapper.ListPosition.Next();
				if (IgnoreDeleted)
				{
					MiviTro.Professional.vdPrimaries.vdBlock aConEnt = obj as MiviTro.Professional.vdPrimaries.vdBlock;
					while (aConEnt != null && aConEnt.Deleted)
					{
						aConEnt = Wrapper.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdBlock;
					}
					obj = aConEnt;
				}
				if (obj==null)
					return null;
				return new cvdBlock((MiviTro.Professional.vdPrimaries.vdBlock)obj); 
			
			}
		}

		public  IxveVo.vdBlock Previous
		{
			get
			{  
				object obj = Wrapper.ListPosition.Previous();
				if (IgnoreDeleted)
				{
					MiviTro.Professional.vdPrimaries.vdBlock aConEnt = obj as MiviTro.Professional.vdPrimaries.vdBlock;
					while (aConEnt != null && aConEnt.Deleted)
					{
						aConEnt = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdBlock;
					}
					obj = aConEnt;
				}
				if (obj==null)
					return null;
				return new cvdBlock((MiviTro.Professional.vdPrimaries.vdBlock)obj);
			}
		}

		public bool SetPosition(IxveVo.vdBlock entity)
		{			
			// Only accepts a cvdBlock. Any other implementation of the interface throws an
			// InvalidCastException.
			return Wrapper.ListPosition.SetPosition( ((IxreNia.cvdBlock)entity).Wrapper); 
		}




		/// <summary>
		/// With deleted blocks ignored, Index counts live blocks only. For example, with blocks A,
		/// deleted B and C, index 1 returns C.
		/// </summary>
		public  IxveVo.vdBlock this[int Index]
		{
			get
			{ 
				if (IgnoreDeleted)
				{
					Int32 i = 0;
					foreach (MiviTro.Professional.vdPrimaries.vdBlock block in Wrapper)
					{
						if (!block.Deleted)
						{
							if (i == Index)
								return new cvdBlock(block);
							++i;
						}
					}
				}
				// Reached when the flag is off, or when no live block has that index. In that
				// second case the raw stored list is indexed with the same number.
				return new cvdBlock((MiviTro.Professional.vdPrimaries.vdBlock)this.Wrapper[Index]); 
			}
		}

		public Int32 Count
		{
			get 
			{ 
				// Counts live blocks on every call, which is linear in the list size.
				if (IgnoreDeleted)
				{
					Int32 count = 0;
					foreach (MiviTro.Professional.vdPrimaries.vdBlock block in Wrapper)
					{
						if (!block.Deleted)
							++count;
					}
					return count;
				}
				return Wrapper.Count;
			}
		}

		public  IxveVo.vdBlock FindName(string Name)
		{ 
			MiviTro.Professional.vdPrimaries.vdBlock bl = Wrapper.FindName(Name);
			if (bl==null)
				return null;
			return new cvdBlock(bl); 
		}

		public bool AddItem(IxveVo.vdBlock Object)
		{
			Wrapper.AddItem(((IxreNia.cvdBlock)Object).Wrapper);
			// Always reports success whatever the underlying add did.
			return true;
		}

		public bool RemoveItem(IxveVo.vdBlock Object)
		{
			return Wrapper.RemoveItem(((IxreNia.cvdBlock)Object).Wrapper);
		}

		public IxveVo.vdBlock AddFromFile(string FileName,bool redefine)
		{
			MiviTro.Professional.vdPrimaries.vdBlock ptr=Wrapper.AddFromFile(FileName,redefine);
			if (ptr==null)
				return null;
			else
				return new cvdBlock(ptr);
		}

		public IxveVo.vdBlock Add(string Name, object BasePoint)
		{
			MiviTro.Professional.vdPrimaries.vdBlock bl=Wrapper.Add(Name);
			if (bl==null)
				return null;
			// Runs only after the block was created, so a failed conversion of BasePoint can throw
			// while leaving the new block in the collection.
			bl.Origin=Variants.Variant2GPoint((object)BasePoint);
			return new cvdBlock(bl);
		}

		/// <summary>
		/// Any failure, whether a bad variant, a stream error or a load error, returns null instead
		/// of throwing to the COM client.
		/// </summary>
		public IxveVo.vdBlock AddFromMemory(string BlockName, object ByteArray)
		{
			MiviTro.Professional.vdPrimaries.vdBlock blck=null;
			try
			{
				MiviTro.Geometry.ByteArray arr=Variants.Variant2Bytes(ByteArray);
				if (arr==null)
					return null;
				MemoryStream ms=new MemoryStream(arr.ToByteArray());
				blck=Wrapper.AddFromStream(BlockName,ms);
				// Not reached when AddFromStream throws, so the stream is closed only on success.
				ms.Close();
			}
			catch
			{
				blck=null;
			}
			if (blck==null)
				return null;
			return new cvdBlock(blck);
		}

		/// <summary>
		/// flag is not used. Invalid base64 is caught and returns null.
		/// </summary>
		public IxveVo.vdBlock AddFromMemoryString(string BlockName, string MemoryString, int flag)
		{
			if (MemoryString==null)
				return null;
			MiviTro.Professional.vdPrimaries.vdBlock blck=null;
			try
			{
				MemoryStream ms=new MemoryStream(Convert.FromBase64String(MemoryString));
				blck= Wrapper.AddFromStream(BlockName,ms,true);
				ms.Close();
 			}
			catch
			{
				blck= null;
			}
			if (blck==null)
				return null;
			return new cvdBlock(blck);
		}

		#endregion

		#region IEnumerable Members

		/// <summary>
		/// Builds a snapshot array sized by Count, so it must apply the same deleted filter as
		/// Count. Otherwise the array would have null slots or overflow.
		/// </summary>
		public System.Collections.IEnumerator GetEnumerator()
		{
			int i = 0;
			Array arr = Array.CreateInstance(typeof(object), Count);
			foreach (MiviTro.Professional.vdPrimaries.vdBlock block in Wrapper)
			{
				if (IgnoreDeleted && block.Deleted)
					continue;
				object obj = new cvdBlock(block);
				arr.SetValue(obj, i);
				++i;
			}
			return arr.GetEnumerator();
		}

		#endregion
	}
}
