/*
 * Describes the BilledAssignmentSubscriberAssoc table, which links one billed assignment GUID to
 * one subscriber GUID. SchemaDef holds the table and column names as constants. SchemaName returns
 * the same names on demand, optionally prefixed with the table name. DTOBasic carries one row and
 * is mapped by its attributes, and Compare tests two rows field by field. Query.GetHelper pairs
 * DTOBasic with SchemaName so generic query code can get column names from SchemaName's methods.
 */
namespace Unique.DTO.Table.BilledAssignSubscriberAssoc
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    #region SchemaDef
    public class SchemaDef
    {
        /// <summary>
        /// This is the same string as the TableOrView and TableName attributes on DTOBasic, so a
        /// rename must change all three.
        /// </summary>
        public const string TableOrViewName = "BilledAssignmentSubscriberAssoc";
            public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
            public const string FdSubscriberGUID = "SubscriberGUID";
        }
    #endregion

    #region SchemaName
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
            /// <summary>
            /// Example: FnBilledAssignmentGUID(true) returns
            /// "BilledAssignmentSubscriberAssoc.BilledAssignmentGUID", and with false it returns the
            /// bare column name.
            /// </summary>
            public string FnBilledAssignmentGUID(bool includeTableName = false)
            {
                string retVal = "BilledAssignmentGUID";
                if (includeTableName)
                {
                    retVal = "BilledAssignmentSubscriberAssoc." + retVal;
                }
                return retVal;
            }
            public string FnSubscriberGUID(bool includeTableName = false)
            {
                string retVal = "SubscriberGUID";
                if (includeTableName)
                {
                    retVal = "BilledAssignmentSubscriberAssoc." + retVal;
                }
                return retVal;
            }
        }
    #endregion

    #region DTOBasic
    /// <summary>
    /// Only SubscriberGUID is declared as key, on both attribute sets, so anything keyed off these
    /// attributes identifies a row by SubscriberGUID alone.
    /// </summary>
    [Serializable]
    [TableOrView("BilledAssignmentSubscriberAssoc")]
    [TableName("BilledAssignmentSubscriberAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("SubscriberGUID")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase
    { 
                    [Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
            [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
            public System.Guid BilledAssignmentGUID {get;set;}

                    [Unique.Utilities.DTO.Reflection.PrimaryKey]
            [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
            [Unique.Lib.NPoco.Column("SubscriberGUID")]
            public System.Guid SubscriberGUID {get;set;}

        /// <summary>
        /// MemberwiseClone is a shallow copy, but both properties are Guid values, so the copy
        /// shares nothing with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    #endregion

    #region Comapare Methods

    public class Compare
    {
        /// <summary>
        /// Returns true only when both GUIDs are equal; a null argument throws on the first
        /// property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.BilledAssignmentGUID != second.BilledAssignmentGUID)
                return false;

            if (first.SubscriberGUID != second.SubscriberGUID)
                return false;




            return true;
        }
    }
    #endregion

    #region Query

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
