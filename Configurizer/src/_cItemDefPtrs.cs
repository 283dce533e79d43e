/*
 * Declares a dual COM interface whose default member, Item, looks up a cItemDefPtr by a key or
 * index passed as a VARIANT.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("BB4399FC-1133-47EE-85CC-FFB41542B9C1")]
    [DefaultMember("Item")]
    public interface _cItemDefPtrs
    {
        /// <summary>
        /// DispId 0 makes Item the default member, so a late-bound caller can write
        /// collection(key).
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cItemDefPtr Item([In, Out, MarshalAs(UnmanagedType.Struct)] ref object vntIndexKey);
    }
}
