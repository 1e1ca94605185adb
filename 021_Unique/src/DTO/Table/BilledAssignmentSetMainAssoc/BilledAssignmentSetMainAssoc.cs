/*
 * Describes the BilledAssignmentSetMainAssoc table, which links a billed assignment GUID to a
 * set-main GUID. The table name appears in SchemaDef, in the prefix SchemaName adds and in
 * DTOBasic's attributes, so all of them must agree. DTOBasic carries a row and Compare matches
 * rows on both columns. Query.GetHelper hands generic query code a helper typed to DTOBasic and
 * SchemaName.
 */
namespace Unique.DTO.Table.BilledAssignmentSetMainAssoc
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    #region SchemaDef
    public class SchemaDef
    {
        public const string TableOrViewName = "BilledAssignmentSetMainAssoc";
            public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
            public const string FdSetMainGUID = "SetMainGUID";
        }
    #endregion

    #region SchemaName
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
            public string FnBilledAssignmentGUID(bool includeTableName = false)
            {
                string retVal = "BilledAssignmentGUID";
                if (includeTableName)
                {
                    retVal = "BilledAssignmentSetMainAssoc." + retVal;
                }
                return retVal;
            }
            /// <summary>
            /// With includeTableName true this returns "BilledAssignmentSetMainAssoc.SetMainGUID",
            /// a form that stays unambiguous when a joined table could share the column name.
            /// </summary>
            public string FnSetMainGUID(bool includeTableName = false)
            {
                string retVal = "SetMainGUID";
                if (includeTableName)
                {
                    retVal = "BilledAssignmentSetMainAssoc." + retVal;
                }
                return retVal;
            }
        }
    #endregion

    #region DTOBasic
    /// <summary>
    /// Only SetMainGUID is declared as the key; BilledAssignmentGUID is an ordinary mapped column.
    /// </summary>
    [Serializable]
    [TableOrView("BilledAssignmentSetMainAssoc")]
    [TableName("BilledAssignmentSetMainAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("SetMainGUID")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase
    { 
                    [Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
            [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
            public System.Guid BilledAssignmentGUID {get;set;}

                    [Unique.Utilities.DTO.Reflection.PrimaryKey]
            [Unique.Utilities.DTO.Reflection.Column("SetMainGUID")]
            [Unique.Lib.NPoco.Column("SetMainGUID")]
            public System.Guid SetMainGUID {get;set;}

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
        /// Checks BilledAssignmentGUID first and stops at the first difference; a null argument
        /// throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.BilledAssignmentGUID != second.BilledAssignmentGUID)
                return false;

            if (first.SetMainGUID != second.SetMainGUID)
                return false;




            return true;
        }
    }
    #endregion

    #region Query

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call builds a new helper instance.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
