/*
 * Validator for gender codes. Input is reduced to its first letter and stored internally as "M",
 * "F" or "U", and the display text is "Male", "Female" or "Unknown". Non-empty input with any
 * other first letter sets a fatal error.
 */
using System;
using System.Windows.Forms;

namespace RENBEBEX.Classes.Valid
{
	public class ValidGender : ValidBase
	{
		public override string ValidType()
		{
			return "Gender";
		}

		public override object IConv(string strExternal)
		{
			return StaticIConv(strExternal);
		}

		public override void IConv(ValidValue val)
		{
			val.objInternal = StaticIConv(val.strExternal);

			// Empty input stays empty without error. For example, " female" stores "F" and
			// displays "Female", while "x" is rejected.
			if (((string)val.objInternal == "") && (val.strExternal != ""))
			{
				val.strError = "Entry (\"" + val.strExternal + "\") was not a valid Gender.";
				val.bFatalError = true;
				return;
			}
			OConv(val);
		
		}

		public static string StaticIConv(string strExternal)
		{
			string a = strExternal.Trim();
			if (a == "")
				return "";

		    a = a.Substring(0, 1).ToUpper(); // Uses only the first letter.

			if (a == "M" || a == "F" || a == "U")
				return a;

			return "";
		}

		public override string OConv(object objInternal)
		{
			return StaticOConv(Helper.ConvString(objInternal, ""));
		}
	
		public override void OConv(ValidValue val)
		{
			val.strExternal = StaticOConv(Helper.ConvString(val.objInternal, ""));
		}
	
		public static string StaticOConv(string strInternal)
		{
			string a = strInternal.Trim();
			if (a == "")
				return "";

		    a = a.Substring(0, 1).ToUpper(); // Uses only the first letter.

			if (a == "M")
				return "Male";
			if (a == "F")
				return "Female";
			// Any first letter other than M or F, including "U", shows as "Unknown".
			return "Unknown";
		}
	}
}
