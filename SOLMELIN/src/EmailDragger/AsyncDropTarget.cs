/*
 * Acts as an OLE drop target that turns dragged items, mainly virtual files such as mail messages,
 * into paths on disk. On drag enter it asks a source that supports asynchronous extraction to work
 * that way. On drop it first reads virtual files synchronously through FileGroupDescriptorW and
 * FileContents, then finishes on a thread-pool task. If nothing was pre-extracted, that task waits
 * briefly, tries CF_HDROP paths and then makes a second virtual-file attempt. Status messages and
 * the final PathsDropped event reach the owner control's thread through Invoke, and each
 * virtual-file extraction writes into its own new temp directory.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace SOLMELIN.EmailDragger
{
    /// <summary>
    /// ComVisible lets the instance be handed to OLE as an IOleDropTarget interface pointer through
    /// a COM callable wrapper.
    /// </summary>
    [ComVisible(true)]
    public sealed class AsyncDropTarget : IOleDropTarget
    {
        /// <summary>
        /// Clipboard format ids are resolved once per process; registering a name that already
        /// exists returns the same id, so caching them in statics is enough.
        /// </summary>
        private static readonly ushort CF_FileGroupDescriptorW =
            NativeMethods.RegisterClipboardFormat("FileGroupDescriptorW");
        private static readonly ushort CF_FileContents =
            NativeMethods.RegisterClipboardFormat("FileContents");

        // FILEDESCRIPTORW layout (592 bytes)
        //   dwFlags(4) + clsid(16) + sizel(8) + pointl(8) +
        //   dwFileAttributes(4) + ftCreationTime(8) + ftLastAccessTime(8) +
        //   ftLastWriteTime(8) + nFileSizeHigh(4) + nFileSizeLow(4) +
        //   cFileName[260]
        private const int FileDescriptorSize = 592;
        /// <summary>
        /// Offsets inside one FILEDESCRIPTORW: 4+16+8+8+4+8+8+8 = 64 for nFileSizeHigh, 68 for
        /// nFileSizeLow and 72 for cFileName; 72 plus 260 two-byte chars gives the 592 total.
        /// </summary>
        private const int FileSizeHighOffset = 64;
        private const int FileSizeLowOffset = 68;
        private const int FileNameOffset = 72;

        /// <summary>
        /// These mirror the Win32 values; the TYMED values are bit flags, and each FORMATETC built
        /// here asks for exactly one medium.
        /// </summary>
        private const uint DVASPECT_CONTENT = 1;
        private const int LINDEX_ALL = -1;
        private const uint TYMED_HGLOBAL = 1;
        private const uint TYMED_ISTREAM = 4;
        private const uint TYMED_ISTORAGE = 8;

        /// <summary>
        /// Every event is raised on this control's thread through Invoke, so the control needs a
        /// window handle whenever Notify or PathsDropped runs.
        /// </summary>
        private readonly Control _owner;

        public event Action<string> StatusChanged;
        /// <summary>
        /// Receives the extracted paths and the grfKeyState captured at drop time; it is raised
        /// only when at least one path was produced.
        /// </summary>
        public event Action<IReadOnlyList<string>, uint> PathsDropped;

        public AsyncDropTarget(Control owner)
        {
            _owner = owner;
        }

        /// <summary>
        /// Offers Copy and, if the source supports it, switches the source to asynchronous mode
        /// before any data is read.
        /// </summary>
        public int OleDragEnter(object pDataObj, uint grfKeyState, long pt, ref uint pdwEffect)
        {
            bool hasAsync = pDataObj is IDataObjectAsyncCapability;
            Notify($"DragEnter — async={hasAsync}");

            IDataObjectAsyncCapability capability = pDataObj as IDataObjectAsyncCapability;
            if (capability != null)
            {
                // SetAsyncMode(true) asks the source to let extraction continue after OleDrop
                // returns; if it throws, the drag goes on without async mode.
                try { capability.SetAsyncMode(fDoOpAsync: true); }
                catch { /* some shell objects don't honour it; we have a fallback */ }
            }

            // Copy is the only effect offered here and in OleDragOver, whatever the keys or
            // pointer position.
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
        /// Returns S_OK at once after pre-extraction; CF_HDROP reading, the second virtual-file
        /// attempt and event raising continue on a pool task.
        /// </summary>
        public int OleDrop(object pDataObj, uint grfKeyState, long pt, ref uint pdwEffect)
        {
            pdwEffect = (uint)NativeMethods.DROPEFFECT.Copy;

            IDataObjectAsyncCapability asyncCap = pDataObj as IDataObjectAsyncCapability;
            IDataObjectCom dataObj = pDataObj as IDataObjectCom;

            Notify($"Drop — asyncCap={asyncCap != null}, dataObj={dataObj != null}");

            try
            {
                // StartOperation tells the source that extraction has begun; if it throws,
                // asyncCap is cleared so EndOperation is never sent for this drop.
                asyncCap?.StartOperation(IntPtr.Zero);
            }
            catch
            {
                asyncCap = null;
            }

            // Extract virtual files synchronously, before returning from the drop,
            // while the source's data is still available.
            string[] preExtracted = new string[0];
            // Pre-extraction runs on the calling thread; its errors are only reported, and an
            // empty result leads the background task to try again.
            if (dataObj != null)
            {
                try
                {
                    preExtracted = TryExtractVirtualFiles(dataObj);
                }
                catch (Exception ex)
                {
                    Notify("Pre-extract error: " + ex.Message);
                }
            }

            // Fire-and-forget task; its exceptions are caught inside, so the discarded Task never
            // carries a fault to observe.
            _ = System.Threading.Tasks.Task.Run(async () =>
            {
                string[] paths = new string[0];
                int hResult = 0;

                try
                {
                    // Pre-extracted paths are used as they are, with no delay and no second read
                    // of the data object.
                    if (preExtracted.Length > 0)
                    {
                        paths = preExtracted;
                    }
                    else
                    {
                        // Try CF_HDROP, then fall back to the virtual-file path.
                        await System.Threading.Tasks.Task.Delay(500); // give the source a brief head start
                        if (dataObj != null)
                        {
                            // CF_HDROP failures are swallowed so that the virtual-file route still
                            // gets its turn.
                            try { paths = ExtractFilePaths(dataObj); } catch { }
                            // This second call creates its own fresh temp directory, separate from
                            // the pre-extraction one.
                            if (paths.Length == 0)
                                paths = TryExtractVirtualFiles(dataObj);
                        }
                    }

                    Notify($"Extracted {paths.Length} path(s): {string.Join("; ", paths)}");
                }
                catch (Exception ex)
                {
                    // The exception's HRESULT goes to EndOperation so the source learns of the
                    // failure; it stays 0 (S_OK) on success.
                    hResult = Marshal.GetHRForException(ex);
                    Notify("Extract error: " + ex.Message);
                }
                finally
                {
                    // EndOperation runs whenever StartOperation succeeded, reporting Copy as the
                    // effect performed; its own failures are ignored.
                    try { asyncCap?.EndOperation(hResult, IntPtr.Zero, (uint)NativeMethods.DROPEFFECT.Copy); }
                    catch { }
                }

                // Invoke blocks this pool thread until the PathsDropped handlers on the owner
                // thread have returned.
                if (paths.Length > 0)
                    _owner.Invoke(new Action(() => PathsDropped?.Invoke(paths, grfKeyState)));
            });

            return NativeMethods.S_OK;
        }

        /// <summary>
        /// Invoke runs the handler on the owner's thread and waits; when called from that thread,
        /// as in the drag methods, it runs the handler directly.
        /// </summary>
        private void Notify(string message) => _owner.Invoke(new Action(() => StatusChanged?.Invoke(message)));

        // Virtual-file path: read FileGroupDescriptorW, then fetch FileContents for each
        // descriptor as IStorage, IStream or HGLOBAL and save it to a temp directory,
        // reporting each step.
        private string[] TryExtractVirtualFiles(IDataObjectCom dataObj)
        {
            // lindex -1 requests the whole descriptor group as one HGLOBAL.
            NativeMethods.FORMATETC fgdFmt = new NativeMethods.FORMATETC
            {
                cfFormat = CF_FileGroupDescriptorW,
                ptd = IntPtr.Zero,
                dwAspect = DVASPECT_CONTENT,
                lindex = LINDEX_ALL,
                tymed = TYMED_HGLOBAL
            };
            NativeMethods.STGMEDIUM fgdMedium;
            try
            {
                // GetData throws when the source does not offer the format, and that is treated as
                // "no virtual files", not as an error.
                dataObj.GetData(ref fgdFmt, out fgdMedium);
            }
            catch (Exception ex)
            {
                Notify("VF: no FileGroupDescriptorW (" + ex.Message + ")");
                return Array.Empty<string>();
            }

            Notify($"VF: FGD tymed={fgdMedium.tymed} ptr={fgdMedium.unionMember}");

            // Only an HGLOBAL descriptor block can be parsed; any other medium is released and
            // yields no paths.
            if (fgdMedium.tymed != TYMED_HGLOBAL || fgdMedium.unionMember == IntPtr.Zero)
            {
                NativeMethods.ReleaseStgMedium(ref fgdMedium);
                return Array.Empty<string>();
            }

            IntPtr pFgd = NativeMethods.GlobalLock(fgdMedium.unionMember);
            if (pFgd == IntPtr.Zero)
            {
                NativeMethods.ReleaseStgMedium(ref fgdMedium);
                return Array.Empty<string>();
            }

            (string Name, ulong Size)[] descriptors;
            // The descriptors are copied into managed strings before the unlock and release, which
            // run even if parsing throws.
            try
            {
                descriptors = ReadFileGroupDescriptor(pFgd);
            }
            finally
            {
                NativeMethods.GlobalUnlock(fgdMedium.unionMember);
                NativeMethods.ReleaseStgMedium(ref fgdMedium);
            }

            Notify($"VF: {descriptors.Length} descriptor(s): {string.Join(", ", descriptors.Select(d => d.Name))}");
            if (descriptors.Length == 0) return Array.Empty<string>();

            // The GUID in "N" form is 32 hex digits with no hyphens, so each call gets a new
            // directory and names can clash only within one drop.
            string tempDir = Path.Combine(Path.GetTempPath(), "EmailDragger_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(tempDir);

            var extracted = new List<string>();
            for (int i = 0; i < descriptors.Length; i++)
            {
                string rawName = descriptors[i].Name;
                string safeName = SanitizeFileName(rawName);
                // A name that sanitizes to blank gets an index-based fallback, e.g. descriptor 3
                // becomes email_3.msg.
                if (string.IsNullOrWhiteSpace(safeName)) safeName = $"email_{i}.msg";
                string destPath = Path.Combine(tempDir, safeName);
                // Clashing names get a counter until one is free, e.g. a second "Report.msg"
                // becomes "Report (1).msg", a third "Report (2).msg".
                for (int n = 1; File.Exists(destPath); n++)
                    destPath = Path.Combine(tempDir, $"{Path.GetFileNameWithoutExtension(safeName)} ({n}){Path.GetExtension(safeName)}");

                // FileContents may come as TYMED_ISTORAGE, TYMED_ISTREAM or TYMED_HGLOBAL;
                // try them in that order.
                NativeMethods.STGMEDIUM contentMedium = new NativeMethods.STGMEDIUM();
                bool gotContent = false;
                // lindex = i picks the i-th descriptor's contents; the first GetData that does not
                // throw wins, and its medium is kept for saving.
                uint[] tymedOrder = { TYMED_ISTORAGE, TYMED_ISTREAM, TYMED_HGLOBAL };
                foreach (uint tymed in tymedOrder)
                {
                    NativeMethods.FORMATETC fmt = new NativeMethods.FORMATETC
                    {
                        cfFormat = CF_FileContents,
                        ptd = IntPtr.Zero,
                        dwAspect = DVASPECT_CONTENT,
                        lindex = i,
                        tymed = tymed
                    };
                    try
                    {
                        dataObj.GetData(ref fmt, out contentMedium);
                        gotContent = true;
                        break;
                    }
                    catch
                    {
                        // try next tymed
                    }
                }

                // A descriptor without contents is skipped; the remaining descriptors are still
                // processed.
                if (!gotContent)
                {
                    Notify($"VF[{i}]: no FileContents for '{rawName}'");
                    continue;
                }

                Notify($"VF[{i}]: content tymed={contentMedium.tymed} for '{rawName}'");

                try
                {
                    bool saved;
                    // The branch follows the tymed the source actually returned, not the one that
                    // was requested.
                    if (contentMedium.tymed == TYMED_ISTORAGE)
                    {
                        saved = SaveIStorageToFile(contentMedium.unionMember, destPath);
                    }
                    else if (contentMedium.tymed == TYMED_ISTREAM)
                    {
                        byte[] bytes = ReadIStream(contentMedium.unionMember);
                        // Empty content makes WriteBytes return false without creating a file.
                        saved = WriteBytes(destPath, bytes);
                    }
                    else if (contentMedium.tymed == TYMED_HGLOBAL)
                    {
                        byte[] bytes = ReadHGlobal(contentMedium.unionMember);
                        saved = WriteBytes(destPath, bytes);
                    }
                    else
                    {
                        saved = false;
                    }

                    Notify($"VF[{i}]: saved={saved} → '{destPath}'");
                    // Only saved files are returned, in descriptor order, with failed indices
                    // simply absent.
                    if (saved) extracted.Add(destPath);
                }
                catch (Exception ex)
                {
                    Notify($"VF[{i}]: save error for '{rawName}' ({ex.Message})");
                }
                finally
                {
                    // The medium is released each iteration, after the save has finished reading
                    // from it.
                    NativeMethods.ReleaseStgMedium(ref contentMedium);
                }
            }

            return extracted.ToArray();
        }

        /// <summary>
        /// The block is a 4-byte count followed by count fixed 592-byte descriptors, so descriptor
        /// i starts at 4 + i*592; for i = 2 that is 1188.
        /// </summary>
        private static (string Name, ulong Size)[] ReadFileGroupDescriptor(IntPtr pFgd)
        {
            int count = Marshal.ReadInt32(pFgd);
            // Counts of zero, negative or above 1000 give an empty result without reading any
            // descriptor.
            if (count <= 0 || count > 1000) return Array.Empty<(string, ulong)>();

            var descriptors = new (string Name, ulong Size)[count];
            const int headerSize = sizeof(int);

            for (int i = 0; i < count; i++)
            {
                IntPtr p = IntPtr.Add(pFgd, headerSize + i * FileDescriptorSize);
                string name = Marshal.PtrToStringUni(IntPtr.Add(p, FileNameOffset)) ?? $"email_{i}.msg";
                uint high = (uint)Marshal.ReadInt32(p, FileSizeHighOffset);
                uint low = (uint)Marshal.ReadInt32(p, FileSizeLowOffset);
                // The 64-bit size joins the two halves, e.g. high = 1 and low = 5 gives
                // 4294967301.
                ulong size = ((ulong)high << 32) | low;
                descriptors[i] = (name, size);
            }
            return descriptors;
        }

        // Save an IStorage to disk as a compound file by copying it into a new docfile.
        private static bool SaveIStorageToFile(IntPtr pStorage, string destPath)
        {
            if (pStorage == IntPtr.Zero) return false;

            // The RCW holds its own reference; the medium's reference is left for ReleaseStgMedium
            // in the caller.
            IStorage source = (IStorage)Marshal.GetObjectForIUnknown(pStorage);
            try
            {
                int hr = NativeMethods.StgCreateDocfile(
                    destPath,
                    0x1000 | 0x10 | 0x2, // STGM_CREATE | STGM_SHARE_EXCLUSIVE | STGM_READWRITE
                    0,
                    out IntPtr newStorePtr);

                // A failing HRESULT or a null storage returns false instead of throwing.
                if (hr != 0 || newStorePtr == IntPtr.Zero) return false;

                IStorage dest = (IStorage)Marshal.GetObjectForIUnknown(newStorePtr);
                // The RCW now holds a reference, so the one returned by StgCreateDocfile is
                // dropped here; ReleaseComObject below frees the last one.
                Marshal.Release(newStorePtr);
                try
                {
                    // CopyTo with no exclusions copies every element of the source; Commit runs
                    // only if the copy succeeded.
                    hr = source.CopyTo(0, IntPtr.Zero, IntPtr.Zero, dest);
                    if (hr == 0) dest.Commit(0);
                    return hr == 0;
                }
                finally
                {
                    Marshal.ReleaseComObject(dest);
                }
            }
            finally
            {
                Marshal.ReleaseComObject(source);
            }
        }

        /// <summary>
        /// Writes data to path only when it is non-empty; a zero-length array returns false and
        /// creates no file.
        /// </summary>
        private static bool WriteBytes(string path, byte[] data)
        {
            if (data.Length == 0) return false;
            File.WriteAllBytes(path, data);
            return true;
        }

        /// <summary>
        /// Reads 64 KiB chunks until Read reports 0 bytes through the native pcbRead int, e.g. a
        /// 150000-byte stream gives 65536, 65536, 18928 and then 0.
        /// </summary>
        private static byte[] ReadIStream(IntPtr pStream)
        {
            if (pStream == IntPtr.Zero) return Array.Empty<byte>();

            System.Runtime.InteropServices.ComTypes.IStream istream =
                (System.Runtime.InteropServices.ComTypes.IStream)Marshal.GetObjectForIUnknown(pStream);
            try
            {
                using (MemoryStream ms = new MemoryStream())
                {
                    byte[] buffer = new byte[64 * 1024];
                    IntPtr pcbRead = Marshal.AllocCoTaskMem(sizeof(int));
                    try
                    {
                        while (true)
                        {
                            istream.Read(buffer, buffer.Length, pcbRead);
                            int read = Marshal.ReadInt32(pcbRead);
                            if (read <= 0) break;
                            ms.Write(buffer, 0, read);
                        }
                    }
                    finally
                    {
                        Marshal.FreeCoTaskMem(pcbRead);
                    }
                    return ms.ToArray();
                }
            }
            finally
            {
                Marshal.ReleaseComObject(istream);
            }
        }

        /// <summary>
        /// Locks the handle, copies GlobalSize bytes capped at int.MaxValue and unlocks; a null
        /// handle, a failed lock or zero size gives an empty array.
        /// </summary>
        private static byte[] ReadHGlobal(IntPtr hGlobal)
        {
            if (hGlobal == IntPtr.Zero) return Array.Empty<byte>();
            IntPtr p = NativeMethods.GlobalLock(hGlobal);
            if (p == IntPtr.Zero) return Array.Empty<byte>();
            try
            {
                ulong size = NativeMethods.GlobalSize(hGlobal).ToUInt64();
                if (size == 0) return Array.Empty<byte>();
                int len = (int)Math.Min(size, int.MaxValue);
                byte[] buf = new byte[len];
                Marshal.Copy(p, buf, 0, len);
                return buf;
            }
            finally
            {
                NativeMethods.GlobalUnlock(hGlobal);
            }
        }

        /// <summary>
        /// Replaces each invalid char with '_' and keeps the length, e.g. "Re: Q3?.msg" becomes
        /// "Re_ Q3_.msg"; path separators are invalid too, so the result stays a single name.
        /// </summary>
        private static string SanitizeFileName(string name)
        {
            char[] invalid = Path.GetInvalidFileNameChars();
            return new string(name.Select(c => invalid.Contains(c) ? '_' : c).ToArray());
        }

        // Standard CF_HDROP path extraction — used as a fallback when no virtual files are present
        public static string[] ExtractFilePaths(IDataObjectCom dataObj)
        {
            NativeMethods.FORMATETC fmt = new NativeMethods.FORMATETC
            {
                cfFormat = NativeMethods.CF_HDROP,
                ptd = IntPtr.Zero,
                dwAspect = DVASPECT_CONTENT,
                lindex = LINDEX_ALL,
                tymed = TYMED_HGLOBAL
            };

            // GetData throws when CF_HDROP is not offered; both callers catch this.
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
                // Index 0xFFFFFFFF makes DragQueryFile return the file count instead of a name.
                uint count = NativeMethods.DragQueryFile(medium.unionMember, 0xFFFFFFFF, null, 0);
                for (uint i = 0; i < count; i++)
                {
                    // A null buffer returns the name length without its terminator, so the buffer
                    // below gets one extra char for the null.
                    uint length = NativeMethods.DragQueryFile(medium.unionMember, i, null, 0);
                    if (length == 0) continue;
                    char[] buffer = new char[(int)length + 1];
                    NativeMethods.DragQueryFile(medium.unionMember, i, buffer, (uint)buffer.Length);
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
    }
}
