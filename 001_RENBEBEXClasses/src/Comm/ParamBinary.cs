/*
 * Holds a byte-array parameter; the Internal setter takes a byte array as is, or raw response
 * text, which goes through Hex.StringToByte.
 */
using System.Text;

namespace RENBEBEX.Classes.Comm
{
	/// <summary>
	/// Bytes, written as upper-case hex.
	/// </summary>
	public class ParamBinary : Param
	{
		private byte[] m_Value;

		public ParamBinary(byte[] yAValue)
		{
			m_Value = yAValue;
		}

		public override object Internal
		{
			get { return m_Value; }
			set { m_Value = value is string ? Hex.StringToByte((string)value) : (byte[])value; }
		}

		public override void Write(ref StringBuilder buffer)
		{
			// A null value writes nothing, so the field goes out empty.
			if (m_Value != null)
			{
				buffer.Append(Hex.ByteToString(m_Value));
			}
		}
	}
}
