namespace RENBEBEX.Classes.Valid
{
	/// <summary>
	/// Summary description for ValidValue.
	/// </summary>
	public class ValidValue
	{
		/// <summary>
		/// One conversion: objInternal is the converted value and strExternal the text. Validators
		/// set strError and bFatalError on failure.
		/// </summary>
		public object	objInternal;
		public string   strExternal;
		public bool		bFatalError;
		public string   strError;

        /// <summary>
        /// Initializes a new instance of the <see cref="ValidValue"/> class.
        /// </summary>
        /// <param name="objInternal">The obj internal.</param>
        /// <param name="strExternal">The STR external.</param>
		public ValidValue
			(
			object	objInternal,
			string	strExternal
            )
		{
			this.objInternal = objInternal;
			this.strExternal = strExternal;
		}
	}
}
