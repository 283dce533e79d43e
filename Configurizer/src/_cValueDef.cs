/*
 * Declares the dual COM interface of a value definition, which exposes only a full-name method
 * returned as a BSTR string.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("F88EEDAF-8DD0-45A5-A859-E52DC1D9DA22")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _cValueDef
    {
        /// <summary>
        /// IncludeKeys defaults to true, so calling FullName() with no argument includes keys.
        /// </summary>
        [DispId(1610809360)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string FullName([In] bool IncludeKeys = true);
    }
}
