/*
 * Declares the dual COM interface of an item definition. It can build its full name, with or
 * without keys, return the root item definition, and produce an ADODB Recordset of its output
 * filtered by the two inclusion-flag enums.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("2BD3E354-BC17-4812-922D-0126C59E87A9")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _cItemDef
    {
        /// <summary>
        /// IncludeKeys defaults to true, so FullName() with no argument includes keys.
        /// </summary>
        [DispId(1610809363)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string FullName([In] bool IncludeKeys = true);

        /// <summary>
        /// Returns a cItemDef; for an item with no parent, the result's relation to itself is
        /// decided by the implementation.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809367)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cItemDef RootItemDef();

        /// <summary>
        /// Omitted arguments fall back to defaults. Calling OutputRecordset() passes both flag
        /// arguments as 0 (the processed members), UseHierarchy false, ReadOnly true (set by
        /// DefaultParameterValue) and AllStringFields false.
        /// </summary>
        [DispId(1610809373)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ADODB.Recordset OutputRecordset([In, Optional] CFZROutputItemInclusionFlag ItemInclusionFlags, [In, Optional] CFZROutputAttributeInclusionFlag AttributeInclusionFlags, [In, Optional] bool UseHierarchy, [In, Optional, DefaultParameterValue(true)] bool ReadOnly, [In, Optional] bool AllStringFields);
    }
}
