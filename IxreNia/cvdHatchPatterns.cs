/*
 * Exposes a document's hatch pattern collection to COM clients by wrapping the library's
 * vdHatchPatterns stored in mObj. Count and the indexer follow the shared
 * cvdDocument.mIgnoreDeleted switch and skip deleted patterns when it is set. Add and FindName go
 * straight to the library and wrap what it returns.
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
	[GuidAttribute("5D2D1AE2-1736-4241-B9A2-326DE5008047")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IxveVo.vdHatchPatterns))]
	public class cvdHatchPatterns : cvdObject, IxveVo.vdHatchPatterns
	{
		internal MiviTro.Professional.vdCollections.vdHatchPatterns Wrapper 
		{
			get { return (MiviTro.Professional.vdCollections.vdHatchPatterns) this.mObj;}
		}

		internal cvdHatchPatterns(MiviTro.Professional.vdCollections.vdHatchPatterns wrapObj)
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

		#region vdHatchPatterns Members

		/// <summary>
		/// Under IgnoreDeleted, Index counts only live patterns. If Index runs past them, the raw
		/// Wrapper[Index] lookup is used instead.
		/// </summary>
		public IxveVo.vdHatchPattern this[int Index]
		{
			get 
			{
				if (this.IgnoreDeleted)
				{
					int iter = 0;
					foreach (vdHatchPattern uc in this.Wrapper)
					{
						if (!uc.Deleted)
						{
							if (iter == Index)
							{
								return new cvdHatchPattern(uc);
							}
							iter++;
						}
					}
				}
				return new cvdHatchPattern(this.Wrapper[Index]);
			}
		}

		public int Count
		{
			get 
			{
				if (IgnoreDeleted)
				{
					int count = 0;
					foreach (vdHatchPattern vent in this.Wrapper)
					{
						if (!vent.Deleted)
							count++;
					}
					return count;
				}
				return this.Wrapper.Count;
			}
		}

		public IxveVo.vdHatchPattern Add(string PatternName)
		{
			return new cvdHatchPattern(this.Wrapper.Add(PatternName));
		}

		/// <summary>
		/// A null from the library becomes null here rather than a wrapper around null.
		/// </summary>
		public IxveVo.vdHatchPattern FindName(string PatternName)
		{
			vdHatchPattern pat = this.Wrapper.FindName(PatternName);
			if (pat == null)
				return null;
			return new cvdHatchPattern(pat);
		}

		#endregion
	}
}
