namespace ICSharpCode.SharpZipLib.Zip.Compression
{
    /// <summary>
    /// Numbers are explicit; Default is 0, so an unset strategy means Default.
    /// </summary>
    public enum DeflateStrategy
    {
        /// <summary>The number used to indicate the default strategy.</summary>
        Default = 0,

        /// <summary>
        /// The number used to indicate the filtered strategy.
        /// filtered data should be produced by a filter (or predictor)
        /// </summary>
        Filtered = 1,

        /// <summary>
        /// The number used to indicate the huffman only
        /// </summary>
        HuffmanOnly = 2

    }
}
