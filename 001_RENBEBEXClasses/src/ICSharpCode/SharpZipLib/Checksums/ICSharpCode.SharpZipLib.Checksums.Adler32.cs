/*
 * Computes an Adler-32 checksum: a running byte sum a and a sum of those sums b, both kept modulo
 * 65521, packed with b in the high 16 bits and a in the low 16. Reset starts at 1, which is a = 1
 * and b = 0.
 */
using System;

namespace ICSharpCode.SharpZipLib.Checksums
{
    public sealed class Adler32 : IChecksum {
        private uint checksum;
        public long Value {
            get {
                return checksum;
            }
        }
        public Adler32() {
            Reset();
        }
        public void Reset() {
            checksum = 1u;
        }
        public void Update(int bval) {
            uint a = checksum & 65535u;
            uint b = checksum >> 16;
            a = (uint)((int)a + (bval & 255)) % BASE;
            b = (a + b) % BASE;
            checksum = (b << 16) + a;
        }
        public void Update(byte[] buffer) {
            Update(buffer, 0, buffer.Length);
        }
        public void Update(byte[] buf, int off, int len) {
            if (buf == null) {
                throw new System.ArgumentNullException("buf");
            }
            if (off < 0 || len < 0 || off + len > buf.Length) {
                throw new System.ArgumentOutOfRangeException();
            }
            uint a = checksum & 65535u;
            uint b = checksum >> 16;
            while (len > 0) {
                // Up to 3800 bytes are summed before reducing. Even when every byte is 255, that
                // keeps b below 2^32, so neither sum can wrap before the modulo.
                int c = 3800;
                if (c > len) {
                    c = len;
                }
                len -= c;
                while ((c = c - 1) >= 0) {
                    a += buf[off++] & 255u;
                    b += a;
                }
                a %= BASE;
                b %= BASE;
            }
            checksum = b << 16 | a;
        }
        private static readonly uint BASE = 65521u;
    }
}
