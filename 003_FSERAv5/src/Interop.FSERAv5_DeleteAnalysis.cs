/*
 * Declares a creatable COM class whose single Delete call the runtime forwards to the COM object.
 * The call passes a DAO Database handle and an analysis name, and the component can write back
 * through a bool.
 */
namespace FSERAv5
{
    using System.Runtime.InteropServices;
    
    
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(2)))]
    [System.Runtime.InteropServices.GuidAttribute("05969074-F1DB-45A4-8D0E-4288E8C37A07")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(((short)(0)))]
    public class MARSSIMDeleteAnalysisClass : MARSSIMDeleteAnalysis, _MARSSIMDeleteAnalysis
    {
        
        /// <summary>
        /// Every argument is passed by reference as In and Out, so the caller must supply
        /// variables. asAnalysisName travels as a BSTR and may come back changed, and abOK holds
        /// the component's answer only once the call returns.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        public virtual extern void Delete([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref DAO.Database adbDataBase, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string asAnalysisName, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool abOK);
    }
}
