/*
 * Wraps native kernel32 and libdl calls so the engine can load libraries, resolve symbols, read
 * global memory handles and copy memory. Each call goes to Windows or to the Unix dynamic loader
 * depending on the runtime platform. On Windows, LoadLibrary can point SetDllDirectory at a folder
 * next to the library while it loads, then reset it to null, so dependent DLLs resolve from there.
 * Error text comes from FormatMessage on Windows and from dlerror elsewhere, and it is written to
 * the console instead of being thrown.
 */
using System;
using System.IO;
using System.Text;
using System.Runtime.InteropServices;
using System.Runtime.ConstrainedExecution;
using System.Security;


namespace MiviTro.WinMessages
{
    /// <summary>
    /// Native Win32 DLL "kernel32.dll" functions wrapper class.
    /// This class Wraps and Extends the Win32 functionalities in order
    /// to use the most common win32 or mono functionalities used for the Drawing engine
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    public static class Kernel32
    {
        #region kernel32 extended consts

        const string KERNEL32DLL = "kernel32";
        /// <summary>
        /// These are dlopen flags: RTLD_NOW resolves all symbols at load time, and RTLD_GLOBAL
        /// makes the library's symbols available to libraries loaded later. Combined they give
        /// 0x102.
        /// </summary>
        const int RTLD_NOW = 2;
        const int RTLD_GLOBAL = 0x00100;

        #endregion

        #region Unix Kernel Native Extended Functions

        [DllImport("libdl", EntryPoint = "dlsym", CharSet = CharSet.Ansi)]
        static extern IntPtr dlsym(IntPtr handle, string symbol);


        [DllImport("libdl", EntryPoint = "dlerror", CharSet = CharSet.Ansi)]
        [return: MarshalAs(UnmanagedType.LPStr)]
        static extern string dlerror();

        /// <summary>
        /// This returns the raw pointer from dlerror so the caller decides when to read it. Calling
        /// it also clears the pending error.
        /// </summary>
        [DllImport("libdl", EntryPoint = "dlerror")]
        static extern IntPtr dlerrorPtr();

        #endregion

        #region Windows Kernel Native Functions

        [DllImport(KERNEL32DLL, EntryPoint = "GetProcAddress", CharSet = CharSet.Ansi)]
        static extern IntPtr _GetProcAddress(IntPtr hModule, string lpProcName);


        [DllImport(KERNEL32DLL, EntryPoint = "GlobalAlloc", SetLastError = true)]
        public static extern IntPtr GlobalAlloc(int flags, UIntPtr size); // don't use GMEM_DDESHARE 

        [DllImport(KERNEL32DLL, EntryPoint = "GlobalSize")]
        public static extern IntPtr GlobalSize(IntPtr handle);


        [DllImport(KERNEL32DLL, EntryPoint = "GlobalUnlock", SetLastError = true)]
		public static extern bool GlobalUnlock(IntPtr handle);


        [DllImport(KERNEL32DLL, EntryPoint = "GlobalLock", SetLastError = true)]
        public static extern IntPtr GlobalLock(IntPtr handle);


        [DllImport(KERNEL32DLL, EntryPoint = "GlobalFree", SetLastError = true)]
        public static extern IntPtr GlobalFree(IntPtr handle);


        [DllImport("libdl", EntryPoint = "dlopen", CharSet = CharSet.Ansi)]
        static extern IntPtr dlopen(string filename, int flags);

        /// <summary>
        /// This is the Windows loader entry, reached through the public LoadLibrary wrapper below.
        /// </summary>
        [DllImport(KERNEL32DLL, EntryPoint = "LoadLibrary", CharSet = CharSet.Auto, SetLastError = true)]
        static extern IntPtr LoadLibraryWin(string libFilename);


        enum FORMAT_MESSAGE : uint
        {
            ALLOCATE_BUFFER = 0x00000100,
            IGNORE_INSERTS = 0x00000200,
            FROM_SYSTEM = 0x00001000,
            ARGUMENT_ARRAY = 0x00002000,
            FROM_HMODULE = 0x00000800,
            FROM_STRING = 0x00000400,
        }

        /// <summary>
        /// With FROM_SYSTEM and IGNORE_INSERTS, the text for a system error code is written into
        /// msgOut, up to nSize characters.
        /// </summary>
        [DllImport(KERNEL32DLL)]
        static extern int FormatMessage(FORMAT_MESSAGE dwFlags, IntPtr lpSource, int dwMessageId, UInt32 dwLanguageId, StringBuilder msgOut, int nSize, IntPtr Arguments);




        [DllImport(KERNEL32DLL, EntryPoint = "SetDllDirectory", CharSet = CharSet.Auto, SetLastError = true)]
        public static extern bool SetDllDirectory(string lpPathName);


        [DllImport(KERNEL32DLL, EntryPoint = "AddDllDirectory", CharSet = CharSet.Auto, SetLastError = true)]
        public static extern IntPtr AddDllDirectory(string NewDirectory);

        [DllImport(KERNEL32DLL, EntryPoint = "RemoveDllDirectory", CharSet = CharSet.Auto, SetLastError = true)]
        public static extern bool RemoveDllDirectory(IntPtr AddDllCookie);


        /// <summary>
        /// Called with a zero length first, this returns the buffer size needed for the current DLL
        /// directory.
        /// </summary>
        [DllImport(KERNEL32DLL, EntryPoint = "GetDllDirectory", CharSet = CharSet.Auto, SetLastError = true)]
        static extern int GetDllDirectory(int nchars, IntPtr lpPathName);


        /// <summary>
        /// This is evaluated once, when the type initializes, by checking whether the Mono.Runtime
        /// type exists.
        /// </summary>
        static readonly bool mMonoType = Type.GetType("Mono.Runtime") != null;


        [DllImport(KERNEL32DLL, EntryPoint = "FreeLibrary", CharSet = CharSet.Auto, SetLastError = true)]
        public static extern bool FreeLibrary(IntPtr hModule);


        /// <summary>
        /// These are two entry points into the same kernel32 library, and CopyMemoryEx picks one by
        /// pointer size.
        /// </summary>
        [DllImport(KERNEL32DLL, EntryPoint = "RtlMoveMemory")]
        private static extern void CopyMemory(IntPtr dest, IntPtr src, uint count);

        [DllImport(KERNEL32DLL, EntryPoint = "RtlCopyMemory")]
        private static extern void CopyMemory64(IntPtr dest, IntPtr src, uint count);


        #endregion

        #region Properties

        /// <summary>
        /// Returns true is the application is executed by Mono VM.
        /// </summary>
        public static bool IsMonoVM
        {
            get
            {
                return Kernel32.mMonoType;
            }
        }

        /// <summary>
        /// Returns true if the current platform instance is Unix
        /// </summary>
        public static bool IsUnix
        {
            get
            {
                return Environment.OSVersion.Platform == PlatformID.Unix;
            }
        }

        /// <summary>
        /// Returns true the current Platform is a Windows Platform.
        /// </summary>
        public static bool IsWindowsPlatform
        {
            get
            {
                PlatformID platform = Environment.OSVersion.Platform;
                // Any of the four Win32 platform IDs counts as Windows, so every other ID takes
                // the Unix paths in this class.
                return platform == PlatformID.Win32NT || platform == PlatformID.Win32S || platform == PlatformID.Win32Windows || platform == PlatformID.WinCE;
            }
        }
        #endregion

        #region Methods

        /// <summary>
        /// Wraps the Win OS or Unix OS GetProcAdress functionality
        /// </summary>
        /// <returns>the address of the exported symbol</returns>
        public static IntPtr GetProcAddress(IntPtr hModule, string lpProcName)
        {
            if (IsWindowsPlatform)
            {
                return _GetProcAddress(hModule, lpProcName);
            }
            else
            {
                // Every non-Windows platform resolves the symbol with dlsym on the handle returned
                // by dlopen.
                return dlsym(hModule, lpProcName);
            }
        }

        /// <summary>
        /// Converts the provided handle in a byte array
        /// </summary>
        /// <param name="handle">the required handle</param>
        /// <returns></returns>
        public static byte[] HandleToBytes(IntPtr handle)
        {
            IntPtr handleLock;
            byte[] buf = null;

            // A zero handle returns null here instead of throwing.
            if (handle == IntPtr.Zero)
            {
                return null;
            }

            if ((handleLock = GlobalLock(handle)) == IntPtr.Zero)
            {
                throw (new Exception("Wrong Native memory Handle"));

            }

            try
            {
                // GlobalSize gives the size of the allocated block, which can be larger than the
                // data originally stored in it.
                int l = GlobalSize(handle).ToInt32();
                buf = new byte[l];
                Marshal.Copy(handleLock, buf, 0, l);
            }
            finally
            {
                // The unlock sits in finally, so the lock count drops even if the allocation or
                // copy throws.
                GlobalUnlock(handle);
            }
            return buf;
        }

        /// <summary>
        /// Converts the provided handle in a MemmoryStream.
        /// </summary>
        /// <param name="handle">the required handle</param>
        /// <returns></returns>
        public static MemoryStream HandleToStream(IntPtr handle)
        {
            //http://msdn2.microsoft.com/en-us/library/aa366761.aspx
            MemoryStream rStream = null;

            // Unlike HandleToBytes, a zero handle is not special-cased and leads to the exception
            // below if the lock fails.
            IntPtr handleLock = GlobalLock(handle);
            if (handleLock == IntPtr.Zero)
            {

                throw (new Exception("Wrong Native memory Handle"));
            }
            try
            {

                int sz = GlobalSize(handle).ToInt32();
                byte[] buf = new byte[sz];
                Marshal.Copy(handleLock, buf, 0, sz);
                int iOff = 0;
                // With an offset of 0, the stream covers the whole copied buffer, and a
                // MemoryStream built over an array cannot grow.
                rStream = new MemoryStream(buf, iOff, buf.Length - iOff);
            }
            finally
            {
                GlobalUnlock(handle);
            }
            return rStream;
        }

        /// <summary>
        /// Returns the last win32 error
        /// </summary>
        /// <returns></returns>
        public static string GetLastErrorString()
        {
            // This reads the error saved by the last P/Invoke declared with SetLastError = true,
            // so it must be called right after the failing call.
            int ErrorCode = Marshal.GetLastWin32Error();
            if (ErrorCode == 0)
            {
                return "";
            }
            StringBuilder ssOut = new StringBuilder(256);
            // Messages longer than the 256-character buffer are cut off, and Trim strips the
            // trailing line break the system text ends with.
            FormatMessage(FORMAT_MESSAGE.FROM_SYSTEM | FORMAT_MESSAGE.IGNORE_INSERTS, IntPtr.Zero, ErrorCode, 0, ssOut, ssOut.Capacity, IntPtr.Zero);
            return ssOut.ToString().Trim();
        }

        /// <summary>
        /// Loads a library from path
        /// </summary>
        /// <param name="filename">the required library path</param>
        /// <param name="searchpath">additional search path used to resolve dependent DLls </param>
        /// <returns>library handle</returns>
        public static IntPtr LoadLibrary(string filename, string searchpath = null)
        {
            IntPtr libraryHandle = IntPtr.Zero;

            // A path that does not exist skips loading entirely and returns IntPtr.Zero.
            if (File.Exists(filename))
            {
                bool setDirectory = false;

                if (IsWindowsPlatform && (searchpath != null) && (searchpath != ""))
                {
                    // Passing null restores the default DLL search order before a new directory is
                    // chosen.
                    SetDllDirectory(null);
                    string ExecDir =Path.GetDirectoryName(filename)+ @"\"; 
                    if (searchpath == ".")
                    {
                        searchpath = "";
                    }

                    // For a library at C:\app\lib\a.dll, the searchpath "deps" gives
                    // C:\app\lib\deps, and "." gives C:\app\lib\ itself.
                    string searchdir = ExecDir + searchpath;
                    if (Directory.Exists(searchdir))
                    {
                        SetDllDirectory(searchdir);
                        // The directory is reset in finally only when it was set here, so a
                        // missing folder leaves the default order in place.
                        setDirectory = true;
                    }
                }
                try
                {
                    if (IsWindowsPlatform)
                    {
                        libraryHandle = LoadLibraryWin(filename);
                        if (libraryHandle == IntPtr.Zero)
                            Console.WriteLine("Load {0} [error:]  {1}", filename, GetLastErrorString());
                    }
                    else
                    {
                        // dlerror is called once to discard any stale error, so that the message
                        // read after dlopen belongs to this load.
                        dlerrorPtr();// clear any error befour executing the next command
                        Console.WriteLine("Try Loading {0}..... ", filename);
                        libraryHandle = dlopen(filename, RTLD_NOW | RTLD_GLOBAL);
                        if (libraryHandle == IntPtr.Zero)
                            Console.WriteLine("Load {0} [error:]  {1}", filename, Marshal.PtrToStringAnsi(dlerrorPtr()));

                    }
                }
                catch (Exception ex)
                {
                    Console.WriteLine("Load {0} [error:]  {1}", filename, ex.Message);
                }
                finally
                {
                    if (setDirectory)
                    {
                        SetDllDirectory(null);
                    }
                }
            }

            // This also logs a missing file, since the handle is still zero in that case.
            if (libraryHandle == IntPtr.Zero)
                Console.WriteLine("Load {0} =  {1}", filename, libraryHandle);

            return libraryHandle;
        }


        /// <summary>
        /// Returns the current dll search directory.
        /// </summary>
        /// <returns></returns>
        public static string GetDllSearchDirectory()
        {
            string result = string.Empty;
            IntPtr ptr = IntPtr.Zero;

            int length = GetDllDirectory(0, ptr);

            if (length > 0)
            {
                // * 2 + 4 because lenghts are supposed to be in bytes
                ptr = Marshal.AllocCoTaskMem(length * 2 + 4);

                // The second call fills the allocated buffer, and a zero result leaves result
                // empty.
                length = GetDllDirectory(length, ptr);

                if (length > 0)
                {
                    result = Marshal.PtrToStringAuto(ptr);
                }

                // The buffer is freed whether or not the second call succeeded.
                Marshal.FreeCoTaskMem(ptr);
            }

            return result;
        }


        /// <summary>
        /// Allows full 32 and 64 bits platform copy of memory
        /// </summary>
        /// <param name="dest"></param>
        /// <param name="src"></param>
        /// <param name="count"></param>
        public static void CopyMemoryEx(IntPtr dest, IntPtr src, uint count)
        {
            // An 8-byte pointer means a 64-bit process, which uses the RtlCopyMemory entry, while
            // 32-bit processes use RtlMoveMemory.
            if (IntPtr.Size == 8)
            {
                CopyMemory64(dest, src, count);
            }
            else
            {
                CopyMemory(dest, src, count);
            }
        }
        #endregion

    }
}
