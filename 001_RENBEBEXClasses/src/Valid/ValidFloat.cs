/*
 * Checks a floating-point entry. ParseOptions reads a minimum, a maximum and an optional format
 * from a '*'-separated string. IConv parses the text and checks it against that range. OConv
 * writes the stored double back out as text. A failed entry sets bFatalError, clears objInternal
 * and builds a message that names only the bounds that were set.
 */
using System;

namespace RENBEBEX.Classes.Valid
{
	public class ValidFloat : ValidBase
	{
		public double Minimum = double.MinValue;
		public double Maximum = double.MaxValue;
		public string Format = null;

		public override string ValidType()
		{
			return "Float";
		}

		/// <summary>
		/// Options are min*max[*format], like ValidInt's, e.g. "0*999*0.00".
		/// </summary>
		protected override void ParseOptions(string strOptions)
		{
			// Resets every option first, so a shorter option string does not keep limits from an
			// earlier call.
			Minimum = double.MinValue;
			Maximum = double.MaxValue;
			Format = null;
			if (strOptions == null || strOptions == "")
				return;
			string[] arrOptions = strOptions.Split('*');
			Minimum = Helper.ConvDouble(arrOptions[0], double.MinValue);
			if (arrOptions.Length >= 2)
				Maximum = Helper.ConvDouble(arrOptions[1], double.MaxValue);
			// An empty third part keeps the plain ToString output.
			if (arrOptions.Length >= 3 && arrOptions[2] != "")
				Format = arrOptions[2];
		}

		public override void IConv(ValidValue val)
		{
			double dValue;
			if (val.strExternal == null || !Double.TryParse(val.strExternal, out dValue))
				val.bFatalError = true;
			else if (dValue < Minimum || dValue > Maximum)
				val.bFatalError = true;
			else
			{
				val.objInternal = dValue;
				// On success the value goes back through OConv, so with format "0.00" an entry of
				// "5" is shown as "5.00".
				OConv(val);
				return;
			}
			val.objInternal = null;
			val.strError = @"Entry (""" + val.strExternal + @""") was not valid for input.  It must be a number";
			// A bound left at its double.MinValue or double.MaxValue default counts as unset. So
			// "0*999" gives "between 0 and 999", while "0" alone gives "not less than 0".
			if (Minimum > double.MinValue && Maximum < double.MaxValue)
				val.strError += " between " + Minimum + " and " + Maximum;
			else if (Minimum > double.MinValue)
				val.strError += " not less than " + Minimum;
			else if (Maximum < double.MaxValue)
				val.strError += " not greater than " + Maximum;
			val.strError += ".";
		}

		public override void OConv(ValidValue val)
		{
			if (val.objInternal == null)
				val.strExternal = "";
			else if (Format == null)
				val.strExternal = Convert.ToDouble(val.objInternal).ToString();
			else
				val.strExternal = Convert.ToDouble(val.objInternal).ToString(Format);
		}
	}
}
