/*
 * Declares a hidden, dual COM interface that an attribute's CurrentValidation returns. Method
 * names the kind of check, which is cfzrValidateByRule for the desk part's Depth, and LOV is the
 * second read-only property.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("A7C3E5D1-2B94-4F60-8D1E-5C7B9A3F0E12")]
    public interface _cValidation
    {
        [DispId(1610809344)]
        CFZRValidationMethodEnum Method { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        /// <summary>
        /// The allowed values; Nothing unless Method is cfzrValidateByLOV.
        /// </summary>
        [DispId(1610809345)]
        cListOfValues LOV { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }
}
