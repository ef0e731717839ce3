/*
 * Declares the COM coclass interfaces that let managed code write new X() to create the matching
 * XClass object, each tagged with its own interface GUID and the class it stands for.
 * MARSSIMScreen and MARSSIMViewValues also inherit an empty event interface. For HumanHealthTable,
 * MARSSIMScreen and MARSSIMViewValues, a sealed sink helper implements the source interface and
 * forwards its one callback, SADAHTMLReportWasUpdated, to a delegate field. The helper's public
 * cookie field is where the code that connects the sink stores its connection value.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace FSERAv5
{
    // Coclass interfaces: each takes the IID of its class interface _X, and "new X()" builds XClass.
    [ComImport, CoClass(typeof(EcoBenchmarkScreeningClass)), Guid("7A8CDA72-3700-4AFB-8518-1470B22A17A1"), TypeLibType(4160)]
    public interface EcoBenchmarkScreening : _EcoBenchmarkScreening
    {
    }
    [ComImport, CoClass(typeof(MARSSIMClass)), Guid("FEE39F3E-228E-47FC-8A64-6F18CE46A6B7"), TypeLibType(4160)]
    public interface MARSSIM : _MARSSIM
    {
    }
    [ComImport, CoClass(typeof(MARSSIMDeleteAnalysisClass)), Guid("FBA03146-3B2E-4835-BBCE-9A7BF02EF40B"), TypeLibType(4160)]
    public interface MARSSIMDeleteAnalysis : _MARSSIMDeleteAnalysis
    {
    }
    /// <summary>
    /// Besides its class interface, this one also inherits the empty __MARSSIMScreen_Event declared
    /// below; MARSSIMViewValues is the only other interface here that does the same.
    /// </summary>
    [ComImport, CoClass(typeof(MARSSIMScreenClass)), Guid("2142D32F-434D-4928-99DF-18B94290B96E"), TypeLibType(4160)]
    public interface MARSSIMScreen : _MARSSIMScreen, __MARSSIMScreen_Event
    {
    }
    [ComImport, CoClass(typeof(MARSSIMSetupAnalysisClass)), Guid("66BA3973-E411-4496-9B71-8D7F6E8833A4"), TypeLibType(4160)]
    public interface MARSSIMSetupAnalysis : _MARSSIMSetupAnalysis
    {
    }
    [ComImport, CoClass(typeof(MARSSIMSingleCustomValueClass)), Guid("6B56F888-0B27-401F-8255-6873D1AE9673"), TypeLibType(4160)]
    public interface MARSSIMSingleCustomValue : _MARSSIMSingleCustomValue
    {
    }
    [ComImport, CoClass(typeof(MARSSIMViewValuesClass)), Guid("23D48F05-28AD-4137-AA6F-640A5E45E6E8"), TypeLibType(4160)]
    public interface MARSSIMViewValues : _MARSSIMViewValues, __MARSSIMViewValues_Event
    {
    }
    [ComImport, CoClass(typeof(ScenarioParameterEditorClass)), Guid("B53942FC-EE82-464D-AEE9-C087BFB382E4"), TypeLibType(4160)]
    public interface ScenarioParameterEditor : _ScenarioParameterEditor
    {
    }
    [ComImport, CoClass(typeof(SetupCustomAnalysisClass)), Guid("123CF38A-6A23-4F98-BBA6-0C50B60965F8"), TypeLibType(4160)]
    public interface SetupCustomAnalysis : _SetupCustomAnalysis
    {
    }
    [ComImport, CoClass(typeof(SingleCustomValueClass)), Guid("1FE8D798-0DD3-420E-8191-8CF971878D04"), TypeLibType(4160)]
    public interface SingleCustomValue : _SingleCustomValue
    {
    }
    [ComImport, CoClass(typeof(SingleMatchClass)), Guid("8489C772-AE70-4F6D-9D35-94CA48E612CB"), TypeLibType(4160)]
    public interface SingleMatch : _SingleMatch
    {
    }
    [ComImport, CoClass(typeof(SingleToxicologicalRelinkClass)), Guid("D8110583-6584-4309-AA1D-42ACFDCFB400"), TypeLibType(4160)]
    public interface SingleToxicologicalRelink : _SingleToxicologicalRelink
    {
    }
    [ComImport, CoClass(typeof(StatisticsClass)), Guid("F8D44D87-5B11-4957-BA83-8DB69222F931"), TypeLibType(4160)]
    public interface Statistics : _Statistics
    {
    }
    [ComImport, CoClass(typeof(ToxicologicalEditorClass)), Guid("16052F91-A185-4B45-A6F3-EBB95C202072"), TypeLibType(4160)]
    public interface ToxicologicalEditor : _ToxicologicalEditor
    {
    }
    [ComImport, CoClass(typeof(ViewCustomValuesClass)), Guid("20CB28F1-DCE8-4CAD-B502-C851ADE22BA5"), TypeLibType(4160)]
    public interface ViewCustomValues : _ViewCustomValues
    {
    }
    [ComImport, CoClass(typeof(CustomScreenClass)), Guid("8266883C-627F-495B-975B-2325215AF04C"), TypeLibType(4160)]
    public interface CustomScreen : _CustomScreen
    {
    }
    [ComImport, CoClass(typeof(DeleteAnalysisClass)), Guid("FD2CC748-5C76-434D-97C0-A69122B97A30"), TypeLibType(4160)]
    public interface DeleteAnalysis : _DeleteAnalysis
    {
    }

    // Event interfaces of the classes with a source interface, as __HumanHealthTable_Event.
    [ComVisible(false), TypeLibType(0x10)]
    public interface __MARSSIMScreen_Event
    {
    }
    /// <summary>
    /// Like __MARSSIMScreen_Event, this declares no members, so MARSSIMViewValues gains no event
    /// methods by inheriting it; ComVisible(false) keeps it out of what COM sees of this assembly.
    /// </summary>
    [ComVisible(false), TypeLibType(0x10)]
    public interface __MARSSIMViewValues_Event
    {
    }

    // Sink helpers: one per advised handler, forwarding the source interface's call to the delegate.
    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class __HumanHealthTable_SinkHelper : __HumanHealthTable
    {
        /// <summary>
        /// Starts at 0 in the constructor; it is public so the code that connects this sink can
        /// store the connection cookie here.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// This is the single delegate the helper calls; while it is null, the callback is ignored.
        /// </summary>
        public __HumanHealthTable_SADAHTMLReportWasUpdatedEventHandler m_SADAHTMLReportWasUpdatedDelegate;

        /// <summary>
        /// Internal, so only code in this assembly can create a helper; both fields start cleared.
        /// </summary>
        internal __HumanHealthTable_SinkHelper()
        {
            m_dwCookie = 0;
            m_SADAHTMLReportWasUpdatedDelegate = null;
        }

        /// <summary>
        /// Called through the source interface. With no delegate set it returns without doing
        /// anything, and because alReportId is passed by ref, any value the handler writes back is
        /// what this method's caller sees.
        /// </summary>
        public void SADAHTMLReportWasUpdated(ref int alReportId)
        {
            if (m_SADAHTMLReportWasUpdatedDelegate != null)
                m_SADAHTMLReportWasUpdatedDelegate(ref alReportId);
        }
    }
    /// <summary>
    /// Same layout as the HumanHealthTable helper, bound to __MARSSIMScreen and its own delegate
    /// type; the delegate types are distinct, so a handler cannot be moved between helpers without
    /// conversion.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class __MARSSIMScreen_SinkHelper : __MARSSIMScreen
    {
        public int m_dwCookie;
        public __MARSSIMScreen_SADAHTMLReportWasUpdatedEventHandler m_SADAHTMLReportWasUpdatedDelegate;

        internal __MARSSIMScreen_SinkHelper()
        {
            m_dwCookie = 0;
            m_SADAHTMLReportWasUpdatedDelegate = null;
        }

        public void SADAHTMLReportWasUpdated(ref int alReportId)
        {
            if (m_SADAHTMLReportWasUpdatedDelegate != null)
                m_SADAHTMLReportWasUpdatedDelegate(ref alReportId);
        }
    }
    /// <summary>
    /// Third helper with the same pattern for __MARSSIMViewValues; the cookie and the delegate are
    /// held per instance, so each connected handler needs its own helper.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class __MARSSIMViewValues_SinkHelper : __MARSSIMViewValues
    {
        public int m_dwCookie;
        public __MARSSIMViewValues_SADAHTMLReportWasUpdatedEventHandler m_SADAHTMLReportWasUpdatedDelegate;

        internal __MARSSIMViewValues_SinkHelper()
        {
            m_dwCookie = 0;
            m_SADAHTMLReportWasUpdatedDelegate = null;
        }

        public void SADAHTMLReportWasUpdated(ref int alReportId)
        {
            // The same null check as the other helpers: a raised callback with no delegate is
            // dropped instead of throwing.
            if (m_SADAHTMLReportWasUpdatedDelegate != null)
                m_SADAHTMLReportWasUpdatedDelegate(ref alReportId);
        }
    }
}
