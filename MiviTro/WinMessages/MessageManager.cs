using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.Security;
using System.Windows.Forms; 

namespace MiviTro.WinMessages
{
	/// <summary>
	/// Macros and native Methods extension for Raw Messages
	/// </summary>
	/// <example>
	/// Uses P/INVOKE to extend managed Win32 MessageProcessing
	/// </example>
	[SuppressUnmanagedCodeSecurity]
    public static class MessageManager
	{

		#region kernel32 extended consts

		private const string USER32DLL = "user32";


		#endregion
		/// <summary>
		/// Yield to Other Processes
		/// </summary>
		/// <returns></returns>
		[DllImport(USER32DLL, CharSet = CharSet.Auto)]
		public static extern bool WaitMessage();

		/// <summary>
		/// Defines a new window message that is guaranteed to the unique throughout the system
		/// The same unique Id is returned whenever called with the same msg string parameter
		/// </summary>
		/// <param name="msg"></param>
		/// <returns></returns>
		[DllImport(USER32DLL, CharSet = CharSet.Auto)]
		public static extern int RegisterWindowMessage(string msg);

		public struct MSG
		{
			public IntPtr hwnd;
			public int message;
			public IntPtr wParam;
			public IntPtr lParam;
			public int time;
			public int pt_x;
			public int pt_y;
			public IntPtr Result;

            public static readonly MSG Empty = new MSG();

			/// <summary>
			/// Mouse points count as equal when they are less than 2 pixels apart on each axis:
			/// x=10 matches 9, 10 and 11 but not 12.
			/// </summary>
			const int ActionMouseSensitivity = 2;/*1Px distance was giving breaking issues in Win7 with Mouse Hover enabled */
			/// <summary>
			/// lParam, time and Result do not take part in the hash.
			/// </summary>
			public override int GetHashCode()
			{
				int result = 0;
				// Overflow from multiplying by 31 is ignored on purpose; it must not throw if the
				// project is built with checked arithmetic.
				unchecked	// Arithmetic overflow SHOULD be Ignored !
				{
					result = (result * 31) + hwnd.GetHashCode();
					result = (result * 31) + message.GetHashCode();
					result = (result * 31) + wParam.GetHashCode();
					result = (result * 31) + lParam.GetHashCode();
					result = (result * 31) + pt_x.GetHashCode();
					result = (result * 31) + pt_y.GetHashCode();
				}
				return result;
			}
			public bool IsMouseMessage
			{
				get
				{
					return((message >= (int)(MessageManager.Messages.WM_MOUSEFIRST))&& (message <= (int)MessageManager.Messages.WM_MOUSELAST));
				}
			}
			/// <summary>
			/// Because mouse points match within a tolerance, two Equals-equal mouse messages can
			/// still give different hash codes, so hashed collections will not group them reliably.
			/// </summary>
			public override bool Equals(Object obj)
			{
				if (obj is MSG)
				{
					MSG M2 = (MSG)(obj);
					if ((hwnd != M2.hwnd) || (message != M2.message) || (wParam != M2.wParam) )
					{
						return false;
					}
					// Mouse messages compare by position only and ignore lParam; pt_x and pt_y are
					// filled by PeekMessage, not by Create.
					if (M2.IsMouseMessage)
					{
						return ((pt_x > M2.pt_x - ActionMouseSensitivity) && (pt_x < M2.pt_x + ActionMouseSensitivity) &&
							(pt_y > M2.pt_y - ActionMouseSensitivity) && (pt_y < M2.pt_y + ActionMouseSensitivity));
					}
					else
					{
						return lParam == M2.lParam;
					}
				}
				// A non-MSG argument falls back to ValueType.Equals.
				return base.Equals(obj);
			}

            public static MSG Create(IntPtr WindowHandle, int messageId, IntPtr WPARAM, IntPtr LPARAM)
            {
                return new MSG() { hwnd = WindowHandle, message = messageId, wParam = WPARAM, lParam = LPARAM, Result = IntPtr.Zero };

            }

