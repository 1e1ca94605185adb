/*
 * Describes the BilledAssignmentSetButtonAssoc table, which pairs a billed assignment GUID with a
 * set-button GUID. SchemaDef gives the names as constants, and SchemaName builds them at call time
 * with an optional "BilledAssignmentSetButtonAssoc." prefix. DTOBasic holds one mapped row, and
 * Compare checks two rows column by column.
 */
namespace Unique.DTO.Table.BilledAssignmentSetButtonAssoc
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    #region SchemaDef
    public class SchemaDef
    {
        public const string TableOrViewName = "BilledAssignmentSetButtonAssoc";
            public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
            public const string FdSetButtonGUID = "SetButtonGUID";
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
            /// Example: FnBilledAssignmentGUID(true) gives
            /// "BilledAssignmentSetButtonAssoc.BilledAssignmentGUID", while false, the default,
            /// gives the bare column name.
            /// </summary>
            public string FnBilledAssignmentGUID(bool includeTableName = false)
            {
                string retVal = "BilledAssignmentGUID";
                if (includeTableName)
                {
                    retVal = "BilledAssignmentSetButtonAssoc." + retVal;
                }
                return retVal;
            }
            public string FnSetButtonGUID(bool includeTableName = false)
            {
                string retVal = "SetButtonGUID";
                if (includeTableName)
                {
                    retVal = "BilledAssignmentSetButtonAssoc." + retVal;
                }
                return retVal;
            }
        }
    #endregion

    #region DTOBasic
    /// <summary>
    /// SetButtonGUID is the only declared key column, named both in the NPoco attribute here and by
    /// the reflection PrimaryKey marker on its property, so the two must be kept in step.
    /// </summary>
    [Serializable]
    [TableOrView("BilledAssignmentSetButtonAssoc")]
    [TableName("BilledAssignmentSetButtonAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("SetButtonGUID")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase
    { 
                    [Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
            [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
            public System.Guid BilledAssignmentGUID {get;set;}

                    [Unique.Utilities.DTO.Reflection.PrimaryKey]
            [Unique.Utilities.DTO.Reflection.Column("SetButtonGUID")]
            [Unique.Lib.NPoco.Column("SetButtonGUID")]
            public System.Guid SetButtonGUID {get;set;}

        /// <summary>
        /// This is a shallow copy, but both fields are Guid values, so editing the copy leaves the
        /// original unchanged.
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
        /// Both GUIDs must match for true; a null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.BilledAssignmentGUID != second.BilledAssignmentGUID)
                return false;

            if (first.SetButtonGUID != second.SetButtonGUID)
                return false;




            return true;
        }
    }
    #endregion
}
