/*
 * Interop declarations that let managed code act as an OLE drop target and read what is dropped.
 * They cover the drop-target, data-object, async-capability and storage COM interfaces, the
 * FORMATETC and STGMEDIUM structs, and P/Invoke entry points in ole32, user32, kernel32 and
 * shell32. Each interface is declared InterfaceIsIUnknown, so its methods map to vtable slots in
 * declaration order after the three IUnknown methods. Reordering or removing a method makes calls
 * land on the wrong native method. OLE must be initialised on the thread before RegisterDragDrop
 * is called.
 */
using System;
using System.Runtime.InteropServices;

namespace SOLMELIN.EmailDragger
{
    /// <summary>
    /// The OLE drop-target interface (IDropTarget), implemented by AsyncDropTarget and handed to
    /// RegisterDragDrop by OleDropRegistrar. pt is the POINTL packed into 64 bits.
    /// </summary>
    [ComImport, Guid("00000122-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IOleDropTarget
    {
        /// <summary>
        /// With PreserveSig, each method returns its HRESULT to the native caller as an int, rather
        /// than having a managed exception converted into one. pdwEffect is written back to report
        /// the chosen drop effect.
        /// </summary>
        [PreserveSig]
        int OleDragEnter([In, MarshalAs(UnmanagedType.Interface)] object pDataObj, uint grfKeyState, long pt, ref uint pdwEffect);

        [PreserveSig]
        int OleDragOver(uint grfKeyState, long pt, ref uint pdwEffect);

        [PreserveSig]
        int OleDragLeave();

        [PreserveSig]
        int OleDrop([In, MarshalAs(UnmanagedType.Interface)] object pDataObj, uint grfKeyState, long pt, ref uint pdwEffect);
    }

    /// <summary>
    /// The COM IDataObject up to GetData, its first method; a failed GetData throws.
    /// </summary>
    [ComImport, Guid("0000010E-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IDataObjectCom
    {
        void GetData(ref NativeMethods.FORMATETC format, out NativeMethods.STGMEDIUM medium);
    }

    /// <summary>
    /// IDataObjectAsyncCapability; GetAsyncMode and InOperation keep the method slots in order.
    /// </summary>
    [ComImport, Guid("3D8B0590-F691-11d2-8EA9-006097DF5BD4"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IDataObjectAsyncCapability
    {
        /// <summary>
        /// These methods have no PreserveSig, so a failing HRESULT from any of them throws a
        /// COMException.
        /// </summary>
        void SetAsyncMode([MarshalAs(UnmanagedType.Bool)] bool fDoOpAsync);
        void GetAsyncMode([MarshalAs(UnmanagedType.Bool)] out bool pfIsOpAsync);
        void StartOperation(IntPtr pbcReserved);
        void InOperation([MarshalAs(UnmanagedType.Bool)] out bool pfInAsyncOp);
        /// <summary>
        /// hResult reports how the drop ended, and dwEffects reports the effect that was taken.
        /// </summary>
        void EndOperation(int hResult, IntPtr pbcReserved, uint dwEffects);
    }

    /// <summary>
    /// The COM IStorage up to Commit; the methods before CopyTo and MoveElementTo keep the slots
    /// in order and are not called.
    /// </summary>
    [ComImport, Guid("0000000B-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IStorage
    {
        void CreateStream();
        void OpenStream();
        void CreateStorage();
        void OpenStorage();
        [PreserveSig]
        int CopyTo(int ciidExclude, IntPtr rgiidExclude, IntPtr snbExclude, IStorage pstgDest);
        void MoveElementTo();
        [PreserveSig]
        int Commit(int grfCommitFlags);
    }

    public static class NativeMethods
    {
        public const int S_OK = 0;
        /// <summary>
        /// CF_HDROP is the standard clipboard format for a list of dropped files, which is read
        /// through DragQueryFile.
        /// </summary>
        public const ushort CF_HDROP = 15;

        public enum DROPEFFECT : uint
        {
            Copy = 1
        }

        /// <summary>
        /// Sequential layout matches the native FORMATETC field order, so the fields must stay in
        /// this order.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct FORMATETC
        {
            public ushort cfFormat;
            public IntPtr ptd;
            public uint dwAspect;
            public int lindex;
            public uint tymed;
        }

        /// <summary>
        /// The handle in unionMember depends on tymed, and a filled medium is freed with
        /// ReleaseStgMedium.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct STGMEDIUM
        {
            public uint tymed;
            public IntPtr unionMember;
            public IntPtr pUnkForRelease;
        }

        /// <summary>
        /// Paired with OleUninitialize on the same thread.
        /// </summary>
        [DllImport("ole32.dll")]
        public static extern int OleInitialize(IntPtr pvReserved);

        [DllImport("ole32.dll")]
        public static extern void OleUninitialize();

        [DllImport("ole32.dll")]
        public static extern int RegisterDragDrop(IntPtr hwnd, IntPtr pDropTarget);

        [DllImport("ole32.dll")]
        public static extern int RevokeDragDrop(IntPtr hwnd);

        [DllImport("ole32.dll")]
        public static extern void ReleaseStgMedium(ref STGMEDIUM pmedium);

        /// <summary>
        /// The new storage comes back as a raw interface pointer, not as an IStorage object.
        /// </summary>
        [DllImport("ole32.dll", CharSet = CharSet.Unicode)]
        public static extern int StgCreateDocfile(string pwcsName, uint grfMode, uint reserved, out IntPtr ppstgOpen);

        [DllImport("user32.dll", CharSet = CharSet.Unicode)]
        public static extern ushort RegisterClipboardFormat(string lpszFormat);

        [DllImport("kernel32.dll")]
        public static extern IntPtr GlobalLock(IntPtr hMem);

        [DllImport("kernel32.dll")]
        [return: MarshalAs(UnmanagedType.Bool)]
        public static extern bool GlobalUnlock(IntPtr hMem);

        [DllImport("kernel32.dll")]
        public static extern UIntPtr GlobalSize(IntPtr hMem);

        /// <summary>
        /// Passing 0xFFFFFFFF as iFile returns the file count. For any other index, the return is
        /// the number of characters copied, not counting the terminating null, and cch must include
        /// room for that null.
        /// </summary>
        [DllImport("shell32.dll", CharSet = CharSet.Unicode)]
        public static extern uint DragQueryFile(IntPtr hDrop, uint iFile, [Out] char[] lpszFile, uint cch);
    }
}
