/*
 * Maps the DisplayCustomization table, whose rows are keyed by three text columns rather than a
 * GUID. SchemaDef names the table and columns, and SchemaName returns those names bare or prefixed
 * with the table. DTOBasic is the attribute-bound row, Compare tests two rows on all eight
 * columns, and Query hands out a helper typed on DTOBasic and SchemaName. Two columns are
 * nullable, which affects both the row object and the comparison.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;


namespace Unique.DTO.Table.DisplayCustomization
{
    public class SchemaDef
    {
        public const string TableOrViewName = "DisplayCustomization";

        public const string FdDisplayKey = "DisplayKey";
        /// <summary>
        /// The property is TableName but the column is "Table_Name". Likewise FieldName maps to
        /// "Field_Name", ReadOnly to "Read_Only", ColumnWidth to "Column_Width" and HiddenInSearch
        /// to "Hidden_In_Search".
        /// </summary>
        public const string FdTableName = "Table_Name";
        public const string FdFieldName = "Field_Name";
        public const string FdReadOnly = "Read_Only";
        public const string FdVisible = "Visible";
        public const string FdPosition = "Position";
        public const string FdColumnWidth = "Column_Width";
        public const string FdHiddenInSearch = "Hidden_In_Search";

    }
    public class SchemaName
    {
        public string TableOrViewName ()
        {
            return Unique.DTO.Table.DisplayCustomization.SchemaDef.TableOrViewName;
        }
        public string FnDisplayKey (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.FdDisplayKey;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        /// <summary>
        /// FnTableName(true) gives "DisplayCustomization.Table_Name". The includeTableName
        /// parameter controls prefixing with this table and has nothing to do with the TableName
        /// column.
        /// </summary>
        public string FnTableName (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.FdTableName;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnFieldName (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.FdFieldName;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnReadOnly (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.FdReadOnly;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnVisible (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.FdVisible;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnPosition (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.FdPosition;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnColumnWidth (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.FdColumnWidth;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnHiddenInSearch (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.FdHiddenInSearch;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplayCustomization.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
    }
	
    /// <summary>
    /// The NPoco key is a single literal listing the three key columns separated by commas, in the
    /// order DisplayKey, Field_Name, Table_Name, which differs from the property order. The literal
    /// is not built from the SchemaDef constants, so renaming FdTableName or FdFieldName leaves
    /// this text unchanged.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey("DisplayKey,Field_Name,Table_Name")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Each of the three key properties carries the reflection PrimaryKey attribute separately,
        /// so the composite key is stated once for each library.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDisplayKey)][Unique.Lib.NPoco.Column(SchemaDef.FdDisplayKey)] public String DisplayKey { get; set; }
	
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTableName)][Unique.Lib.NPoco.Column(SchemaDef.FdTableName)] public String TableName { get; set; }
	
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFieldName)][Unique.Lib.NPoco.Column(SchemaDef.FdFieldName)] public String FieldName { get; set; }
	
        /// <summary>
        /// ReadOnly, Visible and Position are non-nullable, so a new DTOBasic starts with false,
        /// false and 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdReadOnly)][Unique.Lib.NPoco.Column(SchemaDef.FdReadOnly)] public Boolean ReadOnly { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVisible)][Unique.Lib.NPoco.Column(SchemaDef.FdVisible)] public Boolean Visible { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPosition)][Unique.Lib.NPoco.Column(SchemaDef.FdPosition)] public Int32 Position { get; set; }
	
        /// <summary>
        /// These are nullable columns, and a null here is a distinct value from 0 or false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdColumnWidth)][Unique.Lib.NPoco.Column(SchemaDef.FdColumnWidth)] public Int32? ColumnWidth { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdHiddenInSearch)][Unique.Lib.NPoco.Column(SchemaDef.FdHiddenInSearch)] public Boolean? HiddenInSearch { get; set; }
	


        /// <summary>
        /// Makes a shallow copy through MemberwiseClone. Every member is a string or a value type,
        /// so changing the copy does not affect the original.
        /// </summary>
        public DTOBasic Copy ()
        {
            return (DTOBasic)this.MemberwiseClone ();
        }
    }

    public class Compare
    {

        /// <summary>
        /// Compares all eight columns in declaration order and returns false at the first
        /// difference. Both arguments must be non-null, and the three key strings compare by value
        /// and case-sensitively.
        /// </summary>
        public static bool IsMatch (DTOBasic first, DTOBasic second)
        {
			
            if (first.DisplayKey != second.DisplayKey) return false; 
			
            if (first.TableName != second.TableName) return false; 
			
            if (first.FieldName != second.FieldName) return false; 
			
            if (first.ReadOnly != second.ReadOnly) return false; 
			
            if (first.Visible != second.Visible) return false; 
			
            if (first.Position != second.Position) return false; 
			
            // The nullable comparison is lifted: null against null matches and null against a
            // value does not, so a ColumnWidth of null versus 0 returns false.
            if (first.ColumnWidth != second.ColumnWidth) return false; 
			
            if (first.HiddenInSearch != second.HiddenInSearch) return false; 
			    

            return true;

        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper on every call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
