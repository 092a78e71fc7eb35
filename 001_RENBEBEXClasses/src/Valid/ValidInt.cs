/*
 * Validates and formats 32-bit integer entries within an optional Minimum to Maximum range.
 * IConv(ValidValue) parses the text and checks the range. On success it rewrites strExternal
 * through OConv; otherwise it sets bFatalError and a message naming the bounds.
 */
using System;

namespace RENBEBEX.Classes.Valid
{
	public class ValidInt : ValidBase
	{
		public int Minimum = int.MinValue;
		public int Maximum = int.MaxValue;
	
		public override string ValidType()
		{
			return "Int";
		}

		/// <summary>
		/// Options are split on '*', so 1*10 gives Minimum 1 and Maximum 10. Each part goes to
		/// Helper.ConvInt with the matching int extreme as its default.
		/// </summary>
		protected override void ParseOptions(string strOptions)
		{
			Minimum = int.MinValue;  // If not Set
			Maximum = int.MaxValue;  // If not Set
	
			// Sample       strOptions =  *** | ##* | *##  | ##* ** | *## ** | ##*##
			if (strOptions == null || strOptions == "")
				return;
			string[] arrOptions = strOptions.Split('*');
			if (arrOptions.Length >= 1)
				Minimum = Helper.ConvInt(arrOptions[0], int.MinValue);
			if (arrOptions.Length >= 2)
				Maximum = Helper.ConvInt(arrOptions[1], int.MaxValue);
		}

		public override object IConv(string strExternal)
		{
			return StaticIConv(strExternal);
		}

		public override void IConv(ValidValue val)
		{
			val.objInternal = StaticIConv(val.strExternal);
			// A null result means empty or unparsable text, which fails before any range check.
			if (val.objInternal == null)
				val.bFatalError = true;
			else if ((int)val.objInternal < Minimum)
				val.bFatalError = true;
			else if ((int)val.objInternal > Maximum)
				val.bFatalError = true;
			else
				OConv(val);

			if (val.bFatalError)
			{
				val.strError = @"Entry (""" + val.strExternal + @""") was not valid for input.  It must be an integer";
				// Bounds left at int.MinValue or int.MaxValue count as unset. With Minimum 1 and
				// Maximum 10, the message ends with "between 1 and 10."
				if (Minimum > int.MinValue && Maximum < int.MaxValue)
					val.strError += " between " + Minimum + " and " + Maximum;
				else if (Minimum > int.MinValue)
					val.strError += " not less than " + Minimum;
				else if (Maximum < int.MaxValue)
					val.strError += " not greater than " + Maximum;
				val.strError += ".";
			}
		}

		/// <summary>
		/// Int32.Parse failures, including numbers too large for int, are caught and give null.
		/// Success returns a boxed int.
		/// </summary>
		public static object StaticIConv(string strExternal)
		{
			object iRetVal = null;
			if (strExternal != null && strExternal != "")
			{
				try
				{
					iRetVal = Int32.Parse(strExternal);
				}
				catch (Exception ) { }
			}
			return iRetVal;
		}

		public override string OConv(object objInternal)
		{
			return StaticOConv(objInternal);
		}

		public override void OConv(ValidValue val)
		{
			val.strExternal = StaticOConv(val.objInternal);
		}

		public static string StaticOConv(object objInternal)
		{
			if (objInternal == null)
				return "";
			return objInternal.ToString();
		}
	}
}
