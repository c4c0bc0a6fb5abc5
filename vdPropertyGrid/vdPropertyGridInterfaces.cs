// The delegates and COM interfaces of the property grid control, which only the other copy of the control
// (022_vdPropertyGrid/src/vdPropertyGrid/vdPropertyGrid.cs) holds.
using System;
using System.Runtime.InteropServices;

namespace vdPropertyGrid
{
    #region Delegates
    [ComVisible(false)]
    public delegate void PropertyValueChangedDelegate(String propertyName, [MarshalAs(UnmanagedType.Struct)] ref Object OldValue);
    [ComVisible(false)]
    public delegate void SelectedGridItemChangedDelegate(String oldComponentTypeName, String oldPropertyName,
        String newComponentTypeName, String newPropertyName, ref Boolean cancel);
    [ComVisible(false)]
    public delegate void SelectedObjectChangeDelegate([MarshalAs(UnmanagedType.IDispatch)] Object newObject, ref Boolean cancel);
    #endregion

    /// <summary>
    /// Interface for vdPropertyGridEvents 
    /// </summary>
    [Guid("C9254727-5116-4D2B-AD1F-632199B65B39")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComVisible(true)]
    public interface IvdPropertyGridEvents
    {
        [DispId(10)]
        void PropertyValueChanged(String propertyName, [MarshalAs(UnmanagedType.Struct)] ref Object OldValue);
        [DispId(11)]
        void FilterVisibilityProperty(String ComponentTypeName, String PropertyName, ref Boolean isvisible);
        [DispId(12)]
        void FilterReadOnlyProperty(String ComponentTypeName, String PropertyName, ref Boolean isreadonly);
        [DispId(13)]
        void SelectedGridItemChanged(String oldComponentTypeName, String oldPropertyName,
            String newComponentTypeName, String newPropertyName, ref Boolean cancel);
        [DispId(14)]
        void SelectedObjectChange([MarshalAs(UnmanagedType.IDispatch)] Object newObject, ref Boolean cancel);
    }

    /// <summary>
    /// Interface for vdPropertyGrid
    /// </summary>
    [Guid("62629E45-34AC-4F3B-8427-0417B21E058C")]
    [ComVisible(true)]
    public interface IvdPropertyGrid
    {

        /// <summary>
        /// Called when the database has been changed and you need to refresh the grid.
        /// </summary>
        void RefreshGrid();
        /// <summary>
        /// Gets or sets the selected object
        /// </summary>
        Object SelectedObject { get; set; }
        /// <summary>
        /// Clears the control
        /// </summary>
        void Clear();
        /// <summary>
        /// Gets and sets the font of the grid.
        /// </summary>
        string Font { get; set; }
        /// <summary>
        /// Gets or sets wether the grid is ReadOnly or not.
        /// </summary>
        bool ReadOnly { get; set; }
        /// <summary>
        /// Gets or sets wether the grid to group the items in the equal types category or not.
        /// </summary>
        bool UseGroupItems { get; set; }
        /// <summary>
        /// Gets or sets the number of maximum allowable objects to be grouped.
        /// </summary>
        int MaxSelectedObjectDisplay { get; set; }
        /// <summary>
        /// Gets or sets wether the combobox will get the Figures in the combo box.
        /// </summary>
        bool ShowSingleFiguresinComboBox { get; set; }
    }

}
