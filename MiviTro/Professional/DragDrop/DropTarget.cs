/*
 * Handles drag and drop onto a layout. Serialized drawing data, either raw VDML bytes or a VDML
 * memory stream, is loaded into a temporary document, merged as a block and placed as an insert at
 * the drop point; dropped files in an openable format are attached as external references instead.
 * OnDragEnter builds a preview insert and, while useAmove is set, starts a translation action that
 * carries the preview with the mouse. OnDragOver feeds mouse positions to that action, or moves
 * and repaints the preview itself when there is no action. OnDragDrop or OnDragLeave ends the
 * action, and only OnDragDrop loads the data again and adds a new insert to the layout, inside one
 * undo group. UpdateDataObject runs first in the enter, over and drop handlers, so a changed data
 * object discards the cached preview.
 */
using System;
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;
using System.IO;
using MiviTro.Actions;
using System.Drawing;

namespace MiviTro.Professional.DragDrop
{
	/// <summary>
	/// A class that accept for a layout insert or files from a window explore. 
	/// </summary>
	public sealed class DropTarget: MiviTro.Serialize.BaseObject, IDropTarget
	{
		/// <summary>
		/// Preview insert built by CreateInsertFromDataObject. It is drawn during the drag but
		/// never added to the layout's entities. It is cleared when the data object changes and on
		/// Dispose.
		/// </summary>
		private vdInsert Winsert;
		private vdLayout mLayout;
		/// <summary>
		/// Last data object seen, compared by reference only to detect that a different drag has
		/// started.
		/// </summary>
		private IDataObject mDataObject;
		/// <summary>
		/// Translation action that runs from OnDragEnter until OnDragDrop or OnDragLeave; null
		/// whenever no preview is being dragged by it.
		/// </summary>
		private ActionGetTranfromSelection AMove;
		/// <summary>
		/// Selects how the preview follows the mouse: true starts AMove in OnDragEnter, false makes
		/// OnDragOver move Winsert and repaint directly.
		/// </summary>
		private bool useAmove = true;
		/// <summary>
		/// constructs a new drop target based on a specific layout parnet.
		/// </summary>
		/// <param name="layout"></param>
		public DropTarget(vdLayout layout)
		{
			mLayout=layout;
		}
		
		
		/// <summary>
		/// A new data object drops the preview, so the next OnDragEnter rebuilds it; OnDragOver
		/// does nothing while Winsert is null.
		/// </summary>
		private void UpdateDataObject(DragEventArgs e)
		{
			if (e.Data ==mDataObject)
				return;
			mDataObject=e.Data;
			Winsert=null;
		}

		/// <summary>
		/// Control of the layout's active action render, null without a layout; handlers check it
		/// before they touch the cursor or convert coordinates.
		/// </summary>
		private System.Windows.Forms.Control control
		{
			get{if (mLayout==null) return null;
				return mLayout.ActiveActionRender.control;}
		}
		/// <summary>
		/// Paint delegate handed to ScreenPaintWithDelegate by OnDragOver; it refreshes the
		/// preview's geometry before drawing it on the given render.
		/// </summary>
		private void DrawOverAll(ActionWrapperRender render)
		{
			if (mLayout==null || Winsert==null || control==null)
				return;
			Winsert.Update();
			Winsert.Draw(render);
		}
		