			public override string ToString()
			{
				return string.Format("{0},{1},{2},{3},{4}", this.message, this.hwnd, this.time, this.pt_x, this.pt_y);
			}
		}
		[DllImport(USER32DLL, CharSet = CharSet.Auto, SetLastError = true)]
		public static extern bool TranslateMessage([In] ref MSG msg);
		[DllImport(USER32DLL, CharSet = CharSet.Auto, SetLastError = true)]
		public static extern IntPtr DispatchMessage([In] ref MSG msg);
		[DllImport(USER32DLL, CharSet = CharSet.Auto, SetLastError = true)]
		public static extern bool PeekMessage([In, Out]ref MSG msg, IntPtr hwnd, int msgMin, int msgMax, int remove/*!=0 */);
        [DllImport(USER32DLL, CharSet = CharSet.Auto)]
        public static extern bool PostMessage(IntPtr hwnd, int msg, IntPtr wparam, IntPtr lparam);

         public static  int MakeInt32(short a, short b)
        {
            // Each short is cast to ushort first, so a negative low word cannot fill the high half
            // with sign bits: MakeInt32(-1, 1) gives 0x0001FFFF.
            return (((ushort)a) | (((ushort)b) << 16));
        }

        public static  int LOWORD(int l)
        {
            // Casting to short keeps the sign: 0x0000FFFF gives -1, not 65535.
            return ((short)(l & 0xffff));
        }

        public static  int HIWORD(int l)
        {
            return ((short)((l >> 16) & 0xffff));
        }
        /// <summary>
        /// Parses the msg.LParam member to retrieve the Mouse Screen co-ordiantes. 
        /// </summary>
        /// <param name="LParam"></param>
        /// <returns></returns>
        public static Point MousePositionFromLParam(System.IntPtr LParam)
        {

            // Coordinates are cast to short because on multi-monitor setups they can be negative.
            // ToInt32 throws on 64-bit if lParam holds a value outside the int range.
            return new Point((short)LParam.ToInt32(), (short)((LParam.ToInt32() >> 16) & 0xffff));
        }

        /// <summary>
        /// Dispatches the specified message to a window procedure or filter.
        /// </summary>
        /// <param name="msg">The message received from the queue</param>
        /// <remarks>This method uses the <see cref="Application.FilterMessage"/> to check for application loop messages.
        /// If the message is not filtered, the <see cref="TranslateMessage"/> and <see cref="DispatchMessage"/>
        /// are used to deliver it to the window procedure</remarks>
        public static void TranslateAndDispatchMessage(ref MessageManager.MSG msg)
        {
            Message m = Message.Create(msg.hwnd, msg.message, msg.wParam, msg.lParam);
            // Application filters, such as vdMessageFilter, get the first look; a message they
            // consume is never dispatched. Off Windows the message is only offered to the filters.
            if (!Application.FilterMessage(ref m))
            {
                if (Kernel32.IsWindowsPlatform)
                {
                    TranslateMessage(ref msg);
                    DispatchMessage(ref msg);
                }
            }
        }

		/// <summary>
		/// Create a unique id for the telegram
		/// </summary>
		/// <param name="msg"></param>
		/// <returns>the registered message id, or 0 on non Windows platforms</returns>
		public static int vdRegisterWindowMessage(string msg)
		{
            if (!Kernel32.IsWindowsPlatform)
            {
                return 0;
            }
            return MessageManager.RegisterWindowMessage(msg);
		}

		/// <summary>
		/// Clears the message Queue of a specific window 
		/// </summary>
		/// <param name="Win32API">for locally Queued MEssages use the Win32 PEakMessage API</param>
		/// <param name="WindowHandle">Windows handle of the Messages belong to</param>
        /// <param name="msgMin">Messages is wave between msgMin and msgMax and  call on specific window handle</param>
        /// <param name="msgMax"></param>
		public static void ClearMessageQue(bool Win32API, IntPtr WindowHandle, int msgMin, int msgMax)
		{
			// Win32API false sends the work through a message filter and DoEvents, which
			// dispatches every other pending message as well.
			if (!Win32API)
			{
                MessageManager.vdMessageFilter.ClearMessageQue(WindowHandle, msgMin, msgMax);
				return;
			}			
            MSG msg = new MSG();
            // Flag 1 is PM_REMOVE: each matching message is taken off and thrown away until none
            // remain. A zero range on both ends means all messages.
            while (PeekMessage(ref msg, WindowHandle, msgMin, msgMax, 0x0001))
            {
                ;
            }
		}


