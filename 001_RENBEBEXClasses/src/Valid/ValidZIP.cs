/*
 * Checks a ZIP code. IConv keeps only the digits of the entry and stores them as a string in
 * objInternal. OConv then shows five digits as they are and nine digits split by a hyphen.
 */
using System.Text;

namespace RENBEBEX.Classes.Valid
{
	public class ValidZIP : ValidBase
	{
		public override string ValidType()
		{
			return "ZIP";
		}

		/// <summary>
		/// Five or nine digits; '-' and whitespace are dropped, "123456789" shows as "12345-6789".
		/// </summary>
		public override void IConv(ValidValue val)
		{
			StringBuilder sbDigits = new StringBuilder();
			foreach (char ch in val.strExternal)
			{
				if (char.IsDigit(ch))
					sbDigits.Append(ch);
				else if (ch != '-' && !char.IsWhiteSpace(ch))
				{
					sbDigits = null;
					break;
				}
			}
			if (sbDigits == null || (sbDigits.Length != 5 && sbDigits.Length != 9))
			{
				val.objInternal = null;
				val.strError = @"Entry (""" + val.strExternal + @""") was not a valid ZIP code.";
				val.bFatalError = true;
				return;
			}
			val.objInternal = sbDigits.ToString();
			OConv(val);
		}

		public override void OConv(ValidValue val)
		{
			string strDigits = (string)val.objInternal;
			if (strDigits == null)
				val.strExternal = "";
			else if (strDigits.Length == 9)
				val.strExternal = strDigits.Substring(0, 5) + "-" + strDigits.Substring(5);
			else
				val.strExternal = strDigits;
		}
	}
}
