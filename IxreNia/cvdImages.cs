/*
 * Exposes a document's image definition collection to COM clients over the library's vdImages in
 * mObj. Count and the indexer honor the shared IgnoreDeleted switch. Add, Purge and FindName
 * delegate to the library; Add and FindName return null rather than a wrapper when nothing is
 * produced or found.
 */
using System;
using System.Runtime.InteropServices;

using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;


namespace IxreNia
{
	[ComVisible(true)]
	[GuidAttribute("16A85C82-EFD1-4634-A314-749DEFECCFC3")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IxveVo.vdImages))]
	public class cvdImages : cvdObject, IxveVo.vdImages
	{
		internal MiviTro.Professional.vdCollections.vdImages Wrapper 
		{
			get { return (MiviTro.Professional.vdCollections.vdImages) this.mObj;}
		}

		internal cvdImages(MiviTro.Professional.vdCollections.vdImages wrapObj)
		{
			mObj=wrapObj;
		}

		private bool IgnoreDeleted
		{
			get
			{
         return cvdDocument.mIgnoreDeleted;
			}
		}

		#region vdImages Members

		/// <summary>
		/// Under IgnoreDeleted, Index counts only live image definitions. If Index runs past them,
		/// the raw Wrapper[Index] lookup is used instead.
		/// </summary>
		public IxveVo.vdImageDef this[int Index]
		{
			get 
			{
				if (this.IgnoreDeleted)
				{
					int iter = 0;
					foreach (vdImageDef uc in this.Wrapper)
					{
						if (!uc.Deleted)
						{
							if (iter == Index)
							{
								return new cvdImageDef(uc);
							}
							iter++;
						}
					}
				}
				return new cvdImageDef(this.Wrapper[Index]);
			}
		}

		public int Count
		{
			get 
			{
				if (IgnoreDeleted)
				{
					int count = 0;
					foreach (vdImageDef vent in this.Wrapper)
					{
						if (!vent.Deleted)
							count++;
					}
					return count;
				}
				return this.Wrapper.Count;
			}
		}

		public IxveVo.vdImageDef Add(string ImageFileName)
		{
			vdImageDef added = this.Wrapper.Add(ImageFileName);
			if (added == null)
				return null;

			return new cvdImageDef(added);
		}

		public int Purge()
		{
			return this.Wrapper.Purge();
		}

		/// <summary>
		/// The lookup matches on the full path name through FindFullPathName.
		/// </summary>
		public IxveVo.vdImageDef FindName(string ImageFileName)
		{
			vdImageDef img = this.Wrapper.FindFullPathName(ImageFileName);
			if (img == null)
				return null;
			return new cvdImageDef(img);
		}

		#endregion
	}
}
