/*
 * Maps the AutoNumberSchema table to code. SchemaDef holds the table and column names as
 * constants, and SchemaName turns them into column references for queries. DTOBasic carries one
 * row, with attributes that name the same columns. Compare checks two rows field by field, and
 * Query hands out a query helper typed on DTOBasic and SchemaName. Each column name is written
 * both in SchemaDef and in the attribute arguments on DTOBasic, and both spellings must agree for
 * queries built from SchemaName to line up with the row mapping.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.AutoNumberSchema
{
    #region Schema Definition
    // *********************************************************************
    //  Table Field Names in Class
    //  AutoNumberSchema
    // *********************************************************************
    public class SchemaDef
    {
        #region Field Names
        /// <summary>
        /// Constants are compiled into every caller that reads them, so renaming a column here
        /// needs a rebuild of each assembly that uses SchemaDef. Each value must equal the name in
        /// the matching Column attributes on DTOBasic.
        /// </summary>
        public const string TableOrViewName = "AutoNumberSchema";
        public const string FdGUID = "GUID";
        public const string FdComponent = "Component";
        public const string FdMask = "Mask";
        public const string FdEnabled = "Enabled";
        public const string FdCurrentIncrement = "Current_Increment";
        public const string FdLastIncrementUpdate = "Last_Increment_Update";
        public const string FdResetIncrementValue = "ResetIncrementValue";
        public const string FdUseFiscalYear = "UseFiscalYear";
        #endregion
    }
    #endregion
    #region Schema
    // *********************************************************************
    //  Table DB Helper Class
    //  AutoNumberSchema
    // *********************************************************************
    //   *** This is a generated class. DO NOT modify this manually. ***
    public class SchemaName
    {

        #region Table Table
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, and every Fn method below calls it
        /// to build its table prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        #endregion

        #region Query Helper Methods
        /// <summary>
        /// Each Fn method returns its column name from SchemaDef. With includeTableName set it
        /// prefixes the table name and a dot, so FnMask(true) gives AutoNumberSchema.Mask and
        /// FnMask() gives Mask. Nothing is quoted or bracketed, so the text goes into a query
        /// exactly as returned.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var value = SchemaDef.FdGUID;
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnComponent(bool includeTableName = false)
        {
            var value = SchemaDef.FdComponent;
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnMask(bool includeTableName = false)
        {
            var value = SchemaDef.FdMask;
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnEnabled(bool includeTableName = false)
        {
            var value = SchemaDef.FdEnabled;
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        /// <summary>
        /// The column is Current_Increment, with an underscore, while the property is
        /// CurrentIncrement. Query text must come from this method or SchemaDef, not from the
        /// property name.
        /// </summary>
        public string FnCurrentIncrement(bool includeTableName = false)
        {
            var value = SchemaDef.FdCurrentIncrement;
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnLastIncrementUpdate(bool includeTableName = false)
        {
            var value = SchemaDef.FdLastIncrementUpdate;
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnResetIncrementValue(bool includeTableName = false)
        {
            var value = SchemaDef.FdResetIncrementValue;
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }
        public string FnUseFiscalYear(bool includeTableName = false)
        {
            var value = SchemaDef.FdUseFiscalYear;
            if (includeTableName)
            {
                value = this.TableOrViewName() + "." + value;
            }
            return value;
        }

        #endregion
    }

    #endregion
    #region DTO
    // *********************************************************************
    //  AutoNumberSchema Table DTO
    //  AutoNumberSchema
    // *********************************************************************
    //   *** This is a generated class. DO NOT modify this manually. ***

    [Serializable]
    [TableOrView("AutoNumberSchema")]
    [Unique.Lib.NPoco.TableName("AutoNumberSchema")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        #region Basic
        /// <summary>
        /// GUID is the key in both places that name one: this PrimaryKey marker and the class-level
        /// PrimaryKey("GUID").
        /// </summary>
        [PrimaryKey()]
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Column("Component")]
        [Unique.Lib.NPoco.Column("Component")]
        public int Component { get; set; }
        [Column("Mask")]
        [Unique.Lib.NPoco.Column("Mask")]
        public string Mask { get; set; }
        [Column("Enabled")]
        [Unique.Lib.NPoco.Column("Enabled")]
        public bool Enabled { get; set; }
        /// <summary>
        /// CurrentIncrement is held as a string, not a number, so code that steps it must parse and
        /// format it itself.
        /// </summary>
        [Column("Current_Increment")]
        [Unique.Lib.NPoco.Column("Current_Increment")]
        public string CurrentIncrement { get; set; }
        /// <summary>
        /// Nullable, so a row can have no last update time, and Compare.IsMatch treats two nulls as
        /// equal.
        /// </summary>
        [Column("Last_Increment_Update")]
        [Unique.Lib.NPoco.Column("Last_Increment_Update")]
        public System.DateTime? LastIncrementUpdate { get; set; }
        [Column("ResetIncrementValue")]
        [Unique.Lib.NPoco.Column("ResetIncrementValue")]
        public int ResetIncrementValue { get; set; }
        [Column("UseFiscalYear")]
        [Unique.Lib.NPoco.Column("UseFiscalYear")]
        public bool UseFiscalYear { get; set; }

        #endregion

        #region Helper Methods

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type, a nullable
        /// value type or an immutable string, so changing the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion
    }

    #endregion
    #region IsEqual
    // *********************************************************************
    //  IsEqual Helper Method
    //  AutoNumberSchema
    // *********************************************************************
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, since their properties are read directly. Fields are
        /// checked in declaration order and the first difference returns false. Strings compare by
        /// content and case, so Mask values ABC and abc differ, while two null strings match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.Component != second.Component) { return false; }
            if (first.Mask != second.Mask) { return false; }
            if (first.Enabled != second.Enabled) { return false; }
            if (first.CurrentIncrement != second.CurrentIncrement) { return false; }
            // DateTime equality compares ticks only, so two equal times with different Kind count
            // as a match. A null against any date is a mismatch.
            if (first.LastIncrementUpdate != second.LastIncrementUpdate) { return false; }
            if (first.ResetIncrementValue != second.ResetIncrementValue) { return false; }
            if (first.UseFiscalYear != second.UseFiscalYear) { return false; }
            return true;
        }
    }
    #endregion
    #region Gets
    // *********************************************************************
    //  Query Helper Single Item
    //  AutoNumberSchema
    // *********************************************************************
    //   *** This is a generated class. DO NOT modify this manually. ***
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call builds a new helper, typed on this file's DTOBasic for rows and SchemaName for
        /// column names.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion

}
