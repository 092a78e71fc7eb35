/*
 * Plain-text parameter written as is; the object constructor and Internal setter store
 * value.ToString() and keep null as null.
 */
using System.Text;

namespace RENBEBEX.Classes.Comm
{
	public class ParamString : Param
	{
		private string m_Value;

		public ParamString(string strValue)
		{
			m_Value = strValue;
		}

		public ParamString(object objValue)
		{
			Internal = objValue;
		}

		public override object Internal
		{
			get { return m_Value; }
			set { m_Value = value == null ? null : value.ToString(); }
		}

		public override void Write(ref StringBuilder buffer)
		{
			buffer.Append(m_Value);
		}
	}
}