        /// <summary>
        /// Peek the Que Message ,discard and WM_TIMER WM_SYSTIMER messages
        /// </summary>
        /// <param name="WindowHandle">Tells wherher to call peek message on specific window or the whole queu msg</param>
        /// <remarks>It the system queue contains timer message the return false with the first time message  otherwise returns
        /// true and clear the win32 message Queue for the specific window (OrWhole), until all Messages have be removed.
        /// </remarks>
        /// <returns></returns>
		[MethodImpl(MethodImplOptions.AggressiveInlining)]
        public static bool IsMessageQueEmpty(IntPtr WindowHandle, BreakMessageMethod brMethod)
        {
            // None means the caller never breaks, so the queue is not touched.
            if (BreakMessageMethod.None == brMethod)
            {
                return true;
            }

            if (!Kernel32.IsWindowsPlatform)
            {
                return MessageManager.vdMessageFilter.IsMessageQueEmpty(WindowHandle, brMethod);
            }
        
            MSG msg = new MSG();

            // Removes the first message for any window in the thread (flag 1), so any message that
            // is not discarded below has to be put back.
            if (!PeekMessage(ref msg, IntPtr.Zero, 0, 0, 1 ))
            {
                // peek message return true the que is empty rterurn true always indicating, the que is empty
                return true;
            }
            else
            {
                switch (msg.message)
                {
                
                // Timer, system timer and hover messages are dropped and reported as an empty
                // queue. They are not posted back, so that one tick is lost.
                case (int)Messages.WM_TIMER:// a windows system expects this message we cannot break for this message
                       return true;
                 
                case (int)Messages.WM_SYSTIMER: // a windows system expects this message we cannot break for this message
                    return true;
                    
                case (int)(Messages.WM_MOUSEHOVER):
                    // we cannot break for mous move because a windows system expects this message
                    return true;
                case (int)Messages.WM_PAINT:
                    // During ActionDraw a paint request does not count as user action and is
                    // dropped.
                    if (brMethod == BreakMessageMethod.ActionDraw)
                        return true;
                    break;
                case (int)Messages.WM_MOUSEMOVE:
                    if (brMethod == BreakMessageMethod.ActionDraw)
                        if(msg.hwnd == WindowHandle)
                        {
                            // A mouse move over the drawing window with no button or modifier held
                            // (wParam 0) is dropped for ActionDraw; a drag or a move over another
                            // window breaks.
                            if (msg.wParam == IntPtr.Zero)
                            {
                                return true;
                            }
                        }
                    break;
                default:
                    break;

                }

                // we did not discard this message re-post it
                PostMessage(msg.hwnd, msg.message, msg.wParam, msg.lParam);
                return false;
            }
        }

		/// <summary>
		/// Peek the Que Message returns true if WM_KEYDOWN was found in the 
		/// queue
		/// </summary>
		/// <param name="WindowHandle">handle of the window to be examined</param>
		/// <param name="key">Key to search if is found has been pressed</param>
		/// <returns>returns false if no WM_KEYDOWN msg was pending</returns>
		[MethodImpl(MethodImplOptions.AggressiveInlining)]
		public static bool IsKeyPressed(IntPtr WindowHandle, Keys key)
		{

			if(key == Keys.None)
			{
				return false;
			}
			MSG msg = new MSG();

			// Flag 0 leaves the message queued. Only the first WM_KEYDOWN is checked, so a
			// different key pending ahead of the wanted one gives false.
			if (PeekMessage(ref msg, WindowHandle, (int)Messages.WM_KEYDOWN, (int)Messages.WM_KEYDOWN, 0))
			{
				// Keys.GetHashCode returns the underlying value, so a key with modifier bits such
				// as Keys.Control never equals a virtual key code in wParam.
				if ((IntPtr)msg.wParam == (IntPtr)key.GetHashCode())
				{
					return true;
				}
				else
				{
					return false;
				}

			}
			{
				return false;
			}

		}

