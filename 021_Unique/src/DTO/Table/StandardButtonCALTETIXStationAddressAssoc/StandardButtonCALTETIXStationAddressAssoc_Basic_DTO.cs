/*
 * Maps the StandardButtonCALTETIXStationAddressAssoc table, where each row holds four Guids: its
 * own GUID key plus StandardButtonGUID, CALTETIXStationAddressGUID and SwitchGUID. SchemaDef and
 * SchemaName give the names, DTOBasic holds a row, Compare matches two rows, and Query supplies a
 * helper typed on DTOBasic and SchemaName. Every column is a non-nullable Guid, so an unset field
 * reads as Guid.Empty rather than null.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.StandardButtonCALTETIXStationAddressAssoc
{
    public class SchemaDef
    {
        /// <summary>
        /// The SchemaDef constants hold only the bare names without any table prefix; the qualified
        /// forms come from SchemaName with true.
        /// </summary>
        public const string TableOrViewName = "StandardButtonCALTETIXStationAddressAssoc";
        public const string FdGUID = "GUID";
        public const string FdStandardButtonGUID = "StandardButtonGUID";
        public const string FdCALTETIXStationAddressGUID = "CALTETIXStationAddressGUID";
        public const string FdSwitchGUID = "SwitchGUID";
    }
    /// <summary>
    /// Use the qualified names when joining, because GUID and SwitchGUID also exist on
    /// StandardDirectoryCiscoDirectoryAssoc. FnCALTETIXStationAddressGUID(true) returns
    /// "StandardButtonCALTETIXStationAddressAssoc.CALTETIXStationAddressGUID".
    /// </summary>
    public class SchemaName
    {

        // Table name
        public string TableOrViewName()
        {
            return "StandardButtonCALTETIXStationAddressAssoc";
        }

        // Field name
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "StandardButtonCALTETIXStationAddressAssoc.GUID";
            }
            return name;
        }
        public string FnStandardButtonGUID(bool includeTableName = false)
        {
            string name = "StandardButtonGUID";
            if (includeTableName)
            {
                name = "StandardButtonCALTETIXStationAddressAssoc.StandardButtonGUID";
            }
            return name;
        }
        public string FnCALTETIXStationAddressGUID(bool includeTableName = false)
        {
            string name = "CALTETIXStationAddressGUID";
            if (includeTableName)
            {
                name = "StandardButtonCALTETIXStationAddressAssoc.CALTETIXStationAddressGUID";
            }
            return name;
        }
        /// <summary>
        /// For example, FnStandardButtonGUID(true) returns
        /// "StandardButtonCALTETIXStationAddressAssoc.StandardButtonGUID", and the default returns
        /// "StandardButtonGUID".
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string name = "SwitchGUID";
            if (includeTableName)
            {
                name = "StandardButtonCALTETIXStationAddressAssoc.SwitchGUID";
            }
            return name;
        }
    }

    /// <summary>
    /// ExplicitColumns limits NPoco to the four attributed properties. GUID is the key under both
    /// the NPoco and the Reflection attributes.
    /// </summary>
    [Serializable]
    [TableOrView("StandardButtonCALTETIXStationAddressAssoc")]
    [TableName("StandardButtonCALTETIXStationAddressAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
    
    
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("StandardButtonGUID")]
        [Unique.Lib.NPoco.Column("StandardButtonGUID")]
        public Guid StandardButtonGUID { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXStationAddressGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXStationAddressGUID")]
        public Guid CALTETIXStationAddressGUID { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }        
    
    
        /// <summary>
        /// Shallow copy. All four properties are Guids, so the copy shares nothing mutable with the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }       

    public class Compare
    {
        /// <summary>
        /// Returns true only when all four Guids are equal, checking GUID first; a null argument
        /// throws NullReferenceException. Because the key is compared too, two rows holding the
        /// same StandardButtonGUID, CALTETIXStationAddressGUID and SwitchGUID under different GUIDs
        /// do not match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if(first.GUID != second.GUID) return false;
            if(first.StandardButtonGUID != second.StandardButtonGUID) return false;
            if(first.CALTETIXStationAddressGUID != second.CALTETIXStationAddressGUID) return false;
            if(first.SwitchGUID != second.SwitchGUID) return false;
            
            return true;
        }       
    }

    public class Query :CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// A new helper is made on each call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
