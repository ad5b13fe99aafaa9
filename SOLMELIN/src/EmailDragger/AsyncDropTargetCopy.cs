/*
 * Serves as an OLE drop target that accepts real files and virtual files and reports their paths.
 * OleDrop only starts the source's async operation, if one is offered, and hands the data object
 * to ProcessDropAsync on a thread-pool task. That task waits 500 ms, tries CF_HDROP paths, and
 * when none come back it reads FileGroupDescriptor and FileContents, writing each virtual file
 * straight into the system temp folder. EndOperation then reports the resulting HRESULT, and
 * status text and PathsDropped reach the owner control's thread through Invoke.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace SOLMELIN.EmailDragger
{
    /// <summary>
    /// ComVisible lets the instance be passed to OLE as an IOleDropTarget interface pointer.
    /// </summary>
    [ComVisible(true)]
    public sealed class AsyncDropTargetCopy : IOleDropTarget
    {
        private readonly Control _owner;

        private const uint DVASPECT_CONTENT = 1;
        private const int LINDEX_ALL = -1;
        private const uint TYMED_HGLOBAL = 1;
        private const uint TYMED_ISTREAM = 4;
        /// <summary>
        /// HRESULT for a FORMATETC the source does not support; only this code from CF_HDROP
        /// reading is treated as "no paths", and other errors reach ProcessDropAsync's outer catch.
        /// </summary>
        private const int DV_E_FORMATETC = unchecked((int)0x80040064);

        /// <summary>
        /// Returns 0 when registration fails, which the descriptor path checks; the uint result is
        /// narrowed to ushort for FORMATETC.cfFormat.
        /// </summary>
        [DllImport("user32.dll", EntryPoint = "RegisterClipboardFormat", CharSet = CharSet.Unicode, SetLastError = true)]
        private static extern uint RegisterClipboardFormat(string lpszFormat);

        /// <summary>
        /// Gives the byte size of an HGLOBAL block, used as the length of HGLOBAL FileContents.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "GlobalSize")]
        private static extern UIntPtr GlobalSize(IntPtr hMem);

        public event Action<string> StatusChanged;
        /// <summary>
        /// Raised on the owner thread only when at least one path was extracted; unlike
        /// StatusChanged it carries only the paths.
        /// </summary>
        public event Action<IReadOnlyList<string>> PathsDropped;

        public AsyncDropTargetCopy(Control owner)
        {
            _owner = owner;
        }

        /// <summary>
        /// Offers Copy and asks an async-capable source to let extraction finish after the drop
        /// returns.
        /// </summary>
        public int OleDragEnter(object pDataObj, uint grfKeyState, long pt, ref uint pdwEffect)
        {
            bool hasAsync = pDataObj is IDataObjectAsyncCapability;
            Notify($"DragEnter — async={hasAsync}");

            IDataObjectAsyncCapability capability = pDataObj as IDataObjectAsyncCapability;
            if (capability != null)
            {
                try { capability.SetAsyncMode(fDoOpAsync: true); }
                catch { /* some shell objects don't honour it — we have a fallback */ }
            }

            // Copy is the only effect offered here and in OleDragOver, whatever the keys or
            // position.
            pdwEffect = (uint)NativeMethods.DROPEFFECT.Copy;
            return NativeMethods.S_OK;
        }

        public int OleDragOver(uint grfKeyState, long pt, ref uint pdwEffect)
        {
            pdwEffect = (uint)NativeMethods.DROPEFFECT.Copy;
            return NativeMethods.S_OK;
        }

        public int OleDragLeave()
        {
            Notify("DragLeave");
            return NativeMethods.S_OK;
        }

        /// <summary>
        /// Does no data reading itself; everything after StartOperation happens on the pool task.
        /// </summary>
        public int OleDrop(object pDataObj, uint grfKeyState, long pt, ref uint pdwEffect)
        {
            pdwEffect = (uint)NativeMethods.DROPEFFECT.Copy;

            IDataObjectAsyncCapability asyncCap = pDataObj as IDataObjectAsyncCapability;
            IDataObjectCom dataObj = pDataObj as IDataObjectCom;

            Notify($"Drop — asyncCap={asyncCap != null}, dataObj={dataObj != null}");

            try
            {
                asyncCap?.StartOperation(IntPtr.Zero);
            }
            catch
            {
                asyncCap = null; // treat as synchronous from here on
            }

            // Fire-and-forget; ProcessDropAsync catches its own errors, and S_OK is returned
            // without waiting.
            _ = Task.Run(() => ProcessDropAsync(asyncCap, dataObj));
            return NativeMethods.S_OK;
        }

        /// <summary>
        /// Invoke runs the handler on the owner's thread and waits; from that thread itself it runs
        /// directly.
        /// </summary>
        private void Notify(string message) => _owner.Invoke(new Action(() => StatusChanged?.Invoke(message)));

        // ---------- CF_HDROP path extraction ----------

        private static string[] ExtractFilePaths(IDataObjectCom dataObj)
        {
            // lindex -1 and HGLOBAL request the whole CF_HDROP block.
            NativeMethods.FORMATETC fmt = new NativeMethods.FORMATETC
            {
                cfFormat = NativeMethods.CF_HDROP,
                ptd = IntPtr.Zero,
                dwAspect = DVASPECT_CONTENT,
                lindex = LINDEX_ALL,
                tymed = TYMED_HGLOBAL
            };

            // Throws COMException when CF_HDROP is not offered; ProcessDropAsync handles
            // DV_E_FORMATETC and lets other codes propagate.
            dataObj.GetData(ref fmt, out NativeMethods.STGMEDIUM medium);

            if (medium.tymed != TYMED_HGLOBAL || medium.unionMember == IntPtr.Zero)
            {
                NativeMethods.ReleaseStgMedium(ref medium);
                return Array.Empty<string>();
            }

            IntPtr p = NativeMethods.GlobalLock(medium.unionMember);
            if (p == IntPtr.Zero)
            {
                NativeMethods.ReleaseStgMedium(ref medium);
                return Array.Empty<string>();
            }

            List<string> result = new List<string>();
            try
            {
                // Index 0xFFFFFFFF returns the file count; here DragQueryFile is given the locked
                // pointer p.
                uint count = NativeMethods.DragQueryFile(p, 0xFFFFFFFF, null, 0);
                for (uint i = 0; i < count; i++)
                {
                    uint length = NativeMethods.DragQueryFile(p, i, null, 0);
                    if (length == 0) continue;

                    // The length from the null-buffer call excludes the terminator, so one extra
                    // char makes room for it.
                    char[] buffer = new char[(int)length + 1];
                    NativeMethods.DragQueryFile(p, i, buffer, (uint)buffer.Length);
                    result.Add(new string(buffer, 0, (int)length));
                }
            }
            finally
            {
                NativeMethods.GlobalUnlock(medium.unionMember);
                NativeMethods.ReleaseStgMedium(ref medium);
            }
            return result.ToArray();
        }

        /// <summary>
        /// Waits 500 ms, then reads paths, reports them and closes the source's async operation
        /// with the outcome.
        /// </summary>
        private async Task ProcessDropAsync(IDataObjectAsyncCapability asyncCap, IDataObjectCom dataObj)
        {
            string[] paths = new string[0];
            int hResult = 0;

            try
            {
                // Every drop waits 500 ms before the first read of the data object.
                await Task.Delay(500);

                if (dataObj != null)
                {
                    // First try CF_HDROP (file paths)
                    try
                    {
                        paths = ExtractFilePaths(dataObj);
                    }
                    catch (COMException ex) when (ex.HResult == DV_E_FORMATETC)
                    {
                        // An unsupported CF_HDROP format just means no paths, so the descriptor
                        // route is tried next.
                        paths = new string[0];
                    }

                    // If no paths found, try to extract from FileGroupDescriptor (virtual files e.g. Outlook .msg attachments)
                    if (paths.Length == 0)
                    {
                        // Every exception is rethrown unchanged, so descriptor failures reach the
                        // outer catch and set hResult.
                        try
                        {
                            paths = ExtractFilePathsFromFileGroupDescriptor(dataObj);
                        }
                        catch(Exception exc)
                        {
                            throw;
                        }
                    }
                }

                Notify($"Extracted {paths.Length} path(s): {string.Join("; ", paths)}");
            }
            catch (Exception ex)
            {
                // The exception's HRESULT goes to EndOperation; it stays 0 (S_OK) when extraction
                // did not throw.
                hResult = Marshal.GetHRForException(ex);
                Notify("Extract error: " + ex.Message);
            }
            finally
            {
                // EndOperation runs only if StartOperation succeeded, reporting Copy; its own
                // errors are ignored.
                try { asyncCap?.EndOperation(hResult, IntPtr.Zero, (uint)NativeMethods.DROPEFFECT.Copy); }
                catch { }
            }

            // Invoke blocks this pool thread until the PathsDropped handlers on the owner thread
            // have finished.
            if (paths.Length > 0)
                _owner.Invoke(new Action(() => PathsDropped?.Invoke(paths)));
        }

        // Attempt to read FileGroupDescriptor + FileContents from the data object and extract files to temp
        private static string[] ExtractFilePathsFromFileGroupDescriptor(IDataObjectCom dataObj)
        {
            // Try ANSI and Unicode names for the FileGroupDescriptor clipboard format
            uint fgdFormat = RegisterClipboardFormat("FileGroupDescriptorW");
            // The Unicode name is tried first; the ANSI name is tried only if that registration
            // returned 0.
            if (fgdFormat == 0)
            {
                fgdFormat = RegisterClipboardFormat("FileGroupDescriptor");
            }
            // Both registrations failing gives an empty result without touching the data object.
            if (fgdFormat == 0)
            {
                return Array.Empty<string>();
            }

            NativeMethods.FORMATETC fgdFmt = new NativeMethods.FORMATETC
            {
                cfFormat = (ushort)fgdFormat,
                ptd = IntPtr.Zero,
                dwAspect = DVASPECT_CONTENT,
                lindex = LINDEX_ALL,
                tymed = TYMED_HGLOBAL
            };

            // GetData throws if no descriptor group is offered; the exception propagates to
            // ProcessDropAsync.
            dataObj.GetData(ref fgdFmt, out NativeMethods.STGMEDIUM fgdMedium);

            // The outer finally releases the descriptor medium on every return path, early exits
            // included.
            try
            {
                if (fgdMedium.tymed != TYMED_HGLOBAL || fgdMedium.unionMember == IntPtr.Zero)
                    return Array.Empty<string>();

                IntPtr pFgd = NativeMethods.GlobalLock(fgdMedium.unionMember);
                if (pFgd == IntPtr.Zero) return Array.Empty<string>();

                try
                {
                    // The count is taken as read from the first 4 bytes of the block.
                    int count = Marshal.ReadInt32(pFgd);
                    var names = new List<string>();
                    int offset = sizeof(int);
                    // With sequential layout SizeOf is 592, so descriptor i starts at 4 + i*592
                    // bytes.
                    int sizeOfFd = Marshal.SizeOf(typeof(FILEDESCRIPTOR));

                    for (int i = 0; i < count; i++)
                    {
                        IntPtr p = IntPtr.Add(pFgd, offset + i * sizeOfFd);
                        // PtrToStructure copies each descriptor, its name read up to the first
                        // null within 260 chars.
                        var fd = Marshal.PtrToStructure<FILEDESCRIPTOR>(p);
                        names.Add(fd.cFileName);
                    }

                    // Read FileContents for each index
                    var extracted = new List<string>();
                    uint cfFileContents = RegisterClipboardFormat("FileContents");

                    for (int i = 0; i < names.Count; i++)
                    {
                        // lindex = i selects the i-th descriptor's contents; a stream is tried
                        // first and HGLOBAL second.
                        NativeMethods.FORMATETC fcFmt = new NativeMethods.FORMATETC
                        {
                            cfFormat = (ushort)cfFileContents,
                            ptd = IntPtr.Zero,
                            dwAspect = DVASPECT_CONTENT,
                            lindex = i,
                            tymed = TYMED_ISTREAM
                        };

                        bool saved = false;
                        NativeMethods.STGMEDIUM medium = new NativeMethods.STGMEDIUM();
                        try
                        {
                            // QueryGetData returns 0 (S_OK) when the format is available; any
                            // other result skips GetData and moves on to the HGLOBAL attempt
                            // without throwing.
                            int qres = dataObj.QueryGetData(ref fcFmt);
                            if (qres == 0)
                            {
                                dataObj.GetData(ref fcFmt, out medium);
                                // Only a stream medium with a non-null pointer is copied; anything
                                // else leaves saved false.
                                if (medium.tymed == TYMED_ISTREAM && medium.unionMember != IntPtr.Zero)
                                {
                                    object streamObj = Marshal.GetObjectForIUnknown(medium.unionMember);
                                    if (streamObj is System.Runtime.InteropServices.ComTypes.IStream pStream)
                                    {
                                        string tempPath = GetTempFilePath(names[i], i);
                                        CopyIStreamToFile(pStream, tempPath);
                                        extracted.Add(tempPath);
                                        saved = true;
                                    }
                                }
                            }
                        }
                        catch (COMException)
                        {
                            // fall through to the HGLOBAL attempt below
                        }
                        finally
                        {
                            try { NativeMethods.ReleaseStgMedium(ref medium); } catch { }
                        }

                        // A saved stream skips the HGLOBAL attempt for this index.
                        if (saved) continue;

                        // Fallback: attempt HGLOBAL
                        fcFmt.tymed = TYMED_HGLOBAL;
                        // Resetting the medium means the finally below releases only what the
                        // second GetData returned, since a zero-initialized STGMEDIUM is
                        // TYMED_NULL and ReleaseStgMedium does nothing with it.
                        medium = new NativeMethods.STGMEDIUM();
                        try
                        {
                            int qres2 = dataObj.QueryGetData(ref fcFmt);
                            if (qres2 == 0)
                            {
                                dataObj.GetData(ref fcFmt, out medium);
                                if (medium.tymed == TYMED_HGLOBAL && medium.unionMember != IntPtr.Zero)
                                {
                                    IntPtr h = medium.unionMember;
                                    IntPtr pData = NativeMethods.GlobalLock(h);
                                    if (pData != IntPtr.Zero)
                                    {
                                        try
                                        {
                                            UIntPtr sz = GlobalSize(h);
                                            // The length is the GlobalSize result capped at
                                            // int.MaxValue.
                                            int len = (int)(sz.ToUInt32() > int.MaxValue ? int.MaxValue : sz.ToUInt32());
                                            byte[] buf = new byte[len];
                                            Marshal.Copy(pData, buf, 0, len);

                                            // All files go directly into the temp folder; a name
                                            // already present there gets a numbered suffix.
                                            string tempPath = GetTempFilePath(names[i], i);
                                            File.WriteAllBytes(tempPath, buf);
                                            extracted.Add(tempPath);
                                            saved = true;
                                        }
                                        finally
                                        {
                                            NativeMethods.GlobalUnlock(h);
                                        }
                                    }
                                }
                            }
                        }
                        catch (COMException)
                        {
                            // ignore and continue
                        }
                        finally
                        {
                            try { NativeMethods.ReleaseStgMedium(ref medium); } catch { }
                        }

                        // continue to next index
                    }

                    // Only indices whose content was saved appear, in descriptor order.
                    return extracted.ToArray();
                }
                finally
                {
                    // Unlocks the descriptor block once all FileContents have been read.
                    NativeMethods.GlobalUnlock(fgdMedium.unionMember);
                }
            }
            finally
            {
                NativeMethods.ReleaseStgMedium(ref fgdMedium);
            }
        }

        // Build a path for a dropped file name as a single entry directly in the temp folder
        private static string GetTempFilePath(string name, int index)
        {
            // Replaces each invalid char with '_', e.g. "Re: Q3?.msg" becomes "Re_ Q3_.msg";
            // separators are invalid too, so the name cannot leave the temp folder.
            char[] invalid = Path.GetInvalidFileNameChars();
            string fileName = new string((name ?? string.Empty).Select(c => invalid.Contains(c) ? '_' : c).ToArray());
            // Null, blank or dots-only names such as "..." fall back to email_{index}.msg.
            if (string.IsNullOrWhiteSpace(fileName) || fileName.Trim().Trim('.').Length == 0)
                fileName = $"email_{index}.msg";
            string baseName = Path.GetFileNameWithoutExtension(fileName);
            string ext = Path.GetExtension(fileName);
            string path = Path.Combine(Path.GetTempPath(), fileName);
            // Clashing names get a counter until one is free, e.g. "Invoice.msg" becomes "Invoice
            // (1).msg", then "Invoice (2).msg".
            for (int n = 1; File.Exists(path); n++)
                path = Path.Combine(Path.GetTempPath(), $"{baseName} ({n}){ext}");
            return path;
        }

        /// <summary>
        /// Copies the stream in 8 KiB chunks until Read reports 0 bytes; File.Create replaces any
        /// file already at path.
        /// </summary>
        private static void CopyIStreamToFile(System.Runtime.InteropServices.ComTypes.IStream istream, string path)
        {
            const int bufferSize = 8192;
            byte[] buffer = new byte[bufferSize];

            using (FileStream fs = File.Create(path))
            {
                // Allocate a small native buffer to receive the bytes-read count expected by IStream.Read
                IntPtr pcbRead = Marshal.AllocHGlobal(sizeof(int));
                try
                {
                    while (true)
                    {
                        // Read into managed buffer but pass pcbRead so IStream can update the count
                        istream.Read(buffer, buffer.Length, pcbRead);
                        int read = Marshal.ReadInt32(pcbRead);
                        if (read <= 0) break;
                        fs.Write(buffer, 0, read);
                    }
                }
                finally
                {
                    Marshal.FreeHGlobal(pcbRead);
                }
            }
        }

        /// <summary>
        /// Sequential Unicode layout gives 592 bytes with cFileName at offset 72, matching the
        /// descriptors in the FileGroupDescriptorW block.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
        private struct FILEDESCRIPTOR
        {
            public uint dwFlags;
            public Guid clsid;
            public SIZEL sizel;
            public POINTL pointl;
            public uint dwFileAttributes;
            public FILETIME ftCreationTime;
            public FILETIME ftLastAccessTime;
            public FILETIME ftLastWriteTime;
            public uint nFileSizeHigh;
            public uint nFileSizeLow;
            /// <summary>
            /// ByValTStr with the Unicode charset embeds 260 UTF-16 chars, 520 bytes, inline at the
            /// end of the struct.
            /// </summary>
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 260)]
            public string cFileName;
        }

        /// <summary>
        /// Two 32-bit halves, 8 bytes, so each timestamp keeps its place in the FILEDESCRIPTOR
        /// layout.
        /// </summary>
        private struct FILETIME
        {
            public uint dwLowDateTime;
            public uint dwHighDateTime;
        }

        /// <summary>
        /// 8 bytes, filling the POINTL slot of FILEDESCRIPTOR; SIZEL below fills its own 8-byte
        /// slot the same way.
        /// </summary>
        private struct POINTL
        {
            public int x;
            public int y;
        }

        private struct SIZEL
        {
            public int cx;
            public int cy;
        }
    }
}