        public enum OperatingSystemEnum { _95 = 0, _98SE = 1, _98 = 2, Me = 3, NT351 = 4, NT4 = 5, _2000 = 6, XP = 7, VISTA = 8, _7 = 9, _8, _81, _10, Uknown }

        /// <summary>
        /// returns the Operating system 
        /// </summary>
        /// <returns></returns>
        public static OperatingSystemEnum GetOperatingSystem()
        {
            OperatingSystem OS = Environment.OSVersion;

            PlatformID pid = OS.Platform;

            Version vs = OS.Version;
            if (pid == PlatformID.Win32Windows)
            {
                switch (vs.Minor)
                {
                    case 0:
                        return OperatingSystemEnum._95;
                    case 10:
                        // Version.Revision is an int, so its text is only ever digits and this
                        // comparison never matches; the _98SE result is never returned.
                        if (vs.Revision.ToString() == "2222A")
                            return OperatingSystemEnum._98SE;
                        return OperatingSystemEnum._98;
                    case 90:
                        return OperatingSystemEnum.Me;
                    default:
                        break;
                }
            }
            else
                if (pid == PlatformID.Win32NT)
            {
                switch (vs.Major)
                {
                    case 3:
                        return OperatingSystemEnum.NT351;
                    case 4:
                        return OperatingSystemEnum.NT4;
                    case 5:
                        if (vs.Minor == 0)
                            return OperatingSystemEnum._2000;
                        return OperatingSystemEnum.XP;
                    // Any 6.x minor of 3 or more maps to _81.
                    case 6:
                        if (vs.Minor == 0)
                            return OperatingSystemEnum.VISTA;
                        if (vs.Minor == 1)
                            return OperatingSystemEnum._7;
                        if (vs.Minor == 2)
                            return OperatingSystemEnum._8;
                        else
                            return OperatingSystemEnum._81;
                    case 10:
                        return OperatingSystemEnum._10;
                }
            }
            // Unix, MacOSX and unlisted Windows versions all end here.
            return OperatingSystemEnum.Uknown;
        }
        #region enums

		/// <summary>
		/// Enumerates the ways pending messages break a running loop.
		/// </summary>
		[ComVisibleAttribute(true)]
		public enum BreakMessageMethod
		{
			/// <summary>
			/// None stops IsMessageQueEmpty from looking at the queue at all.
			/// </summary>
			None=0,
			/// <summary>
			/// Breaks upon any pending keyboard or mouse message.
			/// </summary>
			All = 0x00000002,
			/// <summary>
			/// Breaks the draw loop
			/// </summary>
			ActionDraw = 0x00000004,
		}

		public enum VirtualKeys
		{
			VK_LSHIFT = 0xA0,
			VK_RSHIFT = 0xA1,
			VK_LCONTROL = 0xA2,
			VK_RCONTROL = 0xA3,
			VK_LMENU = 0xA4,
			VK_RMENU = 0xA5,
			VK_SHIFT = 0x10,
			VK_CONTROL = 0x11,
			VK_MENU = 0x12,
			VK_PAUSE = 0x13,
			VK_CAPITAL = 0x14,
		}

