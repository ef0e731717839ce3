/*
 * Three sealed classes each implement an event interface and pass every incoming call to the
 * matching public delegate field, skipping the call when that field is null. Outside code sets the
 * delegates after creating a helper through its internal constructor, which starts every delegate
 * as null and the cookie at zero. Arguments are passed by reference, so a handler that reassigns
 * one hands the new value back to the caller.
 */
namespace ThreeD
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    /// <summary>
    /// With no class interface, COM clients reach the object only through the interface it
    /// implements.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class __clsAxesForCube_SinkHelper : __clsAxesForCube
    {
        /// <summary>
        /// Each delegate field holds one handler chain: assigning to it replaces the chain, while
        /// += adds to it.
        /// </summary>
        public __clsAxesForCube_NewCubeSetEventHandler m_NewCubeSetDelegate;
        public __clsAxesForCube_NorthArrowOptionsChangedEventHandler m_NorthArrowOptionsChangedDelegate;
        public __clsAxesForCube_DrawingNumbersOptionsChangedEventHandler m_DrawingNumbersOptionsChangedDelegate;
        public int m_dwCookie;

        public void NewCubeSet(ref clsAxesForCube axes)
        {
            // If no delegate is set, the event does nothing instead of throwing a
            // NullReferenceException.
            if (this.m_NewCubeSetDelegate != null)
            {
                // Because axes is passed by ref, the caller sees whatever object the handler
                // assigns to it.
                this.m_NewCubeSetDelegate(ref axes);
            }
        }

        public void NorthArrowOptionsChanged(ref clsAxesForCube axes)
        {
            if (this.m_NorthArrowOptionsChangedDelegate != null)
            {
                this.m_NorthArrowOptionsChangedDelegate(ref axes);
            }
        }

        public void DrawingNumbersOptionsChanged(ref clsAxesForCube axes)
        {
            if (this.m_DrawingNumbersOptionsChangedDelegate != null)
            {
                this.m_DrawingNumbersOptionsChangedDelegate(ref axes);
            }
        }

        /// <summary>
        /// The constructor is internal, so only this assembly can create helpers; the null and zero
        /// assignments match the default values of the fields.
        /// </summary>
        internal __clsAxesForCube_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_NewCubeSetDelegate = null;
            this.m_NorthArrowOptionsChangedDelegate = null;
            this.m_DrawingNumbersOptionsChangedDelegate = null;
        }
    }

    [ClassInterface(ClassInterfaceType.None)]
    public sealed class __CTranslation_SinkHelper : __CTranslation
    {
        public __CTranslation_ValuesChangedEventHandler m_ValuesChangedDelegate;
        public int m_dwCookie;

        public void ValuesChanged(ref CTranslation translation)
        {
            if (this.m_ValuesChangedDelegate != null)
            {
                this.m_ValuesChangedDelegate(ref translation);
            }
        }

        internal __CTranslation_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_ValuesChangedDelegate = null;
        }
    }

    [ClassInterface(ClassInterfaceType.None)]
    public sealed class __See3D_SinkHelper : __See3D
    {
        public __See3D_dataPointPickedEventHandler m_dataPointPickedDelegate;
        public __See3D_CView3DChangedEventHandler m_CView3DChangedDelegate;
        public __See3D_AnnounceMessageEventHandler m_AnnounceMessageDelegate;
        public __See3D_NeedValueArrayEventHandler m_NeedValueArrayDelegate;
        public __See3D_NeedValueAndIncludeArraysEventHandler m_NeedValueAndIncludeArraysDelegate;
        public __See3D_NeedArraysEventHandler m_NeedArraysDelegate;
        public int m_dwCookie;

        public void dataPointPicked(ref CDataPoint dataPoint)
        {
            if (this.m_dataPointPickedDelegate != null)
            {
                this.m_dataPointPickedDelegate(ref dataPoint);
            }
        }

        /// <summary>
        /// changedProperties is also passed by ref, so a handler may change the reported set of
        /// changes before the caller reads it back.
        /// </summary>
        public void CView3DChanged(ref See3D viewer, ref CView3D view, ref enmPropertiesChangedThatCanBePassed changedProperties)
        {
            if (this.m_CView3DChangedDelegate != null)
            {
                this.m_CView3DChangedDelegate(ref viewer, ref view, ref changedProperties);
            }
        }

        /// <summary>
        /// The message is passed by ref too, so a handler may replace it with another string.
        /// </summary>
        public void AnnounceMessage(ref See3D viewer, ref string message)
        {
            if (this.m_AnnounceMessageDelegate != null)
            {
                this.m_AnnounceMessageDelegate(ref viewer, ref message);
            }
        }

        /// <summary>
        /// These three events pass no arguments and return nothing, so the handler learns only that
        /// the event happened.
        /// </summary>
        public void NeedValueArray()
        {
            if (this.m_NeedValueArrayDelegate != null)
            {
                this.m_NeedValueArrayDelegate();
            }
        }

        public void NeedValueAndIncludeArrays()
        {
            if (this.m_NeedValueAndIncludeArraysDelegate != null)
            {
                this.m_NeedValueAndIncludeArraysDelegate();
            }
        }

        public void NeedArrays()
        {
            if (this.m_NeedArraysDelegate != null)
            {
                this.m_NeedArraysDelegate();
            }
        }

        /// <summary>
        /// Every delegate starts as null and the cookie as zero until outside code assigns them.
        /// </summary>
        internal __See3D_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_dataPointPickedDelegate = null;
            this.m_CView3DChangedDelegate = null;
            this.m_AnnounceMessageDelegate = null;
            this.m_NeedValueArrayDelegate = null;
            this.m_NeedValueAndIncludeArraysDelegate = null;
            this.m_NeedArraysDelegate = null;
        }
    }
}
