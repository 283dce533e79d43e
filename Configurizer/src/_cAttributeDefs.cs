/*
 * Declares the COM collection interface for attribute definitions, which can be walked with
 * foreach and exposes a parent item definition through Parent.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Configurizer
{
    /// <summary>
    /// As an imported interface, GetEnumerator must stay ahead of Parent so each call reaches its
    /// own vtable slot.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("5D0780AC-C073-4A65-B17B-7EF3CD3CF595")]
    public interface _cAttributeDefs : IEnumerable
    {
        /// <summary>
        /// DispId -4 is the COM NewEnum member; the custom marshaler maps IEnumVARIANT to
        /// IEnumerator so foreach works.
        /// </summary>
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();

        /// <summary>
        /// Returns the parent cItemDef as a COM interface pointer.
        /// </summary>
        [DispId(1610809344)]
        cItemDef Parent { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }
}
