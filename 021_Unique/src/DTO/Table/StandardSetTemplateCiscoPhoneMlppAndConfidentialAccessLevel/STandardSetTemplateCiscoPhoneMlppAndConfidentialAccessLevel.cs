/*
 * Defines the row type for the StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel table,
 * along with an equality check and a query helper. DTOBasic ties each property to its column
 * through paired reflection and NPoco Column attributes. Compare.IsMatch walks the seven
 * properties in order and stops at the first difference. Query.GetHelper returns a new
 * InstanceTableQuery typed on DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel
{
    /// <summary>
    /// The table name appears in both the TableOrView and TableName attributes, and the key column
    /// appears in PrimaryKey here and again on the GUID property, so a rename has to update every
    /// copy.
    /// </summary>
    [Serializable]
    [TableOrView("StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel")]
    [TableName("StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]	
    
    public class DTOBasic : IDTOBase, GUIDField
    {

        /// <summary>
        /// Column GUID from Table StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel 
        /// columnSpecification :
        /// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID
        {
            // A non-nullable Guid, so a newly constructed instance holds the default Guid until
            // one is assigned.
            get;
            set;
        }


        /// <summary>
        /// Column StandardSetTemplateCiscoPhoneGUID from Table StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel 
        /// columnSpecification :
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("StandardSetTemplateCiscoPhoneGUID")]
        [Unique.Lib.NPoco.Column("StandardSetTemplateCiscoPhoneGUID")]
        public System.Guid StandardSetTemplateCiscoPhoneGUID
        {
            get;
            set;
        }


        /// <summary>
        /// Column MLPPDomain from Table StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel 
        /// columnSpecification :Text|250
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("MLPP_Domain")]
        [Unique.Lib.NPoco.Column("MLPP_Domain")]
        public string MLPPDomain
        {
            get;
            set;
        }


        /// <summary>
        /// Column MLPPIndication from Table StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel 
        /// columnSpecification :Text|36
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("MLPP_Indication")]
        [Unique.Lib.NPoco.Column("MLPP_Indication")]
        public string MLPPIndication
        {
            get;
            set;
        }


        /// <summary>
        /// Column MLPPPreemption from Table StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel 
        /// columnSpecification :Text|36
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("MLPP_Preemption")]
        [Unique.Lib.NPoco.Column("MLPP_Preemption")]
        public string MLPPPreemption
        {
            get;
            set;
        }


        /// <summary>
        /// Column ConfidentialAccessMode from Table StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel 
        /// columnSpecification :
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Confidential_Access_Mode")]
        [Unique.Lib.NPoco.Column("Confidential_Access_Mode")]
        public byte? ConfidentialAccessMode
        {
            // Stored as a nullable byte, unlike the text columns around it, so it holds 0 to 255
            // or null; IsMatch counts null and 0 as different.
            get;
            set;
        }


        /// <summary>
        /// Column ConfidentialAccessLevel from Table StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel 
        /// columnSpecification :Text|36
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Confidential_Access_Level")]
        [Unique.Lib.NPoco.Column("Confidential_Access_Level")]
        public string ConfidentialAccessLevel
        {
            get;
            set;
        }


		/// <summary>
		/// Shallow copy, but every property is a value type, a nullable value or a string, so
		/// reassigning a property on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

    }
    

    public class Compare
    {

        /// <summary>
        /// Both arguments must be non-null. String properties compare by ordinal, case-sensitive
        /// value, and two nulls count as equal.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			
            if (first.GUID != second.GUID) return false;

            if (first.StandardSetTemplateCiscoPhoneGUID != second.StandardSetTemplateCiscoPhoneGUID) return false;

            if (first.MLPPDomain != second.MLPPDomain) return false;

            if (first.MLPPIndication != second.MLPPIndication) return false;

            if (first.MLPPPreemption != second.MLPPPreemption) return false;

            // A lifted comparison on byte?: 3 against 3 matches, null against null matches, and
            // null against 0 does not.
            if (first.ConfidentialAccessMode != second.ConfidentialAccessMode) return false;

            if (first.ConfidentialAccessLevel != second.ConfidentialAccessLevel) return false;

			
            // Reached only when all seven checks pass; a property later added to DTOBasic is
            // ignored here until it gets its own check.
            return true;
        }
    }
    
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on every call rather than reusing one.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName>();
        }
    }


}
