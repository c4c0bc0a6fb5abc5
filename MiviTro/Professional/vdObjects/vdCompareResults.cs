/*
 * Holds the result of comparing two drawings: for each drawing, selections of common, exclusive,
 * modified and incomparable objects, plus a difference count. The public fields are filled by the
 * comparing code, while the interface exposes them as read-only properties that return the same
 * selection objects. ToString summarises the count and any incomparables.
 */
using System;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
namespace MiviTro.Professional.vdObjects
{
	internal class vdCompareResults:IvdCompareResults
	{
		/// <summary>
		/// All eight selections are created the same way with IgnoreGroups set, and start empty.
		/// </summary>
		public vdSelection mDrawing1Common    =new vdSelection (){IgnoreGroups=true };
		public vdSelection mDrawing1Exclusive =new vdSelection (){IgnoreGroups=true };
		public vdSelection mDrawing1Modified  =new vdSelection (){IgnoreGroups=true };
		public vdSelection mDrawing1Incomparable=new vdSelection(){IgnoreGroups=true };

		public vdSelection mDrawing2Common    =new vdSelection (){IgnoreGroups=true };
		public vdSelection mDrawing2Exclusive =new vdSelection (){IgnoreGroups=true };
		public vdSelection mDrawing2Modified  =new vdSelection (){IgnoreGroups=true };
		public vdSelection mDrawing2Incomparable=new vdSelection(){IgnoreGroups=true };
		/// <summary>
		/// Stays -1 until a comparison stores a count, so an unfilled result prints "Differences:
		/// -1".
		/// </summary>
		public int mNumberofDiffs=-1;

        #region IvdCompareResults Members
        /// <summary>
        /// Explicit implementation: callers holding the interface can read but not replace the
        /// selections, though their contents remain the live field objects.
        /// </summary>
        vdSelection IvdCompareResults.Drawing1Common
        {
            get { return mDrawing1Common; }
        }



        vdSelection IvdCompareResults.Drawing1Exclusive
        {
            get { return mDrawing1Exclusive; }
        }



        vdSelection IvdCompareResults.Drawing1Modified
        {
            get { return mDrawing1Modified; }
        }



        vdSelection IvdCompareResults.Drawing1Incomparable
        {
            get { return mDrawing1Incomparable; }
        }



        vdSelection IvdCompareResults.Drawing2Common
        {
            get { return mDrawing2Common; }
        }



        vdSelection IvdCompareResults.Drawing2Exclusive
        {
            get { return mDrawing2Exclusive; }
        }



        vdSelection IvdCompareResults.Drawing2Modified
        {
            get { return mDrawing2Modified; }
        }



        vdSelection IvdCompareResults.Drawing2Incomparable
        {
            get { return mDrawing2Incomparable; }
        }



        int IvdCompareResults.NumberofDiffs
        {
            get { return mNumberofDiffs; }
        }
        #endregion
        /// <summary>
        /// With 3 differences and 2 and 0 incomparables the text is "Differences: 3,
        /// Incomparables(drawing 1 / drawing 2)=[2 / 0]"; with no incomparables only the first part
        /// appears.
        /// </summary>
        public override string ToString()
        {
            string res = String.Format("Differences: {0}", mNumberofDiffs);
            if (mDrawing1Incomparable.Count > 0 || mDrawing2Incomparable.Count > 0)
            {
                res += String.Format(", Incomparables(drawing 1 / drawing 2)=[{0} / {1}]", mDrawing1Incomparable.Count, mDrawing2Incomparable.Count);
            }            
            return res;
        }
	}
}
