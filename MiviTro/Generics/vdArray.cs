using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Drawing.Drawing2D;
using System.Security.Permissions;
using MiviTro.Serialize;
using MiviTro.Geometry;

namespace MiviTro.Generics
{
    /// <summary>
    /// <para>Edits vdCollections, IvdValueTypeCollection collections and IEnumerable collections s.</para>
    /// <para>Επεφτειακό Αντικείμενο επεξεργασίας vdCollections, IvdValueTypeCollection συλλογών και IEnumerable συλλογών.</para>
    /// </summary>
    ///<log date="17/10/2005">Creation Date</log>
    [UIPermission(SecurityAction.Assert, Window = UIPermissionWindow.AllWindows)]
    [PermissionSet(SecurityAction.Assert, Name = "FullTrust")]
    public class vdCollectionDialogEditor : CustomizeUITypeEditor
    {
        /// <summary>
        /// Defaults to true. The dialog then orders the list by each item's text instead of
        /// collection order.
        /// </summary>
        private bool mSorted = true;
        /// <summary>
        /// Gets or Sets the collection as Sorted Dialog
        /// </summary>
        /// <value>
        /// Gets or Sets the collection as Sorted Dialog
        /// </value>
        public virtual bool Sorted
        {
            get { return mSorted; }
            set { mSorted = value; }
        }
        /// <summary>
        /// <para>Επιστρέφει το είδος του edit box.</para>
        /// <para>Return the edit box style.</para>
        /// </summary>
        public override System.Drawing.Design.UITypeEditorEditStyle GetEditStyle(System.ComponentModel.ITypeDescriptorContext context)
        {
            // Modal makes the property grid show a button that opens ShowDialog.
            return System.Drawing.Design.UITypeEditorEditStyle.Modal;
        }
        /// <summary>
        /// Called when the dialog is initalizing.
        /// </summary>
        /// <param name="frm">The form that is going to prompt.</param>
        public virtual void OnInitializeDialog(System.Windows.Forms.Form frm)
        { 
        }
        /// <summary>
        /// <para vid="id17">Διαλογος.</para>
        /// <para vid="id18">Dialog</para>
        /// </summary>
        public virtual void ShowDialog(System.Windows.Forms.Design.IWindowsFormsEditorService editorService, object value)
        {
            // Tested before IEnumerable because a value-type collection is also enumerated by the
            // editor and needs the variant that writes edited values back by index. A null value,
            // or one that is neither type, opens no dialog.
            if (value != null && value is IvdValueTypeCollection)
            {
                vdCollectionEditor form1 = new vdCollectionEditor((IvdValueTypeCollection)value,Sorted);
                // Lets derived editors adjust the form before it is shown.
                OnInitializeDialog(form1);
                editorService.ShowDialog(form1);
            }
            else if (value != null && value is IEnumerable)
            {
                vdCollectionEditor form1 = new vdCollectionEditor((IEnumerable)value, Sorted);
                OnInitializeDialog(form1);
                editorService.ShowDialog(form1);
            }
        }
        /// <summary>
        /// <para>Επιστρέφει το νέο object που επεστράφει από την dialog.</para>
        /// <para>Returns the new object returned from dialog.</para>
        /// </summary>
        public override object EditValue(System.ComponentModel.ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            ThrowEditValue(context, provider, value);
            System.Windows.Forms.Design.IWindowsFormsEditorService editorService = null;

            if (provider != null)
                editorService = provider.GetService(typeof(System.Windows.Forms.Design.IWindowsFormsEditorService)) as System.Windows.Forms.Design.IWindowsFormsEditorService;

            if (editorService != null)
                ShowDialog(editorService, value);

            // The same object is always returned; edits are applied to the collection in place
            // while the dialog is open.
            return value;
        }
        /// <summary>
        /// <para>Επιστρέφει true αν η κλάση υποστηρίζει το PaintValue</para>
        /// <para>Return true if the class support the PaintValue</para>
        /// </summary>
        /// <param name="context">IITypeDescriptorContext</param>
        public override bool GetPaintValueSupported(System.ComponentModel.ITypeDescriptorContext context)
        {
            return false;
        }
    } 

