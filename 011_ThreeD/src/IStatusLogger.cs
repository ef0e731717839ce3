/*
 * Declares the COM status logger interface, whose coclass is IStatusLoggerClass.
 */
namespace ThreeD
{
    using System.Runtime.InteropServices;

    [Guid("B812126C-97B1-4EEB-A429-ED52FBAFCE98")]
    [ComImport]
    [CoClass(typeof(IStatusLoggerClass))]
    public interface IStatusLogger : _IStatusLogger
    {
    }
}
