/*
 * Turns a validation type name into a new validator object, optionally configured with an options
 * string.
 */
namespace RENBEBEX.Classes.Valid
{
	public class ValidFactory
	{
		/// <summary>
		/// Names match exactly and case-sensitively. Unknown names and null give null.
		/// </summary>
		public static ValidBase CreateValid(string strValidType)
		{
			ValidBase objValid;
			switch (strValidType)
			{
				case "Date":
					objValid = new ValidDate();
					break;
				case "Email":
					objValid = new ValidEmail();
					break;
				case "Float":
					objValid = new ValidFloat();
					break;
				case "Gender":
					objValid = new ValidGender();
					break;
				case "Int":
					objValid = new ValidInt();
					break;
				case "Phone":
					objValid = new ValidPhone();
					break;
				case "SSN":
					objValid = new ValidSSN();
					break;
				case "ZIP":
					objValid = new ValidZIP();
					break;
                case "Time":
                    objValid = new ValidTime();
                    break;
				default:
					objValid = null;
					break;
			}
			return objValid;
		}

		/// <summary>
		/// An empty type gives null without a lookup. Options reach SetOptions only when a
		/// validator was created and the options string is not empty.
		/// </summary>
		public static ValidBase CreateValid(string strValidType, string strValidOptions)
		{
			ValidBase objValid = null;
			if (strValidType != "")
				objValid = CreateValid(strValidType);
			if (objValid != null && strValidOptions != "")
				objValid.SetOptions(strValidOptions);
			return objValid;
		}
	}
}
