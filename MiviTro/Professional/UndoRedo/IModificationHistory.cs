/*
 * Defines the COM-visible undo and redo history. Values are stored per object and property name
 * and may be grouped, and both stacks can be read back as PropertyValue arrays.
 */
using System.Runtime.InteropServices;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.UndoRedo
{
    [
      System.Runtime.InteropServices.ComVisibleAttribute(true),
      System.Runtime.InteropServices.GuidAttribute("B2D334CF-D9CC-4F7B-976E-EE3C16C03FC8")
    ]
    public interface IModificationHistory
    {
        void Clear();
        bool Enable{get;}
        void PopEnable();
        /// <summary>
        /// Enable is read-only here, so through this interface it changes only by PushEnable and
        /// PopEnable.
        /// </summary>
        void PushEnable(bool bvalue);
        void Redo();
        void Store(object propObject, string propName, object propVal);
        void StoreEx(object propObject,string propName, object newvalue);
        void StoreUndoGroup(bool begin);
        void Undo();
        int UndoStackLength { get; }
        int RedoStackLength { get; }
        PropertyValue[] GetUndoItemArray();
        PropertyValue[] GetRedoItemArray();
        void StoreUndoGroup(bool begin, string description);
    }
}
