namespace jaltavan.PrintControl
{
    /// <summary>
    /// Page orientation.
    /// </summary>
    public enum PageOrientation
    {
        /// <summary>
        /// Portrait.
        /// </summary>
        Portrait,
        /// <summary>
        /// Landscape.
        /// </summary>
        Landscape,
    }
}
