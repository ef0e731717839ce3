/*
 * Declares managed views of COM automation interfaces for column-header collections, single column
 * headers and button collections, so C# code can call a COM component through runtime-callable
 * wrappers. No member has a managed body: each is ComImport and InternalCall, so the CLR forwards
 * every call to the COM object. Dual interfaces, those without an InterfaceType attribute, are
 * called through vtable slots, and IDispatch-only interfaces through IDispatch::Invoke keyed by
 * DispId. Collections take Index and optional arguments as VARIANTs, return elements as interface
 * pointers, and expose DISPID_NEWENUM enumerators converted to IEnumerator for foreach. Casting a
 * wrapper to one of these interfaces issues QueryInterface for its Guid, so the cast throws
 * InvalidCastException when the object does not implement it.
 */
namespace ComctlLib {
    using System.Runtime.InteropServices;

    /// <summary>
    /// Column-header collection with no InterfaceTypeAttribute, so the runtime treats it as dual.
    /// Early-bound calls use vtable slots assigned in declaration order after the IDispatch
    /// methods, and the DispIds serve only late binding. Moving, inserting or removing a member
    /// shifts the slot of every member after it. Elements come back typed as ColumnHeader rather
    /// than IColumnHeader11.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("F4D83603-895E-11D0-B0A6-000000000000")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((short)4304)]
    [System.Runtime.InteropServices.ComImport()]
    public interface IColumnHeaders : System.Collections.IEnumerable {
        
