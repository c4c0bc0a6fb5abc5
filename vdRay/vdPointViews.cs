namespace vdRay
{
	using System.Collections;
	using System.Runtime.InteropServices;
	using MiviTro.Generics;
	using MiviTro.Geometry;

	/// <summary>
	/// Represents a collection of <see cref="vdPointView"/> 
	/// </summary>
	[ClassInterfaceAttribute(ClassInterfaceType.None)]
	[GuidAttribute("180367C3-EBB5-45DC-8602-B347D9FB04BC")]
	[ComVisible(true)]
	[ComDefaultInterface(typeof(IvdPointViews))]
	public class vdPointViews : IEnumerable, IvdPointViews
	{
		/// <summary>
		/// Holds the views in insertion order; batch rendering walks them in this order.
		/// </summary>
		vdArray<vdPointView> mList = new vdArray<vdPointView>();

		/// <summary>
		/// Creates an instance of <see cref="vdPointViews"/>  
		/// </summary>
		public vdPointViews()
		{
		}

		/// <summary>
		/// Creates an instance of <see cref="vdPointViews"/> 
		/// </summary>
		/// <param name="items">The items to be added</param>
		public vdPointViews(vdPointView[] items)
		{
			// A null array throws; null entries are added as they are.
			foreach (vdPointView item in items) 
			{
				this.AddItem(item);
			}
		}

		/// <summary>
		/// Creates an instance of <see cref="vdPointViews"/> 
		/// </summary>
		/// <param name="items">The items to be added</param>
		public vdPointViews(MiviTro.Geometry.gPoint[] items)
		{
			// Each point gets a view looking at the next point; a pair with a null on either side
			// is skipped.
			for (int i=0;i<items.Length-1;i++) 
			{
				gPoint pnt = items[i];
				gPoint nextpnt = items[i+1];
				if (pnt!=null && nextpnt!=null)
				{
					this.AddItem(new vdPointView(pnt,nextpnt));
				}
			}
			// The last point has no successor, so it reuses the direction of the previous view; it
			// is added only when at least one view exists, so a single point yields an empty list.
			if (Count>0 && items[items.Length-1]!=null)
				this.AddItem(new vdPointView(items[items.Length-1],this.Last.TargetDirection));
		}
		
		/// <summary>
		/// Readonly last <see cref="vdPointView"/> of the list
		/// </summary>
		public vdPointView Last
		{
			get
			{
				// Returns null instead of throwing when empty.
				if (this.Count==0)
					return null;
				return this[this.Count-1];
			}
		}
		
		/// <summary>
		/// Adds an item
		/// </summary>
		/// <param name="item"><see cref="vdPointView"/> </param>
		public void AddItem(vdPointView item)
		{
			mList.AddItem(item);
		}

		/// <summary>
		/// Gets the number of the items in the collection
		/// </summary>
		public int Count
		{
			get
			{
				return mList.Count;
			}
		}

		/// <summary>
		/// Returns the specified the item
		/// </summary>
		public vdPointView this[int index]
		{ 
			get { return mList[index];}
		}

		/// <summary>
		/// Gets an enumerator
		/// </summary>
		/// <returns>Returns an enumerator object through which you can iterate the <see cref="vdPointView"/></returns>
		public IEnumerator GetEnumerator()
		{
			return mList.GetEnumerator();
		}
		
		/// <summary>
		/// Clears collection
		/// </summary>
		public void RemoveAll()
		{
			mList.RemoveAll();
		}

		/// <summary>
		/// Inserts an item
		/// </summary>
		/// <param name="index">The position</param>
		/// <param name="item"><see cref="vdPointView"/> </param>
		public void InsertAt(int index, vdPointView item)
		{
			mList.InsertAt(index,item);
		}

		/// <summary>
		/// Removes an item
		/// </summary>
		/// <param name="index">The position</param>
		public void RemoveAt(int index)
		{
			mList.RemoveAt(index);
		}
	}
}
