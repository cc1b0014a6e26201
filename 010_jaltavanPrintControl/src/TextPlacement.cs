namespace jaltavan.PrintControl
{
    /// <summary>
    /// Print date or page number placement.
    /// </summary>
    public enum TextPlacement
    {
        /// <summary>
        /// Directly on page not printed in document.
        /// </summary>
        None,
        /// <summary>
        /// To header area.
        /// </summary>
        Header,
        /// <summary>
        /// To Footer area.
        /// </summary>
        Footer,
    }
}
