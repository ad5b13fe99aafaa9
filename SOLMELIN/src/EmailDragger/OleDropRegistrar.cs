/*
 * Registers one IOleDropTarget for a control and every descendant that exists at construction, and
 * revokes those registrations on disposal. The constructor initializes OLE, then registers each
 * handle in the tree with the same interface pointer, recording only handles that accepted it.
 * Dispose revokes the recorded handles and uninitializes OLE once.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace SOLMELIN.EmailDragger
{
    public sealed class OleDropRegistrar : IDisposable
    {
        private bool _disposed;
        private readonly List<IntPtr> _handles = new List<IntPtr>();

        public OleDropRegistrar(Control root, IOleDropTarget dropTarget)
        {
            int hr = NativeMethods.OleInitialize(IntPtr.Zero);
            if (hr < 0) throw new COMException("OleInitialize failed", hr);

            // Get the IOleDropTarget interface pointer for the drop target
            IntPtr pUnk = Marshal.GetComInterfaceForObject(dropTarget, typeof(IOleDropTarget));
            try
            {
                RegisterRecursive(root, pUnk);
            }
            finally
            {
                Marshal.Release(pUnk);
            }
        }

        private void RegisterRecursive(Control control, IntPtr ptr)
        {
            // Reading control.Handle creates the window if needed; a failed registration is
            // skipped and not revoked later.
            int hr = NativeMethods.RegisterDragDrop(control.Handle, ptr);
            if (hr == NativeMethods.S_OK)
                _handles.Add(control.Handle);

            foreach (Control child in control.Controls)
                RegisterRecursive(child, ptr);
        }

        public void Dispose()
        {
            if (_disposed) return;
            _disposed = true;
            foreach (IntPtr h in _handles)
                NativeMethods.RevokeDragDrop(h);
            NativeMethods.OleUninitialize();
        }
    }
}
