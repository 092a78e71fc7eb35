/*
 * Abstract base for validators that convert between an internal object and an external string; the
 * object and string overloads wrap their argument in a ValidValue, run the subclass's IConv or
 * OConv on it and return the other side.
 */
using System;
using RENBEBEX.Classes;

namespace RENBEBEX.Classes.Valid
{
	/// <summary>
	/// Summary description for ValidBase.
	/// </summary>
	public abstract class ValidBase
	{
		public string strOptions;

		public abstract string ValidType();
		public abstract void IConv(ValidValue val);
		public abstract void OConv(ValidValue val);

		//----------
		public void SetOptions(string strOptions)
		{
			// Options are parsed before they are stored, so an exception in ParseOptions leaves
			// strOptions unchanged.
			ParseOptions(strOptions);
			this.strOptions = strOptions;
		}

		//----------
		protected virtual void ParseOptions(string strOptions)
		{
		}

		//----------
		public virtual Object IConv(string strExternal)
		{
			ValidValue val = new ValidValue(null,strExternal);
			IConv(val);
			return(val.objInternal);
		}

		//----------
		public virtual string OConv(Object objInternal)
		{
			ValidValue val = new ValidValue(objInternal,null);
			OConv(val);
			return(val.strExternal);
		}
	}
}
