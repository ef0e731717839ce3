namespace ThreeD
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Filebased is 0 and Databasebased is 1, so a default value selects file saving. m_FILE_MODE
    /// is the program's other name for file saving.
    /// </summary>
    [Guid("A42B7072-7F81-4F01-9AB3-78E92E594CD5")]
    public enum SaveViewMode
    {
        Filebased,
        Databasebased,
        m_FILE_MODE = Filebased
    }

}
