#pragma warning disable CS1591

namespace BeeGrid10
{
    
    
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("A7542961-A71E-11D2-8ED4-008048E27A77")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(((short)(0)))]
    public partial class SGArrayClass : IsgArray, SGArray
    {
        
        /// <summary>
        /// Row and Col are 32-bit integers. Val is passed by reference as a VARIANT, so the caller
        /// must pass a variable, and whatever the COM side writes into it replaces the variable's
        /// value after the call. DispId 10 is the identifier late-bound IDispatch callers use for
        /// this member.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        public virtual extern void Get([System.Runtime.InteropServices.InAttribute()] int Row, [System.Runtime.InteropServices.InAttribute()] int Col, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Val);
        
        /// <summary>
        /// Uses the same in/out VARIANT passing as Get, so even here Val must be a variable rather
        /// than a literal, and it may hold something different after the call. The DispIds 10 and
        /// 11 must stay distinct within this class for late binding to reach the right member.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        public virtual extern void Set([System.Runtime.InteropServices.InAttribute()] int Row, [System.Runtime.InteropServices.InAttribute()] int Col, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object Val);
    }
    
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("5483FE49-2A22-11D3-B729-008048E27A77")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(((short)(0)))]
    public partial class SGCalculationsClass : IsgCalculations, SGCalculations, System.Collections.IEnumerable
    {
        
        /// <summary>
        /// DispId -4 is the standard DISPID_NEWENUM, and TypeLibFunc 65 combines FRestricted (1)
        /// and FHidden (64), so the member is hidden from type browsers.
        /// EnumeratorToEnumVariantMarshaler wraps the returned COM IEnumVARIANT as an IEnumerator,
        /// which lets C# foreach run over the collection.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(65)))]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalTypeRef=typeof(System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler))]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
        
        /// <summary>
        /// Only Type and CalcColumnKey are required. The other four VARIANT parameters carry
        /// OptionalAttribute without defaults, so C# callers may leave them out and the compiler
        /// passes Type.Missing, which the marshaler sends as a missing-parameter VARIANT. For
        /// example, Add(t, "A") sends two real values and four missing ones. The result comes back
        /// as an interface pointer wrapped as SGCalculation.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern SGCalculation Add([System.Runtime.InteropServices.InAttribute()] sgCalculationType Type, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string CalcColumnKey, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object CondColumnKey, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Op, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Val1, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Val2);
        
        /// <summary>
        /// Index is a 16-bit short, so an int argument needs an explicit cast, and values above
        /// 32767 cannot be represented. The COM object decides what happens when the index is out
        /// of range.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        public virtual extern void Remove([System.Runtime.InteropServices.InAttribute()] short Index);
        
        /// <summary>
        /// Takes no arguments. Its DispId 22 follows Add (20) and Remove (21) in this class, and
        /// late-bound callers rely on these numbers.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        public virtual extern void RemoveAll();
    }
    
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("28D20E76-4F3A-11D3-B75C-008048E27A77")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(((short)(0)))]
    [System.Reflection.DefaultMemberAttribute("Value")]
    public partial class SGCellClass : IsgCell, SGCell
    {
        
        /// <summary>
        /// A parameterless call forwarded to the COM object under DispId 40. The class's
        /// DefaultMemberAttribute names Value, so reflection calls such as InvokeMember with an
        /// empty name target Value, not this method.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(40)]
        public virtual extern void EnsureVisible();
        
        /// <summary>
        /// Shares the name Redraw with SGColumnClass but has its own DispId (41), which is unique
        /// within this class only.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(41)]
        public virtual extern void Redraw();
    }
    
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("28D20E77-4F3A-11D3-B75C-008048E27A77")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(((short)(0)))]
    public partial class SGCellsClass : IsgCells, SGCells, System.Collections.IEnumerable
    {
        
        /// <summary>
        /// This is the same hidden DISPID_NEWENUM enumerator pattern used by the other collection
        /// classes here. Each IEnumerator it returns wraps a separate COM enumeration obtained when
        /// GetEnumerator is called.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(65)))]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalTypeRef=typeof(System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler))]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
    }
    
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("F0A68CB2-9109-11D2-8EBB-008048E27A77")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(((short)(0)))]
    public partial class SGColumnClass : IsgColumn, SGColumn
    {
        
        /// <summary>
        /// DispId 50 starts this class's method numbering. These values only need to be unique
        /// inside SGColumnClass, so reusing 50 in other classes would not clash.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(50)]
        public virtual extern void Redraw();
        
        /// <summary>
        /// The string is sent as a BSTR. It is meant to pair with GetDefinition under the adjacent
        /// DispId 52.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(51)]
        public virtual extern void SetDefinition([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string XMLDefinition);
        
        /// <summary>
        /// The BSTR result is converted by the interop marshaler into a managed string for the
        /// caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(52)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetDefinition();
        
        /// <summary>
        /// This is a parameterless call with no return value, so any outcome is visible only
        /// through other members or as an exception raised from a failing COM HRESULT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(53)]
        public virtual extern void AutoSize();
    }
    
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(((short)(0)))]
    [System.Runtime.InteropServices.GuidAttribute("F0A68CB3-9109-11D2-8EBB-008048E27A77")]
    public partial class SGColumnsClass : IsgColumns, SGColumns, System.Collections.IEnumerable
    {
        
        /// <summary>
        /// This is the hidden enumerator that lets SGColumnsClass be used in foreach. Its
        /// marshaling matches the other collections in this file.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(65)))]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalTypeRef=typeof(System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler))]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
        
        /// <summary>
        /// Position is a 32-bit int, unlike the short Index used by SGCalculationsClass.Remove. The
        /// returned interface pointer is wrapped as SGColumn.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern SGColumn At([System.Runtime.InteropServices.InAttribute()] int Position);
        
        /// <summary>
        /// ColumnKey defaults to "" in C#. The compiler inserts that value at each call site that
        /// omits it, so Add() and Add("") send the same BSTR to the COM object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern SGColumn Add([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ColumnKey = "");
        
        /// <summary>
        /// Position comes first and is required. The trailing ColumnKey default works as it does in
        /// Add, so InsertAt(3) passes 3 and "".
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(25)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern SGColumn InsertAt([System.Runtime.InteropServices.InAttribute()] int Position, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ColumnKey = "");
        
        /// <summary>
        /// Index is an untyped VARIANT, so callers may pass any value, such as an int or a string.
        /// How the value is interpreted is up to the COM object, and RemoveAt exists separately
        /// with a typed int position.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(26)]
        public virtual extern void Remove([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
        
        /// <summary>
        /// Unlike Remove, the argument is marshaled as a plain 32-bit int rather than a VARIANT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(27)]
        public virtual extern void RemoveAt([System.Runtime.InteropServices.InAttribute()] int Position);
        
        /// <summary>
        /// A C# bool in a COM interop signature marshals by default as a VARIANT_BOOL. Omitting the
        /// argument makes the compiler pass true, so RemoveAll() and RemoveAll(true) are identical
        /// calls.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(28)]
        public virtual extern void RemoveAll([System.Runtime.InteropServices.InAttribute()] bool RemoveHeading = true);
        
        /// <summary>
        /// This has the same signature and BSTR marshaling as SGColumnClass.SetDefinition but a
        /// different DispId (29). Late-bound calls therefore resolve it per class.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(29)]
        public virtual extern void SetDefinition([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string XMLDefinition);
        
        /// <summary>
        /// It pairs with SetDefinition under DispId 30. The returned BSTR arrives as a managed
        /// string.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(30)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetDefinition();
    }
    
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("86F749D3-360F-11D3-B736-008048E27A77")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(((short)(0)))]
    public partial class SGConditionClass : IsgCondition, SGCondition
    {
        
        /// <summary>
        /// Op and Val1 are required. Val2 is optional and becomes Type.Missing when omitted.
        /// CaseSensitive defaults to true and marshals as a VARIANT_BOOL. Because Val2 sits before
        /// CaseSensitive, turning off case sensitivity without Val2 needs a named argument, for
        /// example Set(op, v, CaseSensitive: false).
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        public virtual extern void Set([System.Runtime.InteropServices.InAttribute()] sgOperator Op, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Val1, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Val2, [System.Runtime.InteropServices.InAttribute()] bool CaseSensitive = true);
        
        /// <summary>
        /// The definition string crosses as a BSTR. This class's DispIds run 20 to 22, with
        /// SetDefinition at 21.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        public virtual extern void SetDefinition([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string XMLDefinition);
        
        /// <summary>
        /// The result is marshaled back from a BSTR to a string for the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetDefinition();
    }
    
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(((short)(0)))]
    [System.Runtime.InteropServices.GuidAttribute("5A77B361-9785-11D3-90C2-008048E27A77")]
    public partial class SGDataObjectClass : IsgDataObject, SGDataObject
    {
        
        /// <summary>
        /// DispId 1 begins this class's numbering, which runs 1 through 4 across its members.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        public virtual extern void Clear();
        
        /// <summary>
        /// Format is a 16-bit short. The bool result uses no MarshalAs, so it takes the COM interop
        /// default of VARIANT_BOOL.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        public virtual extern bool GetFormat([System.Runtime.InteropServices.InAttribute()] short Format);
        
        /// <summary>
        /// The same short Format parameter is used as in GetFormat. The result is a VARIANT
        /// converted to a managed object, so callers must cast or test its runtime type.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object GetData([System.Runtime.InteropServices.InAttribute()] short Format);
        
        /// <summary>
        /// Both parameters are optional VARIANTs. A call with neither argument sends two
        /// missing-parameter values, and a call with only Value sends Format as missing.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        public virtual extern void SetData([System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Value, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Format);
    }
    
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(((short)(0)))]
    [System.Runtime.InteropServices.GuidAttribute("ED32A589-3A0B-4B7C-AEC3-FD77BE997FEE")]
    public partial class SGFiltersClass : IsgFilters, SGFilters, System.Collections.IEnumerable
    {
        
        /// <summary>
        /// This is the hidden DISPID_NEWENUM enumerator for SGFiltersClass. It is marshaled through
        /// EnumeratorToEnumVariantMarshaler like the other collections.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(-4)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(((short)(65)))]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalTypeRef=typeof(System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler))]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
        
        /// <summary>
        /// Action is required. SearchFlags defaults to sgSearchFlag.sgSearchDefault, and the
        /// compiler inserts that value when the argument is omitted.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        public virtual extern void Apply([System.Runtime.InteropServices.InAttribute()] sgFilterAction Action, [System.Runtime.InteropServices.InAttribute()] sgSearchFlag SearchFlags = sgSearchFlag.sgSearchDefault);
        
        /// <summary>
        /// It takes the same sgFilterAction enum as Apply, and enums are passed as their underlying
        /// integer values.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        public virtual extern void ClearMarkers([System.Runtime.InteropServices.InAttribute()] sgFilterAction Action);
        
        /// <summary>
        /// This is a parameterless call under DispId 22, with DisableAll following at 23.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        public virtual extern void EnableAll();
        
        /// <summary>
        /// It has no arguments or result and is forwarded under DispId 23.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        public virtual extern void DisableAll();
        
        /// <summary>
        /// FilterName and ColKey are BSTRs, Op is an sgOperator enum, and Val1 is a required
        /// VARIANT. Only Val2 may be omitted, in which case Type.Missing is sent. The new filter
        /// comes back as an SGFilter interface.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern SGFilter Add([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FilterName, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ColKey, [System.Runtime.InteropServices.InAttribute()] sgOperator Op, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Val1, [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Val2);
        
        /// <summary>
        /// Index is an untyped VARIANT, as in SGColumnsClass.Remove, so either a number or a string
        /// can be passed and the COM side interprets it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(25)]
        public virtual extern void Remove([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
        
        /// <summary>
        /// Unlike SGColumnsClass.RemoveAll, this version takes no parameter.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(26)]
        public virtual extern void RemoveAll();
        
        /// <summary>
        /// The XML definition is passed as a BSTR under DispId 27 of this class.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(27)]
        public virtual extern void SetDefinition([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string XMLDefinition);
        
        /// <summary>
        /// This is the last member of the file. It returns the definition as a BSTR converted to a
        /// managed string and pairs with SetDefinition at the adjacent DispId.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(28)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetDefinition();
    }
}
