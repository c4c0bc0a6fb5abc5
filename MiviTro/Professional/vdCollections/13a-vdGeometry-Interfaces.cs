using Microsoft.Win32;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdEventArgs;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using static System.Collections.Specialized.BitVector32;

namespace MiviTro.Professional.vdCollections
{
	#region vdSelection Things

	/// <summary>
	/// Only the sender is passed. Nothing in the call says which items were removed, unlike
	/// RemoveItemEventHandler, which passes the single item that went.
	/// </summary>
	public delegate void RemoveAllItemsEventHandler(object sender);
	/// <summary>
	/// The item is typed as object so that one delegate fits collections of any element type. A
	/// handler has to cast it to the element type it expects.
	/// </summary>
	public delegate void RemoveItemEventHandler(object sender, object item);

	/// <summary>
	/// The Guid fixes this interface's COM identity. With no InterfaceType attribute it is exposed
	/// as a dual interface, so member declaration order sets both the vtable layout and the
	/// auto-assigned dispatch ids. Reordering, inserting or removing members, or changing the Guid,
	/// breaks COM clients already built against it. The indexer has only a getter, so the list
	/// changes only through AddItem, AddRange, InsertAt and the Remove methods. AddRange is
	/// overloaded, and COM export keeps the first declared overload's name and gives the next one a
	/// numbered suffix (AddRange_2). Swapping the two declarations therefore swaps which overload a
	/// COM caller reaches by each name.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("D295F472-51A8-4623-A3CE-76F8182903A6")]
	public interface IvdSelection : IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds an item in the selection list.
		/// </summary>
		/// <param name="value">vdFigure object to be added to the selection list.</param>
		/// <param name="checkExisting">true to avoid adding figures that exist in the selection list.</param>
		/// <param name="checking">Item checking options.</param>
		/// <returns></returns>
		bool AddItem(vdFigure value, Boolean checkExisting, vdSelection.AddItemCheck checking);

		/// <summary>
		/// Adds a new vdSelection object.
		/// </summary>
		/// <param name="set">The vdSelection object to add.</param>
		void AddRange(vdSelection set, vdSelection.AddItemCheck checking);

		/// <summary>
		/// Adds a new vdEntities object.
		/// </summary>
		/// <param name="set">The vdEntities object to add.</param>
		void AddRange(vdEntities set, vdSelection.AddItemCheck checking);

		/// <summary>
		/// Selects all the objects in this vdSelection that match the given filter.
		/// The unmatched objects will be removed from this vdSelection.
		/// </summary>
		/// <param name="filter">The filter object.</param>
		void FilterSelect(vdFilterObject filter);

		/// <summary>
		/// Searches this vdSelection for objects that match the given filter.
		/// Unmatched objects are not removed from the vdSelection.
		/// </summary>
		/// <param name="filter">The filter object.</param>
		/// <returns></returns>
		bool ApplyFilter(vdFilterObject filter);

		/// <summary>
		/// Changes the drawing order of the selection list.
		/// </summary>
		/// <param name="Object"></param>
		/// <param name="ToBack"></param>
		void ChangeOrder(vdFigure Object, bool ToBack);

		/// <summary>
		/// Swaps the drawing order of objects.
		/// </summary>
		/// <param name="Object1">The object to be swapped.</param>
		/// <param name="Object2">The object to be swapped.</param>
		/// <returns></returns>
		bool swap(vdFigure Object1, vdFigure Object2);

		/// <summary>
		/// Returns the total number of the figures in the list.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// This function is used to draw this object to the specific render pathes.
		/// This function will set the global variable gpath and call the drawobjects,
		/// drawotherobjects  and the drawtext functions.
		/// </summary>
		/// <param name="render">The current rendering object.</param>
		/// <param name="Lights">A reference of referenced vector of the current lights of the the rendering procedure.</param>
		void Draw(MiviTro.Render.vdRender render, vdLights Lights);

		/// <summary>
		/// Searches the list for the specified object and returns the zero-based index of the
		/// first occurrence within the list.
		/// </summary>
		/// <param name="item">The vdFigure object to be searched.</param>
		/// <returns></returns>
		bool FindItem(vdFigure item);

		/// <summary>
		/// Returns the bounding rectangle of the figures in the list.
		/// </summary>
		/// <returns>The bounding rectangle of the figures in the list.</returns>
		Geometry.Box GetBoundingBox();

		/// <summary>
		/// Inserts the vdFigure object to the list at the specified index.
		/// </summary>
		/// <param name="Index">The index at which vdFigure should be inserted.</param>
		/// <param name="Object">The vdFigure to insert.</param>
		void InsertAt(int Index, vdFigure Object);

		/// <summary>
		/// Prepares all the appropriate data for drawing.
		/// </summary>
		void Invalidate();

		/// <summary>
		/// The name of the selection list.
		/// </summary>
		string Name {get; set;}

		/// <summary>
		/// Removes all the elements from this Figures.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes the element at the specified index.
		/// </summary>
		/// <param name="Index">The index of the element to be removed.</param>
		void RemoveAt(int Index);

		/// <summary>
		/// Removes the first occurrence of the specified element.
		/// </summary>
		/// <param name="Object">vdFigure to remove from this object.</param>
		/// <returns></returns>
		bool RemoveItem(vdFigure Object);

		/// <summary>
		/// Renders the selection list to a specific graphics object.
		/// </summary>
		/// <param name="gr">Graphics object to render to.</param>
		/// <param name="MemoryGraphicsBitmap">Bitmap object that the graphics object is using.</param>
		/// <param name="bkcolor">Background color of the image.</param>
		/// <param name="matchingRenderProperties">vdRender object.</param>
		/// <param name="imagesize"> The size of the image you want to get.</param>
		/// <param name="renderingArea"> The box region used for zoom.</param>
		void RenderToGraphics(System.Drawing.Graphics gr, System.Drawing.Bitmap MemoryGraphicsBitmap, System.Drawing.Color bkcolor, vdRender matchingRenderProperties, System.Drawing.Size imagesize, Geometry.Box renderingArea);

		/// <summary>
		/// Selects objects in the window or the crossing the polygon point list defined.
		/// </summary>
		/// <param name="mode">Selection mode.</param>
		/// <param name="pts">The point list of the polygon.</param>
		/// <returns></returns>
		bool Select(MiviTro.Render.RenderSelect.SelectingMode mode, gPoints pts);

		/// <summary>
		/// Show the grips of the selected objects.
		/// </summary>
		/// <param name="nvalue">True to show the grips.</param>
		void ShowGrips(bool nvalue);

		/// <summary>
		/// Gets or Sets the item at the specified index.
		/// </summary>
		vdFigure this[int index] { get; }

		/// <summary>
		/// Creates a new document file and saves in the selection list.
		/// </summary>
		/// <param name="basepoint">Base point of the new drawing.</param>
		/// <returns></returns>
		vdDocument ToDocument(gPoint basepoint);

		/// <summary>
		/// Gets an image (bitmap) of this object.You must be carefull creating images...
		/// You can have a memory leak or a generic error if you do not create images
		/// as it is shown here.
		/// Right here we create the cw image with a width=266 pixels and a height
		/// equal to the width*yaxis_of_the_new_imagesize/xaxis_of_the_new_imagesize(aspect ratio).
		/// The background color of the image will be cw.BackColor. Also the viewplayout of
		/// the matchingRenderProperties will be filled with the best fit rectangle.
		/// </summary>
		/// <param name="bkcolor">Background color of the image.</param>
		/// <param name="matchingRenderProperties">vdRender object containing the properties about how drawing will be rendered.</param>
		/// <param name="imagesize">The size of the image we want to get.</param>
		/// <param name="renderingArea">The box region used for the Zoom All operation.</param>
		/// <returns>A bitmap of this item.</returns>
		Bitmap ToImage(Color bkcolor, vdRender matchingRenderProperties, Size imagesize, Geometry.Box renderingArea);

