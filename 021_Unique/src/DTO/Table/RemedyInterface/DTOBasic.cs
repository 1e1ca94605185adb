/*
 * Holds one RemedyInterface row. Every property is bound to a database column by two parallel
 * Column attributes, and the class attributes give the table and the GUID key to both mapping
 * libraries. The row mixes text settings, byte and int settings, flags, a raw byte column and two
 * optional GUID links. Copy duplicates an instance so the two can be compared with
 * Compare.IsMatch.
 */
namespace Unique.DTO.Table.RemedyInterface
{
	using System;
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
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is the single key for both libraries: it is marked with PrimaryKey on the property
        /// and on the class, and both places must name the same column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Interface_Name")]
        [Unique.Lib.NPoco.Column("Interface_Name")]
        public string InterfaceName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Username")]
        [Unique.Lib.NPoco.Column("Username")]
        public string Username { get; set; }

        /// <summary>
        /// Stored as raw bytes rather than text; Compare.IsMatch does not read this column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Password")]
        [Unique.Lib.NPoco.Column("Password")]
        public Byte[] Password { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Remedy_Service_Name")]
        [Unique.Lib.NPoco.Column("Remedy_Service_Name")]
        public string RemedyServiceName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Remedy_Method")]
        [Unique.Lib.NPoco.Column("Remedy_Method")]
        public string RemedyMethod { get; set; }

        /// <summary>
        /// Stored as a single byte, so its values range from 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Action_Type")]
        [Unique.Lib.NPoco.Column("Action_Type")]
        public byte ActionType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("WorkFlowGUID")]
        [Unique.Lib.NPoco.Column("WorkFlowGUID")]
        public System.Guid WorkFlowGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Remedy_Ticket_Number_Field_Name")]
        [Unique.Lib.NPoco.Column("Remedy_Ticket_Number_Field_Name")]
        public string RemedyTicketNumberFieldName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Qualification")]
        [Unique.Lib.NPoco.Column("Qualification")]
        public string Qualification { get; set; }

        /// <summary>
        /// StartRecord and MaxLimit are plain ints with no range check in this class, so zero or
        /// negative values pass through unchanged.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Start_Record")]
        [Unique.Lib.NPoco.Column("Start_Record")]
        public int StartRecord { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Max_Limit")]
        [Unique.Lib.NPoco.Column("Max_Limit")]
        public int MaxLimit { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Load_From_File")]
        [Unique.Lib.NPoco.Column("Load_From_File")]
        public bool LoadFromFile { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("WSDL_Template_Client_Path_and_File")]
        [Unique.Lib.NPoco.Column("WSDL_Template_Client_Path_and_File")]
        public string WSDLTemplateClientPathandFile { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Pseudo_Response_CES_File")]
        [Unique.Lib.NPoco.Column("Pseudo_Response_CES_File")]
        public string PseudoResponseCESFile { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Debug_Log")]
        [Unique.Lib.NPoco.Column("Debug_Log")]
        public bool DebugLog { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Run_Interval")]
        [Unique.Lib.NPoco.Column("Run_Interval")]
        public int RunInterval { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Notes")]
        [Unique.Lib.NPoco.Column("Notes")]
        public string Notes { get; set; }

        /// <summary>
        /// Nullable, so an absent link maps to null instead of Guid.Empty. Every other Guid
        /// property here is non-nullable and reads as Guid.Empty on a new instance.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Pre_Remedy_Service_GUID")]
        [Unique.Lib.NPoco.Column("Pre_Remedy_Service_GUID")]
        public Nullable<System.Guid> PreRemedyServiceGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Post_Remedy_Service_GUID")]
        [Unique.Lib.NPoco.Column("Post_Remedy_Service_GUID")]
        public Nullable<System.Guid> PostRemedyServiceGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Disabled")]
        [Unique.Lib.NPoco.Column("Disabled")]
        public bool Disabled { get; set; }

        /// <summary>
        /// MemberwiseClone copies references for reference types, so the copy and the original
        /// share one Password array. Changing its bytes through either object changes both, while
        /// assigning a new array to one leaves the other unaffected.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic )this.MemberwiseClone();
        }
	}
}