    /// <summary>
    /// <para>Edits vdCollections, IvdValueTypeCollection collections and IEnumerable collections s.</para>
    /// <para>Επεφτειακό Αντικείμενο επεξεργασίας vdCollections, IvdValueTypeCollection συλλογών και IEnumerable συλλογών.</para>
    /// </summary>
    public class vdCollectionDialogEditorNOSorted : vdCollectionDialogEditor
    {
        /// <summary>
        /// Gets or Sets the collection as Sorted Dialog
        /// </summary>
        /// <value>
        /// Gets or Sets the collection as Sorted Dialog
        /// </value>
        public override bool Sorted
        {
            // Always unsorted, whatever is assigned. The setter only stores into the base field,
            // which this getter ignores.
            get { return false; }
            set { base.Sorted = value; }
        }
    }
    /// <summary> 
    /// <para>Αντικειμενο Πίνακας.</para>
    /// <para>Generic object arrays.</para>
    /// </summary>
    ///<log date="17/10/2005">Creation Date</log>
    [Editor(typeof(vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
    public class vdArray<T> : BaseObject, IEnumerable, System.Collections.Generic.IEnumerable<T>, IVDSerialise, IListPosition, IvdArray
    {
        /// <summary>
        /// Only the first _size slots are live items; the rest of the array is spare capacity.
        /// </summary>
        private T[] _items;
        private int _size;

        private const int _defaultCapacity = 8;
        /// <summary>
        /// Upper bound in bytes used by MaxItems to cap element counts.
        /// </summary>
        private const int maxMemorySize = 2146435071; //2e9
        /// <summary>
        /// Cursor used by Start, Next, Previous, Last and Current. Removals do not adjust it, so it
        /// can point past Count.
        /// </summary>
        private int pos; //current position.

        /// <summary>
        /// Captures the backing array and the size when created. Items appended later are not
        /// visited, and a growth that replaces the array leaves it reading the old one.
        /// </summary>
        internal struct Enumerator : System.Collections.Generic.IEnumerator<T>
        {
            vdArray<T> list;
            T[] items;
            int index;
            int endIndex;
            internal Enumerator(vdArray<T> list)
            {
                this.list = list;
                this.items = list._items;
                index = -1;
                endIndex = list._size - 1;

            }
            public bool MoveNext()
            {
                // endIndex is -1 for an empty array, so the first MoveNext already returns false.
                if (index == endIndex)
                    return false;
                index++;
                return true;
            }

            void System.Collections.IEnumerator.Reset()
            {
                index = -1;
            }
            public void Dispose()
            {
            }
            public T Current
            {
                get
                {
                    return items[index];
                }
            }
            object IEnumerator.Current
            {

                get
                {
                    return items[index];
                }
            }

        }

        /// <summary>
        /// Exposes the backing array itself, whose length is the capacity, not Count; only the
        /// first Count entries are items.
        /// </summary>
        public T[] ArrayItems
        {
            get { return this._items; }
        }
        /// <summary>
        /// Element-count limit for one array. Example for a reference type in a 64-bit process:
        /// 2146435071 / 8 = 268304383. Marshal.SizeOf throws for value types with no marshalled
        /// size, and the catch then falls back to the pointer-size limit.
        /// </summary>
        private int MaxItems
        {
            get
            {
                try
                {
                    if (typeof(T).IsEnum)
                        return 536608767;
                    if (typeof(T).IsValueType)
                    {
                        return maxMemorySize / System.Runtime.InteropServices.Marshal.SizeOf(typeof(T));
                    }
                }
                catch { }
                return maxMemorySize / System.IntPtr.Size;
            }
        }
        /// <summary>
        /// <para>Constractor.</para>
        /// <para>ctor.</para>
        /// </summary>
        ///<param name="items">Array of items.</param>
        public vdArray(params T[] items)
        {
            if (items == null)
                return;
            // The given array is adopted, not copied, and all its entries count as items, so later
            // changes through either reference are seen by both.
            this._items = items;
            this._size = items.Length;
        }
        ///<summary>
        /// <para>Constractor.</para>
        /// <para>ctor.</para>
        /// </summary>
        public vdArray()
            : this(_defaultCapacity)
        {
        }
        ///<summary>
        /// <para>Constractor.</para>
        /// <para>ctor.</para>
        /// </summary>
        ///<param name="capacity">An integer of initial capacity.</param>
        public vdArray(int capacity)
        {
            if (capacity < 0)
            {
                throw new ArgumentOutOfRangeException("capacity  vdArray:capacity < 0");
            }
            // Capacity 0 is allowed here; the first AddItem then grows the storage to
            // _defaultCapacity.
            this._items = new T[capacity];
            this._size = 0;
        }

        /// <summary>
        /// Private, so growth goes through EnsureCapacity and DeSerialize. A value below the item
        /// count throws, and 0 on an empty array allocates _defaultCapacity slots instead.
        /// </summary>
        private int Capacity
        {
            get
            {
                return this._items.Length;
            }
            set
            {
                if (value != this._items.Length)
                {
                    if (value < this._size)
                    {
                        throw new ArgumentOutOfRangeException("vdArray:value < _size");
                    }
                    if (value > 0)
                    {
                        T[] destinationArray = new T[value];
                        if (this._size > 0)
                        {
                            Array.Copy(this._items, 0, destinationArray, 0, this._size);
                        }
                        this._items = destinationArray;
                    }
                    else
                    {
                        this._items = new T[_defaultCapacity];
                    }
                }
            }
        }
        /// <summary>
        /// The ammount of memory allocated always.
        /// </summary>
        public void EnsureCapacity(int min)
        {
            int maxItems = this.MaxItems;
            // A request above MaxItems grows only to MaxItems, and a small request still grows to
            // at least _defaultCapacity.
            min = Math.Max(Math.Min(min, maxItems), _defaultCapacity);
            if (this._items.Length < min)
            {
                // Doubles the current length, or uses the requested minimum if that is larger.
                // Example: length 8 with min 9 gives 16, and length 8 with min 40 gives 40. A
                // doubled value that overflows to negative or exceeds MaxItems is cut to MaxItems.
                int newCapacity = (this._items.Length == 0) ? _defaultCapacity : (this._items.Length * 2);
                if ((newCapacity < 0) || (newCapacity > maxItems))
                    newCapacity = maxItems;
                if (newCapacity < min)
                    newCapacity = min;
                this.Capacity = newCapacity;
            }
        }
        public virtual int Count
        {
            get { return this._size; }
        }
        /// <summary>
        /// <para>Resize the array.</para>
        /// <para>Resize array.</para>
        /// </summary>
        ///<param name="size">new array size.</param>
        ///<param name="initialize">bool true if all array items must initialiaze else create default elements.</param>
        ///<param name="defaultValue">Takes the defaultvalue of the new items.</param>
        ///<log date="17/10/2005">Creation Date</log>
        public void Resize(int size, bool initialize, T defaultValue)
        {
            // Growing keeps existing items. With initialize, only slots from the old size up
            // receive defaultValue; without it, the new slots keep whatever the backing array
            // holds. Shrinking only lowers the count.
            int oldsize = this._size;
            this.EnsureCapacity(size);
            this._size = size;
            if (initialize)
            {
                for (int i = oldsize; i < this._size; i++)
                {
                    this._items[i] = defaultValue;
                }
            }
        }
        /// <summary>
        /// <para>Resize the array.</para>
        /// <para>Resize array.</para>
        /// </summary>
        ///<param name="size">new array size.</param>
        ///<param name="initialize">bool true if all array items must initialiaze else create default elements.</param>
        ///<log date="17/10/2005">Creation Date</log>
        public void Resize(int size, bool initialize)
        {
            this.Resize(size, initialize, default(T));
        }

        /// <summary>
        /// <para>Return first item of the array.</para>
        /// <para>Επιστρέφει το 1ο στοιχείο του πίνακα.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public object Start()
        {
            // Returns null on an empty array without moving the cursor. The cursor methods return
            // the item as object.
            if (Count == 0)
                return null;

            this.pos = 0;
            return this[pos];
        }
        /// <summary>
        /// <para>Return last item of the array.</para>
        /// <para>Επιστρέφει το τελευταίο στοιχείο του πίνακα.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public object Last()
        {
            if (Count == 0)
                return null;
            this.pos = Count - 1;
            return this[pos];
        }
        /// <summary>
        /// <para>Return the next item of the array.</para>
        /// <para>Επιστρέφει το επόμενο στοιχείο του πίνακα.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public object Next()
        {
            // At the end, the cursor stays put and null is returned; Previous behaves the same way
            // at the start.
            if (this.pos + 1 >= Count)
                return null;
            this.pos += 1;
            return this[pos];
        }

        /// <summary>
        /// <para>Return the previous item of the array.</para>
        /// <para>Επιστρέφει το προηγούμενο στοιχείο του πίνακα.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public object Previous()
        {
            if (this.pos - 1 < 0)
                return null;
            this.pos -= 1;
            return this[pos];
        }

        /// <summary>
        /// <para>Set the position to the array.</para>
        /// <para>Θέτει την posotion στον πίνακα.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public bool SetPosition(object entity)
        {
            // Compares object references, so only the exact instance matches. If nothing is found,
            // the cursor resets to 0 and false is returned.
            int index = 0;
            foreach (object obj in this)
            {
                if (obj == entity)
                {
                    pos = index;
                    return true;
                }
                index++;
            }
            pos = 0;
            return false;
        }

        /// <summary>
        /// <para>Return the current item.</para>
        /// <para>Επιστρέφει το τρέχων.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public object Current
        {
            // Throws ArgumentOutOfRangeException when the cursor lies outside 0..Count-1, for
            // example on an empty array or after removals.
            get { return this[pos]; }
        }

        /// <summary>
        /// <para>Return the current index.</para>
        /// <para>Επιστρέφει το τρέχων index.</para>
        /// </summary>
        public int CurrentIndex
        {
            get { return this.pos; }
        }
        /// <summary>
        /// <para>Θέτει current index στην θέση που έχει δοθεί ως όρισμα.</para>
        /// <para>Sets current index to the position given as parameter.</para>
        /// </summary>
        ///<log date="10/02/2006">Creation Date</log>
        public void SetCurrentIndex(int index)
        {
            // There is no range check; an invalid index fails only later, in Current.
            pos = index;
        }
        /// <summary>
        /// <para> Remove all elements from array.</para>
        /// <para> Αφαιρεί όλα τα στοιχεία του πίνακα.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public virtual void RemoveAll()
        {
            // Clears the old slots, drops the index dictionary and replaces the storage with a
            // fresh _defaultCapacity array, so capacity shrinks back.
            Array.Clear(this._items, 0, this._size);
            this.ClearIndexDictionary();
            this._items = new T[_defaultCapacity];
            this._size = 0;
        }

        /// <summary>
        /// <para>Reverse elements from array.</para>
        /// <para>Επιστρέφει τα αντικείμενα στον πίνακα με αντίστροφη σειρά.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public virtual void Reverse()
        {
            this.Reverse(0, this.Count);
        }

        private void Reverse(int index, int count)
        {
            // Reverses only live items; index and count must stay within Count.
            if ((index < 0) || (count < 0))
            {
                throw new ArgumentOutOfRangeException(" vdArray:(index < 0 || count < 0)");
            }
            if ((this._size - index) < count)
            {
                throw new ArgumentException("vdArray:(_size - index < count)");
            }
            System.Array.Reverse(_items, index, count);
        }
        /// <summary>
        /// <para>Αφαιρεί το τελευταίο στοιχείο.</para>
        /// <para>Removes the last item.</para>
        /// </summary>
        ///<log date="10/02/2006">Creation Date</log>
        public void RemoveLast()
        {
            if (this._size > 0)
            {
                // Clearing the slot releases the reference held in the spare capacity.
                this._items[this._size - 1] = default(T);
                this._size--;
            }
        }

        /// <summary>
        /// <para>Return the last element in array.</para>
        /// <para>Επιστρέφει το τελευταίο στοιχείο στον πίνακα.</para>
        /// </summary>
        ///<log date="10/02/2006">Creation Date</log>
        public T last()
        {
            // Unlike Last, returns T and leaves the cursor unchanged. An empty array gives
            // default(T).
            if (Count == 0)
                return default(T);
            return this[Count-1];
        }
        /// <summary>
        /// <para>Return the before last element in array.</para>
        /// <para>Επιστρέφει το δεύτερο τελευταίο στοιχείο στον πίνακα.</para>
        /// </summary>
        ///<log date="10/02/2006">Creation Date</log>
        public T BeforeLast()
        {
           // Fewer than two items gives default(T).
           if (this.Count < 2)
                return default(T);
            return this[Count - 2];
        }

        /// <summary>
        /// <para>True αν το index είναι εντός του array.</para>
        /// <para>True if the index is inside array bounds.</para>
        /// </summary>
        ///<log date="10/02/2006">Creation Date</log>
        public bool IsValidIndex(int index)
        {
            return !(index < 0 || index >= this._size);
        }
        /// <summary>
        /// <para>True αν το insert index είναι εντός του array.</para>
        /// <para>True if the insert index is inside array bounds.</para>
        /// </summary>
        ///<log date="10/02/2006">Creation Date</log>
        public bool IsValidInsertIndex(int index)
        {
            // Count itself is valid here, because inserting there appends.
            return !(index < 0 || index > this._size);
        }

        /// <summary>
        /// <para>True αν το remove index είναι εντός του array.</para>
        /// <para>True if the remove index is inside array bounds.</para>
        /// </summary>
        ///<log date="10/02/2006">Creation Date</log>
        public bool IsValidRemoveIndex(int index)
        {
            return this.IsValidIndex(index);
        }

        /// <summary>
        /// <para>Αφαιρεί το item που υπάρχει στην θέση index.</para>
        /// <para>Remove item that is in index.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public virtual void RemoveAt(int index)
        {
            if (!this.IsValidRemoveIndex(index))
            {
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            }
            // The size is decremented first, so _size becomes the index of the slot freed by the
            // shift. Example: size 4, RemoveAt(1) copies items 2..3 to 1..2 and clears slot 3.
            this._size--;
            if (index < this._size)
            {
                Array.Copy(this._items, index + 1, this._items, index, this._size - index);
            }
            this._items[this._size] = default(T);
        }

        /// <summary>
        /// <para>Εισάγει incex item στο array.</para>
        /// <para>Insert index item to array.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public void InsertAt(int index, T Object)
        {
            // Appending goes through AddItem, which may refuse at MaxItems; that result is not
            // reported here.
            if (index == Count)
            {
                this.AddItem(Object);
                return;
            }
            if (!this.IsValidInsertIndex(index))
            {
                throw new ArgumentOutOfRangeException("vdCollection:((index < 0) || (index >= this._size))");
            }
            this.EnsureCapacity(this._size + 1);
            // Shifts the tail right by one to open slot index. Example: [A,B,C] with InsertAt(1,X)
            // gives [A,X,B,C].
            Array.Copy(this._items, index, this._items, index + 1, this._size - index);
            this._size++;
            this._items[index] = Object;
        }

        /// <summary>
        /// <para>Αφαιρεί το Object.</para>
        /// <para>Remove Object.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public bool RemoveItem(T Object)
        {
            int n = this.GetObjectRealPosition(Object);
            if (n == -1)
                return false;
            RemoveAt(n);
            return true;
        }

        /// <summary>
        /// Holds the search target for the FindIndex predicates, which receive only the element. It
        /// is reset after each search so no reference stays behind.
        /// </summary>
        T mMatchToItem = default(T);
        private bool MatchObject(T obj)
        {
            return Object.ReferenceEquals(obj, mMatchToItem);
        }
        private bool MatchObjectValueType(T obj)
        {
            // Value types compare with Equals, so equal values match; reference types use identity
            // in MatchObject.
            return obj.Equals(mMatchToItem);
        }
        /// <summary>
        /// <para>Παίρνει το object από το array.</para>
        /// <para>Gets the object from array,</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public int GetObjectRealPosition(T Object)
        {
            if (Object == null)
                return -1;
            // While the dictionary exists, it is the only source: items absent from it give -1
            // even if they are in the array. Only Swap keeps it in step; other edits leave the
            // positions as they were when it was built.
            if (mSwapDictionary != null)
            {
                if (mSwapDictionary.ContainsKey(Object))
                    return mSwapDictionary[Object];
                return -1;
            }

            mMatchToItem = Object;
            int index = -1;
            if (typeof(T).IsValueType)
                index = System.Array.FindIndex(_items, 0, this.Count, MatchObjectValueType);
            else
                index = System.Array.FindIndex(_items, 0, this.Count, MatchObject);
            mMatchToItem = default(T);
            return index;
        }

        /// <summary>
        /// Built by MakeIndexDictionary for repeated lookups. It is keyed by T's equality, not by
        /// identity.
        /// </summary>
        Dictionary<T, int> mSwapDictionary = null;
        /// <summary>
        /// <para>Creates a dictionaty of the items in the collection.</para>
        /// <para>Δημιουργεί ένα dictionary με τα αιτικέιμενα του πίνακα.</para>
        /// </summary>
        public void MakeIndexDictionary()
        {
            // Dictionary.Add throws on an item that appears twice or is null, so every item must
            // be distinct and non-null.
            mSwapDictionary = new Dictionary<T, int>();
            int index = 0;
            foreach (T obj in this)
            {
                mSwapDictionary.Add(obj, index);
                index++;
            }
        }
        /// <summary>
        /// Clears the dictionary.
        /// Σβήνει το dictionary.
        /// </summary>
        public void ClearIndexDictionary()
        {
            mSwapDictionary = null;
        }
        /// <summary>
        /// <para>ανταλλάζει την θέση των αντικειμένων Object1 και Object2 στον πίνακα.</para>
        /// <para>Swapp the position of the objects Object1 and Object2 in the array.</para>
        /// </summary>
        ///<log date="13/02/2006">Creation Date</log>
        public bool Swap(T Object1, T Object2)
        {
            if (Object1 == null || Object2 == null)
                return false;
            // The same instance counts as a successful swap with nothing to do.
            if (Object.ReferenceEquals(Object1, Object2))
                return true;
            int O1pos = -1, O2pos = -1;
            // Both positions are found before either write, so the second lookup sees the original
            // layout.
            O1pos = GetObjectRealPosition(Object1);
            if (O1pos < 0)
                return false;
            O2pos = GetObjectRealPosition(Object2);
            if (O2pos < 0)
                return false;
            this[O1pos] = Object2;
            this[O2pos] = Object1;
            // Re-keys both items to their new positions so later lookups stay correct.
            if (mSwapDictionary != null)
            {
                if (mSwapDictionary.ContainsKey(Object1))
                {
                    mSwapDictionary.Remove(Object1);
                    mSwapDictionary.Add(Object1, O2pos);
                }
                if (mSwapDictionary.ContainsKey(Object2))
                {
                    mSwapDictionary.Remove(Object2);
                    mSwapDictionary.Add(Object2, O1pos);
                }

            }
            return true;
        }
        /// <summary>
        /// <para>Αλλάζει την σειρά της οθήσης ενός object στον</para>
        /// <para>Change an object position in array</para>
        /// </summary>
        ///<param name="Object">Object.</param>
        ///<param name="ToBack">True αν το item πρέπει να είναι το πρώτο στοιχείο του.</param>
        ///<log date="13/02/2006">Creation Date</log>
        public void ChangeOrder(T Object, bool ToBack)
        {
            // Nothing to reorder with fewer than two items. An item that is not found leaves the
            // array unchanged.
            if (_size <= 1)
                return;
            if (!RemoveItem(Object))
                return;
            // RemoveItem shrank the array by one and freed the last slot, so restoring the count
            // needs no reallocation. ToBack puts the item at index 0 by shifting the rest right;
            // otherwise it goes last. Example: [A,B,C] with B gives [B,A,C] for ToBack and [A,C,B]
            // otherwise.
            this._size++;
            this.EnsureCapacity(this._size);
            if (ToBack)
            {
                Array.Copy(this._items, 0, this._items, 1, this._size - 1);
                this._items[0] = Object;
                return;
            }
            this._items[this._size - 1] = Object;
        }
        /// <summary>
        /// <para>Προσθέτει μια range από objects στο array.</para>
        /// <para>Προστίθεται στο τέλος του array.</para>
        /// <para>Add a range of objects to array.</para>
        /// <para>Insert at the end of the array.</para>
        /// </summary>
        ///<param name="c">The range of objects.</param>
        ///<log date="17/10/2005">Creation Date</log>
        public virtual void AddRange(vdArray<T> c)
        {
            this.InsertRange(this._size, c);
        }
        /// <summary>
        /// <para>Εισάγει range at index στο array.</para>
        /// <para>Range insert at array.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public void InsertRange(int index, vdArray<T> c)
        {
            // An empty source does nothing. Otherwise the tail from index is shifted right by
            // count before the source is copied in. Example: [A,B,C] with InsertRange(1,[X,Y])
            // gives [A,X,Y,B,C].
            int count = c.Count;
            if (count <= 0)
                return;
            this.EnsureCapacity(this._size + count);
            if (index < this._size)
            {
                Array.Copy(this._items, index, this._items, index + count, this._size - index);
            }
            c.CopyTo(this._items, index);
            this._size += count;
        }
        /// <summary>
        /// <para>Αφαιρεί nitems items του array.</para>
        /// <para>Remove nitems items from array.</para>
        /// </summary>
        ///<log date="13/02/2006">Creation Date</log>
        public bool RemoveRange(int startindex, int nitems)
        {
            // The start must be a live index, and nitems is clamped to the items after it.
            // Example: Count 5 with RemoveRange(3,10) removes 2 items. Returns false when nothing
            // is removed.
            if (!IsValidRemoveIndex(startindex))
                return false;
            nitems = Math.Min(nitems, Count - startindex);
            if (nitems <= 0)
                return false;
            try 
            { 
                // The remaining tail moves left, then the vacated last nitems slots are cleared
                // before the count drops.
                Array.Copy(_items, startindex + nitems, _items, startindex, _size - startindex - nitems);
                for (int i = 1; i <= nitems; i++)
                    _items[_size - i] = default(T);
                this._size -= nitems;
            }
            catch { return false; }
            return true;

        }
        /// <summary>
        /// <para>Επιστέφει το item στην θέση index.</para>
        /// <para>Επιστέφει το index item.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public virtual T this[int index]
        {
            get
            {
                // Bounds are checked against Count, not capacity, so spare slots are never
                // reachable here.
                if (!this.IsValidIndex(index))
                {
                    throw new ArgumentOutOfRangeException("vdArray:(index < 0 || index >= _size)");
                }
               
                return this._items[index];
            }
            set
            {
                if (!this.IsValidIndex(index))
                {
                    throw new ArgumentOutOfRangeException("vdArray:(index < 0 || index >= _size)");
                }
                this._items[index] = value;
            }
        }
        /// <summary>
        /// <para>Προσθέτει το object στο array.</para>
        /// <para>Insert the object to array.</para>
        /// </summary>
        ///<log date="17/10/2005">Creation Date</log>
        public virtual bool AddItem(T value)
        {
            // Grows only when full. If growth is refused at MaxItems, the length is unchanged and
            // false is returned.
            if(this._size == this._items.Length)
                this.EnsureCapacity(this._size + 1);
            if (this._size == this._items.Length)
                return false;
            this._items[this._size] = value;
            this._size++;
            return true;
        }

        /// <summary>
        /// <para>Returns an Enumerator in order to iterate all the array items.</para>
        /// <para>Επιστρέφει ένα Enumerator για να επαναληφθούν όλα τα items τι συλλογής.</para>
        /// </summary>
        public System.Collections.Generic.IEnumerator<T> GetEnumerator()
        {
            return new Enumerator(this);
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return new Enumerator(this);
        }

        /// <summary>
        /// <para>Επιστρέφει συμβολοσειρά με τα αντικείμενα που περιέχονται ουν το πακο.</para>
        /// <para>Returns information about the items inside the array.</para>
        /// </summary>
        public override string ToString()
        {
            return Count.ToString() + " Items";
        }

        /// <summary>
        /// <para>Copy from target array to this array.</para>
        /// <para>Εντολή αντιγραφής από το target array στο this array.</para>
        /// </summary>
        ///<param name="_array">The target array to copy.</param>
        ///<log date="15/11/2005">Creation Date</log>
        public void CopyFrom(Object _array)
        {
            // Null is ignored and leaves the contents unchanged; a non-array throws. Existing
            // items are discarded and replaced by a copy of the array's elements, which must be
            // assignable to T.
            if (_array == null)
                return;
            if (!(_array is Array))
                throw new Exception("Incorect aguments in CopyFrom method");
            RemoveAll();
            Array array = (Array)_array;
            EnsureCapacity(this._size + array.Length);
            array.CopyTo(_items, 0);
            this._size = array.Length;
        }
        private void CopyTo(Array array, int index)
        {
            // Copies only live items.
            Array.Copy(this._items, 0, array, index, Count);
        }

        /// <summary>
        /// <para>Serialization function</para>
        /// <para>Συνάρτηση serialization</para>
        /// </summary>
        ///<param name="serializer">Serialization object vdXmlSerializer or vdXdfSerializer.</param>
        ///<log date="02/07/2002">Creation Date</log>
        public virtual void Serialize(Serializer serializer)
        {
            // The count is written before the items so DeSerialize can size the storage once.
            serializer.Serialize(this.Count, "_Count");
            foreach (object k in this)
            {
                serializer.Serialize(k, "_Item");
            }
        }

        /// <summary>
        /// <para>DeSerialization function</para>
        /// <para>Συνάρτηση DeSerialization</para>
        /// </summary>
        ///<param name="deserializer">DeSerialization object vdXmlDeSerializer or vdFileDeSerializer.</param>
        ///<log date="02/07/2002">Creation Date</log>
        public virtual bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // _Count only pre-sizes the storage: capacity never shrinks and is capped at MaxItems,
            // and the count itself comes from the items added. An _Item with a null value is
            // reported as unhandled.
            if (fieldname == "_Count")
                Capacity = Math.Max(Capacity, Math.Min((int)value, this.MaxItems));
            else if (fieldname == "_Item" && value != null)
            {
                // In recover mode, items whose runtime type is not exactly T, including
                // subclasses, are skipped but reported as handled. Otherwise a wrong type makes
                // the cast throw.
                if (deserializer.RecoverMode && typeof(T) != value.GetType())
                    return true;
                AddItem((T)value);
            }
            else
                return false;
            return true;

        }

        /// <summary>
        /// <para>Sorts the array as the comparer object gives.</para>
        /// <para>Ταξινομεί το array με την μέθοδο που ο comparer ορίζει.</para>
        /// </summary>
        ///<log date="15/02/2006">Creation Date</log>
        public void Sort()
        {
            // Sorts only the live items with the default comparer. Array.Sort throws
            // InvalidOperationException when the items cannot be compared.
            Array.Sort<T>(_items, 0, this.Count);
        }
        /// <summary>
        /// <para>Sorts the array as the comparer object gives.</para>
        /// <para>Ταξινομεί το array με την μέθοδο που ο comparer ορίζει.</para>
        /// </summary>
        ///<log date="15/02/2006">Creation Date</log>
        public void Sort(IComparer<T> comparer)
        {
            Array.Sort<T>(_items, 0, this.Count, comparer);
        }

        /// <summary>
        /// <para>Sorts an array of keys as the comparer object gives.</para>
        /// <para>Ταξινομεί το array με την βάση τον keys.</para>
        /// </summary>
        ///<log date="15/02/2006">Creation Date</log>
        public void SortByKeys(Array keys)
        {
            // keys is reordered in step with the items over the first Count entries, so it needs
            // at least Count elements.
            Array.Sort(keys, _items, 0, this.Count, null);
        }

        /// <summary>
        /// Exchange sort using the non-generic Comparer.Default; each out-of-order pair is swapped
        /// in place.
        /// </summary>
        private void SimpleSort()
        {
            for (int i = 0; i < this.Count; i++)
                for (int j = i + 1; j < this.Count; j++)
                {
                    if (Comparer.Default.Compare(this[i], this[j]) > 0)
                    {
                        T tmp = this[i];
                        this[i] = this[j];
                        this[j] = tmp;
                    }
                }
        }
    }
}