		/// <summary>
		/// Transforms all the objects in the selection list by the transformation matrix defined.
		/// </summary>
		/// <param name="mat">The transformation matrix by which the figures are transformed.</param>
		void Transformby(Matrix mat);

		/// <summary>
		/// True to highligh the selected objects.
		/// </summary>
		bool HighLight { get; set; }

		/// <summary>
		/// True to prevent raising events when changes happen within the collection.
		/// </summary>
		bool FreezeEvents { get; set; }

		/// <summary>
		/// Gets the last object in the collection.
		/// </summary>
		vdFigure Last { get; }

		/// <summary>
		/// creates an array of all the items within the collection.
		/// </summary>
		vdFigure[] ToArray();
	}

	/// <summary>
	/// The Guid and member order form the published COM contract, as on IvdSelection. Items come
	/// out of this container typed as the concrete vdSelection rather than IvdSelection, so COM
	/// callers get the class's own interface. Ordering is changed only through ChangeOrder, swap
	/// and InsertAt; the indexer cannot assign.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("36613E9A-B320-49E8-8CE8-866D30588AB9")]
	public interface IvdSelections : MiviTro.Professional.vdObjects.IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds a new vdSelection with a unique name in this container.
		/// Returns the vdSelection object.
		/// </summary>
		/// <param name="Name">The name of the new vdSelection.</param>
		/// <returns></returns>
		vdSelection Add(string Name);

		/// <summary>
		/// Adds a vdSelection object in this container.
		/// </summary>
		/// <param name="value">The vdSelection object to add.</param>
		void AddItem(vdSelection value);

		/// <summary>
		/// Changes the drawing order of the vdSelection in this container.
		/// </summary>
		/// <param name="Object">vdSelection object.</param>
		/// <param name="ToBack">True to move the object to the back
		/// if false move to front.</param>
		void ChangeOrder(vdSelection Object, bool ToBack);

		/// <summary>
		/// Swaps the order of two vdSelection objects.
		/// </summary>
		/// <param name="Object1">The first vdSelection to swap.</param>
		/// <param name="Object2">The second vdSelection to swap.</param>
		/// <returns></returns>
		bool swap(vdSelection Object1, vdSelection Object2);

		/// <summary>
		/// Returns the total number of vdSelections in this container.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Searches this container for a specific vdSelection.
		/// </summary>
		/// <param name="item">The vdSelection object to search.</param>
		/// <returns></returns>
		bool FindItem(vdSelection item);

		/// <summary>
		/// Find the item with the specified name.If the item is not found return null.
		/// </summary>
		/// <param name="Name">The name of the object to find.</param>
		/// <returns>The object with the specified name.</returns>
		vdSelection FindName(string Name);

		/// <summary>
		/// Insert at the specified index an element to this container.
		/// </summary>
		/// <param name="Index">0 based index.</param>
		/// <param name="Object">Element to be inserted.</param>
		void InsertAt(int Index, vdSelection Object);

		/// <summary>
		/// Removes all the items.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes the object from an index.
		/// </summary>
		/// <param name="Index"></param>
		void RemoveAt(int Index);

		/// <summary>
		/// Remove a vdSelection object from this container.
		/// </summary>
		/// <param name="Object">The vdSelection object to remove.</param>
		/// <returns></returns>
		bool RemoveItem(vdSelection Object);

		/// <summary>
		/// Gets the item at the given 0 based index.
		/// </summary>
		vdSelection this[int index] { get; }

		/// <summary>
		/// Gets a unique name for a new vdSelection.
		/// </summary>
		/// <param name="prefix">The prefix to append a number.</param>
		/// <returns>Unique name.</returns>
		string getUniqueTableName(string prefix);

		/// <summary>
		/// Gets the last vdSelection element in this container.
		/// </summary>
		vdSelection Last { get; }
	}

	#endregion vdSelection Things

	#region vdsLines Things

	/// <summary>
	/// The Guid and member order form the published COM contract. Clone returns the concrete
	/// vdPolyCurves, not this interface, so a caller receives a full object it can hand to other
	/// members typed on the class. IsHatchValid only reports, while MakeHatchValid is the member
	/// that acts, so checking alone never changes the curves.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("12644E3B-FC5A-463B-82FF-53232CF740D4")]
	public interface IvdPolyCurves : MiviTro.Professional.vdObjects.IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Add a new vdFigure object to this container.
		/// </summary>
		/// <param name="value">The vdFigure object to add.</param>
		void AddItem(vdCurves value);

		///<summary>
		/// Changes the drawing order of the item in this container.
		/// </summary>
		/// <param name="Object">Item to change order.</param>
		/// <param name="ToBack">True to move the item to the back of the drawing
		/// if false move to front.</param>
		void ChangeOrder(vdCurves Object, bool ToBack);

		/// <summary>
		/// Swaps the drawing order of the items in this container.
		/// </summary>
		/// <param name="Object1">First item to swap.</param>
		/// <param name="Object2">Second item to swap.</param>
		/// <returns></returns>
		bool swap(vdCurves Object1, vdCurves Object2);

		/// <summary>
		/// The number of the items in this container.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Search this container for an item.Returns true if found.
		/// </summary>
		/// <param name="item">The item to search.</param>
		/// <returns></returns>
		bool FindItem(vdCurves item);

		/// <summary>
		/// Insert at the specified index an object into this container.
		/// </summary>
		/// <param name="Index">Index </param>
		/// <param name="Object"></param>
		void InsertAt(int Index, vdCurves Object);

		/// <summary>
		/// Remove all the items from this container.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes an item at the specified index.
		/// </summary>
		/// <param name="Index">The index of the item to be removed.</param>
		void RemoveAt(int Index);

		/// <summary>
		/// Removes an item from this container.
		/// </summary>
		/// <param name="Object"></param>
		/// <returns></returns>
		bool RemoveItem(vdCurves Object);

		/// <summary>
		/// Returns the item at the specified index.
		/// </summary>
		vdCurves this[int index] { get; }

		/// <summary>
		/// Make valid to execute the hatch.
		/// </summary>
		void MakeHatchValid();

		/// <summary>
		/// Retrieve true if the hatch is valid else false.
		/// </summary>
		/// <returns></returns>
		bool IsHatchValid();

		/// <summary>
		/// returns true if this Hatch has a complex combination of regions operation (Intersect,Clip).
		/// </summary>
		/// <returns></returns>
		bool IsComplexOperation();

		/// <summary>
		/// Gets a clone copy of this hatch.
		/// </summary>
		/// <returns>A clone copy of this object.</returns>
		vdPolyCurves Clone();
	}

	#endregion vdsLines Things

	#region vdPrimariesList Things

	/// <summary>
	/// This interface extends only IEnumerable, not IvdBaseObject or IBaseObject. Code holding it
	/// can enumerate and edit the list but reaches no base-object members through it. ToString is
	/// declared here so that it becomes a member of the interface itself, letting COM clients
	/// holding only this interface call it. Any class satisfies it through its own or the inherited
	/// object.ToString.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("31AB088D-0CD7-42BF-B1EB-B27B273C1978")]
	public interface IvdPrimariesList : System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds an item in the selection list.
		/// </summary>
		/// <param name="value">vdPrimary object to be added to the collection.</param>
		void AddItem(vdPrimary value);

		/// <summary>
		/// Changes the drawing order of the collection.
		/// </summary>
		/// <param name="Object"></param>
		/// <param name="ToBack"></param>
		void ChangeOrder(vdPrimary Object, bool ToBack);

		/// <summary>
		/// Swaps the drawing order of objects.
		/// </summary>
		/// <param name="Object1">The object to be swapped.</param>
		/// <param name="Object2">The object to be swapped.</param>
		/// <returns></returns>
		bool swap(vdPrimary Object1, vdPrimary Object2);

		/// <summary>
		/// Returns the total number of the figures in the collection.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Searches the collection for the specified object and returns a boolean.
		/// </summary>
		/// <param name="item">The object to be searched.</param>
		/// <returns></returns>
		bool FindItem(vdPrimary item);

		/// <summary>
		/// Inserts the vdPrimary object to the collection at the specified index.
		/// </summary>
		/// <param name="Index">The index at which vdPrimary should be inserted.</param>
		/// <param name="Object">The vdPrimary to insert.</param>
		void InsertAt(int Index, vdPrimary Object);

		/// <summary>
		/// Removes all the elements from this collection.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes the element at the specified index.
		/// </summary>
		/// <param name="Index">The index of the element to be removed.</param>
		void RemoveAt(int Index);

		/// <summary>
		/// Removes the first occurrence of the specified element.
		/// </summary>
		/// <param name="Object">The object to be removed.</param>
		/// <returns></returns>
		bool RemoveItem(vdPrimary Object);

		/// <summary>
		/// Gets or Sets the item at the specified index.
		/// </summary>
		vdPrimary this[int index] { get; }

		/// <summary>
		/// Returns the string representation of the object.
		/// </summary>
		/// <returns>The string representation of the object.</returns>
		String ToString();
	}

	#endregion vdPrimariesList Things

	#region vdNamedUCSs

	/// <summary>
	/// The Guid and member order form the published COM contract. Items can be removed only by
	/// reference (RemoveItem) or all at once (RemoveAll). There is no index-based insert, remove or
	/// reorder, and the indexer has only a getter, so position is whatever order AddItem and Add
	/// produce.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("7EDE0AC4-01DB-43f6-9DD1-F848F30738A5")]
	public interface IvdNamedUCSs : IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds an item in the collection.
		/// </summary>
		/// <param name="value">vdView object to be added to the collection.</param>
		void AddItem(vdNamedUCS value);

		/// <summary>
		/// Adds a new vdView with a unique name in this container.
		/// Returns the vdView object.
		/// </summary>
		/// <param name="Name">The name of the new vdView.
		/// If you do not specify unique name the container try to find a unique name starting
		/// with Name+0,then Name+1 ...
		/// The max is up to Name+99 else trows exception.</param>
		/// <returns></returns>
		vdNamedUCS Add(string Name);

		/// <summary>
		/// Find the item with the specified name.If the item is not found return null.
		/// </summary>
		/// <param name="name">The name of the object to find.</param>
		/// <returns>The object with the specified name.</returns>
		vdNamedUCS FindName(string name);

		/// <summary>
		/// Searches the collection for the specified object and returns the zero-based index of the
		/// first occurrence within the collection.
		/// </summary>
		/// <param name="item">The object to be searched.</param>
		/// <returns></returns>
		bool FindItem(vdNamedUCS item);

		/// <summary>
		/// Removes all the elements from this collection.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes the first occurrence of the specified element.
		/// </summary>
		/// <param name="Object">The object to be removed.</param>
		/// <returns></returns>
		bool RemoveItem(vdNamedUCS Object);

		/// <summary>
		/// Gets the last object in the collection.
		/// </summary>
		vdNamedUCS Last { get; }

		/// <summary>
		/// The number of the vdView objects in this container.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Gets or Sets the item at the specified index.
		/// </summary>
		vdNamedUCS this[int index] { get; }
	}

	#endregion vdNamedUCSs

	#region vdViews

	/// <summary>
	/// Same shape as IvdNamedUCSs: the Guid and member order are the COM contract. Removal is by
	/// reference or all at once, and a read-only indexer gives no positional editing, so the list
	/// order follows the order of adds.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("A1F68979-001B-42a5-9CD7-956519810B01")]
	public interface IvdViews : IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds an item in the collection.
		/// </summary>
		/// <param name="value">vdView object to be added to the collection.</param>
		void AddItem(vdView value);

		/// <summary>
		/// Adds a new vdView with a unique name in this container.
		/// Returns the vdView object.
		/// </summary>
		/// <param name="Name">The name of the new vdView.
		/// If you do not specify unique name the container try to find a unique name starting
		/// with Name+0,then Name+1 ...
		/// The max is up to Name+99 else trows exception.</param>
		/// <returns></returns>
		vdView Add(string Name);

		/// <summary>
		/// Find the item with the specified name.If the item is not found return null.
		/// </summary>
		/// <param name="name">The name of the object to find.</param>
		/// <returns>The object with the specified name.</returns>
		vdView FindName(string name);

		/// <summary>
		/// Searches the collection for the specified object and returns the zero-based index of the
		/// first occurrence within the collection.
		/// </summary>
		/// <param name="item">The object to be searched.</param>
		/// <returns></returns>
		bool FindItem(vdView item);

		/// <summary>
		/// Removes all the elements from this collection.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes the first occurrence of the specified element.
		/// </summary>
		/// <param name="Object">The object to be removed.</param>
		/// <returns></returns>
		bool RemoveItem(vdView Object);

		/// <summary>
		/// Gets the last object in the collection.
		/// </summary>
		vdView Last { get; }

		/// <summary>
		/// The number of the vdView objects in this container.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Gets or Sets the item at the specified index.
		/// </summary>
		vdView this[int index] { get; }
	}

	#endregion vdViews

	#region vdTextstyles

	/// <summary>
	/// The Guid and member order form the published COM contract. IsDefault takes vdPrimary, not
	/// vdTextstyle, so any primary can be passed to it; it is the check to run before editing or
	/// removing an item. Purge returns how many items it removed, so 0 means nothing changed.
	/// Standard is read-only, so the collection decides which item it returns.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("9418305D-B269-4EBB-800D-360A23BFBF02")]
	public interface IvdTextstyles : MiviTro.Professional.vdObjects.IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds a new vdTextStyle element in this container with a unique name.
		/// Returns the new vdTextStyle element or null if the vdTextStyle already
		/// exists.
		/// </summary>
		/// <param name="Name">The unique name of the new vdTextStyle element.</param>
		/// <returns></returns>
		vdTextstyle Add(string Name);

		/// <summary>
		/// Add a new vdTextStyle element in this collection.
		/// </summary>
		/// <param name="value">The vdTextStyle element to add.</param>
		void AddItem(vdTextstyle value);

		/// <summary>
		/// Changes the drawing order of the item in this container.
		/// </summary>
		/// <param name="Object">Item to change order.</param>
		/// <param name="ToBack">True to move the item to the back of the drawing
		/// if false move to front.</param>
		void ChangeOrder(vdTextstyle Object, bool ToBack);

		/// <summary>
		/// Swaps the drawing order of the items in the container.
		/// </summary>
		/// <param name="Object1">First item to swap.</param>
		/// <param name="Object2">Second item to swap.</param>
		/// <returns></returns>
		bool swap(vdTextstyle Object1, vdTextstyle Object2);

		/// <summary>
		/// Returns the total number of the vdTextstyle items.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Ensures that the standard elements have been created.
		/// </summary>
		void EnsureDefaults();

		/// <summary>
		/// Searches this container for a specific item. If found return true.
		/// </summary>
		/// <param name="item">vdTextstyle to search.</param>
		/// <returns></returns>
		bool FindItem(vdTextstyle item);

		/// <summary>
		/// Searches this container for an item having the specific name.
		/// </summary>
		/// <param name="Name">The name of the item to search.</param>
		/// <returns>null if the vdTextStyle is not found.If the name you specify
		/// is an empty string then it create a new name (unique).</returns>
		vdTextstyle FindName(string Name);

		/// <summary>
		/// Initializes the default settings of this container, reserved for future versions.
		/// </summary>
		/// <param name="document">The document document that will hold the defaults.</param>
		void InitDefaults(vdDocument document);

		/// <summary>
		/// Insert at the specified index an element to this container.
		/// </summary>
		/// <param name="Index">0 based index.</param>
		/// <param name="Object">Element to be inserted.</param>
		void InsertAt(int Index, vdTextstyle Object);

		/// <summary>
		/// Removes all the items from this container marked vdPrimary.Purge = true;
		/// </summary>
		/// <returns>The number of the vdPrimaries that has been purged.</returns>
		int Purge();

		/// <summary>
		/// Removes all objects from this container.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes a vdTextstyle element at a specified index.
		/// </summary>
		/// <param name="Index">The specified 0 base index.</param>
		void RemoveAt(int Index);

		/// <summary>
		/// Removes the vdTextstyle element from this container.
		/// </summary>
		/// <param name="Object">The vdTextstyle object to be removed.</param>
		/// <returns></returns>
		bool RemoveItem(vdTextstyle Object);

		/// <summary>
		/// Gets the vdTextstyle element named "Standard" of this container.One item named "Standard" should
		/// always exists.
		/// </summary>
		vdTextstyle Standard { get; }

		/// <summary>
		/// Gets the object(vdTextStyle) at the given index from this collection.
		/// </summary>
		vdTextstyle this[int index] { get; }

		/// <summary>
		/// Gets a unique name for a new vdTextstyle in this container,based on the prefix you specify.
		/// </summary>
		/// <param name="prefix">The prefix you want to append a number to it for being unique.</param>
		/// <returns>Unique name.</returns>
		string getUniqueTableName(string prefix);

		/// <summary>
		/// Check if a vdTextstyle is one of the defaults(protected from editing or deleting),like Standard vdTextstyle.
		/// </summary>
		/// <param name="obj">The vdTextstyle object to check.</param>
		/// <returns></returns>
		bool IsDefault(vdPrimary obj);

		/// <summary>
		/// Returns the last vdTextstyle element of the current container.
		/// </summary>
		vdTextstyle Last { get; }

	}

	#endregion vdTextstyles

	#region vdMLStyle Things

	/// <summary>
	/// The Guid and member order form the published COM contract. Items are removed only by
	/// reference or all together, with no positional edit. Standard has only a getter, so a caller
	/// cannot replace the default style through this interface.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("CECFF2A7-8801-41fa-BDA4-296801526336")]
	public interface IvdMultilineStyles : MiviTro.Professional.vdObjects.IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds an item in the collection.
		/// </summary>
		/// <param name="value">vdView object to be added to the collection.</param>
		void AddItem(vdMultilineStyle value);

		/// <summary>
		/// Adds a new vdView with a unique name in this container.
		/// Returns the vdView object.
		/// </summary>
		/// <param name="Name">The name of the new vdView.
		/// If you do not specify unique name the container try to find a unique name starting
		/// with Name+0,then Name+1 ...
		/// The max is up to Name+99 else trows exception.</param>
		/// <returns></returns>
		vdMultilineStyle Add(string Name);

		/// <summary>
		/// Find the item with the specified name.If the item is not found return null.
		/// </summary>
		/// <param name="Name">The name of the object to find.</param>
		/// <returns>The object with the specified name.</returns>
		vdMultilineStyle FindName(string Name);

		/// <summary>
		/// Searches the collection for the specified object and returns the zero-based index of the
		/// first occurrence within the collection.
		/// </summary>
		/// <param name="item">The object to be searched.</param>
		/// <returns></returns>
		bool FindItem(vdMultilineStyle item);

		/// <summary>
		/// Removes all the elements from this collection.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes the first occurrence of the specified element.
		/// </summary>
		/// <param name="Object">The object to be removed.</param>
		/// <returns></returns>
		bool RemoveItem(vdMultilineStyle Object);

		/// <summary>
		/// Gets a unique name for a new vdObject.
		/// </summary>
		/// <param name="prefix">The prefix to append a number.</param>
		/// <returns>Unique name for a table.</returns>
		string getUniqueTableName(string prefix);

		/// <summary>
		/// The number of the vdView objects in this container.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Gets or Sets the item at the specified index.
		/// </summary>
		vdMultilineStyle this[int index] { get; }

		/// <summary>
		/// Gets the default style item of this container.
		/// </summary>
		vdMultilineStyle Standard { get; }
	}

	#endregion vdMLStyle Things

	#region vdLayouts Things

	/// <summary>
	/// The Guid and member order form the published COM contract. getUniqueTableName yields a name
	/// built from the prefix that is free in this container, so calling it before Add(Name) gives
	/// Add a name no existing layout holds. Last has only a getter despite what its summary says;
	/// the last position changes only through the add, insert, reorder and remove members.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("CA360A79-5F7E-4C5A-A73F-93B254AC1F70")]
	public interface IvdLayouts : MiviTro.Professional.vdObjects.IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds a new vdLayout with a unique name in this collection
		/// Returns the vdLayout object.
		/// </summary>
		/// <param name="Name">The name of the new vdLayout.
		/// If you do not specify unique name the collection try to find a unique name starting
		/// with Name+0,then Name+1 ...
		/// The max is up to Name+99 else trows exception.</param>
		/// <returns></returns>
		vdLayout Add(string Name);

		/// <summary>
		/// Add a new vdLayout object to this container.
		/// </summary>
		/// <param name="value">The vdLayout element to add.</param>
		void AddItem(vdLayout value);

		/// <summary>
		/// Changes the drawing order of the item in this container.
		/// </summary>
		/// <param name="Object">vdLayout object.</param>
		/// <param name="ToBack">True to move the item to the back of the drawing
		/// if false move to front.</param>
		void ChangeOrder(vdLayout Object, bool ToBack);

		/// <summary>
		/// Swaps the drawing order of vdLayout objects.
		/// </summary>
		/// <param name="Object1">The first vdLayout to swap.</param>
		/// <param name="Object2">The second vdLayout to swap.</param>
		/// <returns></returns>
		bool swap(vdLayout Object1, vdLayout Object2);

		/// <summary>
		/// Returns the total number of vdLayouts in this container.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Searches this container for a specific vdLayout.
		/// </summary>
		/// <param name="item">The vdLayout item to search.</param>
		/// <returns></returns>
		bool FindItem(vdLayout item);

		/// <summary>
		/// Find the item with the specified name.If the item is not found return null.
		/// </summary>
		/// <param name="Name">The name of the object to find.</param>
		/// <returns>The object with the specified name.</returns>
		vdLayout FindName(string Name);

		/// <summary>
		/// Insert at the specified index an element to this container.
		/// </summary>
		/// <param name="Index">0 based index.</param>
		/// <param name="Object">Element to be inserted.</param>
		void InsertAt(int Index, vdLayout Object);

		/// <summary>
		/// Removes all the items.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes the object from an index.
		/// </summary>
		/// <param name="Index"></param>
		void RemoveAt(int Index);

		/// <summary>
		/// Remove a vdLayout object from this container.
		/// </summary>
		/// <param name="Object">The vdLayout object to remove.</param>
		/// <returns></returns>
		bool RemoveItem(vdLayout Object);

		/// <summary>
		/// Gets the item at the given 0 based index.
		/// </summary>
		vdLayout this[int index] { get; }

		/// <summary>
		/// Gets a unique name for a new vdLayout.
		/// </summary>
		/// <param name="prefix">The prefix to append a number.</param>
		/// <returns>Unique name for a table.</returns>
		string getUniqueTableName(string prefix);

		/// <summary>
		/// Retrieves/sets the last item of this collection.
		/// </summary>
		vdLayout Last { get; }
	}

	#endregion vdLayouts Things

	#region Line type

	/// <summary>
	/// The Guid and member order form the published COM contract. Load is overloaded on string and
	/// Stream, and COM export keeps the first declared name and gives the Stream overload a
	/// numbered suffix (Load_2). Reordering them changes which one a COM caller gets by each name.
	/// ByBlock, ByLayer, Invisible, Solid and the four DPI line types are read-only properties, so
	/// callers get these entries from the container and never set them. IsDefault takes vdPrimary,
	/// so any primary can be passed. Purge returns the number removed, with 0 meaning nothing
	/// changed.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("07181489-E14C-4FB1-AEB1-F22043A66AFA")]
	public interface IvdLineTypes : MiviTro.Professional.vdObjects.IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds a new vdLineType element in this container with a unique name.
		/// Returns the new vdLineType element or null if the vdLineType already
		/// exists.
		/// </summary>
		/// <param name="Name">The unique name of the new vdLineType element.</param>
		/// <returns></returns>
		vdLineType Add(string Name);

		/// <summary>
		/// Add a new vdLineType element in this collection.
		/// </summary>
		/// <param name="value">The vdLineType element to add.</param>
		void AddItem(vdLineType value);

		/// <summary>
		/// Returns the vdLineType.ByBlock element of this container. This element is
		/// always in the "if" container no matter what.
		/// </summary>
		vdLineType ByBlock { get; }

		/// <summary>
		/// Returns the vdLineType element named BYLAYER of this container. This element
		/// always exists in the container.
		/// </summary>
		vdLineType ByLayer { get; }

		/// <summary>
		/// Changes the drawing order of the item in this container.
		/// </summary>
		/// <param name="Object">Item to change order.</param>
		/// <param name="ToBack">True to move the item to the back of the drawing
		/// if false move to front.</param>
		void ChangeOrder(vdLineType Object, bool ToBack);

		/// <summary>
		/// Swaps the drawing order of the items in the container.
		/// </summary>
		/// <param name="Object1">First item to swap.</param>
		/// <param name="Object2">Second item to swap.</param>
		/// <returns></returns>
		bool swap(vdLineType Object1, vdLineType Object2);

		/// <summary>
		/// Returns the total number of the vdLineType items.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Gets the dashed lineType with Global Scale Factor (DPI) .
		/// </summary>
		vdLineType DPIDash { get; }

		/// <summary>
		/// Gets the Dash dotted lineType with Global Scale Factor (DPI).
		/// </summary>
		vdLineType DPIDashDot { get; }

		/// <summary>
		/// Gets the dash dotted dotted dot lineType with Global Scale Factor (DPI).
		/// </summary>
		vdLineType DPIDashDotDot { get; }

		/// <summary>
		/// Gets the Dotted lineType with Global Scale Factor (DPI).
		/// </summary>
		vdLineType DPIDot { get; }

		/// <summary>
		/// Ensures that the standard elements have been created.
		/// </summary>
		void EnsureDefaults();

		/// <summary>
		/// Searches this container for a specific item. If found return true.
		/// </summary>
		/// <param name="item">vdLineType to search.</param>
		/// <returns></returns>
		bool FindItem(vdLineType item);

		/// <summary>
		/// Searches this container for an item having the specific name.
		/// </summary>
		/// <param name="Name">The name of the item to search.</param>
		/// <returns>null if the vdLineType is not found.If the name you specify
		/// is an empty string then it create a new name (unique).</returns>
		vdLineType FindName(string Name);

		/// <summary>
		/// Initializes the default settings of this container, reserved for future versions.
		/// </summary>
		/// <param name="document">The document document that will hold the defaults.</param>
		void InitDefaults(vdDocument document);

		/// <summary>
		/// Insert at the specified index an element to this container.
		/// </summary>
		/// <param name="Index">0 based index.</param>
		/// <param name="Object">Element to be inserted.</param>
		void InsertAt(int Index, vdLineType Object);

		/// <summary>
		/// Returns the vdLineType.Invisible element of this container. This element
		/// is always in the container no matter what.
		/// </summary>
		vdLineType Invisible { get; }

		/// <summary>
		/// Removes all the items from this container marked vdPrimary.Purge = true;
		/// </summary>
		/// <returns>The number of the vdPrimaries that has been purged.</returns>
		int Purge();

		/// <summary>
		/// Clear all the vdLineType items of this container.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes a vdLineType element at a specified index.
		/// </summary>
		/// <param name="Index">The specified 0 base index.</param>
		void RemoveAt(int Index);

		/// <summary>
		/// Removes the vdLineType element from this container.
		/// </summary>
		/// <param name="Object">The vdLineType object to be removed.</param>
		/// <returns></returns>
		bool RemoveItem(vdLineType Object);

		/// <summary>
		/// Gets the vdLineType element named CONTINUOUS of this container.
		/// This element always exists in the container.
		/// </summary>
		vdLineType Solid { get; }

		/// <summary>
		/// Gets the object(vdLineType) at the given index from this collection.
		/// </summary>
		vdLineType this[int index] { get; }

		/// <summary>
		/// Updates the textstyles used from this container.
		/// </summary>
		void UpdateTextStyles();

		/// <summary>
		/// Gets a unique name for a new vdLineType in this container,based on the prefix you specify.
		/// </summary>
		/// <param name="prefix">The prefix you want to append a number to it for being unique.</param>
		/// <returns>Unique name.</returns>
		string getUniqueTableName(string prefix);

		/// <summary>
		/// Check if a vdLineType is one of the defaults(protected from editing or deleting).
		/// </summary>
		/// <param name="obj">The vdLineType object to check.</param>
		/// <returns></returns>
		bool IsDefault(vdPrimary obj);

		/// <summary>
		/// Loads a Linetypes file defined by a filename. If a vdLineType with the same
		/// name exists return true or false if not.
		/// </summary>
		/// <param name="Filename">The filename of a lin file to be loaded.</param>
		/// <param name="redefineIfExist">True to redefine the vdLineTypes
		/// that have the same name.</param>
		/// <returns></returns>
		bool Load(string Filename, bool redefineIfExist);

		/// <summary>
		/// Loads a Stream to create altLinetypes.
		/// </summary>
		/// <param name="stream">A stream to be loaded.</param>
		/// <param name="redefineIfExist">True to redefine the vdLineTypes
		/// that have the same name.</param>
		/// <returns></returns>
		bool Load(System.IO.Stream stream, bool redefineIfExist);

		/// <summary>
		/// Returns the last vdLineType element of the current container.
		/// </summary>
		vdLineType Last { get; }
	}

	#endregion Line type

	#region vdObjectsArray

	/// <summary>
	/// The Guid and member order form the published COM contract. This interface extends only
	/// IEnumerable, so the array carries none of the base-object members. Items are typed as object
	/// and the indexer can assign, so any value can be stored at an index and readers must cast.
	/// cloneItems is an optional parameter: C# callers compile the default false into their own
	/// call sites, so changing the default here does not alter callers that were already built.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("0707D520-EC6B-42CE-A2E7-2B03E996F671")]
	public interface IvdObjectArray : System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds an item in the collection.
		/// </summary>
		/// <param name="value">Object to be added.</param>
		void AddItem(object value);

		/// <summary>
		/// Copies the elements of a vdObjectArray collection to a vdObjectArray.
		/// </summary>
		/// <param name="c">The vdObjectArray object to copy.</param>
		void AddRange(vdObjectArray c, bool cloneItems = false);

		/// <summary>
		/// Gets the total number of the items in the collection.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Removes all items into the collection.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Gets or Sets the item given the zero-based index.
		/// </summary>
		object this[int index] { get; set; }
		/// <summary>
		/// Returns the string representation of the object.
		/// </summary>
		/// <returns></returns>
		string ToString();

		/// <summary>
		/// Ensure this array has at least specified capacity.
		/// </summary>
		/// <param name="capacity"></param>
		void EnsureCapacity(int capacity);
	}

	#endregion vdObjectsArray

	#region IvdObjectCollection

	/// <summary>
	/// This interface has no ComVisible or Guid attribute. IvdObjectCollection inherits it, so
	/// every object collection also satisfies code that only needs to add items.
	/// </summary>
	public interface IvdObjectCollectionAddItem
	{
		/// <summary>
		/// The parameter is object, so nothing at compile time restricts what is added. Any
		/// element-type rule rests with the implementation.
		/// </summary>
		void AddItem(object value);
	}

	/// <summary>
	/// Unlike the COM interfaces in this file, this one has no Guid or ComVisible attribute.
	/// Element access is the method Item(int) rather than an indexer, and all members take or
	/// return object. MakeIndexDictionary builds a separate lookup structure, and
	/// ClearIndexDictionary is its paired call to drop it. GetObjectRealPosition ignores the valid
	/// or invalid status of an item, so the position it returns need not match a position counted
	/// only over valid items.
	/// </summary>
	public interface IvdObjectCollection : IvdObjectCollectionAddItem, System.Collections.IEnumerable, IItemTypeCollection
	{

		/// <summary>
		/// Searches this collection for a specific item. Return TRUE if the specific object
		/// is found.Otherwise returns FALSE.
		/// </summary>
		/// <param name="item">The item to search for.</param>
		/// <returns></returns>
		bool RemoveItem(object item);

		/// <summary>
		/// Searches this collection for a specific item, and remove the first occurence.Return TRUE if the specific object
		/// is found and removed, Otherwise returns FALSE.
		/// </summary>
		/// <param name="item">The item to search for.</param>
		/// <returns></returns>
		bool FindItem(object item);

		/// <summary>
		/// Remove all the items from this collection.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Returns the number of the items in this collection.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Gets the item give a zero based index.
		/// </summary>
		/// <param name="Index"></param>
		/// <returns></returns>
		object Item(int Index);

		/// <summary>
		/// Retrieve/Sets the real position of the object regardless
		/// of the valid or invalid status of the object.
		/// </summary>
		/// <param name="item"></param>
		/// <returns></returns>
		int GetObjectRealPosition(object item);

		/// <summary>
		/// Insert at the specified index an element to this collection.
		/// </summary>
		/// <param name="index">0 based index.</param>
		/// <param name="item">Element to be inserted.</param>
		void InsertAt(int index, object item);

		/// <summary>
		/// Removes the element in 0 based specified index.
		/// </summary>
		/// <param name="index">The index 0 base.</param>
		void RemoveAt(int index);

		/// <summary>
		///  Creates a dictionary from objects of this container.
		/// </summary>
		void MakeIndexDictionary();

		/// <summary>
		/// Clears the dictionary index created previously from MakeIndexDictionary().
		/// </summary>
		void ClearIndexDictionary();
	}

	#endregion IvdObjectCollection

	#region XProperty

	/// <summary>
	/// The Guid and member order form the published COM contract. Add is overloaded as Add(string)
	/// and Add(string, object). COM export keeps the first declared name and gives the second a
	/// numbered suffix (Add_2), so reordering the two changes what COM callers reach. The value
	/// parameter is marshalled as UnmanagedType.Struct, meaning a COM VARIANT, so COM callers can
	/// pass points, planes or plain numbers through the same argument.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("BBC28B9C-A3F8-497A-AA70-B3FC3D37173C")]
	public interface IvdXProperties : MiviTro.Professional.vdObjects.IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds a new vdXProperty with the specified name in this collection.
		/// Returns the new vdXProperty object.
		/// </summary>
		/// <param name="Name">The name of the new vdXProperty.</param>
		/// <returns></returns>
		vdXProperty Add(string Name);

		/// <summary>
		/// Adds an item in the collection.
		/// </summary>
		/// <param name="value">vdObject items to be added in this collection.</param>
		void AddItem(vdXProperty value);

		///<summary>
		/// Changes the drawing order of the item in this collection.
		/// </summary>
		/// <param name="Object">vdObject item to change order.</param>
		/// <param name="ToBack">True to move the item to the back of the drawing
		/// if false move to front.</param>
		void ChangeOrder(vdXProperty Object, bool ToBack);

		/// <summary>
		/// Swaps the drawing order of the objects in this collection.
		/// </summary>
		/// <param name="Object1">The first item to swap</param>
		/// <param name="Object2">The second item to swap.</param>
		/// <returns></returns>
		bool swap(vdXProperty Object1, vdXProperty Object2);

		/// <summary>
		/// Total number of the objects in this collection.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Finds information about an object in this collection.Returns true
		/// if the object is found.
		/// </summary>
		/// <param name="item">The object to search for.</param>
		/// <returns></returns>
		bool FindItem(vdXProperty item);

		/// <summary>
		/// Find the item with the specified name.If the item is not found return null.
		/// </summary>
		/// <param name="Name">The name of the object to find.</param>
		/// <returns>The object with the specified name.</returns>
		vdXProperty FindName(string Name);

		/// <summary>
		/// Returns a collection of vdXProperties that match the filter criteria.
		/// </summary>
		/// <param name="Name"></param>
		/// <returns></returns>
		vdXProperties GetFilterData(string Name);

		/// <summary>
		/// Insert an item at the specified index in his collection.
		/// </summary>
		/// <param name="Index">The 0 based index.</param>
		/// <param name="Object">The object to be inserted.</param>
		void InsertAt(int Index, vdXProperty Object);

		/// <summary>
		/// Remove all the items from this collection.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes an item at the specified index.
		/// </summary>
		/// <param name="Index">The index of the item to be removed.</param>
		void RemoveAt(int Index);

		/// <summary>
		/// Removes an item from this collection.
		/// </summary>
		/// <param name="Object"></param>
		/// <returns></returns>
		bool RemoveItem(vdXProperty Object);

		/// <summary>
		/// Returns the item in the specified index.
		/// </summary>
		vdXProperty this[int index] { get; }

		/// <summary>
		/// Transforms all the vdXProperties by the specified transformation matrix.
		/// </summary>
		/// <param name="mat">The transformation matrix by which the points are transformed.</param>
		void Transformby(Matrix mat);

		/// <summary>
		/// Returns a StringArray value with all the names of the vdXProperties.
		/// </summary>
		/// <returns></returns>
		StringArray GetNames();

		/// <summary>
		/// Gets a unique name for a new vdObject.
		/// </summary>
		/// <param name="prefix">The prefix to append a number.</param>
		/// <returns>Unique name for a table.</returns>
		string getUniqueTableName(string prefix);

		/// <summary>
		/// Gets the last object in the collection.
		/// </summary>
		vdXProperty Last { get; }

		/// <summary>
		/// Returns a vdXProperties object containing all of the XProperties objects in alphabetical order.
		/// </summary>
		vdXProperties GetSortedXproperties();

		/// <summary>
		/// Adds a new XProperty in this vdXProperties.
		/// </summary>
		/// <param name="value">Complex objects like point,plane,etc.</param>
		/// <param name="Name">The name of the xproperty.</param>
		void Add(string Name, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object value);
	}

	#endregion XProperty

	#region vdSectionClip

	/// <summary>
	/// The Guid and member order form the published COM contract. IsSectionVisible is overloaded on
	/// gPoint and gPoints, and COM export gives the gPoints overload a numbered suffix
	/// (IsSectionVisible_2) because it is declared second. Both overloads take an object2World
	/// matrix, so callers pass points in object coordinates together with the transform to world
	/// space.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("784A65DC-901B-4B5B-9AF6-4C51272E2CD6")]
	public interface IvdSectionClips : MiviTro.Professional.vdObjects.IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds a new vdSectionClip with a unique name in this container.
		/// Returns the vdSectionClip object.
		/// </summary>
		/// <param name="Name">The name of the new vdSectionClip.
		/// If you do not specify unique name the container try to find a unique name starting
		/// with Name+0,then Name+1 ...
		/// The max is up to Name+99 else trows exception.</param>
		/// <returns></returns>
		vdSectionClip Add(string Name);

		/// <summary>
		/// Adds an item in the collection.
		/// </summary>
		/// <param name="value">vdSectionClip object to be added to the collection.</param>
		void AddItem(vdSectionClip value);

		/// <summary>
		/// Changes the drawing order of the vdSectionClip in this container.
		/// </summary>
		/// <param name="Object">vdSectionClip object.</param>
		/// <param name="ToBack">True to move the object to the back of the drawing
		/// if false move to front.</param>
		void ChangeOrder(vdSectionClip Object, bool ToBack);

		/// <summary>
		/// Swaps the drawing order of vdSectionClip objects.
		/// </summary>
		/// <param name="Object1">The first vdSectionClip to swap.</param>
		/// <param name="Object2">The second vdSectionClip to swap.</param>
		/// <returns></returns>
		bool swap(vdSectionClip Object1, vdSectionClip Object2);

		/// <summary>
		/// Returns the total number of vdSectionClips in this container.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Searches this container for a specific vdSectionClip.
		/// </summary>
		/// <param name="item">The vdSectionClip object to search.</param>
		/// <returns></returns>
		bool FindItem(vdSectionClip item);

		/// <summary>
		/// Find the item with the specified name.If the item is not found return null.
		/// </summary>
		/// <param name="Name">The name of the object to find.</param>
		/// <returns>The object with the specified name.</returns>
		vdSectionClip FindName(string Name);

		/// <summary>
		/// Insert at the specified index an element to this container.
		/// </summary>
		/// <param name="Index">0 based index.</param>
		/// <param name="Object">Element to be inserted.</param>
		void InsertAt(int Index, vdSectionClip Object);

		/// <summary>
		/// Removes all the items.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes the object from an index.
		/// </summary>
		/// <param name="Index"></param>
		void RemoveAt(int Index);

		/// <summary>
		/// Remove an vdSectionClip object from this container.
		/// </summary>
		/// <param name="Object">The vdSectionClip object to remove.</param>
		/// <returns></returns>
		bool RemoveItem(vdSectionClip Object);

		/// <summary>
		/// Gets the item at the given 0 based index.
		/// </summary>
		vdSectionClip this[int index] { get; }

		/// <summary>
		/// Decides the visibility of a point according to the SectionClips Collection.
		/// </summary>
		/// <param name="pt">The 3D point we want to check for.</param>
		/// <param name="object2World">The Transformation matrix by which the points are transformed.</param>
		/// <returns></returns>
		bool IsSectionVisible(gPoint pt, Matrix object2World);

		/// <summary>
		/// Determines the visibility of a points' group(3dpolyline,meashes,etc..) according to the SectionClips Collection.
		/// </summary>
		/// <param name="pts">The 3D points group we want to check for.</param>
		/// <param name="object2World">The Transformation matrix by which the points are transformed.</param>
		/// <returns></returns>
		bool IsSectionVisible(gPoints pts, Matrix object2World);

		/// <summary>
		/// Gets the last vdSectionClip element in this collection.
		/// </summary>
		vdSectionClip Last { get; }

		/// <summary>
		/// Makes and returns a unique clip name in this collection.
		/// </summary>
		/// <param name="prefix">A prefix as the name of this object.</param>
		/// <returns></returns>
		string getUniqueTableName(string prefix);

		/// <summary>
		/// npt1 and npt2 are ref, not out. C# requires both to be assigned before the call, and the
		/// method may read their incoming values as well as replace them. The bool result is the
		/// only outcome signal, so callers should check it before using the returned points.
		/// </summary>
		bool ClipLine(gPoint p1, gPoint p2, ref gPoint npt1, ref gPoint npt2);
	}
	#endregion vdSectionClip

	#region vdLayers

	/// <summary>
	/// Only the sender is passed. A handler has to query the sender for whatever changed.
	/// </summary>
	public delegate void UserChangedEventHandler(object sender);

	/// <summary>
	/// The Guid and member order form the published COM contract. RemoveAll, RemoveAt and
	/// RemoveItem can each leave the container empty, and after that the standard layer is added
	/// back, so Count is not 0 after a clear. IsDefault takes vdPrimary, so any primary can be
	/// passed; it is the check to run before editing or removing a layer. Purge returns how many
	/// layers it removed.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("238C114F-43A4-4709-A7A2-DA35A778FF55")]
	public interface IvdLayers : MiviTro.Professional.vdObjects.IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds a new vdLayer element in this container with a unique name.
		/// Returns the new vdLayer element or null if the Layer already
		/// exists.
		/// </summary>
		/// <param name="Name">The unique name of the new vdLayer element.</param>
		/// <returns></returns>
		vdLayer Add(string Name);

		/// <summary>
		/// Add a new vdLayer element in this container.
		/// </summary>
		/// <param name="value">The vdLayer element to add.</param>
		void AddItem(vdLayer value);

		/// <summary>
		/// Changes the drawing order of the item in this container.
		/// </summary>
		/// <param name="Object">Item to change order.</param>
		/// <param name="ToBack">True to move the item to the back of the drawing
		/// if false move to front.</param>
		void ChangeOrder(vdLayer Object, bool ToBack);

		/// <summary>
		/// Swaps the drawing order of the items in this container.
		/// </summary>
		/// <param name="Object1">First item to swap.</param>
		/// <param name="Object2">Second item to swap.</param>
		/// <returns></returns>
		bool swap(vdLayer Object1, vdLayer Object2);

		/// <summary>
		/// Returns the total number of the vdLayer items in this container.
		/// </summary>
		int Count { get; }

		/// <summary>
		/// Ensures that the standard elements have been created.
		/// </summary>
		void EnsureDefaults();

		/// <summary>
		/// Searches this container for a specific item. If found return true.
		/// </summary>
		/// <param name="item">vdLayer to search.</param>
		/// <returns></returns>
		bool FindItem(vdLayer item);

		/// <summary>
		/// Searches this container for an item having the specific name.
		/// </summary>
		/// <param name="Name">The name of the item to search.</param>
		/// <returns>null if the vdLayer is not found.If the name you specify
		/// is an empty string then it create a new name (unique).</returns>
		vdLayer FindName(string Name);

		/// <summary>
		/// Initializes the default settings of this container, reserved for future versions.
		/// </summary>
		/// <param name="document">The document document that will hold the defaults.</param>
		void InitDefaults(vdDocument document);

		/// <summary>
		/// Insert at the specified index an element to this container.
		/// </summary>
		/// <param name="Index">0 based index.</param>
		/// <param name="Object">Element to be inserted.</param>
		void InsertAt(int Index, vdLayer Object);

		/// <summary>
		/// Removes all the items from this container marked vdPrimary.Purge = true;
		/// </summary>
		/// <returns>The number of the vdPrimaries that has been purged.</returns>
		int Purge();

		/// <summary>
		/// Removes all objects from this container.
		/// When the layers are all removed, the standard will be added.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes a vdLayer element at the specified index.
		/// When the layers are all removed, the standard will be added.
		/// </summary>
		/// <param name="Index">The specified 0 base index.</param>
		void RemoveAt(int Index);

		/// <summary>
		/// Removes a vdLayer element from this container.
		/// If the layers are all removed, the standard will be added.
		/// </summary>
		/// <param name="Object">The vdLayer object to be removed.</param>
		/// <returns></returns>
		bool RemoveItem(vdLayer Object);

		/// <summary>
		/// Gets the vdLayer element named 0 of this container.
		/// note: vdLayers in this container should never be null.
		/// There should be one layer named "0".
		/// </summary>
		vdLayer Standard { get; }

		/// <summary>
		/// Gets the object(vdLayer) at the given index from this collection.
		/// </summary>
		vdLayer this[int index] { get; }

		/// <summary>
		/// Gets a unique name for a new vdLayer in this container,based on the prefix you specify.
		/// </summary>
		/// <param name="prefix">The prefix you want to append a number to it for being unique.</param>
		/// <returns>Unique name.</returns>
		string getUniqueTableName(string prefix);

		/// <summary>
		/// Check if a vdLayer is one of the defaults(protected from editing or deleting),like Standard vdLayer.
		/// </summary>
		/// <param name="obj">The vdLayer object to check.</param>
		/// <returns></returns>
		bool IsDefault(vdPrimary obj);

		/// <summary>
		/// Returns the last vdLayer element of the current container.
		/// </summary>
		vdLayer Last { get; }

		/// <summary>
		/// Retrieves the vdLayersGroups of this container.
		/// </summary>
		vdLayersGroups LayersGroups { get; }

		/// <summary>
		/// Retrieves the vdLayersFilters associated with this container.
		/// </summary>
		vdLayersFilters LayersFilters { get; }
	}

	#endregion vdLayers

	#region vdLayers Collections

	/// <summary>
	/// Unlike IvdLayers, this interface extends neither IEnumerable nor IvdBaseObject. Managed code
	/// holding this type cannot use foreach and must iterate by Count and the indexer. Changes are
	/// limited to adding, removing one item by reference, and clearing; there is no insert,
	/// positional remove or reorder.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("EC086B1F-6849-424a-BA88-FD4444B835C0")]
	public interface IvdLayersGroups
	{

		/// <summary>
		/// Adds a vdLayersGroup in this collection.
		/// </summary>
		/// <param name="value">vdLayersGroup item.</param>
		void AddItem(vdLayersGroup value);

		/// <summary>
		/// Adds a new vdLayersGroup with a unique name in this container.
		/// Returns the vdLayersGroup object.
		/// </summary>
		/// <param name="Name">The name of the new vdLayersGroup.
		/// If you do not specify unique name the container try to find a unique name starting
		/// with Name+0,then Name+1 ...
		/// The max is up to Name+99 else trows exception.</param>
		/// <returns></returns>
		vdLayersGroup Add(string Name);

		/// <summary>
		/// Search this container for an item.Returns true if found.
		/// </summary>
		/// <param name="Name">The name of the item to search.</param>
		/// <returns>null if the object is not found.</returns>
		vdLayersGroup FindName(string Name);

		/// <summary>
		/// Searches this collection for a specific item.
		/// </summary>
		/// <param name="item">The item to search.</param>
		/// <returns></returns>
		bool FindItem(vdLayersGroup item);

		/// <summary>
		/// Clears this collection.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Deletes an item from this collection.
		/// </summary>
		/// <param name="Object"></param>
		/// <returns></returns>
		bool RemoveItem(vdLayersGroup Object);

		/// <summary>
		/// Gets a unique name for a new vdObject.
		/// </summary>
		/// <param name="prefix">The prefix to append a number.</param>
		/// <returns>Unique name for a table.</returns>
		string getUniqueTableName(string prefix);

		/// <summary>
		/// Returns the number of the items in this container.
		/// </summary>
		int Count { get; }

		/// <summary>
		/// Gets the item at the given 0 based index.
		/// </summary>
		/// <param name="index">The specific 0 base index.</param>
		/// <returns></returns>
		vdLayersGroup this[int index] { get; }
	}

	/// <summary>
	/// Same shape as IvdLayersGroups. There is no IEnumerable, so iterate with Count and the
	/// read-only indexer. There is no positional editing, and FindName returns a vdLayersFilter
	/// object, not a bool, despite its summary.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("97681657-AEF5-4fc6-936F-32906DD985A1")]
	public interface IvdLayersFilters
	{

		/// <summary>
		/// Adds a vdLayersFilter item in this container.
		/// </summary>
		/// <param name="value">vdLayersFilter object to add.</param>
		void AddItem(vdLayersFilter value);

		/// <summary>
		/// Adds a new vdLayersFilter with a unique name in this container.
		/// Returns the new vdLayersFilter item.
		/// </summary>
		/// <param name="Name">The unique name newt object.</param>
		/// <returns></returns>
		vdLayersFilter Add(string Name);

		/// <summary>
		/// Search this container for an vdLayersFilter item.Returns true if found.
		/// </summary>
		/// <param name="Name">The name of the item to search.</param>
		/// <returns>null if the object is not found.</returns>
		vdLayersFilter FindName(string Name);

		/// <summary>
		/// Searches this container for a specific item. Returns true if found.
		/// </summary>
		/// <param name="item">The item to search.</param>
		/// <returns></returns>
		bool FindItem(vdLayersFilter item);

		/// <summary>
		/// Finds and remove all the items in this container.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Delete the first occurance of the specified item.
		/// </summary>
		/// <param name="Object"></param>
		/// <returns></returns>
		bool RemoveItem(vdLayersFilter Object);

		/// <summary>
		/// Gets a unique name for a new vdObject.
		/// </summary>
		/// <param name="prefix">The prefix to append a number.</param>
		/// <returns>Unique name for a table.</returns>
		string getUniqueTableName(string prefix);

		/// <summary>
		/// the number of the items in this container.
		/// </summary>
		int Count { get; }

		/// <summary>
		/// Gets the item at the given 0 based index.
		/// </summary>
		/// <param name="index">The specific 0 base index.</param>
		/// <returns></returns>
		vdLayersFilter this[int index] { get; }
	}

	#endregion vdLayers Collections

	#region vdLights

	/// <summary>
	/// The Guid and member order form the published COM contract. Each remove member that leaves
	/// the container empty causes a default light to be added, so Count stays at least 1 after any
	/// removal. Default is read-only. Unlike the layer and line type containers, this one declares
	/// no Purge, IsDefault or getUniqueTableName.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true)]
	[System.Runtime.InteropServices.Guid("91A4E2D7-6A41-4643-A857-A19B438D38DA")]
	public interface IvdLights : MiviTro.Professional.vdObjects.IvdBaseObject, MiviTro.Serialize.IBaseObject, System.Collections.IEnumerable
	{

		/// <summary>
		/// Adds a new vdLight element named "Light N" where N is an integer number.
		/// Returns the new vdLight element or null if the vdLight already
		/// exists.
		/// </summary>
		/// <param name="Name">The unique name of the new vdLight element.</param>
		/// <returns></returns>
		vdLight Add(string Name);

		/// <summary>
		/// Add a new vdLight element in this container.
		/// </summary>
		/// <param name="value">The vdLight element to add.</param>
		void AddItem(vdLight value);

		/// <summary>
		/// Changes the drawing order of the item in this container.
		/// </summary>
		/// <param name="Object">Item to change order.</param>
		/// <param name="ToBack">True to move the item to the back of the drawing
		/// if false move to front.</param>
		void ChangeOrder(vdLight Object, bool ToBack);

		/// <summary>
		/// Swaps the drawing order of the items in the container.
		/// </summary>
		/// <param name="Object1">First item to swap.</param>
		/// <param name="Object2">Second item to swap.</param>
		/// <returns></returns>
		bool swap(vdLight Object1, vdLight Object2);

		/// <summary>
		/// Returns the total number of the vdLight items.
		/// </summary>
		int Count {get;}

		/// <summary>
		/// Returns the default vdLight element.
		/// </summary>
		vdLight Default { get; }

		/// <summary>
		/// Searches this container for a specific item. If found return true.
		/// </summary>
		/// <param name="item">vdLight to search.</param>
		/// <returns></returns>
		bool FindItem(vdLight item);

		/// <summary>
		/// Searches this container for an item having the specific name.
		/// </summary>
		/// <param name="Name">The name of the item to search.</param>
		/// <returns>null if the object is not found.
		/// If the name you specify
		/// is an empty string then it create a new name (unique).</returns>
		vdLight FindName(string Name);

		/// <summary>
		/// Initializes the default settings of this container, reserved for future versions.
		/// </summary>
		/// <param name="document">The capinfo document that will hold the default settings.</param>
		void InitDefaults(vdDocument document);

		/// <summary>
		/// Insert at the specified index an element to this container.
		/// </summary>
		/// <param name="Index">0 based index.</param>
		/// <param name="Object">Element to be inserted.</param>
		void InsertAt(int Index, vdLight Object);

		/// <summary>
		/// Clear all the vdLight items of this container.
		/// If the container is empty, one default vdLight will be added.
		/// </summary>
		void RemoveAll();

		/// <summary>
		/// Removes a vdLight element at a specified index.
		/// If the container becomes empty, a default vdLight will be added.
		/// </summary>
		/// <param name="Index">The specified 0 base index.</param>
		void RemoveAt(int Index);

		/// <summary>
		/// Removes the vdLight element from this container.
		/// If the container becomes empty, a default vdLight will be added.
		/// </summary>
		/// <param name="Object">The vdLight object to be removed.</param>
		/// <returns></returns>
		bool RemoveItem(vdLight Object);

		/// <summary>
		/// Gets the object(vdLight) at the specific index from this collection.
		/// </summary>
		vdLight this[int index] { get; }

		/// <summary>
		/// Gets the last vdLight element of the current container.
		/// </summary>
		vdLight Last { get; }

	}

	#endregion vdLights
}
