/*
 * Returns the RemedyInterface table name and column names from instance methods, one per column,
 * each optionally qualified with the table name. Query.GetHelper passes this type to
 * InstanceTableQuery alongside DTOBasic. Every method holds its literal locally and reads no
 * fields, so results never change between calls and any instance serves equally well. The literals
 * repeat those in SchemaDef and the DTOBasic attributes, so a renamed column must be changed in
 * all three places.
 */
namespace Unique.DTO.Table.RemedyInterface
{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;

	/// <summary>
	/// Table : RemedyInterface
	/// Primary Key  :  [ GUID ]
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare table name, which is the same string each Fn method uses as its prefix
		/// when includeTableName is true.
		/// </summary>
		public string TableOrViewName()
		{
			return "RemedyInterface";
		}

		/// <summary>
		/// Starts from the bare column name and prepends the table and a dot only when
		/// includeTableName is true: FnGUID() gives GUID, and FnGUID(true) gives
		/// RemedyInterface.GUID. Every other method here follows the same two steps.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string ret = "GUID";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnInterfaceName(bool includeTableName = false)
		{
			string ret = "Interface_Name";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnUsername(bool includeTableName = false)
		{
			string ret = "Username";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		/// <summary>
		/// Returns only the column name and reads no stored value.
		/// </summary>
		public string FnPassword(bool includeTableName = false)
		{
			string ret = "Password";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnRemedyServiceName(bool includeTableName = false)
		{
			string ret = "Remedy_Service_Name";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnRemedyMethod(bool includeTableName = false)
		{
			string ret = "Remedy_Method";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnActionType(bool includeTableName = false)
		{
			string ret = "Action_Type";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnWorkFlowGUID(bool includeTableName = false)
		{
			string ret = "WorkFlowGUID";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnRemedyTicketNumberFieldName(bool includeTableName = false)
		{
			string ret = "Remedy_Ticket_Number_Field_Name";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnQualification(bool includeTableName = false)
		{
			string ret = "Qualification";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnStartRecord(bool includeTableName = false)
		{
			string ret = "Start_Record";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnMaxLimit(bool includeTableName = false)
		{
			string ret = "Max_Limit";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnLoadFromFile(bool includeTableName = false)
		{
			string ret = "Load_From_File";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnWSDLTemplateClientPathandFile(bool includeTableName = false)
		{
			string ret = "WSDL_Template_Client_Path_and_File";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnPseudoResponseCESFile(bool includeTableName = false)
		{
			string ret = "Pseudo_Response_CES_File";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnDebugLog(bool includeTableName = false)
		{
			string ret = "Debug_Log";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnRunInterval(bool includeTableName = false)
		{
			string ret = "Run_Interval";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnNotes(bool includeTableName = false)
		{
			string ret = "Notes";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		/// <summary>
		/// FnPreRemedyServiceGUID(true) yields RemedyInterface.Pre_Remedy_Service_GUID; in SQL, the
		/// qualified form keeps a column unambiguous when a joined table has a column of the same
		/// name.
		/// </summary>
		public string FnPreRemedyServiceGUID(bool includeTableName = false)
		{
			string ret = "Pre_Remedy_Service_GUID";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnPostRemedyServiceGUID(bool includeTableName = false)
		{
			string ret = "Post_Remedy_Service_GUID";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}

		public string FnDisabled(bool includeTableName = false)
		{
			string ret = "Disabled";
			if(includeTableName)
			{
				ret = "RemedyInterface." + ret;
			}
			return ret;
		}
	}
}
