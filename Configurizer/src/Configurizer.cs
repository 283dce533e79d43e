/*
 * Declares the .NET interop surface of a COM type library. Each coclass is tied by its Guid to a
 * COM class and exposes members of its interfaces by DispId. The collection types return the COM
 * enumerator at DispId -4 through EnumeratorToEnumVariantMarshaler, so a .NET foreach walks the
 * COM IEnumVARIANT. Types marked ComImport declare extern InternalCall methods with no managed
 * body, and the runtime routes each call to the COM object. The controller takes item keys,
 * optional server and catalog names, and file paths, and returns item definitions and ADODB
 * Recordsets.
 */
using System.Collections;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using ADODB;

namespace Configurizer
{

    /// <summary>
    /// FDual means the interface is callable both through its vtable and through IDispatch.
    /// FNonExtensible fixes the set of dispatch members. FHidden keeps it out of object browsers.
    /// </summary>
    [Guid("291DEDED-86F8-4085-BE59-71664EC1C63E")]
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _cValueDefs : System.Collections.IEnumerable
    {
        /// <summary>
        /// DispId -4 is the standard COM new-enum slot. The custom marshaler wraps the returned
        /// IEnumVARIANT as an IEnumerator. The `new` keyword replaces IEnumerable.GetEnumerator so
        /// that this marshaling attaches to it.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, " + "Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }

    [Guid("8C1546D5-CD8A-4AB6-992D-507FE43FD412")]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class cAttributeDefClass : _cAttributeDef, cAttributeDef
    {
        /// <summary>
        /// IncludeKeys is true when the caller omits it, because DefaultParameterValue writes that
        /// default into the metadata for both COM and C# callers. The BStr result arrives as a .NET
        /// string.
        /// </summary>
        [DispId(1610809373)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual partial string FullName([Optional(), In, DefaultParameterValue(true)] bool IncludeKeys);

        /// <summary>
        /// UnmanagedType.Struct on an object parameter marshals it as a VARIANT, so any Automation
        /// type can be passed in. The result is returned as a string.
        /// </summary>
        [DispId(1610809377)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual partial string AcceptInput([In, MarshalAs(UnmanagedType.Struct)] object varInput);

        /// <summary>
        /// Returns a VARIANT unwrapped to object, so callers must check its runtime type before
        /// casting.
        /// </summary>
        [DispId(1610809381)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual partial object CurrentValue();

    }

    [ClassInterface(ClassInterfaceType.None)]
    [Guid("A51D21FF-0C4E-4ED6-AC75-6EFD0CEA784E")]
    public partial class cAttributeDefsClass : _cAttributeDefs, cAttributeDefs, IEnumerable
    {

        /// <summary>
        /// Serves the same enumeration contract as the other collections, so foreach and VB For
        /// Each both reach this method.
        /// </summary>
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, " + "Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual partial IEnumerator GetEnumerator();
    }

    /// <summary>
    /// DefaultMember("Value") together with DispId(0) on let_Value makes Value the default
    /// property. A late-bound assignment to the object itself therefore lands in let_Value.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("6CE891AE-F7E2-465B-BE1D-313550434CED")]
    [ComImport()]
    [DefaultMember("Value")]
    public class cBOMValueClass : _cBOMValue, cBOMValue
    {

        /// <summary>
        /// The let_ prefix with SpecialName marks this as a by-value property put rather than an
        /// object-reference put.
        /// </summary>
        [SpecialName]
        [DispId(0)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void let_Value([In, MarshalAs(UnmanagedType.Struct)] object p0);
    }

    /// <summary>
    /// Because the class is ComImport, constructing it with new creates the COM object registered
    /// under this Guid rather than a managed instance.
    /// </summary>
    [ComImport()]
    [Guid("B91E7BC5-4D11-43E1-9675-2E4B4E8211DD")]
    [ClassInterface(ClassInterfaceType.None)]
    public class cBOMValuesClass : _cBOMValues, cBOMValues, IEnumerable
    {
        /// <summary>
        /// Delegates to the COM object's enumerator. Each element arrives as an object and needs a
        /// cast.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, " + "Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }

    [ClassInterface(ClassInterfaceType.None)]
    [Guid("34F46621-F5CF-4305-A4E3-7600A57A6B13")]
    [ComImport()]
    public class cCategoriesClass : _cCategories, cCategories, IEnumerable
    {

        /// <summary>
        /// Uses the same DispId -4 enumeration bridge as the other collection classes.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, " + "Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }

    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("3B0D43CD-6D8F-4414-B710-46CBF291BB46")]
    [ComSourceInterfaces("Configurizer.__cController\0\0")]
    public partial class cControllerClass : _cController, cController, __cController_Event
    {
        /// <summary>
        /// Every member here is bound by DispId and declared order to the COM vtable, so
        /// reordering members or changing a DispId breaks late and early binding alike.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809360)]
        public virtual partial cItemDef LoadItemFromDB([In, MarshalAs(UnmanagedType.BStr)] string strItemDefKey, [Optional(), In, MarshalAs(UnmanagedType.BStr)] string strDBServer, [Optional(), In, MarshalAs(UnmanagedType.BStr)] string strDBCatalog);

        /// <summary>
        /// Returns its result as a COM interface pointer wrapped in a runtime callable wrapper.
        /// </summary>
        [DispId(1610809363)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual partial cInputAttributeDefs InputsNeeded();

        /// <summary>
        /// The path is passed as a BStr. No value is returned.
        /// </summary>
        [DispId(1610809364)]
        public virtual partial void SaveToFile([In, MarshalAs(UnmanagedType.BStr)] string strFilePathAndName);

        /// <summary>
        /// Loads from the given path and returns the resulting item definition as an interface.
        /// </summary>
        [DispId(1610809368)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual partial cItemDef LoadItemFromFile([In, MarshalAs(UnmanagedType.BStr)] string strFilePathAndName);

        /// <summary>
        /// Has no parameters or result, so whatever it acts on must already be held by the
        /// controller instance.
        /// </summary>
        [DispId(1610809372)]
        public virtual partial void ProcessItem();

        /// <summary>
        /// The catalog path may be omitted. The result is an ADODB Recordset interface.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809374)]
        public virtual partial Recordset OpenCatalogFile([Optional(), In, MarshalAs(UnmanagedType.BStr)] string strCatalogPath);

        /// <summary>
        /// The release path is optional. Only a COM-visible signature is exposed here and it
        /// returns nothing.
        /// </summary>
        [DispId(1610809375)]
        public virtual partial void BuildCatalogFile([Optional(), In, MarshalAs(UnmanagedType.BStr)] string strReleasePath);
    }

    [ClassInterface(ClassInterfaceType.None)]
    [Guid("F03A7FCB-C644-4EB4-8962-19C0354673BC")]
    public partial class cErrorsClass : _cErrors, cErrors, IEnumerable
    {

        /// <summary>
        /// Enumerates the error entries through the same marshaler bridge.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, " + "Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual partial IEnumerator GetEnumerator();

        /// <summary>
        /// Clear is exposed by DispId alongside the enumerator on the same class.
        /// </summary>
        [DispId(1610809351)]
        public virtual partial void Clear();
    }

    [Guid("E3B938DC-19C0-4A2B-B150-CC2C052A86DC")]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class cInputAttributeDefsClass : _cInputAttributeDefs, cInputAttributeDefs, IEnumerable
    {
        /// <summary>
        /// Enumeration of input attribute definitions follows the shared DispId -4 pattern.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, " + "Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual partial IEnumerator GetEnumerator();
    }

    /// <summary>
    /// This is a ComImport coclass, so its enumerator call is forwarded to COM through
    /// InternalCall.
    /// </summary>
    [ComImport()]
    [Guid("164538DA-E4FB-4B61-96CD-9C6E887B20E2")]
    [ClassInterface(ClassInterfaceType.None)]
    public class cItemConnectorsClass : _cItemConnectors, cItemConnectors, IEnumerable
    {
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, " + "Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }

    [ClassInterface(ClassInterfaceType.None)]
    [Guid("43E677A8-4364-4C14-933D-9AD718551E05")]
    public partial class cItemDefClass : _cItemDef, cItemDef
    {

        /// <summary>
        /// This DispId matches InputsNeeded on the controller. That is valid because dispatch IDs
        /// are scoped per interface, not per library.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(1610809363)]
        public virtual partial string FullName([Optional(), In, DefaultParameterValue(true)] bool IncludeKeys);

        /// <summary>
        /// Returns a cItemDef interface; its name marks it as the root item definition, but only
        /// the signature is shown.
        /// </summary>
        [DispId(1610809367)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual partial cItemDef RootItemDef();

        /// <summary>
        /// Every parameter is Optional, but only ReadOnly has a declared default of true. The two
        /// flag enums select which items and attributes are included.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1610809373)]
        public virtual partial Recordset OutputRecordset([Optional(), In] CFZROutputItemInclusionFlag ItemInclusionFlags, [Optional(), In] CFZROutputAttributeInclusionFlag AttributeInclusionFlags, [Optional(), In] bool UseHierarchy, [Optional(), In, DefaultParameterValue(true)] bool ReadOnly, [Optional(), In] bool AllStringFields);
    }

    /// <summary>
    /// DefaultMember("Item") plus DispId(0) on Item makes Item the default member. A late-bound
    /// call such as ptrs(key) therefore resolves to Item.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [DefaultMember("Item")]
    [ComImport()]
    [Guid("B3D57FCC-F090-41F3-8F5A-65DC2CDDD025")]
    public class cItemDefPtrsClass : _cItemDefPtrs, cItemDefPtrs
    {

        /// <summary>
        /// The key is a VARIANT passed by reference (In, Out), so the COM side may write back into
        /// the caller's variable.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern cItemDefPtr Item([In, Out, MarshalAs(UnmanagedType.Struct)] ref object vntIndexKey);

    }

    /// <summary>
    /// Item definitions are enumerated through the COM enumerator. Each element comes back as
    /// object.
    /// </summary>
    [ComImport()]
    [Guid("CBF6A207-25E1-4DC3-B1BC-5FF2FC9332AB")]
    [ClassInterface(ClassInterfaceType.None)]
    public class cItemDefsClass : _cItemDefs, cItemDefs, IEnumerable
    {
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, " + "Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern IEnumerator GetEnumerator();
    }

    [Guid("158A8253-73A1-40DB-BD81-562974203E5F")]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class cListOfValuesClass : _cListOfValues, cListOfValues, IEnumerable
    {

        /// <summary>
        /// Lists of values use the same hidden DispId -4 enumerator.
        /// </summary>
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, " + "Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual partial IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Validations are created by Guid through COM, as with the other ComImport collection classes.
    /// </summary>
    [Guid("8EE34138-EECE-4536-A688-1272309A38DA")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    public class cValidationsClass : _cValidations, cValidations, IEnumerable
    {
        /// <summary>
        /// Forwards to COM and marshals IEnumVARIANT into IEnumerator.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, " + "Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern IEnumerator GetEnumerator();
    }

    /// <summary>
    /// A ComImport value-definition class; its members are extern and run in the COM server.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    [Guid("277848F7-8F6D-406D-A479-3389D1BECF0D")]
    public class cValueDefClass : _cValueDef, cValueDef
    {
        /// <summary>
        /// DispId 1610809360 also appears on LoadItemFromDB. This is allowed because each interface
        /// has its own dispatch ID space. IncludeKeys defaults to true.
        /// </summary>
        [DispId(1610809360)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern string FullName([Optional(), In, DefaultParameterValue(true)] bool IncludeKeys);
    }

    /// <summary>
    /// Implements the hidden _cValueDefs interface above, whose FDual flag allows both vtable and
    /// IDispatch binding.
    /// </summary>
    [ComImport()]
    [Guid("44CB0763-4EC3-4C20-AA73-5E3C14A5AC44")]
    [ClassInterface(ClassInterfaceType.None)]
    public class cValueDefsClass : _cValueDefs, cValueDefs, IEnumerable
    {

        /// <summary>
        /// Satisfies both IEnumerable and _cValueDefs.GetEnumerator with one extern method
        /// marshaled from IEnumVARIANT.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, " + "Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern IEnumerator GetEnumerator();
    }
}
