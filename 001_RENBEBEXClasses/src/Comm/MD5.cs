/*
 * Computes MD5 digests incrementally. Update calls feed bytes into workingState, which buffers a
 * partial 64-byte block and runs transform on each full block. GetHash pads a copy of that state
 * in finalState, so more input can still be added after a digest is taken. The static
 * GetHashString is a one-shot helper for strings. decode fills one word array per instance that
 * transform reads at once, so calls on a single instance must not overlap.
 */
using System;

namespace RENBEBEX.Classes.Comm
{
	/// <summary>
	/// MD5 message-digest algorithm
	/// </summary>
	public class MD5
    {
        /// <summary>
        /// Hashes the string's ASCII bytes and returns Hex.ByteToString's text for the 16-byte
        /// digest, lowercased.
        /// </summary>
        public static string GetHashString(string s)
        {
            MD5 md5 = new MD5();
            md5.update(s);
            return md5.GetHashString().ToLower();
        }

		
		// Low level md5 algorithm
		const int S11 = 7;
		/// <summary>
		/// S11 to S44 are the left-rotation amounts for each round's four step positions. All lie
		/// between 4 and 23, so the rotations in FF to II never shift by 0 or 32.
		/// </summary>
		const int S12 = 12;
		const int S13 = 17;
		const int S14 = 22;
		const int S21 = 5;
		const int S22 = 9;
		const int S23 = 14;
		const int S24 = 20;
		const int S31 = 4;
		const int S32 = 11;
		const int S33 = 16;
		const int S34 = 23;
		const int S41 = 6;
		const int S42 = 10;
		const int S43 = 15;
		const int S44 = 21;

		/// <summary>
		/// The shared padding block is a 0x80 byte followed by zeros, and GetHash appends only as
		/// many of its bytes as it needs.
		/// </summary>
		static byte[]		padding;
		/// <summary>
		/// workingState accumulates all input. finalState is the padded copy made by GetHash and is
		/// reused while its valid flag stays true.
		/// </summary>
		MD5State			workingState = new MD5State();
		MD5State			finalState = new MD5State();
		uint[]				decodeBuffer = new uint[16];

		/// <summary>
		/// Holds one running hash: four chaining words, the total input length in bits, and the
		/// bytes of the current incomplete 64-byte block.
		/// </summary>
		class MD5State
		{
			public bool			valid = true;
			public uint[]		state = new uint[4];
			public ulong		bitCount;
			public byte[]		buffer = new byte[64];

			public MD5State()
			{
				reset();
			}

			/// <summary>
			/// Restores the starting chaining words and zeroes the length. Stale buffer bytes are
			/// left in place, which is harmless because bitCount then says that no bytes are
			/// buffered.
			/// </summary>
			public void reset()
			{
				state[0] = 0x67452301;
				state[1] = 0xefcdab89;
				state[2] = 0x98badcfe;
				state[3] = 0x10325476;
				bitCount = 0;
			}

			/// <summary>
			/// Makes this state an independent copy of another, so finalState can be padded without
			/// disturbing workingState.
			/// </summary>
			public void copy(MD5State from)
			{
				Array.Copy(from.buffer,0,buffer,0,buffer.Length);
				Array.Copy(from.state,0,state,0,state.Length);
				valid = from.valid;
				bitCount = from.bitCount;
			}
		}

				// Constructor / class initialization
		static MD5()
		{
			padding = new byte[64];
			padding[0] = 0x80;
		}

		public MD5()
		{
			reset();
		}

		/// <summary>
		/// Starts a new message and drops any cached digest.
		/// </summary>
		public void reset()
		{
			workingState.reset();
			 finalState.valid = false;
		}

