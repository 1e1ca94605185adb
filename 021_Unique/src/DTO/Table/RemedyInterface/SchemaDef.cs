/*
 * Names the RemedyInterface table and its twenty-one columns as const strings, one per DTOBasic
 * property, each equal to that property's Column attributes and to the matching SchemaName method.
 * Because const values are compiled into the code that reads them, a change here reaches other
 * assemblies only when they are rebuilt.
 */
namespace Unique.DTO.Table.RemedyInterface
{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;

	/// <summary>
	/// Table : RemedyInterface
	/// Primary Key  :  [ GUID ]
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "RemedyInterface";
		public const string FdGUID = "GUID";
		public const string FdInterfaceName = "Interface_Name";
		public const string FdUsername = "Username";
		public const string FdPassword = "Password";
		public const string FdRemedyServiceName = "Remedy_Service_Name";
		public const string FdRemedyMethod = "Remedy_Method";
		public const string FdActionType = "Action_Type";
		/// <summary>
		/// WorkFlowGUID has no underscores, unlike most columns here, so column names can't be
		/// derived from property names by inserting underscores.
		/// </summary>
		public const string FdWorkFlowGUID = "WorkFlowGUID";
		public const string FdRemedyTicketNumberFieldName = "Remedy_Ticket_Number_Field_Name";
		public const string FdQualification = "Qualification";
		public const string FdStartRecord = "Start_Record";
		public const string FdMaxLimit = "Max_Limit";
		public const string FdLoadFromFile = "Load_From_File";
		public const string FdWSDLTemplateClientPathandFile = "WSDL_Template_Client_Path_and_File";
		public const string FdPseudoResponseCESFile = "Pseudo_Response_CES_File";
		public const string FdDebugLog = "Debug_Log";
		public const string FdRunInterval = "Run_Interval";
		public const string FdNotes = "Notes";
		public const string FdPreRemedyServiceGUID = "Pre_Remedy_Service_GUID";
		public const string FdPostRemedyServiceGUID = "Post_Remedy_Service_GUID";
		public const string FdDisabled = "Disabled";
	}
}
