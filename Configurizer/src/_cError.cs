/*
 * Declares a hidden, dual COM interface with three read-only properties: a number, a source and a
 * description. Holds fills them with -2147220991, the owner's name and the expression followed by
 * the cause.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("3E8F1C27-6A5D-4B09-B2C4-D1E7F9A05B38")]
    public interface _cError
    {
        [DispId(1610809344)]
        int Number { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [DispId(1610809345)]
        string Source { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }

        [DispId(1610809346)]
        string Description { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }
    }
}
