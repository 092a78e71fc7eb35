namespace ICSharpCode.SharpZipLib.Zip.Compression
{
	// Strategies for deflater
	public enum DeflateStrategy
	{
		/* The default strategy
			*/
		Default = 0,
    		
		/* This strategy will only allow longer string repetitions.  It is
		* useful for random data with a small character set.
		*/
		Filtered = 1,
    		
		/* This strategy will not look for string repetitions at all.  It
		* only encodes with Huffman trees (which means, that more common
		* characters get a smaller encoding.
		*/
		HuffmanOnly = 2    		
	}
}
