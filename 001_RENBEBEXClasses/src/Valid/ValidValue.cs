/*
 * Carries one value through conversion: the internal object, the external string, and an error
 * message with a fatal flag.
 */
namespace RENBEBEX.Classes.Valid
{
	/// <summary>
	/// Summary description for ValidValue.
	/// </summary>
	public class ValidValue
	{
		public object objInternal;
		public string strExternal;
		public bool	bFatalError;
		public string strError;

		public ValidValue(object objInternal, string strExternal)
		{
			this.objInternal = objInternal;
			this.strExternal = strExternal;
		}
	}
}
