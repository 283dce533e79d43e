/*
 * Declares the COM dual interface behind an attribute definition. Read-only properties describe
 * the attribute: its name, prompt, data type, default and required flags, current validation and
 * parent collection. Methods build its full name, take input and return its current value. The
 * runtime forwards every member to the COM object, marshaling strings as BSTR and values as
 * VARIANT.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Configurizer
{
    /// <summary>
    /// Because the interface is imported, member order must match the COM vtable, and reordering or
    /// inserting members sends calls to the wrong slot.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("EAE69426-6852-4C61-A9CB-5E4932E28EC3")]
    public interface _cAttributeDef
    {
        /// <summary>
        /// With IncludeKeys left at true, the keys are part of the returned name.
        /// </summary>
        [DispId(1610809373)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string FullName([In] bool IncludeKeys = true);

        /// <summary>
        /// The input travels as a VARIANT, so any type may be passed in; the result comes back as a
        /// string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809377)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string AcceptInput([MarshalAs(UnmanagedType.Struct), In] object varInput);

        /// <summary>
        /// The value comes back as a VARIANT, so callers receive a boxed object and must test its
        /// runtime type.
        /// </summary>
        [DispId(1610809381)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object CurrentValue();

        [DispId(1610809344)]
        string Name { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }

        [DispId(1610809345)]
        string InputPrompt { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }

        [DispId(1610809346)]
        CFZRDataTypeEnum DataType { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [DispId(1610809347)]
        bool HasDefault { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [DispId(1610809348)]
        bool InputRequired { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        /// <summary>
        /// The validation comes back as a COM interface pointer wrapped in the cValidation type.
        /// </summary>
        [DispId(1610809349)]
        cValidation CurrentValidation { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(1610809350)]
        cAttributeDefs ParentAttributeDefs { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }
}