		/// <summary>
		/// Can recieve Dropped Data.
		/// </summary>
		/// <param name="e">e.data(IDataObject) contains bytes for a serialized document(in vdml,vdcl,or vdf format)</param>
		public void OnDragDrop(DragEventArgs e)
		{
            // The preview action is closed before any other test, so it ends even when the drop is
            // then rejected.
            UpdateDataObject(e);
            if (AMove != null)
            {
                AMove.Hide();
                AMove.FinishAction(AMove);
                AMove = null;
            }
            if (mLayout == null || control == null)
            {
                return;
            }
			
			if (e.Effect==DragDropEffects.None)
				return;
			MemoryStream _memStream=null;
            // Raw bytes are preferred, the stream format is tried only when no bytes were found,
            // and file drops are handled only when neither gave a stream.
            if (_memStream == null && e.Data.GetDataPresent(vdDocument.ClipboardVDMLBytesFormat))
            {
                byte[] _bytes = (byte[])e.Data.GetData(vdDocument.ClipboardVDMLBytesFormat);
                if (_bytes != null)
                {
                    _memStream = new MemoryStream(_bytes);
                }
            }
            if (_memStream == null && e.Data.GetDataPresent (vdDocument.ClipboardVDMLFormat))
                _memStream=e.Data.GetData (vdDocument.ClipboardVDMLFormat) as MemoryStream; 
			if (_memStream==null)
			{
				// Wrapping the data in a DataObject gives access to GetFileDropList. If at least
				// one file passes the format check, each listed file is attached at the default
				// point.
				DataObject _obj=new DataObject(e.Data);
				if (ContainsValidDropFile(_obj,mLayout))
				{
					System.Collections.Specialized.StringCollection _fileNames=_obj.GetFileDropList();
					foreach (string _file in _fileNames)
                        mLayout.Document.XrefAttach(_file, new Geometry.gPoint(), mLayout.LayoutOrViewPortEntities());
				}
				return;
			}
            // The wait cursor stays until the previous cursor is restored at the end of the
            // method.
            Cursor _previous = control.Cursor;
            control.Cursor = Cursors.WaitCursor;
            bool luc = false;
            // The temporary document takes the top-most document's open flags, so the dropped data
            // is read with the same options as the drawing.
            vdDocument _tempdocument = new vdDocument (true);
            _tempdocument.Openflags |= mLayout.Document.TopMostDocumet.Openflags;
            try
            {
                // Progress from the load is relayed to the layout's document. Any exception from
                // the load is swallowed and leaves luc false, so nothing is inserted.
                _tempdocument.OnProgress += new ProgressEventHandler(doc_OnProgress);
                _tempdocument.OnProgressStart += new ProgressStartEventHandler(doc_OnProgressStart);
                _tempdocument.OnProgressStop += new ProgressStopEventHandler(doc_OnProgressStop);
                luc = _tempdocument.LoadFromMemory(_memStream);
                _tempdocument.OnProgress -= new ProgressEventHandler(doc_OnProgress);
                _tempdocument.OnProgressStart -= new ProgressStartEventHandler(doc_OnProgressStart);
                _tempdocument.OnProgressStop -= new ProgressStopEventHandler(doc_OnProgressStop);
            }
            catch
            {
            }
			if (luc)
			{
                // The block merge and the new insert are bracketed as one undo group, so a single
                // undo removes both.
                mLayout.Document.UndoHistory.StoreUndoGroup (true);
                // The whole temporary document becomes a new block whose name is made unique from
                // the prefix, so repeated drops never collide.
                vdBlock _tempBlock = mLayout.Document.Blocks.AddFromDocument(mLayout.Document.Blocks.getUniqueTableName ("VDCLIP_6_"),_tempdocument, vdDocument.MergeTablesFlags.CreateNew);					
				if (_tempBlock!=null)
				{
					vdInsert _tempInsert=new vdInsert ();
                    _tempInsert.SetUnRegisterDocument(mLayout.Document);
                    _tempInsert.setDocumentDefaults();
					_tempInsert.Block=_tempBlock;
                    // The world drop point is converted into user coordinates and given unit scale
                    // and no rotation. Transformby then moves the insert, point included, back
                    // into world space, so it lands on the drop point in the user coordinate
                    // system.
                    _tempInsert.InsertionPoint = mLayout.Document.World2UserMatrix.Transform(GetWorldDragEventPosition(e));
					_tempInsert.Xscale=1;_tempInsert.Yscale=1;_tempInsert.Rotation=0;
					_tempInsert.Transformby (mLayout.Document.User2WorldMatrix);
					_tempInsert.CreateDefaultAttributes ();
					mLayout.LayoutOrViewPortEntities().AddItem (_tempInsert);
                    _tempInsert.Update();
					_tempInsert.Invalidate ();
				}
                mLayout.Document.UndoHistory.StoreUndoGroup (false);
			}
			// The temporary document is disposed once its content has been merged into the block.
			_tempdocument.Dispose();
			control.Cursor=_previous ;
		}

