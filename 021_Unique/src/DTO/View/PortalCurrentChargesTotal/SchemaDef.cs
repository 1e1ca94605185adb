namespace Unique.DTO.View.PortalCurrentChargesTotal
{
	/// <summary>
	/// Contain schema definition of Table or View that related with this DTO
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// The constants below are compiled into the assemblies that use them, so after a column is
		/// renamed every consumer must be rebuilt.
		/// </summary>
		public SchemaDef()
		{
		}
	
		/// <summary>
		/// Table or view name
		/// </summary>
		public const string TableOrViewName = "PortalCurrentChargesTotal";
		
		/// <summary>
		/// Field name BilledHistoryGUID with no table name qualifier
		/// </summary>
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		
		/// <summary>
		/// Field name Total_Charges with no table name qualifier
		/// </summary>
		public const string FdTotalCharges = "Total_Charges";
	}
	
	/// <summary>
	/// Contain strongly typed field names of Table or View that related with this DTO
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Table or view name
		/// </summary>
		public string TableOrViewName()
		{
			// Repeats SchemaDef.TableOrViewName as a literal, so a view rename must change both.
			return "PortalCurrentChargesTotal";
		}
	
		/// <summary>
		/// Field name BilledHistoryGUID
		/// </summary>
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBilledHistoryGUID;
			if(includeTableName)
			{
				// Plain, unquoted prefix: FnBilledHistoryGUID(true) returns
				// "PortalCurrentChargesTotal.BilledHistoryGUID".
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Total_Charges
		/// </summary>
		public string FnTotalCharges(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalCharges;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	}
}
