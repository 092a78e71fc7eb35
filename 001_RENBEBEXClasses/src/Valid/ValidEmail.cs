using System;

namespace RENBEBEX.Classes.Valid
{
	/// <summary>
	/// Validate email address for permissible characters and format
	/// </summary>
	public class ValidEmail:ValidBase
	{
		#region ValidBase overrides

		public override string ValidType() {return("Email");}
		
		public override object IConv(string strExternal)
		{	return(StaticIConv(strExternal));
		}
		
		public override void IConv(ValidValue val)
		{	val.objInternal = StaticIConv(val.strExternal);

			// Value is a badly formatted email address
			if(((string)val.objInternal=="")	&& (val.strExternal!=""))
			{	val.strError = @"Entry (""" + val.strExternal + @""") was not a valid email address.";
				val.bFatalError = true;
				return;
			}

			OConv(val);
		}

		/// <summary>
		/// Performs the string -> (string) iconv.  Returns "" if not valid format.
		/// </summary>
		/// <param name="strExternal"></param>
		/// <returns></returns>
		public static string StaticIConv(string strExternal)
		{	const int MINDOTLEN = 2;
			const int MINNAMELEN = 1;

			if(strExternal==null)
				return("");

			string strInt = strExternal.Replace(" ","");

			// ignore blanks
			if((strInt==null) || (strInt==""))
				return("");

			// find at sign, must have 1+ char before it
			int atSign = strInt.IndexOf('@');
			if(atSign < MINNAMELEN)
				return("");

			// must not be end of string after at sign
			if(atSign+(MINDOTLEN+1) >= strInt.Length)	// At Sign+1, then need # of chars of dot
				return("");

			// must not have another @ after this one
			int atSign2 = strInt.IndexOf('@', atSign+1);
			if(atSign2 > 0)
				return("");

			// must have a dot after the at sign
			int dot = strInt.IndexOf('.', atSign+MINDOTLEN);
			if(dot < 0)
				return("");

			// must not be end of string after dot, dot must have 1 char after it
			if(dot+1 >= strInt.Length)
				return("");

			return strInt;
		}

		public override string OConv(object objInternal)
		{	if(objInternal==null)
			{	return("");
			}
			return(objInternal.ToString());
		}

		public override void OConv(ValidValue val)
		{	if(val.objInternal==null)
			{	val.strExternal="";
				return;
			}
			val.strExternal = val.objInternal.ToString();
		}
	
		#endregion
	}
}