		/// <summary>
		/// index is the number of bytes already waiting in state.buffer. If the new data completes
		/// that block, the block is transformed, then whole 64-byte blocks are transformed straight
		/// from the caller's array, and the rest is copied to the start of the buffer. Example:
		/// with 10 bytes buffered and 100 new, 54 bytes fill the block, no further full block fits
		/// (54 + 64 &gt; 100), and the last 46 bytes are buffered.
		/// </summary>
		void update(MD5State state,byte[] buffer, int offset, int length)
		 {
			 // Make sure we don't exceed the buffer
			 finalState.valid = false;
			 if (length + offset > buffer.Length)
				 length = buffer.Length - offset;

			 int index = (int)(state.bitCount >> 3) & 0x3F;
			 // The shift by 3 turns the byte count into bits, and bitCount is updated before any
			 // block is transformed.
			 state.bitCount += ((ulong)length) << 3;
			 int partlen = 64 - index;
			 int i = 0;
			 if (length >= partlen)
			 {
				 Array.Copy(buffer,offset,state.buffer,index,partlen);
				 transform(state,decode(state.buffer,64,0));
				 for(i = partlen; i + 64 <= length; i += 64)
					 transform(state,decode(buffer,64,i + offset));
				 index = 0;
			 }
			 if (i < length)
			 {
				 // start marks where the tail begins, so its bytes land at state.buffer[index],
				 // index + 1, and so on.
				 for (int start=i;i<length;i++)
					 state.buffer[index+i-start] = buffer[i + offset];
			 }
		 }

		public void update(byte[] buffer, int offset, int length)
		{
			update(workingState,buffer,offset,length);
		}

		public void update(byte[] buffer)
		{
			update(workingState,buffer,0,buffer.Length);
		}

		public void update(string s)
		{
			update(System.Text.Encoding.ASCII.GetBytes(s));
		}

		/// <summary>
		/// Appends a 64-bit value as eight bytes, least significant first. GetHash uses it to add
		/// the message length.
		/// </summary>
		void update(MD5State state,ulong l)
		{
			byte[] s = new byte[8];
			s[0] = (byte)(l & 0xFF);
			s[1] = (byte)((l >> 8) & 0xFF);
			s[2] = (byte)((l >> 16) & 0xFF);
			s[3] = (byte)((l >> 24) & 0xFF);
			s[4] = (byte)((l >> 32) & 0xFF);
			s[5] = (byte)((l >> 40) & 0xFF);
			s[6] = (byte)((l >> 48) & 0xFF);
			s[7] = (byte)((l >> 56) & 0xFF);
			update(state,s,0,8);
		}
		
