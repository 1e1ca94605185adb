/*
 * Gives the view and column names of SubscriberMainView through instance methods, one per column,
 * each returning the bare column name or, on request, the name prefixed by the view. All column
 * methods follow one pattern, read only UniSchemaDef.SubscriberMainView constants and keep no
 * state, so results never change between calls or instances.
 */
namespace Unique.DTO.View.SubscriberMainView
{
	/// <summary>
	/// Helper methods to refer to field or table of view SubscriberMainView
	/// </summary>
	public class SchemaName 
	{
		/// <summary>
		/// Declared as a method rather than a property, so callers write TableOrViewName() with
		/// parentheses; it returns the view-name constant unchanged.
		/// </summary>
		public string TableOrViewName
		()
		{
			return UniSchemaDef.SubscriberMainView.TableOrViewName;
		}

		/// <summary>
		/// includeTableName defaults to false, so FnGUID() returns the bare column name, and
		/// FnGUID(true) returns the qualified name, which differs from the bare one only by the
		/// view prefix and the dot.
		/// </summary>
		public string FnGUID
		(bool includeTableName = false)
		{
			// Starts from the bare column constant, so the unqualified result needs no further
			// work.
			string coreText = UniSchemaDef.SubscriberMainView.FdGUID;
			// For example, if the view name were SubscriberMainView and the column GUID, the
			// qualified result would be SubscriberMainView.GUID; nothing is quoted or escaped, so
			// names that need delimiters come back without them.
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnFirstName
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdFirstName;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnMiddleName
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdMiddleName;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnLastName
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdLastName;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnRank
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdRank;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnEmailAddress
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdEmailAddress;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnPublishingOption
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdPublishingOption;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnUserName
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdUserName;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		/// <summary>
		/// Returns the name only; the nullability of ProfileGUID in DTOBasic plays no part here.
		/// </summary>
		public string FnProfileGUID
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdProfileGUID;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnSiteGUID
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdSiteGUID;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnSite
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdSite;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnOrganizationGUID
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdOrganizationGUID;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnOrganization
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdOrganization;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnAccountType
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdAccountType;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		/// <summary>
		/// Each column added to the view needs a method copied from this pattern and a constant
		/// with the same suffix in UniSchemaDef.SubscriberMainView; nothing in this class generates
		/// or checks that pairing.
		/// </summary>
		public string FnIsPortalAdministrator
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdIsPortalAdministrator;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnCertificateUserName
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdCertificateUserName;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		public string FnCertificateSerialNumber
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdCertificateSerialNumber;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

		/// <summary>
		/// Keeps the inner capital F of its constant FdCertiFicateEDIPI, so a caller looking for
		/// FnCertificateEDIPI will not find it in this class.
		/// </summary>
		public string FnCertiFicateEDIPI
		(bool includeTableName = false)
		{
			string coreText = UniSchemaDef.SubscriberMainView.FdCertiFicateEDIPI;
			if (includeTableName) 
				coreText = UniSchemaDef.SubscriberMainView.TableOrViewName+"."+coreText;
			return coreText;
		}

	}
}
