/*
 * Wraps a COM object that holds a Value and a delta, both readable and writable doubles, and
 * raises ValuesModified through its source interface. IncrementByDelta and DecrementByDelta take
 * no arguments, so they act only on the object's own stored state. Clone returns another
 * CValueandDiff through COM.
 */
namespace ThreeD
{
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// DefaultMember("Value") makes Value the default member, so late-bound callers that use the
    /// object without naming a member reach Value.
    /// </summary>
    [ComImport, DefaultMember("Value"), ClassInterface((short) 0), ComSourceInterfaces("ThreeD.__CValueandDiff\0\0"), Guid("4364B382-AD7E-4D33-B943-6A5934E2FA43")]
    public class CValueandDiffClass : _CValueandDiff, CValueandDiff, __CValueandDiff_Event
    {
        public virtual extern event __CValueandDiff_ValuesModifiedEventHandler ValuesModified;

        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030002)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CValueandDiff Clone();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030006)]
        public virtual extern void DecrementByDelta();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030005)]
        public virtual extern void IncrementByDelta();

        [DispId(0x68030100)]
        public virtual extern double Value { get; set; }

        [DispId(0x68030101)]
        public virtual extern double delta { get; set; }
    }
}
