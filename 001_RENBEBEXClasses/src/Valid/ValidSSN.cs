/*
 * Checks social security number entries. Separators are stripped, the digits are stored as a
 * string in objInternal, and strExternal is rewritten in dashed 3-2-4 form.
 */
using System;
using System.Text;

namespace RENBEBEX.Classes.Valid
{
	public class ValidSSN : ValidBase
	{
		public bool bStartingWith = false;   // Should it return up to 9 digits (instead of just 9)

		public override string ValidType()
		{
			return "SSN";
		}

		public override void IConv(ValidValue val)
		{
			// Digits are kept and dashes, dots and whitespace are skipped. Any other character
			// fails at once.
			string strDigits = val.strExternal;
			StringBuilder sbDigits = new StringBuilder(strDigits.Length);
			foreach(char ch in strDigits)
			{
				if (char.IsDigit(ch))
				{
					sbDigits.Append(ch);
				}
				else if (ch == '-' || ch == '.' || char.IsWhiteSpace(ch))
				{
					// Ignore these and continue
				}
				else
				{
					SetIConvError(val);
					return;
				}
			}
			strDigits = sbDigits.ToString();

			// strError is cleared so the final check can tell whether this pass set an error.
			// OConv runs only on success, so a rejected entry keeps its original text.
			val.strError = null;
			// Input with no digits at all, even an empty string, is reported as an error.
			if (strDigits.Length <= 0)
			{
				if (val.strExternal.Length >= 0)
					SetIConvError(val);
				val.objInternal = null;
			}
			else if (strDigits.Length == 9)
				val.objInternal = strDigits;
			else if (strDigits.Length < 9 && bStartingWith)
				val.objInternal = strDigits;
			else
				SetIConvError(val);
			if (val.strError == null)
				this.OConv(val);
		}

		private void SetIConvError(ValidValue val)
		{
			val.strError = @"Entry (""" + val.strExternal + @""") was not a valid SSN.";
			val.bFatalError = true;
		}

		/// <summary>
		/// 123456789 becomes 123-45-6789. With bStartingWith, partial input is dashed as far as it
		/// goes, so 12345 gives 123-45 and 1234567 gives 123-45-67. Other lengths are shown as bare
		/// digits.
		/// </summary>
		public override void OConv(ValidValue val)
		{
			string strDigits = (string)val.objInternal;
			if (strDigits == null)
			{
				val.strExternal = "";
				return;
			}

			if (strDigits.Length == 9)
				val.strExternal = strDigits.Substring(0,3) + "-" + strDigits.Substring(3,2) + "-" + strDigits.Substring(5,4);
			else if (strDigits.Length < 9 && bStartingWith)
			{
				val.strExternal = strDigits.Substring(0, Math.Min(3, strDigits.Length));
				if (strDigits.Length > 3)
				{
					val.strExternal += "-" + strDigits.Substring(3, Math.Min(2, strDigits.Length - 3));
					if (strDigits.Length > 5)
						val.strExternal += "-" + strDigits.Substring(5);
				}
			}
			else
				val.strExternal = strDigits;
		}
	}
}
