/*
 * Declares managed wrappers for three COM classes so that .NET code can create them with new and
 * call into their native implementations. Each class is marked ComImport with a Guid, so the
 * runtime creates the COM object from that class identifier and sends every extern InternalCall
 * member to it; no member has a managed body. The first class has one method that passes all of
 * its values through by-reference arguments, including a DAO Database. The other two classes keep
 * their state in get_/set_ property pairs and each offers one parameterless Show method, so data
 * going into or out of that call can travel through those properties.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

using DAO;
namespace FSERAv5
{
	/// <summary>
	/// ClassInterfaceType.None stops the runtime from generating a class interface, so callers
	/// reach the members through the two listed interfaces. The Guid must match a registered COM
	/// class, or creating an instance throws a COMException.
	/// </summary>
	[Guid("9F91CBE2-0994-4FEE-8F4E-B238E604D933")]
	[ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
	public class SingleCustomValueClass : _SingleCustomValue, SingleCustomValue
	{
		/// <summary>
		/// Every parameter is ref with In and Out, so the COM side can read and overwrite each one
		/// and the caller sees the new values after the call returns. A caller therefore has to
		/// pass variables even for values it only supplies. Strings cross as BSTRs and adaoSADAFile
		/// as a COM interface pointer to the DAO Database.
		/// </summary>
		[DispId(1610809344), MethodImpl(MethodImplOptions.InternalCall)]
		public extern virtual void GetCustomCriteria([In, Out, MarshalAs(UnmanagedType.Interface)] ref Database adaoSADAFile, [In, Out] ref int alAnalysisIndex, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asAnalysisType, [In, Out] ref int alNamesFieldIndex, [In, Out] ref int alCasNumbersFieldIndex, [In, Out] ref int alSelectedField, [In, Out] ref double adSelectedValue, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string asFieldNameReturnedOnly, [In, Out] ref bool abOK);
	}

	/// <summary>
	/// Uses the same wrapper pattern as the class above, but most of its surface is property
	/// accessors, with one action method, ShowRelinkOptions.
	/// </summary>
	[Guid("D3358A2E-D0BB-4A42-9F1E-4A39796579CB")]
	[ClassInterface(ClassInterfaceType.None), ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class SingleToxicologicalRelinkClass : _SingleToxicologicalRelink, SingleToxicologicalRelink
	{
		/// <summary>
		/// The getter and setter share one DispId, and SpecialName marks both as accessors, so the
		/// runtime treats them as one property. Changing one DispId without the other would split
		/// the pair.
		/// </summary>
		[DispId(1745027081), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual bool get_ReplacementWasSelected();

		/// <summary>
		/// The setter takes its value by ref with In and Out, so the argument must be a variable,
		/// and the COM side may write back into it.
		/// </summary>
		[DispId(1745027081), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ReplacementWasSelected([In, Out] ref bool value);

		/// <summary>
		/// Takes no arguments and returns nothing. Any input or result of this call therefore has
		/// to go through this class's properties, for example ReplacementWasSelected and
		/// ReplacementIndex.
		/// </summary>
		[DispId(1610809354), MethodImpl(MethodImplOptions.InternalCall)]
		public extern virtual void ShowRelinkOptions();

		[DispId(1745027080), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual int get_IndexInUserToxicologicalRecordset();

		[DispId(1745027080), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_IndexInUserToxicologicalRecordset([In, Out] ref int value);

		/// <summary>
		/// The return is marshaled as an interface, so the caller gets a runtime callable wrapper
		/// around the COM-side DAO Recordset object.
		/// </summary>
		[DispId(1745027079), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.Interface)]
		public extern virtual Recordset get_UserToxicologicalRecordset();

		/// <summary>
		/// The Recordset is handed over as a COM interface pointer by ref, so the COM object
		/// receives a reference to the caller's DAO object.
		/// </summary>
		[DispId(1745027079), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_UserToxicologicalRecordset([In, Out, MarshalAs(UnmanagedType.Interface)] ref Recordset value);

		/// <summary>
		/// The runtime converts between BSTR and System.String on every call, so each read yields a
		/// new managed string.
		/// </summary>
		[DispId(1745027078), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_ReplacementName();

		[DispId(1745027078), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ReplacementName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

		[DispId(1745027077), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual int get_ReplacementIndex();

		[DispId(1745027077), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ReplacementIndex([In, Out] ref int value);

		[DispId(1745027076), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_ReplacementCasNumber();

		[DispId(1745027076), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ReplacementCasNumber([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

		[DispId(1745027075), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_ChemicalName();

		[DispId(1745027075), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ChemicalName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

		[DispId(1745027074), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_CasNumber();

		[DispId(1745027074), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_CasNumber([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

		[DispId(1745027073), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_ToxicologicalRecordSetName();

		[DispId(1745027073), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ToxicologicalRecordSetName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

		[DispId(1745027072), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_ToxicologicalDatabaseName();

		[DispId(1745027072), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ToxicologicalDatabaseName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);
	}

	/// <summary>
	/// Follows the same wrapper pattern as SingleToxicologicalRelinkClass and repeats several of
	/// its property names. The DispIds and interfaces are separate, so values set on one class are
	/// not visible through the other.
	/// </summary>
	[Guid("74482CE3-1874-4F13-9DFA-EA27D59AE0A2")]
	[ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
	public class SingleMatchClass : _SingleMatch, SingleMatch
	{
		/// <summary>
		/// This getter and the setter below share a DispId, as every accessor pair in these classes
		/// does.
		/// </summary>
		[DispId(1745027083), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual bool get_ThereIsACasNumberColumn();

		[DispId(1745027083), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ThereIsACasNumberColumn([In, Out] ref bool value);

		[DispId(1745027082), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_CaptionForMatchupForm();

		[DispId(1745027082), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_CaptionForMatchupForm([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

		/// <summary>
		/// The two field properties hold int values that are exchanged with the COM object
		/// unchanged.
		/// </summary>
		[DispId(1745027081), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual int get_FieldWhereMatchingCASMayBeFound();

		[DispId(1745027081), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_FieldWhereMatchingCASMayBeFound([In, Out] ref int value);

		[DispId(1745027080), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual int get_FieldWhereMatchingNameMayBeFound();

		[DispId(1745027080), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_FieldWhereMatchingNameMayBeFound([In, Out] ref int value);

		[DispId(1745027079), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual bool get_ReplacementWasSelected();

		[DispId(1745027079), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ReplacementWasSelected([In, Out] ref bool value);

		/// <summary>
		/// Like ShowRelinkOptions, this method has no parameters and no return value. Whatever it
		/// produces can be read back here only through the property getters, such as
		/// ReplacementWasSelected, ReplacementName and ReplacementCasNumber.
		/// </summary>
		[DispId(1610809356), MethodImpl(MethodImplOptions.InternalCall)]
		public extern virtual void ShowMatchupOptions();

		[DispId(1745027078), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_ReplacementName();

		[DispId(1745027078), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ReplacementName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

		[DispId(1745027077), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual int get_ReplacementIndex();

		[DispId(1745027077), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ReplacementIndex([In, Out] ref int value);

		[DispId(1745027076), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_ReplacementCasNumber();

		[DispId(1745027076), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ReplacementCasNumber([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

		[DispId(1745027075), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_ChemicalName();

		[DispId(1745027075), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_ChemicalName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

		[DispId(1745027074), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_CasNumber();

		[DispId(1745027074), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_CasNumber([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

		/// <summary>
		/// Source names are BSTR strings. They are read and written like the other string
		/// properties, with the setter taking its argument by ref.
		/// </summary>
		[DispId(1745027073), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_SourceRecordSetName();

		[DispId(1745027073), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_SourceRecordSetName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);

		/// <summary>
		/// SourceDatabaseName is the last accessor pair. Its getter and setter share the lowest
		/// DispId in this class.
		/// </summary>
		[DispId(1745027072), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		[return: MarshalAs(UnmanagedType.BStr)]
		public extern virtual string get_SourceDatabaseName();

		[DispId(1745027072), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
		public extern virtual void set_SourceDatabaseName([In, Out, MarshalAs(UnmanagedType.BStr)] ref string value);
	}
}
