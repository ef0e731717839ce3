/*
 * Exposes a COM control collection to .NET foreach through a marshaled enumerator.
 */
namespace ComctlLib
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("EC0AB1C0-6CAB-11CF-8998-00AA00688B10"), TypeLibType(4304)]
    public interface IControls : IEnumerable
    {
        /// <summary>
        /// DispId -4 is the standard COM enumerator slot; new hides IEnumerable's method so that
        /// this marshaled binding is used instead.
        /// </summary>
        [DispId(-4), TypeLibFunc(0x40)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }
}