        /// <summary>
        /// Each argument is an optional by-reference VARIANT (object with MarshalAs Struct). To
        /// leave one out, pass Type.Missing, which reaches the component as a missing-parameter
        /// VARIANT; C# supplies it automatically when an optional argument on a COM interface
        /// method is omitted. There is no PreserveSig, so a failing HRESULT, for example from a
        /// rejected Width or Alignment, surfaces as a managed exception rather than a return code.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
        ColumnHeader Add([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Key, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Text, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Width, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Alignment);
        
        /// <summary>
        /// Takes no arguments and returns nothing; as with the other members here, a failing
        /// HRESULT is thrown as an exception instead of being handed back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Clear();
        
        /// <summary>
        /// A plain method marked SpecialName instead of an indexer, so C# calls it as get_Item(ref
        /// index). C# lets a value be passed without ref to COM interop methods by copying it into
        /// a temporary, so get_Item(1) also compiles. Nothing here checks what kind of value Index
        /// holds; the component decides what it accepts.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
        ColumnHeader get_Item([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        
        /// <summary>
        /// Takes Index the same way as get_Item, as a by-reference VARIANT, and returns nothing; an
        /// Index the component does not accept comes back as an exception.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Remove([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        
        /// <summary>
        /// DispId -4 is DISPID_NEWENUM, the standard COM member that returns an IEnumVARIANT.
        /// EnumeratorToEnumVariantMarshaler wraps that pointer as an IEnumerator so foreach works.
        /// The new modifier hides the IEnumerable member with the same signature, so C# binds to
        /// this declaration with its marshaler and DispId.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Dual collection like IColumnHeaders, but with Count and a default indexer declared ahead of
    /// the methods, and IColumnHeader11 elements. Its vtable slots come from this member order,
    /// with each property accessor taking its own slot, so reordering Count, the indexer or any
    /// method breaks early-bound calls while late-bound calls by DispId keep working.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("BF877894-E026-11CF-8E74-00A0C90F26F8")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((short)4816)]
    [System.Runtime.InteropServices.ComImport()]
    public interface IColumnHeaders11 : System.Collections.IEnumerable {
        
        /// <summary>
        /// A 32-bit count, unlike the short Count of IColumnHeaders10 and IButtons10. Both a getter
        /// and a setter are declared, and both go straight to the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        int Count {
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [param: System.Runtime.InteropServices.In()]
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// DispId 0 is DISPID_VALUE, so late-bound callers that apply an argument list directly to
        /// the collection reach this member. IndexerName renames the indexer to ControlDefault
        /// because the default name Item would make the compiler emit a get_Item accessor that
        /// collides with the get_Item method declared below. The in modifier passes Index by
        /// readonly reference, matching the by-reference VARIANT of get_Item.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [System.Runtime.CompilerServices.IndexerName("ControlDefault")]
        IColumnHeader11 this[[System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] in object Index] {
            [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
        }
        
        /// <summary>
        /// Takes the same five optional VARIANT arguments as IColumnHeaders.Add, but the new
        /// element is returned as IColumnHeader11, so its Index is an int and its Tag an object
        /// VARIANT.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
        IColumnHeader11 Add([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Key, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Text, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Width, [System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Alignment);
        
        /// <summary>
        /// The DispIds 2 to 5 of Add, Clear, get_Item and Remove are the same here as in
        /// IColumnHeaders and IColumnHeaders10. Late-bound code written against any of the three
        /// collection interfaces therefore names the same members.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Clear();
        
        /// <summary>
        /// Returns IColumnHeader11 like the indexer, but under DispId 4 instead of 0 and in a
        /// separate vtable slot, so the component receives two distinct calls even when both are
        /// given the same Index.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
        IColumnHeader11 get_Item([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        
        /// <summary>
        /// Index is marked In and passed by reference as a VARIANT, the same as for get_Item and
        /// the indexer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Remove([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        
        /// <summary>
        /// The enumerator yields plain objects converted from VARIANTs. Cast each one, for example
        /// to IColumnHeader11; that cast performs a QueryInterface and throws InvalidCastException
        /// if the element does not support the interface.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Dispatch-only collection: every call goes through IDispatch::Invoke using the DispId, so
    /// member order does not affect binding here, but each DispId must match the component's. It
    /// does not derive from IEnumerable, yet foreach still compiles because C# binds to a public
    /// GetEnumerator method by pattern. Unlike IColumnHeaders11, the indexer and set_Item here also
    /// accept assignments.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("0713E8B0-850A-101B-AFC0-4210102A8DA7")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((short)4752)]
    [System.Runtime.InteropServices.ComImport()]
    public interface IColumnHeaders10 {
        
        /// <summary>
        /// A 16-bit count, limited to -32768 to 32767. Code that combines it with
        /// IColumnHeaders11.Count, an int, needs an explicit cast; in an unchecked context
        /// (short)32768 wraps to -32768.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        short Count {
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// The indexer shares DispId 0 (DISPID_VALUE) for get and set, while get_Item and set_Item
        /// use DispId 4. The name ControlDefault keeps the compiler-generated accessors from
        /// clashing with the explicitly declared get_Item and set_Item methods.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [System.Runtime.CompilerServices.IndexerName("ControlDefault")]
        ColumnHeader this[[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] in object Index] {
            [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            // Assigning headers[index] = header sends the ColumnHeader as an interface pointer
            // through the DispId 0 setter. Whether the replacement is accepted is decided by the
            // component.
            [param: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Unlike the IColumnHeaders and IColumnHeaders11 versions, these ref VARIANT parameters
        /// carry no In attribute. They keep the default in-and-out marshaling of ref parameters, so
        /// a value the component writes back replaces the caller's variable.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
        ColumnHeader Add([System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Key, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Text, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Width, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Alignment);
        
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Clear();
        
        /// <summary>
        /// Element lookup under DispId 4, returning ColumnHeader as an interface pointer; Index
        /// goes by reference as a VARIANT.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
        ColumnHeader get_Item([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        
        /// <summary>
        /// Shares DispId 4 with get_Item, pairing a getter and a setter on one dispatch member.
        /// Index comes first and the new ColumnHeader second, passed as an interface pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        void set_Item([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index, [System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)] ColumnHeader p1);
        
        /// <summary>
        /// Takes Index as a by-reference VARIANT under DispId 5, the same DispId Remove has in the
        /// other column-header collections.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Remove([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);

        /// <summary>
        /// Declared without new because IColumnHeaders10 does not extend IEnumerable. It uses the
        /// same DISPID_NEWENUM and the same marshaler as the other collections, so foreach still
        /// yields objects that need a cast.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Dispatch-only view of one column header, with every property readable and writable. Strings
    /// marshal as BSTR by default for COM interfaces, Left and Width as 4-byte floats, and Index
    /// and SubItemIndex as 16-bit shorts. Compared with IColumnHeader11, Index is short instead of
    /// int, Tag is a string instead of a VARIANT, and there is no Default member. DispIds 1 to 8
    /// name the same properties in both.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("0713E8B1-850A-101B-AFC0-4210102A8DA7")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((short)4752)]
    [System.Runtime.InteropServices.ComImport()]
    public interface IColumnHeader10 {
        
        /// <summary>
        /// Read and written through DispId 1 in both column-header interfaces. The value is passed
        /// to the component as given, with no range check here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        ListColumnAlignmentConstants Alignment {
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// A 16-bit Index, where IColumnHeader11 uses a 32-bit int. An int value of 40000 would
        /// need a cast that wraps to -25536 to fit here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        short Index {
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Marshaled as a BSTR by the default string rule for COM interfaces; IColumnHeader11
        /// states the same BStr marshaling explicitly.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        string Key {
            [System.Runtime.InteropServices.DispIdAttribute(3)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(3)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// A single-precision float. No unit conversion happens here; the component's value is
        /// returned unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        float Left {
            [System.Runtime.InteropServices.DispIdAttribute(4)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(4)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// A short in both column-header interfaces, even where IColumnHeader11 widens Index to
        /// int.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        short SubItemIndex {
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Declared as a string here, while IColumnHeader11 declares the same DispId 6 as an object
        /// VARIANT. Through this interface, only string values can be assigned.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        string Tag {
            [System.Runtime.InteropServices.DispIdAttribute(6)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(6)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Shares DispId 7 with IColumnHeader11.Text. There, Default also has its own DispId 0, so
        /// the two are separate dispatch members.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        string Text {
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// A single-precision float under DispId 8, as in IColumnHeader11; the value is passed
        /// through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        float Width {
            [System.Runtime.InteropServices.DispIdAttribute(8)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(8)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
    }

    /// <summary>
    /// Dual view of one column header, since no InterfaceType attribute is present. Its vtable
    /// slots follow the listed order, Default first, then Text, then Alignment through Width, not
    /// DispId order, so this declaration order must be kept for early-bound calls.
    /// DefaultMemberAttribute marks Default as the default member for reflection-based callers.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("BF877896-E026-11CF-8E74-00A0C90F26F8")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((short)4816)]
    [System.Reflection.DefaultMemberAttribute("Default")]
    [System.Runtime.InteropServices.ComImport()]
    public interface IColumnHeader11 {
        
        /// <summary>
        /// DispId 0 is DISPID_VALUE, so late-bound code that reads or assigns the header object as
        /// a value reaches this property. Both directions use explicit BStr marshaling.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        string Default {
            [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Its position right after Default fixes its vtable slot; DispId 7 matters only for late
        /// binding.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        string Text {
            [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(7)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Declared third although it has DispId 1, since vtable position, not DispId, decides the
        /// early-bound slot.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        ListColumnAlignmentConstants Alignment {
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [param: System.Runtime.InteropServices.In()]
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// A 32-bit Index, unlike the short in IColumnHeader10. Values above 32767 only fit here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        int Index {
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [param: System.Runtime.InteropServices.In()]
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Marked In with explicit BStr marshaling for the setter; the getter returns a BSTR
        /// converted to a managed string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        string Key {
            [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(3)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispIdAttribute(3)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// A single-precision float, the same type as in IColumnHeader10.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        float Left {
            [System.Runtime.InteropServices.DispIdAttribute(4)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [param: System.Runtime.InteropServices.In()]
            [System.Runtime.InteropServices.DispIdAttribute(4)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Still a short, limited to -32768 to 32767, although Index in this interface is an int.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        short SubItemIndex {
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [param: System.Runtime.InteropServices.In()]
            [System.Runtime.InteropServices.DispIdAttribute(5)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// A VARIANT-typed object. A managed string, int or null assigned here becomes VT_BSTR,
        /// VT_I4 or VT_EMPTY on the way in, and a read returns whatever VARIANT the component
        /// holds, converted back to a managed object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        object Tag {
            [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Struct)]
            [System.Runtime.InteropServices.DispIdAttribute(6)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Struct)]
            [System.Runtime.InteropServices.DispIdAttribute(6)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Last in the vtable order; adding a member before it would move its slot.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        float Width {
            [System.Runtime.InteropServices.DispIdAttribute(8)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [param: System.Runtime.InteropServices.In()]
            [System.Runtime.InteropServices.DispIdAttribute(8)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
    }

    /// <summary>
    /// Dispatch-only button collection, bound by DispId through IDispatch::Invoke. Its DispIds
    /// differ from the column-header collections: get_Item and set_Item are 2, Remove 3, Clear 4
    /// and Add 5. Late-bound code therefore cannot reuse column-header DispIds here. It does not
    /// extend IEnumerable, so foreach relies on the pattern-based GetEnumerator.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("0713E451-850A-101B-AFC0-4210102A8DA7")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute((short)4752)]
    [System.Runtime.InteropServices.ComImport()]
    public interface IButtons10 {
        
        /// <summary>
        /// A 16-bit count under DispId 1, ranging up to 32767, with a setter declared as well.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        short Count {
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// DispId 0 (DISPID_VALUE) with get and set, renamed ControlDefault so its accessors do not
        /// clash with the get_Item and set_Item methods below.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [System.Runtime.CompilerServices.IndexerName("ControlDefault")]
        Button this[[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] in object Index] {
            [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [param: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }
        
        /// <summary>
        /// Element lookup under DispId 2, returning a Button as an interface pointer; Index goes by
        /// reference as a VARIANT.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        Button get_Item([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        
        /// <summary>
        /// Shares DispId 2 with get_Item. Index is first and the Button second, passed as an
        /// interface pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialName]
        void set_Item([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index, [System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)] Button p1);
        
        /// <summary>
        /// DispId 3 here, where the column-header collections use 5 for Remove.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Remove([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index);
        
        /// <summary>
        /// DispId 4 here, where the column-header collections use 3 for Clear.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Clear();
        
        /// <summary>
        /// Five optional by-reference VARIANTs: Index, Key, Caption, Style and Image. Omitted ones
        /// are sent as missing-parameter VARIANTs via Type.Missing, and the new Button is returned
        /// as an interface pointer.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        Button Add([System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Index, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Key, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Caption, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Style, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Image);
        
        /// <summary>
        /// DISPID_NEWENUM enumerator wrapped as IEnumerator by the same custom marshaler; each
        /// yielded object must be cast to Button before use.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute((short)64)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Collections.IEnumerator GetEnumerator();
    }
}
