/*
 * Supplies the column names of the TollTicketControlNumbersStatus view twice: as constants in
 * SchemaDef and as methods in SchemaName. Each SchemaName method returns the bare column name.
 * When includeTableName is true, it prefixes SchemaDef.TableOrViewName and a dot. The names are
 * literal strings in both classes, so the two must be kept in step by hand.
 */
namespace Unique.DTO.View.TollTicketControlNumbersStatus
{
    //Table名稱寫死在DAO<xxx>.cs裡頭
    /// <summary>
    /// Table的Schema定義說明
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Table(or View)名稱
        /// </summary>
        public const string TableOrViewName = "TollTicketControlNumbersStatus";

		/// <summary>
		/// UUID | Primary Key | Not Null
		/// </summary>
		public const string FdGUID = "GUID";
		        
		/// <summary>
		/// VARCHAR(12) | Not Null
		/// </summary>
		public const string FdControlNumber = "Control_Number";
		        
		/// <summary>
		/// TINYINT(1) | Not Null
		/// </summary>
		public const string FdStatus = "Status";
		        
		/// <summary>
		/// UUID | Foreign Key
		/// </summary>
		public const string FdTCOGuid = "TCOGuid";
		        
		/// <summary>
		/// This field has no type note, unlike the others. Its value must stay identical to the
		/// literal returned by FnDateStampForDeleteIn13Months.
		/// </summary>
		public const string FdDateStampForDeleteIn13Months = "Date_Stamp_For_Delete_In_13_Months";
		
    }
	public class SchemaName
	{
		/// <summary>
		/// Returns its own literal rather than SchemaDef.TableOrViewName, so renaming the view
		/// means changing both.
		/// </summary>
		public string TableOrViewName(){return "TollTicketControlNumbersStatus";}

		public string FnGUID(bool includeTableName = false)
		{
			string Name = "GUID";
			// With true the result is "TollTicketControlNumbersStatus.GUID". Every Fn method below
			// follows this same pattern with its own column literal.
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersStatus.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnControlNumber(bool includeTableName = false)
		{
			string Name = "Control_Number";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersStatus.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnStatus(bool includeTableName = false)
		{
			string Name = "Status";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersStatus.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnTCOGuid(bool includeTableName = false)
		{
			string Name = "TCOGuid";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersStatus.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnDateStampForDeleteIn13Months(bool includeTableName = false)
		{
			string Name = "Date_Stamp_For_Delete_In_13_Months";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersStatus.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		
	}
}
