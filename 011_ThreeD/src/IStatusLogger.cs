namespace ThreeD
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// CoClass lets new IStatusLogger() create IStatusLoggerClass through COM.
    /// </summary>
    [Guid("272E242B-EB89-4D73-B681-4D2CF0D05B96")]
    [ComImport]
    [CoClass(typeof(IStatusLoggerClass))]
    public interface IStatusLogger : _IStatusLogger
    {
    }
}
