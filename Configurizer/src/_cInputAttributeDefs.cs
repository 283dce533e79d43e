/*
 * Declares the COM collection interface for the attribute definitions that the controller's
 * InputsNeeded returns, offering enumeration and a Count.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Configurizer
{
    /// <summary>
    /// Imported from COM, so GetEnumerator must stay first and Count second to match the vtable.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("CCC1C759-5AC8-4282-A629-0F99E0073DF1")]
    public interface _cInputAttributeDefs : IEnumerable
    {
        /// <summary>
        /// DispId -4 is NewEnum; the marshaler adapts IEnumVARIANT so a foreach can list the inputs
        /// still needed.
        /// </summary>
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();

        /// <summary>
        /// Count lets callers check for zero pending inputs without enumerating the collection.
        /// </summary>
        [DispId(1610809344)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }
}
