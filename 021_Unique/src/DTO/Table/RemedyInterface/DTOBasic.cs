namespace Unique.DTO.Table.RemedyInterface
{
	using System;
	using Unique.Utilities.Debug;
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
    using Unique.Lib.NPoco;

    /// <summary>
    /// Table : RemedyInterface
    /// Primary Key  :  [ GUID ]
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("RemedyInterface")]
    [TableName("RemedyInterface")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Under ExplicitColumns, NPoco reads and writes only properties with Column.
        /// ColumnAttribute and Column must carry the same name, or the two mappings disagree.
        /// </summary>
        [PrimaryKeyAttribute()]
        [ColumnAttribute("GUID")]
        [Column("GUID")]
        public System.Guid GUID { get; set; }

        [ColumnAttribute("Interface_Name")]
        [Column("Interface_Name")]
        public string InterfaceName { get; set; }

        [ColumnAttribute("Username")]
        [Column("Username")]
        public string Username { get; set; }

        /// <summary>
        /// Held as raw bytes. Copy shares this array with the original, so changing its contents
        /// changes both.
        /// </summary>
        [ColumnAttribute("Password")]
        [Column("Password")]
        public Byte[] Password { get; set; }

        [ColumnAttribute("Remedy_Service_Name")]
        [Column("Remedy_Service_Name")]
        public string RemedyServiceName { get; set; }

        [ColumnAttribute("Remedy_Method")]
        [Column("Remedy_Method")]
        public string RemedyMethod { get; set; }

        /// <summary>
        /// Stored as a byte, so the range is 0 to 255.
        /// </summary>
        [ColumnAttribute("Action_Type")]
        [Column("Action_Type")]
        public byte ActionType { get; set; }

        /// <summary>
        /// Non-nullable, so a new record holds Guid.Empty until set.
        /// </summary>
        [ColumnAttribute("WorkFlowGUID")]
        [Column("WorkFlowGUID")]
        public System.Guid WorkFlowGUID { get; set; }

        [ColumnAttribute("Remedy_Ticket_Number_Field_Name")]
        [Column("Remedy_Ticket_Number_Field_Name")]
        public string RemedyTicketNumberFieldName { get; set; }

        [ColumnAttribute("Qualification")]
        [Column("Qualification")]
        public string Qualification { get; set; }

        [ColumnAttribute("Start_Record")]
        [Column("Start_Record")]
        public int StartRecord { get; set; }

        [ColumnAttribute("Max_Limit")]
        [Column("Max_Limit")]
        public int MaxLimit { get; set; }

        [ColumnAttribute("Load_From_File")]
        [Column("Load_From_File")]
        public bool LoadFromFile { get; set; }

        [ColumnAttribute("WSDL_Template_Client_Path_and_File")]
        [Column("WSDL_Template_Client_Path_and_File")]
        public string WSDLTemplateClientPathandFile { get; set; }

        [ColumnAttribute("Pseudo_Response_CES_File")]
        [Column("Pseudo_Response_CES_File")]
        public string PseudoResponseCESFile { get; set; }

        [ColumnAttribute("Debug_Log")]
        [Column("Debug_Log")]
        public bool DebugLog { get; set; }

        [ColumnAttribute("Run_Interval")]
        [Column("Run_Interval")]
        public int RunInterval { get; set; }

        [ColumnAttribute("Notes")]
        [Column("Notes")]
        public string Notes { get; set; }

        /// <summary>
        /// Null maps to a database NULL. The Post column below behaves the same way.
        /// </summary>
        [ColumnAttribute("Pre_Remedy_Service_GUID")]
        [Column("Pre_Remedy_Service_GUID")]
        public Nullable<System.Guid> PreRemedyServiceGUID { get; set; }

        [ColumnAttribute("Post_Remedy_Service_GUID")]
        [Column("Post_Remedy_Service_GUID")]
        public Nullable<System.Guid> PostRemedyServiceGUID { get; set; }

        [ColumnAttribute("Disabled")]
        [Column("Disabled")]
        public bool Disabled { get; set; }

        /// <summary>
        /// Shallow copy. Strings are immutable and GUIDs are values, so only the Password array is
        /// shared with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic )this.MemberwiseClone();
        }
	}
}
