/*
 * Maps the StandardButton table. SchemaDef and SchemaName give the table and column names,
 * DTOBasic holds one row, Compare matches two rows field by field, and Query returns a query
 * helper typed on DTOBasic and SchemaName. Several column names differ from their property names
 * by underscores, so text that names columns must come from SchemaDef or SchemaName rather than
 * from property names. The row also carries a VersionStamp column, marked as a row version for the
 * mapper, which Compare leaves out.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.StandardButton
{
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardButton";
        public const string FdGUID = "GUID";
        /// <summary>
        /// Column names use underscores, so property IsPrimary maps to "Is_Primary" and
        /// ButtonNumber maps to "Button_Number".
        /// </summary>
        public const string FdIsPrimary = "Is_Primary";
        public const string FdButtonNumber = "Button_Number";
        public const string FdButtonType = "Button_Type";
        public const string FdButtonChannel = "Button_Channel";
        public const string FdExpansionGroupNumber = "Expansion_Group_Number";
        public const string FdStandardSetDeviceGUID = "StandardSetDeviceGUID";
        public const string FdStandardDirectoryGUID = "StandardDirectoryGUID";
        public const string FdVersionStamp = "VersionStamp";
    }
    public class SchemaName
    {

        // Table name
        public string TableOrViewName()
        {
            return "StandardButton";
        }

        // Field name
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "StandardButton.GUID";
            }
            return name;
        }
        public string FnIsPrimary(bool includeTableName = false)
        {
            // FnIsPrimary(true) returns "StandardButton.Is_Primary"; the qualified form keeps the
            // underscore spelling too.
            string name = "Is_Primary";
            if (includeTableName)
            {
                name = "StandardButton.Is_Primary";
            }
            return name;
        }
        public string FnButtonNumber(bool includeTableName = false)
        {
            string name = "Button_Number";
            if (includeTableName)
            {
                name = "StandardButton.Button_Number";
            }
            return name;
        }
        public string FnButtonType(bool includeTableName = false)
        {
            string name = "Button_Type";
            if (includeTableName)
            {
                name = "StandardButton.Button_Type";
            }
            return name;
        }
        public string FnButtonChannel(bool includeTableName = false)
        {
            string name = "Button_Channel";
            if (includeTableName)
            {
                name = "StandardButton.Button_Channel";
            }
            return name;
        }
        public string FnExpansionGroupNumber(bool includeTableName = false)
        {
            string name = "Expansion_Group_Number";
            if (includeTableName)
            {
                name = "StandardButton.Expansion_Group_Number";
            }
            return name;
        }
        public string FnStandardSetDeviceGUID(bool includeTableName = false)
        {
            string name = "StandardSetDeviceGUID";
            if (includeTableName)
            {
                name = "StandardButton.StandardSetDeviceGUID";
            }
            return name;
        }
        public string FnStandardDirectoryGUID(bool includeTableName = false)
        {
            string name = "StandardDirectoryGUID";
            if (includeTableName)
            {
                name = "StandardButton.StandardDirectoryGUID";
            }
            return name;
        }
        public string FnVersionStamp(bool includeTableName = false)
        {
            string name = "VersionStamp";
            if (includeTableName)
            {
                name = "StandardButton.VersionStamp";
            }
            return name;
        }
    }

    /// <summary>
    /// ExplicitColumns restricts NPoco to attributed properties. The class-level PrimaryKey and the
    /// property-level Reflection PrimaryKey both point at GUID.
    /// </summary>
    [Serializable]
    [TableOrView("StandardButton")]
    [TableName("StandardButton")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
    
    
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("Is_Primary")]
        [Unique.Lib.NPoco.Column("Is_Primary")]
        public Boolean IsPrimary { get; set; }        
    
        /// <summary>
        /// ButtonNumber, ButtonChannel, ExpansionGroupNumber and StandardDirectoryGUID are nullable
        /// and start as null. IsPrimary, ButtonType and StandardSetDeviceGUID are not nullable and
        /// start as false, 0 and Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        [Unique.Lib.NPoco.Column("Button_Number")]
        public Int16? ButtonNumber { get; set; }        
    
        /// <summary>
        /// Being a Byte, ButtonType holds only 0 through 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Button_Type")]
        [Unique.Lib.NPoco.Column("Button_Type")]
        public Byte ButtonType { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("Button_Channel")]
        [Unique.Lib.NPoco.Column("Button_Channel")]
        public Int32? ButtonChannel { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("Expansion_Group_Number")]
        [Unique.Lib.NPoco.Column("Expansion_Group_Number")]
        public Int32? ExpansionGroupNumber { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("StandardSetDeviceGUID")]
        [Unique.Lib.NPoco.Column("StandardSetDeviceGUID")]
        public Guid StandardSetDeviceGUID { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("StandardDirectoryGUID")]
        [Unique.Lib.NPoco.Column("StandardDirectoryGUID")]
        public Guid? StandardDirectoryGUID { get; set; }        
    
        /// <summary>
        /// Unlike the other properties, this one has no NPoco Column attribute; the VersionColumn
        /// attribute, set to RowVersion, supplies the column name, and NotUpdateable is applied as
        /// well. As an Int64 it reads 0 on a new instance.
        /// </summary>
        [NotUpdateable]
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        [Unique.Utilities.DTO.Reflection.Column("VersionStamp")]
        public Int64 VersionStamp { get; set; }         
    
        /// <summary>
        /// Shallow copy. Every property is a value type or a nullable value type, so the copy
        /// shares nothing with the original, VersionStamp included.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }       

    public class Compare
    {
        /// <summary>
        /// Compares the eight key and data properties and stops at the first difference.
        /// VersionStamp is not compared, so two rows with different row versions still match if
        /// their data agree. Nullable properties use lifted !=: null equals null but differs from
        /// any value, so ButtonNumber null against 0 returns false. A null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if(first.GUID != second.GUID) return false;
            if(first.IsPrimary != second.IsPrimary) return false;
            if(first.ButtonNumber != second.ButtonNumber) return false;
            if(first.ButtonType != second.ButtonType) return false;
            if(first.ButtonChannel != second.ButtonChannel) return false;
            if(first.ExpansionGroupNumber != second.ExpansionGroupNumber) return false;
            if(first.StandardSetDeviceGUID != second.StandardSetDeviceGUID) return false;
            if(first.StandardDirectoryGUID != second.StandardDirectoryGUID) return false;
            
            return true;
        }       
    }

    public class Query :CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper on every call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
