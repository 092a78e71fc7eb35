/*
 * Converts phone entries between typed text and a stored digit string with an optional extension
 * after an 'x'. IConv strips everything but letters and digits, splits off an extension, turns
 * letters into keypad digits and prefixes Session.AreaCode to a seven-digit number. It then calls
 * OConv, which formats through StaticOConv: ten digits as "(AAA) BBB-CCCC" and seven as
 * "BBB-CCCC", followed by " x" and the extension. Text whose letters and digits begin with "011"
 * skips all of this and is kept as typed, trimmed.
 */
using System;
using System.Text;

namespace RENBEBEX.Classes.Valid
{
    public class ValidPhone : ValidBase
    {
        /// <summary>
        /// Should return a string describing the validation type - e.g. "Int".
        /// </summary>
        public override string ValidType()
        {
            return "Phone";
        }

        /// <summary>
        /// Convert from the external (display) value to the internal value.  If the conversion fails,
        /// it will set val.strError != null, & val.bFatalError as appropriate.
        /// Either objInternal or strExternal will be set to the original object/string respectively.
        /// In most cases, the implementor of IConvert() needs to set the other one of objInternal/strExternal.
        /// </summary>
        /// <param name="val">contains original value; fill in either objInternal or strExternal appropriately</param>
        public override void IConv(ValidValue val)
        {
            string str = val.strExternal;
            StringBuilder builder = new StringBuilder(str.Length);
            for (int i=0; i< str.Length; i++)
            {
                char c = str[i];
                if (char.IsLetterOrDigit(c))
                    builder.Append(c);
            }
            str = builder.ToString();
            if (str.StartsWith("011"))
            {
                // Both values become the trimmed original text, punctuation included, and no error
                // is set.
                val.objInternal = val.strExternal.Trim();
                val.strExternal = (string)val.objInternal;
                return;
            }
            string strExt = "";
            // After this split, str is either at most 7 characters or exactly 10. An X at position
            // 7 or 10 only marks the extension; without it, characters past 7 (when there are 8 or
            // 9) or past 10 become the extension. For example "555-1234 x89" cleans to
            // "5551234x89", giving str "5551234" and extension "89", while "55512349" gives
            // "5551234" and "9".
            if (str.Length > 7)
            {
                if (str[7]=='X' || str[7]=='x')
                {
                    if (str.Length > 8)
                        strExt = str.Substring(8);
                    str = str.Substring(0,7);
                }
                else if (str.Length < 10)
                {
                    strExt = str.Substring(7);
                    str = str.Substring(0,7);
                }
                else if (str.Length != 10)
                {
                    if (str[10]=='X' || str[10]=='x')
                    {
                        if (str.Length > 10)
                            strExt = str.Substring(11);
                        str = str.Substring(0,10);
                    }
                    else if (str.Length > 10)
                    {
                        strExt = str.Substring(10);
                        str = str.Substring(0,10);
                    }
                }
            }
            builder = new StringBuilder(str.Length);
            for (int i=0; i< str.Length; i++)
            {
                char c = str[i];
                // Letters map as on a phone keypad, with Q and any unlisted letter, such as Z,
                // becoming 0. An X not used as the extension marker becomes 9. For example
                // "800FLOWERS" becomes "8003569377".
                if (!char.IsDigit(c))
                {
                    c = char.ToUpper(c);
                    if (c=='A' || c=='B' || c=='C')
                        c = '2';
                    else if (c=='D' || c=='E' || c=='F')
                        c = '3';
                    else if (c=='G' || c=='H' || c=='I')
                        c = '4';
                    else if (c=='J' || c=='K' || c=='L')
                        c = '5';
                    else if (c=='M' || c=='N' || c=='O')
                        c = '6';
                    else if (c=='Q')
                        c = '0';
                    else if (c=='P' || c=='R' || c=='S')
                        c = '7';
                    else if (c=='T' || c=='U' || c=='V')
                        c = '8';
                    else if (c=='W' || c=='X' || c=='Y')
                        c = '9';
                    else
                        c = '0';
                }
                builder.Append(c);
            }
            str = builder.ToString();
            // Every error raised here is fatal, so TextBoxExt rejects the entry instead of
            // offering to accept it.
            if (str.Length < 7)
            {
                SetIConvError(val,true,"it was not long enough");
                return;
            }
            if (str.Length < 10)
            {
                if (Session.AreaCode == null || Session.AreaCode == "")
                {
					SetIConvError(val,true,"the area code could not be determined");
                    return;
                }
                // The area code's length is not checked, so the stored string is only reformatted
                // later when it comes out at exactly 10 digits. With area code "206", "5551234" is
                // stored as "2065551234".
                str = Session.AreaCode + str;
            }
            if (strExt != "")
                str = str + 'x' + strExt;
            val.objInternal = str;
			OConv(val);
        }

        private void SetIConvError(ValidValue val, bool bFatalError, string strReason)
        {
            val.strError = "Entry (\"" + val.strExternal + "\") was not a valid phone number - " + strReason + ".";
            val.bFatalError = bFatalError;
        }
		
		public override string OConv(object objInternal)
		{
			return StaticOConv(Helper.ConvString(objInternal, ""));
		}

        /// <summary>
        /// Convert from the internal value to the external (display) value.  This routine should not fail.
        /// objInternal has been filled in with the value to convert.    Fill in val.strExternal.
        /// </summary>
        /// <param name="val">contains original internal value</param>
        public override void OConv(ValidValue val)
        {
            // objInternal is expected to be a string or null; null and blank values display as
            // empty.
            string obj = (string) val.objInternal;
            val.strExternal = StaticOConv(obj);
        }

        public static string StaticOConv(string strPhone)
        {
            if (strPhone == null || strPhone.Trim()=="")
                return "";
            if (strPhone.StartsWith("011"))
                return strPhone;
            string strExt = "";
            // Splits at the first 'x', so a value that is only an extension, such as "x89",
            // displays as "x89". "2065551234x89" displays as "(206) 555-1234 x89", and lengths
            // other than 7 or 10 are shown unchanged.
            int i = strPhone.IndexOf('x');
            if (i >= 0)
            {
                if (strPhone.Length > (i+1))
                    strExt = strPhone.Substring(i+1);
                if (i > 0)
                    strPhone = strPhone.Substring(0,i);
                else
                    strPhone = "";
            }
            if (strPhone.Length == 10)
                strPhone = "(" + strPhone.Substring(0,3) + ") " + strPhone.Substring(3,3) + "-" + strPhone.Substring(6,4);
            else if (strPhone.Length == 7)
                strPhone = strPhone.Substring(0,3) + "-" + strPhone.Substring(3,4);
            if (!(strExt == ""))
            {
                if (strPhone == "")
                    strPhone = "x" + strExt;
                else
                    strPhone = strPhone + " x" + strExt;
            }
            return strPhone;
        }
    }
}
