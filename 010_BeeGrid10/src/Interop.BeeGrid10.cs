namespace BeeGrid10
{

    #pragma warning disable 1591

    #region Delegates
    #endregion

    #region Interfaces
    #endregion

    #pragma warning restore 1591
}