		#region Private Methods
		/// <summary>
		/// Mixes one 16-word block into the chaining words. It runs 64 steps in four rounds of 16,
		/// and each round has its own step function, word order and rotation amounts. At the end it
		/// adds the results back into state.state.
		/// </summary>
		static void transform(MD5State state, uint[] x)
		{
			uint a, b, c, d;

			a = state.state[0];
			b = state.state[1];
			c = state.state[2];
			d = state.state[3];

			/* Round 1 */
			a = FF (a, b, c, d, x[ 0], S11, 0xd76aa478); /* 1 */
			d = FF (d, a, b, c, x[ 1], S12, 0xe8c7b756); /* 2 */
			c = FF (c, d, a, b, x[ 2], S13, 0x242070db); /* 3 */
			b = FF (b, c, d, a, x[ 3], S14, 0xc1bdceee); /* 4 */
			a = FF (a, b, c, d, x[ 4], S11, 0xf57c0faf); /* 5 */
			d = FF (d, a, b, c, x[ 5], S12, 0x4787c62a); /* 6 */
			c = FF (c, d, a, b, x[ 6], S13, 0xa8304613); /* 7 */
			b = FF (b, c, d, a, x[ 7], S14, 0xfd469501); /* 8 */
			a = FF (a, b, c, d, x[ 8], S11, 0x698098d8); /* 9 */
			d = FF (d, a, b, c, x[ 9], S12, 0x8b44f7af); /* 10 */
			c = FF (c, d, a, b, x[10], S13, 0xffff5bb1); /* 11 */
			b = FF (b, c, d, a, x[11], S14, 0x895cd7be); /* 12 */
			a = FF (a, b, c, d, x[12], S11, 0x6b901122); /* 13 */
			d = FF (d, a, b, c, x[13], S12, 0xfd987193); /* 14 */
			c = FF (c, d, a, b, x[14], S13, 0xa679438e); /* 15 */
			b = FF (b, c, d, a, x[15], S14, 0x49b40821); /* 16 */

						/* Round 2 */
			a = GG (a, b, c, d, x[ 1], S21, 0xf61e2562); /* 17 */
			d = GG (d, a, b, c, x[ 6], S22, 0xc040b340); /* 18 */
			c = GG (c, d, a, b, x[11], S23, 0x265e5a51); /* 19 */
			b = GG (b, c, d, a, x[ 0], S24, 0xe9b6c7aa); /* 20 */
			a = GG (a, b, c, d, x[ 5], S21, 0xd62f105d); /* 21 */
			d = GG (d, a, b, c, x[10], S22,  0x2441453); /* 22 */
			c = GG (c, d, a, b, x[15], S23, 0xd8a1e681); /* 23 */
			b = GG (b, c, d, a, x[ 4], S24, 0xe7d3fbc8); /* 24 */
			a = GG (a, b, c, d, x[ 9], S21, 0x21e1cde6); /* 25 */
			d = GG (d, a, b, c, x[14], S22, 0xc33707d6); /* 26 */
			c = GG (c, d, a, b, x[ 3], S23, 0xf4d50d87); /* 27 */
			b = GG (b, c, d, a, x[ 8], S24, 0x455a14ed); /* 28 */
			a = GG (a, b, c, d, x[13], S21, 0xa9e3e905); /* 29 */
			d = GG (d, a, b, c, x[ 2], S22, 0xfcefa3f8); /* 30 */
			c = GG (c, d, a, b, x[ 7], S23, 0x676f02d9); /* 31 */
			b = GG (b, c, d, a, x[12], S24, 0x8d2a4c8a); /* 32 */

						/* Round 3 */
			a = HH (a, b, c, d, x[ 5], S31, 0xfffa3942); /* 33 */
			d = HH (d, a, b, c, x[ 8], S32, 0x8771f681); /* 34 */
			c = HH (c, d, a, b, x[11], S33, 0x6d9d6122); /* 35 */
			b = HH (b, c, d, a, x[14], S34, 0xfde5380c); /* 36 */
			a = HH (a, b, c, d, x[ 1], S31, 0xa4beea44); /* 37 */
			d = HH (d, a, b, c, x[ 4], S32, 0x4bdecfa9); /* 38 */
			c = HH (c, d, a, b, x[ 7], S33, 0xf6bb4b60); /* 39 */
			b = HH (b, c, d, a, x[10], S34, 0xbebfbc70); /* 40 */
			a = HH (a, b, c, d, x[13], S31, 0x289b7ec6); /* 41 */
			d = HH (d, a, b, c, x[ 0], S32, 0xeaa127fa); /* 42 */
			c = HH (c, d, a, b, x[ 3], S33, 0xd4ef3085); /* 43 */
			b = HH (b, c, d, a, x[ 6], S34,  0x4881d05); /* 44 */
			a = HH (a, b, c, d, x[ 9], S31, 0xd9d4d039); /* 45 */
			d = HH (d, a, b, c, x[12], S32, 0xe6db99e5); /* 46 */
			c = HH (c, d, a, b, x[15], S33, 0x1fa27cf8); /* 47 */
			b = HH (b, c, d, a, x[ 2], S34, 0xc4ac5665); /* 48 */

						/* Round 4 */
			a = II (a, b, c, d, x[ 0], S41, 0xf4292244); /* 49 */
			d = II (d, a, b, c, x[ 7], S42, 0x432aff97); /* 50 */
			c = II (c, d, a, b, x[14], S43, 0xab9423a7); /* 51 */
			b = II (b, c, d, a, x[ 5], S44, 0xfc93a039); /* 52 */
			a = II (a, b, c, d, x[12], S41, 0x655b59c3); /* 53 */
			d = II (d, a, b, c, x[ 3], S42, 0x8f0ccc92); /* 54 */
			c = II (c, d, a, b, x[10], S43, 0xffeff47d); /* 55 */
			b = II (b, c, d, a, x[ 1], S44, 0x85845dd1); /* 56 */
			a = II (a, b, c, d, x[ 8], S41, 0x6fa87e4f); /* 57 */
			d = II (d, a, b, c, x[15], S42, 0xfe2ce6e0); /* 58 */
			c = II (c, d, a, b, x[ 6], S43, 0xa3014314); /* 59 */
			b = II (b, c, d, a, x[13], S44, 0x4e0811a1); /* 60 */
			a = II (a, b, c, d, x[ 4], S41, 0xf7537e82); /* 61 */
			d = II (d, a, b, c, x[11], S42, 0xbd3af235); /* 62 */
			c = II (c, d, a, b, x[ 2], S43, 0x2ad7d2bb); /* 63 */
			b = II (b, c, d, a, x[ 9], S44, 0xeb86d391); /* 64 */

			state.state[0] += a;
			state.state[1] += b;
			state.state[2] += c;
			state.state[3] += d;
		}

