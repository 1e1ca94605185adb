/*
 * Describes the UM8700PasswordReset table in three ways. SchemaDef gives its names as constants,
 * SchemaName returns the same names from methods that can prefix the table name, and DTOBasic is
 * the row object mapped to the columns. Compare.IsMatch checks two rows field by field.
 * Query.GetHelper hands out a typed query helper built from DTOBasic and SchemaName. No class
 * keeps shared state, and every helper or copy is a new object.
 */
using System;
using System.Data.SqlClient;

using Unique.CoreBase;
using Unique.Utilities;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.CoreBase.DTO;




using Unique.Utilities.DTO.Reflection;


using Unique.Utilities.DTO;
using Unique.Utilities;




namespace Unique.DTO.Table.UM8700PasswordReset
{
    /// <summary>
    /// Schema static definition for efficient access to fields
    /// </summary>
    public class SchemaDef
    {

        public const string TableOrViewName = "UM8700PasswordReset";

        /// <summary>
        /// These literals must match the strings in SchemaName and in the Column attributes on
        /// DTOBasic. The compiler does not connect them, so a column rename needs all three places
        /// edited.
        /// </summary>
        public const string FdGUID = "GUID";

        public const string FdUM8700MailboxGUID = "UM8700MailboxGUID";

        public const string FdRequestDateandTime = "Request_Date_and_Time";

        public const string FdResetDateandTime = "Reset_Date_and_Time";

        public const string FdEmailDateandTime = "Email_Date_and_Time";

        public const string FdPasswordResetLastStatus = "Password_Reset_Last_Status";

        public const string FdAdditionalStatusInformation = "Additional_Status_Information";
    }



    /// <summary>
    /// Status:Publish 
    /// Schema name reference support using lambda on the schema naming that compile time code validation/consolidation
    /// </summary>
    public class SchemaName
    {



        /// <summary>
        /// Returns the bare table name, without a schema prefix or brackets.
        /// </summary>
        public string TableOrViewName()
        {
            return "UM8700PasswordReset";
        }

        /// <summary>
        /// Passing true qualifies the column for joins. FnGUID(true) returns
        /// "UM8700PasswordReset.GUID" and FnGUID() returns "GUID". Each Fn method below follows the
        /// same pattern for its own column.
        /// </summary>
        public string FnGUID(bool includeTableName=false)
        {
            string name = "GUID";
            if(includeTableName){
                name = "UM8700PasswordReset." + name;
            }
            return name;
        }


        public string FnUM8700MailboxGUID(bool includeTableName=false)
        {
            string name = "UM8700MailboxGUID";
            if(includeTableName){
                name = "UM8700PasswordReset." + name;
            }
            return name;
        }


        public string FnRequestDateandTime(bool includeTableName=false)
        {
            string name = "Request_Date_and_Time";
            if(includeTableName){
                name = "UM8700PasswordReset." + name;
            }
            return name;
        }


        public string FnResetDateandTime(bool includeTableName=false)
        {
            string name = "Reset_Date_and_Time";
            if(includeTableName){
                name = "UM8700PasswordReset." + name;
            }
            return name;
        }


        public string FnEmailDateandTime(bool includeTableName=false)
        {
            string name = "Email_Date_and_Time";
            if(includeTableName){
                name = "UM8700PasswordReset." + name;
            }
            return name;
        }


        public string FnPasswordResetLastStatus(bool includeTableName=false)
        {
            string name = "Password_Reset_Last_Status";
            if(includeTableName){
                name = "UM8700PasswordReset." + name;
            }
            return name;
        }


        public string FnAdditionalStatusInformation(bool includeTableName=false)
        {
            string name = "Additional_Status_Information";
            if(includeTableName){
                name = "UM8700PasswordReset." + name;
            }
            return name;
        }

    }



    /// <summary>
    /// Status:Basic 
    /// Basic DTO of table [UM8700PasswordReset]
    /// </summary>
    [Serializable]
    [TableOrView("UM8700PasswordReset")]
    [NPoco.TableName("UM8700PasswordReset")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase,GUIDField
    {

        /// <summary>
        /// With NPoco.ExplicitColumns on the class, only properties that carry NPoco.Column are
        /// mapped. GUID is the key named by NPoco.PrimaryKey, and the project's own PrimaryKey and
        /// Column attributes repeat the same mapping, so the two sets must change together.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID
        {
            get;
            set;
        }
    
        [Column("UM8700MailboxGUID")]
        [NPoco.Column("UM8700MailboxGUID")]
        public Guid UM8700MailboxGUID
        {
            get;
            set;
        }
    
        /// <summary>
        /// Because RequestDateandTime is a non-nullable DateTime, an unset value stays at
        /// DateTime.MinValue. ResetDateandTime and EmailDateandTime below can hold null.
        /// </summary>
        [Column("Request_Date_and_Time")]
        [NPoco.Column("Request_Date_and_Time")]
        public DateTime RequestDateandTime
        {
            get;
            set;
        }
    
        [Column("Reset_Date_and_Time")]
        [NPoco.Column("Reset_Date_and_Time")]
        public Nullable<DateTime> ResetDateandTime
        {
            get;
            set;
        }
    
        [Column("Email_Date_and_Time")]
        [NPoco.Column("Email_Date_and_Time")]
        public Nullable<DateTime> EmailDateandTime
        {
            get;
            set;
        }
    
        /// <summary>
        /// Stored as a byte, so the DTO can only hold values from 0 to 255.
        /// </summary>
        [Column("Password_Reset_Last_Status")]
        [NPoco.Column("Password_Reset_Last_Status")]
        public byte PasswordResetLastStatus
        {
            get;
            set;
        }
    
        [Column("Additional_Status_Information")]
        [NPoco.Column("Additional_Status_Information")]
        public string AdditionalStatusInformation
        {
            get;
            set;
        }


        /// <summary>
        /// MemberwiseClone makes a shallow copy. Value fields are duplicated, and the string shares
        /// its reference, which is harmless because strings cannot be changed in place.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }


    public class Compare
    {

        /// <summary>
        /// Checks the fields in declaration order and returns false at the first one that differs.
        /// Strings compare by ordinal, case-sensitive value. Nullable dates are equal when both are
        /// null or both hold the same value. DateTime equality looks only at ticks, so a different
        /// Kind does not count. A null argument throws NullReferenceException on the first property
        /// access.
        /// </summary>
        public static bool IsMatch(DTOBasic first,DTOBasic second)
        {
    
            if(first.GUID != second.GUID)
                return false;
    
            if(first.UM8700MailboxGUID != second.UM8700MailboxGUID)
                return false;
    
            if(first.RequestDateandTime != second.RequestDateandTime)
                return false;
    
            if(first.ResetDateandTime != second.ResetDateandTime)
                return false;
    
            if(first.EmailDateandTime != second.EmailDateandTime)
                return false;
    
            if(first.PasswordResetLastStatus != second.PasswordResetLastStatus)
                return false;
    
            if(first.AdditionalStatusInformation != second.AdditionalStatusInformation)
                return false;
    

            return true;

        }

    }


    /// <summary>
    /// Use this helper to retrieve typed DTO instances
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on every call, so callers never share helper state.
        /// </summary>
        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            InstanceTableQuery<DTOBasic,SchemaName> ret = new InstanceTableQuery<DTOBasic,SchemaName>();

            return ret;
        }
    }


}
