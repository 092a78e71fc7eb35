/*
 * Converts between byte arrays and uppercase hexadecimal text, two characters per byte with the
 * high nibble first. StringToByte reverses ByteToString and also accepts lowercase letters.
 */
using System;

namespace RENBEBEX.Classes.Comm
{
	public class Hex
	{
		public static string ByteToString(Byte[] bytes)
		{
			// Each byte yields exactly two characters, so 0x3C becomes "3C", and an empty array
			// gives an empty string.
			Char[] chars = new Char[bytes.Length * 2];
			Byte bValue;
			Byte bNibble;
			Char cHChar;

			int cIndex = 0;
			for (int i = 0; i < bytes.Length; i ++) 
			{
				bValue = bytes[i];

				// High Nibble
				bNibble = (byte)(bValue >> 4);
				if (bNibble >= 10) 
				{
					cHChar = (char)('A' + bNibble - 10);
				}
				else
				{
					cHChar = (char)('0' + bNibble);
				}
				chars[cIndex++] = cHChar;

				// Low Nibble
				bNibble = (byte)(bValue & 0x0F);	
				if (bNibble >= 10) 
				{
					cHChar = (char)('A' + bNibble - 10);
				}
				else
				{
					cHChar = (char)('0' + bNibble);
				}
				chars[cIndex++] = cHChar;
			}
			return new String(chars);
		}

		public static Byte[] StringToByte(string strIn)
		{
			Char[] chars = strIn.ToCharArray();
			// Integer division drops a trailing odd character, so "ABC" yields one byte, 0xAB.
			int cnt = chars.Length / 2;

			Byte[] bytes = new Byte[cnt];

			Char cHChar;
			Byte bNibble;

			int cIndex = 0;
			for (int i = 0; i < cnt; i ++)
			{
				cHChar = chars[cIndex ++];
				// 'a' is tested before 'A' because lowercase codes are higher; any character below
				// 'A' is treated as a decimal digit.
				if (cHChar >= 'a') bNibble = (byte)(cHChar - 'a' + 10);
				else if (cHChar >= 'A') bNibble = (byte)(cHChar - 'A' + 10);
				else bNibble = (byte)(cHChar - '0');
				bNibble <<= 4;

				cHChar = chars[cIndex ++];
				if (cHChar >= 'a') bNibble += (byte)(cHChar - 'a' + 10);
				else if (cHChar >= 'A') bNibble += (byte)(cHChar - 'A' + 10);
				else bNibble += (byte)(cHChar - '0');

				bytes[i] = bNibble;
			}
			return bytes;
		}

	}
}
