using System;
using System.Text;
using RENBEBEX.Classes;

namespace RENBEBEX.Classes.Valid
{
	/// <summary>
	/// Summary description for ValidDate.
	/// </summary>
	public class ValidDate : ValidBase
	{
		//----------
		private static string[] strAMonths = {
			"jan","feb","mar","apr","may","jun",
			"jul","aug","sep","oct","nov","dec"
		};

		//----------
		public override string ValidType()
		{
			return("Date");
		}

		//----------
		public override void IConv(ValidValue val)
		{
			// On failure objInternal stays Helper.NullDate and strError describes the entry.
			val.strError = null;
			val.objInternal = Helper.NullDate;

			// Get the string with white space trimmed at both ends
			string strTemp = val.strExternal.Trim();

			// Build a string filtering it as necessary
			StringBuilder sb = new StringBuilder(strTemp.Length);

			char		c;					// Current character being processed
			char		cPrevious = ' ';	// Character before it
			bool		bSeparator= false;	// TRUE if there was a /, blank, or comma between mm, dd, and yyyy

			for(int i=0;i<strTemp.Length;i++)
			{
				c = strTemp[i];
				if(Char.IsDigit(c))
				{
					sb.Append(c);
				}

					// If a blank, comma, or slash, convert to a blank
				else if
					(c == '/' ||
					c == ','
					||
					Char.IsWhiteSpace(c)
					)
				{
					// Turned into a blank so that cPrevious suppresses runs of separators.
					c = ' ';
					bSeparator = true;
						// Suppress multiple consecutive blanks
					if(cPrevious != ' ') sb.Append(' ');
				}
				
					// Other characters are simply transferred
				else
				{
					// Letters are kept so that month names such as "jan" can be matched.
					sb.Append(c);
				}

					// Remember the previous character for multiple blank suppression
				cPrevious = c;
			}

			// Trim the string off again
			strTemp = sb.ToString().Trim();

			// Must have at least one character
			if(strTemp.Length <= 0)
			{
				// Empty input, or input that is only separators, is an error.
				if(val.strExternal.Length >= 0) SetIConvError(val);
				return;
			}

			// Get the present date for comparison
			DateTime dtNow = DateTime.Now;

			// See if the string contains separators
			int iIdx;
			int	iDD;
			int iMM;
			int	iYYYY;
			DateTime dt;

			if(!bSeparator)
			{
				// Digits typed without separators are split by length, e.g. "1225" gives "12 25"
				// and "122599" gives "12 25 99". Lengths 1 and 7 stay unsplit and fail below
				// because there is no blank.
				switch(strTemp.Length)
				{
					// 2 characters (m d) assume m/d/yyyy
					case 2:
						strTemp = strTemp.Substring(0,1) + " " + strTemp.Substring(1,1);
						break;

					// 3 characters (m d d) assume m/dd/yyyy
					case 3:
						strTemp = strTemp.Substring(0,1) + " " + strTemp.Substring(1,2);
						break;

						// 4 characters (m m d d) assume mm/dd/yyyy
					case 4:
						strTemp = strTemp.Substring(0,2) + " " + strTemp.Substring(2,2);
						break;

						// 5 characters (m d d y y) assume m/dd/yy
					case 5:
						strTemp = 
							strTemp.Substring(0,1) + " " +
							strTemp.Substring(1,2) + " " +
							strTemp.Substring(3,2);
						break;

						// 6 characters (mm dd yy) assume mm/dd/yyyy
					case 6:
						strTemp =
							strTemp.Substring(0,2) + " " +
							strTemp.Substring(2,2) + " " +
							strTemp.Substring(4,2);
						break;

						// 8 characters (mmddyyyy) assume mm/dd/yyyy
					case 8:
						strTemp = 
							strTemp.Substring(0,2) + " " +
							strTemp.Substring(2,2) + " " +
							strTemp.Substring(4,4);
						break;
				}
			}

			// Parse the month
			iIdx = strTemp.IndexOf(" ");
			if(iIdx < 0)
			{
				SetIConvError(val);
				return;
			}

			// Parse the day
			int	iDayIdx = strTemp.IndexOf(" ",iIdx + 1);

			// If no year given, assume this year
			bool bAssumedThisYear = false;
			if(iDayIdx < 0)
			{
				bAssumedThisYear = true;
				// Example: "12 25" becomes "12 25 " followed by the current year.
				strTemp = strTemp + " " + dtNow.Year;
				iDayIdx = strTemp.IndexOf(" ",iIdx + 1);
			}
			
			// Get the substring containing the month
			string strMonth = strTemp.Substring(0,iIdx);
			try
			{
				iMM = Int32.Parse(strMonth);
			}
			catch
			{
				iMM = 0;
			}
			// A month that is not a number is matched on its first three letters, e.g. "December"
			// gives "dec", which is 12.
			if(iMM == 0)
			{
				strMonth = strMonth.ToLower();
				if(strMonth.Length > 3) strMonth = strMonth.Substring(0,3);
				for(int i=0;i<strAMonths.Length;i++)
				{
					if(strMonth == strAMonths[i])
					{
						iMM = i + 1;
						break;
					}
				}
			}
			if(iMM < 1 || iMM > 12)
			{
				SetIConvError(val);
				return;
			}
			
			// Get the day part
			try
			{
				iDD = Int32.Parse(strTemp.Substring(iIdx+1,iDayIdx - iIdx - 1));
			}
			catch
			{
				SetIConvError(val);
				return;
			}
			// Only 1 to 31 is checked here. A day too large for its month fails when the DateTime
			// is built.
			if(iDD < 1 || iDD > 31)
			{
				SetIConvError(val);
				return;
			}

			// Get the year
			try
			{
				iYYYY = Int32.Parse(strTemp.Substring(iDayIdx+1));
			}
			catch
			{
				SetIConvError(val);
				return;
			}

			// Convert 2-digit year to a 4 digit year
			// based on the present year
			if(iYYYY < 100)
			{
				// Get the first two digits of the year
				int iFirst2Digits = dtNow.Year/100 * 100;

				// Add the user entry
				iYYYY += iFirst2Digits;

				// If the date is more than 270 days in the
				// future, back up a year or a century
				try
				{
					dt = new DateTime(iYYYY,iMM,iDD);
				}
				catch
				{
					SetIConvError(val);
					return;
				}
					
				// Example: in 2024, year 99 first gives 2099. That is more than 270 days ahead, so
				// it becomes 1999.
				TimeSpan tsDiff = dt.Subtract(dtNow);
				if(tsDiff.Days > 270)
				{
					if(bAssumedThisYear)
					{
						iYYYY--;
					}
					else
					{
						iYYYY -= 100;
					}
				}
			}

			// Limit to earliest year
			if(iYYYY < 1753) 
			{
				// This error has its own message instead of the generic one from SetIConvError.
				val.strError = "The earliest date that can be used is 01/01/1753.";
				val.bFatalError = true;
				return;
			}

			// Make the date
			try
			{
				dt = new DateTime(iYYYY,iMM,iDD);
			}
			catch
			{
				SetIConvError(val);
				return;
			}

			val.objInternal = dt;
			// Rewrites strExternal in MM/dd/yyyy form, e.g. "1225" becomes "12/25/" plus the year.
			if(val.strError == null) OConv(val);
		}

		//----------
		private void SetIConvError(ValidValue val)
		{
			// The message quotes the entry exactly as typed.
			val.strError = "Entry (\"" + val.strExternal + "\") was not a valid date.";
			val.strError += " Please enter a date in 'mm/dd/yyyy' format.";
			val.bFatalError = true;
		}

		//----------
		public override void OConv(ValidValue val)
		{
			// If internal is null, external is empty
			if(val.objInternal == null)
			{
				val.strExternal = "";
			}

			// Internal is already a string, pass it along
			else if(val.objInternal is string)
			{
				val.strExternal = (string) val.objInternal;
				// A string is parsed as if it had been typed. On success IConv calls OConv again
				// with a DateTime, which ends the recursion.
				IConv(val);
			}

			// Internal is a DateTime; convert to string
			else if(val.objInternal is DateTime)
			{
				val.strExternal = ((DateTime) val.objInternal).ToString("MM/dd/yyyy");
			}

			// Internal is something else, don't know what to do, error out
			else
			{
				// Any other type clears both sides and is flagged fatal.
				val.objInternal = null;
				val.strExternal = "";
				SetIConvError(val);
			}
		}
	}
}
