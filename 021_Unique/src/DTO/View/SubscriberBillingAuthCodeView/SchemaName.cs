/*
 * Wraps the view and column constants of SubscriberBillingAuthCodeView in instance methods that
 * return either a bare column name or one prefixed with the view name. Every Fn method follows the
 * same three steps, and the class has no fields, so any instance gives the same results.
 */
namespace Unique.DTO.View.SubscriberBillingAuthCodeView
{
	/// <summary>
	/// Helper methods to refer to field or table of view SubscriberBillingAuthCodeView
	/// </summary>
	public class SchemaName 
	{
		public string TableOrViewName
		()
		{
			return UniSchemaDef.SubscriberBillingAuthCodeView.TableOrViewName;
		}

		/// <summary>
		/// With includeTableName false, the default, only the column name comes back; with true,
		/// the view name, a dot and the column are joined with no quoting or brackets.
		/// </summary>
		public string FnGUID
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberBillingAuthCodeView.FdGUID;
			// For example, if TableOrViewName held SubscriberBillingAuthCodeView and FdGUID held
			// GUID, FnGUID(true) would return SubscriberBillingAuthCodeView.GUID and FnGUID()
			// would return GUID.
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberBillingAuthCodeView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnFirstName
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberBillingAuthCodeView.FdFirstName;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberBillingAuthCodeView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnLastName
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberBillingAuthCodeView.FdLastName;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberBillingAuthCodeView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnUserName
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberBillingAuthCodeView.FdUserName;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberBillingAuthCodeView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnAuthorizationCode
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberBillingAuthCodeView.FdAuthorizationCode;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberBillingAuthCodeView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnAuthCodeGUID
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberBillingAuthCodeView.FdAuthCodeGUID;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberBillingAuthCodeView.TableOrViewName+"."+coreText;
			return coreText;
		}

	}
}
