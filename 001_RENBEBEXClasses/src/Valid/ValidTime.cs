/*
 * Validator for times of day: text is parsed with DateTime.Parse and shown back in "h:mm tt" form.
 * Unparsable text leaves Helper.NullDate as the internal value and sets a fatal error.
 */
using System;
using System.Windows.Forms;
using System.Text;

namespace RENBEBEX.Classes.Valid
{
	public class ValidTime : ValidBase
	{
		public override string ValidType()
		{
			return "Time";
		}

		public override void IConv(ValidValue val)
		{
			val.strError = null;
			// Reset first, so a failed parse leaves no earlier value or message behind.
			val.objInternal = Helper.NullDate;

			string str = val.strExternal.Trim();
		    StringBuilder sb = new StringBuilder(str.Length);
		        
			DateTime a;

			try 
			{ 
                a = DateTime.Parse(str); 
			}
			catch
			{
				SetIConvError(val);
				return;
			}

			val.objInternal = a;

			if (val.strError == null)
				OConv(val);			
		
		}

		// create the actual message for error handling
		private void SetIConvError(ValidValue val)
		{
			val.strError = "Entry (\"" + val.strExternal + "\") was not a valid time entry.";
			val.strError += " Please enter a time in 'hh:mm am/pm' format.";
			val.bFatalError = true;
		}

		public override void OConv(ValidValue val)
		{
			if (val.objInternal == null)
			{
				val.strExternal = "";
				return;
			}

			// A string internal value is treated as fresh input and parsed; for example, "14:05"
			// becomes a DateTime shown as "2:05 PM" in an English culture.
			if (val.objInternal is string)
			{
				val.strExternal = (string)val.objInternal;
				IConv(val);
				return;
			}

			if (val.objInternal is DateTime)
			{
				val.strExternal = ((DateTime)val.objInternal).ToString("h:mm tt");
				return;
			}

			// Any other type clears both values and reports the time-entry error.
			val.objInternal = null;
			val.strExternal = "";
			SetIConvError(val);
		}
	}
}
