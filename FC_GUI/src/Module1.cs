using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;

/// <summary>
/// An open text file reached by pointer, as fh_PWF holds it: the handle of its writer.
/// </summary>
public struct _iobuf
{
    public IntPtr h_Writer;
}

/// <summary>
/// Runtime helpers the windows call: unmanaged buffers, native text and files.
/// </summary>
public static unsafe partial class Module1
{
    /// <summary>
    /// Zero-filled unmanaged memory of n bytes; given back through delete.
    /// </summary>
    public static void* @new(uint n)
    {
        IntPtr p = Marshal.AllocHGlobal((int)Math.Max(n, 1u));
        byte* b = (byte*)p;
        for (uint i = 0; i < n; i++) b[i] = 0;
        return (void*)p;
    }

    /// <summary>
    /// Frees a buffer from @new; a null pointer is passed over.
    /// </summary>
    public static void delete(void* p)
    {
        if (p != null) Marshal.FreeHGlobal((IntPtr)p);
    }

    /// <summary>
    /// A text buffer of n bytes, each set to c.
    /// </summary>
    public static void* CharBuf_New(int c, int n)
    {
        byte* b = (byte*)@new((uint)n);
        for (int i = 0; i < n; i++) b[i] = (byte)c;
        return b;
    }

    /// <summary>
    /// Releases FC's buffers; with bit 1 of i_Flag set FC itself is freed too and null returned.
    /// </summary>
    public static void* FuelCalc_Delete(FuelCalc* FC, uint i_Flag)
    {
        FuelCalc_Release(FC);
        if ((i_Flag & 1u) == 0) return FC;
        delete(FC);
        return null;
    }

    /// <summary>
    /// Native text (ANSI, NUL-terminated) to a string; null gives "".
    /// </summary>
    public static string _CharToStr(sbyte* cr)
    {
        if (cr == null) return "";
        return new string(cr);
    }

    /// <summary>
    /// Copies s with its NUL into cr, which must be large enough.
    /// </summary>
    public static void _StrToChar(string s, sbyte* cr)
    {
        byte[] a = Encoding.Default.GetBytes(s ?? "");
        for (int i = 0; i < a.Length; i++) cr[i] = (sbyte)a[i];
        cr[a.Length] = 0;
    }

    /// <summary>
    /// Opens a text file for writing ("w") or appending ("a"); null when it cannot be opened.
    /// </summary>
    public static _iobuf* fopen(string s_FN, string s_Mode)
    {
        StreamWriter sw;
        try { sw = new StreamWriter(s_FN, s_Mode == "a"); }
        catch (Exception) { return null; }
        _iobuf* fh = (_iobuf*)@new((uint)sizeof(_iobuf));
        fh->h_Writer = GCHandle.ToIntPtr(GCHandle.Alloc(sw));
        return fh;
    }

    public static int fputs(string s, _iobuf* fh)
    {
        if (fh == null || fh->h_Writer == IntPtr.Zero) return -1;
        ((StreamWriter)GCHandle.FromIntPtr(fh->h_Writer).Target).Write(s);
        return 1;
    }

    /// <summary>
    /// Flushes and closes the file; a handle already closed, or null, returns -1.
    /// </summary>
    public static int fclose(_iobuf* fh)
    {
        if (fh == null || fh->h_Writer == IntPtr.Zero) return -1;
        GCHandle gh = GCHandle.FromIntPtr(fh->h_Writer);
        ((StreamWriter)gh.Target).Close();
        gh.Free();
        fh->h_Writer = IntPtr.Zero;
        return 0;
    }
}
