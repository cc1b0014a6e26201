namespace jaltavan.PrintControl
{ 
    /// <summary>
    /// Text alignment.
    /// </summary>
    public enum TextAlignment
    {
        /// <summary>
        /// Left justified.
        /// </summary>
        Left,
        /// <summary>
        /// Right justified.
        /// </summary>
        Right,
    }
}
