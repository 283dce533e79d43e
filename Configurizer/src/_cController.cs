/*
 * Declares the dual COM interface of the controller. Through it an item definition is loaded from
 * a database or a file, processed, and saved to a file. It also reports the attribute definitions
 * that still need input, opens or builds a catalog file, and exposes the current item definition
 * and an error collection. Catalog data comes back as an ADODB Recordset.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using ADODB;

namespace Configurizer
{
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("E25B5615-20BA-4C3D-901D-FB8CC615B4EE")]
    public interface _cController
    {
        /// <summary>
        /// The server and catalog arguments are optional, so a caller may pass only the key;
        /// whatever applies when they are omitted is decided by the implementation.
        /// </summary>
        [DispId(1610809360)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cItemDef LoadItemFromDB([In, MarshalAs(UnmanagedType.BStr)] string strItemDefKey, [In, Optional, MarshalAs(UnmanagedType.BStr)] string strDBServer, [In, Optional, MarshalAs(UnmanagedType.BStr)] string strDBCatalog);

        /// <summary>
        /// Returns a collection of attribute definitions that still need input, not a single
        /// definition.
        /// </summary>
        [DispId(1610809363)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cInputAttributeDefs InputsNeeded();

        /// <summary>
        /// Takes one path argument naming the target file, including its name.
        /// </summary>
        [DispId(1610809364)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SaveToFile([In, MarshalAs(UnmanagedType.BStr)] string strFilePathAndName);

        /// <summary>
        /// Takes a full file path and returns the loaded item definition as a cItemDef.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809368)]
        [return: MarshalAs(UnmanagedType.Interface)]
        cItemDef LoadItemFromFile([In, MarshalAs(UnmanagedType.BStr)] string strFilePathAndName);

        /// <summary>
        /// Takes no arguments and returns nothing, so any outcome has to be read through other
        /// members such as ItemDef or Errors.
        /// </summary>
        [DispId(1610809372)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ProcessItem();

        /// <summary>
        /// The catalog path is optional; the result is an ADODB Recordset.
        /// </summary>
        [DispId(1610809374)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Recordset OpenCatalogFile([In, Optional, MarshalAs(UnmanagedType.BStr)] string strCatalogPath);

        /// <summary>
        /// The release path is optional, and nothing is returned.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809375)]
        void BuildCatalogFile([In, Optional, MarshalAs(UnmanagedType.BStr)] string strReleasePath);

        /// <summary>
        /// The property is read-only; only a getter is declared.
        /// </summary>
        [DispId(1610809344)]
        cItemDef ItemDef { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        /// <summary>
        /// A read-only property that returns the controller's cErrors collection.
        /// </summary>
        [DispId(1610809345)]
        cErrors Errors { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }
}
