namespace ThreeD
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// saveToFile is 0 and saveToDatabase is 1, so a default value selects file saving.
    /// </summary>
    [Guid("A42B7072-7F81-4F01-9AB3-78E92E594CD5")]
    public enum SaveViewMode
    {
        saveToFile,
        saveToDatabase
    }

}