		public enum Messages
		{
			WM_NONE = 0,
			WM_SIZE = 0x0005,
			WM_NCDESTROY = 0x0082,
			WM_PAINT = 0x000f,
			WM_PRINT = 0x0317,
			WM_PRINTCLIENT = 0x0318,
			WM_DESTROY = 0x0002,
			WM_CHILDACTIVATE = 0x0022,
			WM_SETFOCUS = 0x0007,
			WM_KEYFIRST = 0x0100,
			WM_KEYLAST = 0x0109,
			WM_KEYDOWN = 0x0100,
			WM_KEYUP = 0x0101,
			WM_CHAR = 0x0102,
			WM_QUIT = 0x12,
			WM_MOUSEMOVE = 0x200,
			WM_LBUTTONDOWN = 0x201,
			WM_LBUTTONUP = 0x202,
			WM_LBUTTONDBLCLK = 0x203,
			WM_RBUTTONDOWN = 0x204,
			WM_RBUTTONUP = 0x205,
			WM_RBUTTONDBLCLK = 0x206,
			WM_MBUTTONDOWN = 0x207,
			WM_MBUTTONUP = 0x208,
			WM_MBUTTONDBLCLK = 0x209,
			WM_CLOSE = 0x0010,
            WM_TIMER = 0x0113,
			/// <summary>
			/// WM_MOUSEHOVER is outside WM_MOUSEFIRST..WM_MOUSELAST, so IsMouseMessage is false for
			/// it.
			/// </summary>
			WM_MOUSEHOVER = 0x002A1,
			WM_MOUSEFIRST = 0x0200,
            WM_MOUSELAST =0x20E,
			WM_MOUSELEAVE = 0x02A3,
			WM_NCMOUSEMOVE = 0x00A0,
			WM_GETDLGCODE = 0x0087,
			WM_WINDOWPOSCHANGING = 0x0046,
			WM_WINDOWPOSCHANGED = 0x0047,
			WM_SYSTIMER = 0x0118,
			WM_NCPAINT = 0x0085,
			WM_ERASEBKGND = 0x14,
			WM_IME_SETCONTEXT = 0x281,
			WM_IME_NOTIFY = 0x282,
			WM_IME_CONTROL = 0x283,
			WM_IME_COMPOSITIONFULL = 0x284,
			WM_IME_SELECT = 0x285,
			WM_IME_CHAR = 0x286,
			WM_IME_REQUEST = 0x288,
			WM_IME_KEYDOWN = 0x290,
			WM_IME_KEYUP = 0x291,
			WM_IME_STARTCOMPOSITION = 0x10d,
			WM_IME_ENDCOMPOSITION = 0x10e,
			WM_IME_COMPOSITION = 0x10f,
			WM_IME_KEYLAST = 0x10f,

		}

		[FlagsAttribute]
		public enum MouseKeyStates
		{
			MK_LBUTTON = 0x1,
			MK_RBUTTON = 0x2,
			MK_SHIFT = 0x4,
			MK_CONTROL = 0x8,
			MK_MBUTTON = 0x10,
		}

		public enum OLEMISC
		{
			OLEMISC_RECOMPOSEONRESIZE = 0x1,
			OLEMISC_ONLYICONIC = 0x2,
			OLEMISC_INSERTNOTREPLACE = 0x4,
			OLEMISC_STATIC = 0x8,
			OLEMISC_CANTLINKINSIDE = 0x10,
			OLEMISC_CANLINKBYOLE1 = 0x20,
			OLEMISC_ISLINKOBJECT = 0x40,
			OLEMISC_INSIDEOUT = 0x80,
			OLEMISC_ACTIVATEWHENVISIBLE = 0x100,
			OLEMISC_RENDERINGISDEVICEINDEPENDENT = 0x200,
			OLEMISC_INVISIBLEATRUNTIME = 0x400,
			OLEMISC_ALWAYSRUN = 0x800,
			OLEMISC_ACTSLIKEBUTTON = 0x1000,
			OLEMISC_ACTSLIKELABEL = 0x2000,
			OLEMISC_NOUIACTIVATE = 0x4000,
			OLEMISC_ALIGNABLE = 0x8000,
			OLEMISC_SIMPLEFRAME = 0x10000,
			OLEMISC_SETCLIENTSITEFIRST = 0x20000,
			OLEMISC_IMEMODE = 0x40000,
			OLEMISC_IGNOREACTIVATEWHENVISIBLE = 0x80000,
			OLEMISC_WANTSTOMENUMERGE = 0x100000,
			OLEMISC_SUPPORTSMULTILEVELUNDO = 0x200000,
		}


		/// <summary>
		///Provides a message filter used to examine or clear the application message queue
		///on platforms where the Win32 PeekMessage API is not used.
		/// </summary>
        private sealed class vdMessageFilter : IMessageFilter
		{
			