		/// <summary>
		/// Round-1 step function. GG, HH and II differ only in how they mix b, c and d. Each one
		/// adds the mix, the message word and the step constant to a, rotates left by s, then adds
		/// b.
		/// </summary>
		static uint FF (uint a, uint b, uint c, uint d, uint x, int s, uint ac)
		{
			a += ((b & c) | ((~b) & d));
			a += x;
			a += ac;
			a = ((a << s) | (a >> (32 - s)));
			return a + b;
		}

		static uint GG (uint a, uint b, uint c, uint d, uint x, int s, uint ac)
		{
			a += ((b & d) | (c & (~d)));
			a += x;
			a += ac;
			a = ((a << s) | (a >> (32 - s)));
			return a + b;
		}

		static uint HH (uint a, uint b, uint c, uint d, uint x, int s, uint ac)
		{
			a += (b ^ c ^ d);
			a += x;
			a += ac;
			a = ((a << s) | (a >> (32 - s)));
			return a + b;
		}

		static uint II (uint a, uint b, uint c, uint d, uint x, int s, uint ac)
		{
			a += (c ^ (b | (~d)));
			a += x;
			a += ac;
			a = ((a << s) | (a >> (32 - s)));
			return a + b;
		}

		/// <summary>
		/// Reads len bytes from offset as little-endian 32-bit words, so bytes 01 02 03 04 become
		/// 0x04030201. Both callers pass 64, which fills all 16 words of decodeBuffer, and the next
		/// decode call overwrites them.
		/// </summary>
		uint[] decode(byte[] buffer,int len,int offset)
		{
			int count = 0;
			for(int i=0; i< len; i += 4)
			{
				decodeBuffer[count] = (((uint)buffer[i + offset]) & 0xFF)
					| ((((uint)buffer[i+1+offset]) & 0xFF) << 8)
					| ((((uint)buffer[i+2+offset]) & 0xFF) << 16)
					| ((((uint)buffer[i+3+offset]) & 0xFF) << 24);
				count++;
			}
			return decodeBuffer;
		}

		public string GetHashString()
		{
			return Hex.ByteToString(GetHash());
		}
		/// <summary>
		/// Pads a copy of workingState and returns the 16-byte digest. The result stays cached in
		/// finalState until the next update or reset.
		/// </summary>
		public byte[] GetHash()
		{
			 if (!finalState.valid)
			 {
				 finalState.copy(workingState);
				 // The bit length is captured before padding, because the padding goes through
				 // update and raises bitCount.
				 ulong l = finalState.bitCount;

				 // Picks a padding length so that the message plus padding ends 8 bytes short of a
				 // 64-byte boundary, leaving room for the length. For a 3-byte message, index = 12
				 // and 53 bytes are added, reaching 56. For 55 bytes, index = 0 and only the 0x80
				 // byte is added. For 56 bytes, 64 bytes are added, reaching 120.
				 int index = (int)((finalState.bitCount >> 3) + 9) & 0x3F;
				 int length = (index == 0) ? 1 : 65 - index;
				 update(finalState,padding,0,length);
				 update(finalState,l);
				 finalState.valid = true;
			 }
			return encode(finalState.state,16);
		}

		/// <summary>
		/// Writes each word as four bytes, least significant first. With len 16 this turns the four
		/// chaining words into the digest.
		/// </summary>
		static byte[] encode(uint[] input, int len)
		{
			byte[] output = new byte[len];

			int count = 0;
			for(int i = 0; i < len; i+= 4)
			{
				output[i] = (byte)(input[count] & 0xFF);
				output[i+1] = (byte)((input[count] >> 8) & 0xFF);
				output[i+2] = (byte)((input[count] >> 16) & 0xFF);
				output[i+3] = (byte)((input[count] >> 24) & 0xFF);
				count++;
			}
			return output;
		}
		#endregion
    }
}