        /// <summary>
        /// e.X and e.Y are screen coordinates. PointToClient makes them control pixels,
        /// CursorPosCCS maps them to a layout point, and User2WorldMatrix maps that to world.
        /// Without a control the screen point is used unconverted; without a layout the origin is
        /// returned.
        /// </summary>
        private MiviTro.Geometry.gPoint GetWorldDragEventPosition(DragEventArgs e)
        {
            if (mLayout == null)
                return new gPoint();
            Point _point = new Point(e.X, e.Y);
            if (control != null)
                _point = control.PointToClient(_point);
            return mLayout.Document.User2WorldMatrix.Transform(mLayout.CursorPosCCS(_point));
        }


		
		/// <summary>
		/// Builds the preview with the same loading steps as OnDragDrop, but with an empty block
		/// name and without adding the insert to the layout or the undo history. It returns null
		/// for file drops, for unreadable data, or when more than one overall action is active.
		/// </summary>
		private vdInsert CreateInsertFromDataObject(DragEventArgs e)
		{
            IDataObject _dataobject = e.Data;
            if (_dataobject == null || mLayout ==null || control==null)
                return null;
			// This check happens before the cursor is changed, so the early return leaves the
			// cursor alone.
			if (mLayout.OverAllActiveActions!=null && mLayout.OverAllActiveActions.Count > 1)
				return null;
            vdInsert _tempInsert = null;
            Cursor _previous = control.Cursor;
            control.Cursor = Cursors.WaitCursor;
            MemoryStream _memStream = null;
            if (_memStream == null && _dataobject.GetDataPresent(vdDocument.ClipboardVDMLBytesFormat))
            {
                byte[] _bytes = (byte[])_dataobject.GetData(vdDocument.ClipboardVDMLBytesFormat);
                if (_bytes != null)
                {
                    _memStream = new MemoryStream(_bytes);
                }
            }
            if (_memStream == null && _dataobject.GetDataPresent(vdDocument.ClipboardVDMLFormat))
                _memStream = _dataobject.GetData(vdDocument.ClipboardVDMLFormat) as MemoryStream;

            if (_memStream != null)
            {
                vdDocument _tempDocument = new vdDocument(true);
                _tempDocument.Openflags |= mLayout.Document.TopMostDocumet.Openflags;
                _tempDocument.OnProgress += new ProgressEventHandler(doc_OnProgress);
                _tempDocument.OnProgressStart += new ProgressStartEventHandler(doc_OnProgressStart);
                _tempDocument.OnProgressStop += new ProgressStopEventHandler(doc_OnProgressStop);

                bool luc = _tempDocument.LoadFromMemory(_memStream);
                _tempDocument.OnProgress -= new ProgressEventHandler(doc_OnProgress);
                _tempDocument.OnProgressStart -= new ProgressStartEventHandler(doc_OnProgressStart);
                _tempDocument.OnProgressStop -= new ProgressStopEventHandler(doc_OnProgressStop);
                if (luc)
                {
                    vdBlock _tempBlock = mLayout.Document.Blocks.AddFromDocument("", _tempDocument, vdDocument.MergeTablesFlags.CreateNew);
                    if (_tempBlock != null)
                    {
                        _tempInsert = new vdInsert();
                        _tempInsert.SetUnRegisterDocument(mLayout.Document);
                        _tempInsert.setDocumentDefaults();
                        _tempInsert.Block = _tempBlock;
                        _tempInsert.InsertionPoint = mLayout.Document.World2UserMatrix.Transform(GetWorldDragEventPosition(e));
                        _tempInsert.Xscale = 1; _tempInsert.Yscale = 1; _tempInsert.Rotation = 0;
                        _tempInsert.Transformby(mLayout.Document.User2WorldMatrix);
                        _tempInsert.CreateDefaultAttributes();
                        _tempInsert.Update();
                    }
                }
                _tempDocument.Dispose();
            }
			control.Cursor=_previous;
			return _tempInsert;
		}

        /// <summary>
        /// The three progress handlers forward the temporary document's events to the layout's
        /// document; after Dispose clears mLayout they do nothing.
        /// </summary>
        void doc_OnProgress(object sender, long percent, string jobDescription)
        {
            if (mLayout == null)
                return;
            mLayout.Document.RaiseProgress(percent, jobDescription);
        }

        void doc_OnProgressStop(object sender, string jobDescription)
        {
            if (mLayout == null)
                return;
            mLayout.Document.RaiseProgressStop(jobDescription);
        }

        void doc_OnProgressStart(object sender, string jobDescription, long meterLimit)
        {
            if (mLayout == null)
                return;
            mLayout.Document.RaiseProgressStart(jobDescription, meterLimit);
        }

		/// <summary>
		/// Occurs when the drop source first enters the operation reqister.
		/// </summary>
		/// <param name="e"></param>
		public void OnDragEnter(DragEventArgs e)
		{
			// Only Copy or Move effects get a preview. A preview kept from an earlier enter with
			// the same data object is reused rather than reloaded.
			UpdateDataObject (e);
			if (e.Effect == DragDropEffects.None)
				return;
			if ((e.Effect & (DragDropEffects.Copy|DragDropEffects.Move))==0)
				return;
			if (mLayout ==null || control == null)
				return;
			if (Winsert==null)
				Winsert=CreateInsertFromDataObject(e);
		    if (Winsert !=null  && useAmove)
			{
                // The graphics are refreshed first; the selection then holds only the preview, and
                // its insertion point in user coordinates is the base of the translation.
                mLayout.RefreshGraphicsControl(null);
				vdSelection _tempSelection=new vdSelection ();
				_tempSelection.AddItem (Winsert,false,vdSelection.AddItemCheck.Nochecking );
				AMove=new ActionGetTranfromSelection (mLayout.Document.World2UserMatrix.Transform(Winsert.InsertionPoint),
					mLayout,_tempSelection,ActionTransformParameter.Translation);
				AMove.ValueTypeProp=MiviTro.Actions.BaseAction.valueType.POINT;
				AMove.Render=mLayout.ActiveActionRender ;
				AMove.Start ();
				AMove.Show ();
			}
		}