			private BreakMessageMethod brMethod = BreakMessageMethod.All;
			private IntPtr WindowHandle = IntPtr.Zero;

			/// <summary>
			/// Removes the messages between minmsg and maxmsg, and any timer messages, while the
			/// application processes its pending messages.
			/// </summary>
			/// <returns></returns>
            public static bool ClearMessageQue(IntPtr WindowHandle, int minmsg, int maxmsg)
			{
				vdMessageFilter redirect = new vdMessageFilter();
				redirect.msgMin = minmsg;
				redirect.msgMax = maxmsg;
                redirect.WindowHandle = WindowHandle;
				// The filter only sees messages while DoEvents pumps them and is removed right
				// after. DoEvents can also run user handlers again while the caller is waiting.
				Application.AddMessageFilter(redirect);
				Application.DoEvents();
				Application.RemoveMessageFilter(redirect);
                // bPeek is never set on the clearing path, so this always returns true.
                return !redirect.bPeek;
            }

			public static bool IsMessageQueEmpty(IntPtr WindowHandle, BreakMessageMethod brMethod)
			{
				vdMessageFilter redirect = new vdMessageFilter();
                redirect.brMethod = brMethod;
                redirect.WindowHandle = WindowHandle;
                Application.AddMessageFilter(redirect);
				Application.DoEvents();
				Application.RemoveMessageFilter(redirect);
				return !(redirect.bPeek);
			}


			bool bPeek = false;
			int msgMin = 0;
			int msgMax = 0;

			/// <summary>
			/// Gives control to configure a Free window Message filter, over the Win32 API peek Message
			/// You can use the Method to clear a part of the message window queue or to Peek Queue Message
			/// and determine if Queue is Empty
			/// </summary>
			/// <param name="m"></param>
			/// <returns></returns>
			public bool PreFilterMessage(ref Message m)
			{
                // Clearing is chosen only when a range was set on a positive msgMin;
                // IsMessageQueEmpty leaves both at 0 and so always takes the check path.
                if (msgMin > 0 && msgMax >= msgMin)
                        return PreFilterMessage_ClearMessageQue(ref m);
                else
                    return PreFilterMessage_IsMessageQueEmpty(ref m);
			}

            private bool PreFilterMessage_IsMessageQueEmpty(ref Message m)
            {
                if ((m.Msg >= (int)Messages.WM_KEYFIRST) && (m.Msg <= (int)Messages.WM_KEYLAST))
                {
                    bPeek = true;
                    // Key and mouse messages are only noted, not consumed (false), so DoEvents
                    // still dispatches them and the user action is not lost.
                    return false;
                }

               
                if ((m.Msg >= (int)Messages.WM_MOUSEFIRST) && (m.Msg <= (int)Messages.WM_MOUSELAST))
                {
                    if (brMethod != BreakMessageMethod.ActionDraw)

                        bPeek = true;
                    else
                    {
                        // Mirrors the Win32 path: for ActionDraw only a plain mouse move over the
                        // drawing window is ignored.
                        if (m.HWnd != WindowHandle || m.WParam != IntPtr.Zero)
                            bPeek = true;
                    }
                    return false;
                }

                if((m.Msg == (int)Messages.WM_TIMER) || (m.Msg == (int)Messages.WM_SYSTIMER))
                {
                    // Returning true consumes timer messages so that they are not dispatched
                    // during the check.
                    return true;
                }

                return false;
            }

            private bool PreFilterMessage_ClearMessageQue(ref Message m)
            {

                if ((m.Msg >= msgMin) && (m.Msg <= msgMax) && (WindowHandle == IntPtr.Zero || m.HWnd == WindowHandle))
                {
                    // Returning true removes every message of the window inside the inclusive range.
                    return true;
                }

                if ((m.Msg == (int)Messages.WM_TIMER) || (m.Msg == (int)Messages.WM_SYSTIMER))
                {
                    return true;
                }
                
                return false;
            }
        }





		#endregion
	}





}
