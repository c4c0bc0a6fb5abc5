/*
 * Replaces a native window's procedure with a static managed one so that the window shows a
 * vdPrint preview. AttachPreview subclasses the handle through SetWindowLong and records the old
 * procedure, the printer and the handle in a PrinterPreviewObject. That object is stored in a
 * static dictionary keyed by handle, and the client area is then invalidated. Each message
 * reaching AttachPreviewWindowProc looks up its object by handle: paint draws the printer's
 * bitmap, size triggers a repaint, destroy restores the old procedure and drops the entry, and
 * other messages go to the old procedure. User32Lib holds the P/Invoke signatures and structures
 * used throughout.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Professional.vdObjects;

namespace IxreNia
{
    public static class User32Lib
    {
        #region " Win API Wrapper"

        const string USER32DLL = "user32";

        [DllImport(USER32DLL, CharSet = CharSet.Auto)]
        public static extern bool GetClientRect(IntPtr hWnd, [In, Out] ref RECT rect);

        [DllImport(USER32DLL, CharSet = CharSet.Auto)]
        public static extern bool InvalidateRect(IntPtr hWnd, ref RECT rect, bool erase);

        [DllImport(USER32DLL, CharSet = CharSet.Auto)]
        public static extern UInt32 SetTimer(IntPtr hWnd, UInt32 nIDEvent, UInt32 uElapse, IntPtr lpTimerFunc);

        [DllImport(USER32DLL, CharSet = CharSet.Auto)]
        public static extern bool KillTimer(IntPtr hWnd, UInt32 nIDEvent);

        /// <summary>
        /// Both exports share one managed signature under different entry points; callers go
        /// through the SetWindowLong wrapper below, which chooses between them.
        /// </summary>
        [DllImport("user32", EntryPoint = "SetWindowLong", CharSet = CharSet.Auto)]
        public static extern IntPtr SetWindowLongPtr32(IntPtr hWnd, int nIndex, IntPtr dwNewLong);
        [DllImport("user32", EntryPoint = "SetWindowLongPtr", CharSet = CharSet.Auto)]
        public static extern IntPtr SetWindowLongPtr64(IntPtr hWnd, int nIndex, IntPtr dwNewLong);

        [DllImport(USER32DLL, CharSet = CharSet.Auto)]
        public static extern IntPtr CallWindowProc(IntPtr wndProc, IntPtr hWnd, int msg, IntPtr wParam, IntPtr lParam);

        [DllImport(USER32DLL, CharSet = CharSet.Auto)]
        public static extern IntPtr DefWindowProc(IntPtr hWnd, int msg, IntPtr wParam, IntPtr lParam);

        [DllImport(USER32DLL, CharSet = CharSet.Auto)]
        public static extern bool IsWindow(IntPtr hWnd);

        [DllImport(USER32DLL, EntryPoint = "BeginPaint", CharSet = CharSet.Auto)]
        public static extern IntPtr IntBeginPaint(IntPtr hWnd, [In, Out] ref PAINTSTRUCT lpPaint);

        [DllImport(USER32DLL, EntryPoint = "EndPaint", CharSet = CharSet.Auto)]
        public static extern bool IntEndPaint(IntPtr hWnd, ref PAINTSTRUCT lpPaint);

        #endregion

        /// <summary>
        /// Returns the previous value stored at nIndex; callers here pass -4 (GWL_WNDPROC), so the
        /// result is the window procedure being replaced.
        /// </summary>
        public static IntPtr SetWindowLong(IntPtr hWnd, int nIndex, IntPtr dwNewLong)
        {
            //Use 64 bit if the context of the pointer is 64 bit, otherwise use 32 bit context.
            if (IntPtr.Size == 4)
                return SetWindowLongPtr32(hWnd, nIndex, dwNewLong);
            else
                return SetWindowLongPtr64(hWnd, nIndex, dwNewLong);
        }

        #region " RECT & PAINTSTRUCT structure"

        /// <summary>
        /// Holds edges rather than a size, so right and bottom are positions, not width and height.
        /// </summary>
        public struct RECT
        {
            public int left;
            public int top;
            public int right;
            public int bottom;

            public RECT(int left, int top, int right, int bottom)
            {
                this.left = left;
                this.top = top;
                this.right = right;
                this.bottom = bottom;
            }

            public RECT(System.Drawing.Rectangle r)
            {
                this.left = r.Left;
                this.top = r.Top;
                this.right = r.Right;
                this.bottom = r.Bottom;
            }

            /// <summary>
            /// Converts width and height to edges, e.g. (10, 20, 100, 50) gives left 10, top 20,
            /// right 110, bottom 70.
            /// </summary>
            public static RECT FromXYWH(int x, int y, int width, int height)
            {
                return new RECT(x, y, x + width, y + height);
            }

            public System.Drawing.Size Size
            {
                get { return new System.Drawing.Size(this.right - this.left, this.bottom - this.top); }
            }

            /// <summary>
            /// Converts edges back to width and height; for the example above that is 100 by 50,
            /// computed the same way as Size.
            /// </summary>
            public System.Drawing.Rectangle Rect
            {
                get { return new System.Drawing.Rectangle(this.left, this.top, this.right - this.left, this.bottom - this.top); }
            }

        }

        /// <summary>
        /// Laid out to match the Win32 PAINTSTRUCT, with the rcPaint rectangle flattened into four
        /// ints and the 32 reserved bytes as eight ints, so BeginPaint can fill it by reference.
        /// </summary>
        public struct PAINTSTRUCT
        {
            public IntPtr hdc;
            public bool fErase;
            public int rcPaint_left;
            public int rcPaint_top;
            public int rcPaint_right;
            public int rcPaint_bottom;
            public bool fRestore;
            public bool fIncUpdate;
            public int reserved1;
            public int reserved2;
            public int reserved3;
            public int reserved4;
            public int reserved5;
            public int reserved6;
            public int reserved7;
            public int reserved8;
        }

        #endregion

    }

    class PrinterPreviewObjectList
    {
        #region " Static Functions "

        /// <summary>
        /// The window procedure is static and shared by every subclassed window, so this map is how
        /// it finds the printer for the window that received a message.
        /// </summary>
        public static Dictionary<System.IntPtr, PrinterPreviewObject> PrintPreviewDictionary = new Dictionary<System.IntPtr, PrinterPreviewObject>();

        /// <summary>
        /// Returns false when the handle is zero, the delegate can't be built, or SetWindowLong
        /// returns zero; returns true once the entry is stored and a repaint is queued.
        /// </summary>
        public static bool AttachPreview(long WindowHandle, vdPrint vdprinter)
        {
            // Undoes a current attachment to the same handle first, restoring its old procedure
            // before subclassing again.
            DetachPreview(WindowHandle, true); //first ensure that we deatch our preview window.
            if (WindowHandle == 0) return false;
            IntPtr winProc = PrinterPreviewObject.GetPrinterPreviewDelegate();
            if (winProc == IntPtr.Zero)
            {
                return false;
            }
            IntPtr h = new IntPtr(WindowHandle);
            // Installs the managed procedure and gets back the one it replaces, which later
            // messages are forwarded to.
            IntPtr oldwinproc = User32Lib.SetWindowLong(h, -4, winProc);
            // A zero result is taken as failure, and nothing is recorded for the handle.
            if (oldwinproc == IntPtr.Zero)
            {
                return false;
            }
            PrinterPreviewObject p = new PrinterPreviewObject();
            p.windowhandle = h;
            p.OldWinProc = oldwinproc;
            p.printer = vdprinter;
            PrintPreviewDictionary.Add(p.windowhandle, p);
            // Invalidating the whole client area with erase makes the window receive WM_PAINT,
            // which draws the first preview.
            User32Lib.RECT rect = new User32Lib.RECT();
            User32Lib.GetClientRect(h, ref rect);
            User32Lib.InvalidateRect(h, ref rect, true);
            return true;
        }

        /// <summary>
        /// Acts only on an entry that GetPreviewObject accepts as valid. It restores the saved
        /// procedure while the window still exists, then clears the fields so IsValid fails for
        /// this object; removeFromDictionary decides whether the entry is also dropped.
        /// </summary>
        public static void DetachPreview(long WindowHandle, bool removeFromDictionary)
        {
            IntPtr h = new IntPtr(WindowHandle);
            PrinterPreviewObject p = GetPreviewObject(h);
            if (p == null) return;
            if ((p.OldWinProc != IntPtr.Zero) && (p.windowhandle != IntPtr.Zero) && User32Lib.IsWindow(h))
            {
                // Writing back the old procedure returns the managed one, which is stored here
                // only to be cleared on the next line.
                p.OldWinProc = User32Lib.SetWindowLong(h, -4, p.OldWinProc);
            }
            p.OldWinProc = IntPtr.Zero;
            p.windowhandle = IntPtr.Zero;
            p.printer = null;
            if (removeFromDictionary) PrintPreviewDictionary.Remove(h);
        }

        /// <summary>
        /// Returns null for unknown handles and for entries that no longer pass IsValid, e.g. after
        /// the window was destroyed or DetachPreview cleared the fields.
        /// </summary>
        public static PrinterPreviewObject GetPreviewObject(IntPtr windowhandle)
        {
            if (!PrintPreviewDictionary.ContainsKey(windowhandle)) return null;
            PrinterPreviewObject p = null;
            if (!PrintPreviewDictionary.TryGetValue(windowhandle, out p)) return null;
            if (!p.IsValid()) return null;
            return p;
        }
        #endregion
    }

    class PrinterPreviewObject
    {
        #region " Members "
        internal IntPtr OldWinProc = IntPtr.Zero;
        internal IntPtr windowhandle = IntPtr.Zero;
        internal vdPrint printer;
        #endregion

        /// <summary>
        /// Requires a printer, a saved old procedure, a nonzero handle, and a window that still
        /// exists.
        /// </summary>
        public bool IsValid()
        {
            return printer != null && OldWinProc != IntPtr.Zero && windowhandle != IntPtr.Zero && User32Lib.IsWindow(windowhandle);
        }

        #region " PrinterPreviewWindowProc"

        /// <summary>
        /// Keeps the delegate reachable: the native window holds only its function pointer, so
        /// without this reference the garbage collector could collect the delegate while the window
        /// still calls it.
        /// </summary>
        static Delegate PreviewWindowDelegate;
        delegate IntPtr AttachPreviewWindowProcDelegate(IntPtr hWnd, int msg, IntPtr wParam, IntPtr lParam);

        /// <summary>
        /// Builds the delegate once, by reflection on the public static AttachPreviewWindowProc,
        /// and hands out its unmanaged function pointer; returns zero when the delegate can't be
        /// built.
        /// </summary>
        public static IntPtr GetPrinterPreviewDelegate()
        {
            if (PreviewWindowDelegate == null)
            {
                System.Reflection.MethodInfo MethodToCall = typeof(PrinterPreviewObject).GetMethod("AttachPreviewWindowProc");
                if (MethodToCall != null)
                {
                    PreviewWindowDelegate = Delegate.CreateDelegate(typeof(AttachPreviewWindowProcDelegate), MethodToCall);
                }
                if (PreviewWindowDelegate == null)
                {
                    return IntPtr.Zero;
                }
            }
            return Marshal.GetFunctionPointerForDelegate(PreviewWindowDelegate);
        }

        /// <summary>
        /// Messages for handles without a valid entry go to DefWindowProc rather than to a saved
        /// procedure.
        /// </summary>
        public static IntPtr AttachPreviewWindowProc(IntPtr hWnd, int msg, IntPtr wParam, IntPtr lParam)
        {
            PrinterPreviewObject p = PrinterPreviewObjectList.GetPreviewObject(hWnd);
            if (p == null || !hWnd.Equals(p.windowhandle)) return User32Lib.DefWindowProc(hWnd, msg, wParam, lParam);
            if (hWnd.Equals(p.windowhandle))
            {
                switch (msg)
                {
                    case 0xF: /*WM_PAINT*/
                        {
                            // Between BeginPaint and EndPaint, the printer renders a bitmap sized
                            // to the client rectangle at the device's vertical DPI; the bitmap is
                            // drawn at the origin in pixels and then disposed.
                            User32Lib.RECT rect = new User32Lib.RECT();
                            User32Lib.PAINTSTRUCT pnt = new User32Lib.PAINTSTRUCT();
                            Graphics graphics = Graphics.FromHdc(User32Lib.IntBeginPaint(p.windowhandle, ref pnt));
                            User32Lib.GetClientRect(p.windowhandle, ref rect);
                            System.Drawing.Rectangle rect1=rect.Rect;
                            Bitmap b = p.printer.DrawToBitmap(graphics.DpiY, rect1, false);
                            graphics.PageUnit = GraphicsUnit.Pixel;
                            if (b != null) graphics.DrawImage(b, new System.Drawing.Point());
                            if (b != null) b.Dispose();
                            graphics.Flush();
                            User32Lib.IntEndPaint(p.windowhandle, ref pnt);
                            graphics.Dispose();
                            // Returning zero marks the paint as handled without the old procedure
                            // seeing it.
                            return IntPtr.Zero;
                        }
                    case 2: //WM_DESTROY
                        {
                            // The original procedure sees WM_DESTROY first, then the subclass is
                            // removed and the entry dropped; the window still exists during this
                            // message, so the detach writes back the old procedure.
                            User32Lib.CallWindowProc(p.OldWinProc, hWnd, msg, wParam, lParam);
                            PrinterPreviewObjectList.DetachPreview(p.windowhandle.ToInt32(), true);
                            break;
                        }
                    case 5: /*SIZE*/
                        {
                            // A resize invalidates the whole client area, so the next WM_PAINT
                            // redraws the preview at the new size; this message is not forwarded
                            // to the old procedure.
                            User32Lib.RECT rect = new User32Lib.RECT();
                            User32Lib.GetClientRect(p.windowhandle, ref rect);
                            User32Lib.InvalidateRect(p.windowhandle, ref rect, true);
                            break;
                        }
                    default:
                        {
                            // Every other message goes to the saved procedure, keeping the
                            // window's own behaviour.
                            return User32Lib.CallWindowProc(p.OldWinProc, hWnd, msg, wParam, lParam);
                        }
                }
            }
            // Reached after the WM_DESTROY and WM_SIZE cases.
            return User32Lib.DefWindowProc(hWnd, msg, wParam, lParam);
        }
        #endregion
    }
}