		/// <summary>
		/// Occurs when the drop source leaves the operation register
		/// </summary>
		/// <param name="e"></param>
		public void OnDragLeave(System.EventArgs e)
		{
			// Ending the action and refreshing wipes the preview from the screen. Winsert is kept,
			// so re-entering with the same data reuses it.
			if (AMove != null)
			{
				AMove.Hide ();
				AMove.FinishAction (AMove);
				AMove=null;
                mLayout.RefreshGraphicsControl(null);
            }
            else if (Winsert !=null)
                mLayout.RefreshGraphicsControl(null);
        }
		/// <summary>
		/// Occurs  when the drop source drags over the drop target.
		/// </summary>
		/// <param name="e"></param>
		public void OnDragOver (DragEventArgs e)
		{
			// Ignores Copy and Move filtering failures and drags without a preview. With AMove the
			// drag is turned into a left-button mouse move in client coordinates.
			UpdateDataObject (e);
			if (e.Effect == DragDropEffects.None)
				return;
			if ((e.Effect & (DragDropEffects.Copy|DragDropEffects.Move))==0)
				return;
			if (mLayout ==null || Winsert==null)
				return;
			System.Drawing.Point _point;
			_point=new System.Drawing.Point (e.X,e.Y);
			gPoint _world=GetWorldDragEventPosition(e);
			if (AMove!=null)
			{
				if (control != null)
					_point=control.PointToClient (_point);
				MouseEventArgs _tempMouseEventArgs=new MouseEventArgs(MouseButtons.Left,0,_point.X,_point.Y,0);
				AMove.MouseMove (_tempMouseEventArgs,_world,_world);
			}
			else
			{
                // The repaint is skipped while the point is within half a pixel of the last one;
                // with PixelSize 0.2, moves of about 0.1 world units or less change nothing.
                if (Winsert.InsertionPoint.AreEqual(_world, mLayout.ActiveActionRender.PixelSize / 2))
                    return;
                Winsert.InsertionPoint = _world;
                mLayout.RefreshGraphicsControl(null);
                mLayout.ScreenPaintWithDelegate(mLayout.ActiveActionRender, DrawOverAll);
			}
		}

		
		/// <summary>
		/// True when at least one dropped file is accepted by the top-most document's
		/// IsvalidOpenFormat; false without a layout or document.
		/// </summary>
		private static bool ContainsValidDropFile(DataObject dataobject,vdLayout layout)
		{
			if (dataobject.GetDataPresent("FIleDrop")==false)
				return false;
			if (layout==null || layout.Document==null)
				return false;
			System.Collections.Specialized.StringCollection _filenames=dataobject.GetFileDropList();
			foreach (string _filename in _filenames)
			{
				if (layout.Document.TopMostDocumet.IsvalidOpenFormat(_filename)==true)
					return true;
			}
			return false;
		}
		/// <summary>
		/// 
		/// </summary>
		/// <param name="e"></param>
		/// <param name="layout">a layout or viewport for drop target</param>
		/// <returns></returns>
		public static DragDropEffects GetDefualtEffect(DragEventArgs e,vdLayout layout)
		{
			// Recognized data yields Copy when Copy is allowed and KeyState has bit 8, the Ctrl
			// key, set; otherwise it yields Move. Unrecognized data keeps e.Effect unchanged.
			DataObject _dataobject=new DataObject (e.Data );
			if (_dataobject.GetDataPresent (vdDocument.ClipboardVDMLFormat)==true ||
                _dataobject.GetDataPresent(vdDocument.ClipboardVDMLBytesFormat) == true ||
				ContainsValidDropFile (_dataobject,layout)==true)
			{
				if ((e.AllowedEffect & (DragDropEffects.Copy )) !=0)
					if ((e.KeyState & 8)==8)
						return DragDropEffects.Copy;
				return DragDropEffects.Move;
			}
			return e.Effect;
		}
		#region IDisposable Members
		/// <summary>
		/// Drops the layout, preview and data object references, so later handlers stop at their
		/// null layout checks.
		/// </summary>
		public override void Dispose()
		{
            base.Dispose();
            mLayout = null;
			Winsert=null;
			mDataObject=null;
		}
		#endregion
	}
}
