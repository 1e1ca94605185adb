/*
 * Maps the StandardDirectoryCiscoDirectoryAssoc table, where each row holds four Guids: its GUID
 * key, StandardDirectoryGUID, CiscoDirectoryGuid and SwitchGUID. SchemaName gives the table and
 * column names, DTOBasic holds a row, Compare matches two rows, and Query supplies a helper typed
 * on DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.StandardDirectoryCiscoDirectoryAssoc
{
    public class SchemaName
    {

        // Table name
        public string TableOrViewName()
        {
            return "StandardDirectoryCiscoDirectoryAssoc";
        }

        // Field name
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            // The qualified form keeps joins unambiguous, because GUID and SwitchGUID also appear
            // on StandardButtonCALTETIXStationAddressAssoc. FnGUID(true) returns
            // "StandardDirectoryCiscoDirectoryAssoc.GUID".
            if (includeTableName)
            {
                name = "StandardDirectoryCiscoDirectoryAssoc.GUID";
            }
            return name;
        }
        public string FnStandardDirectoryGUID(bool includeTableName = false)
        {
            // FnStandardDirectoryGUID(true) returns
            // "StandardDirectoryCiscoDirectoryAssoc.StandardDirectoryGUID".
            string name = "StandardDirectoryGUID";
            if (includeTableName)
            {
                name = "StandardDirectoryCiscoDirectoryAssoc.StandardDirectoryGUID";
            }
            return name;
        }
        public string FnCiscoDirectoryGuid(bool includeTableName = false)
        {
            // This column ends in "Guid" rather than "GUID" like the other key columns. The
            // property and both attributes keep that spelling, so string matches on the name must
            // use it exactly.
            string name = "CiscoDirectoryGuid";
            if (includeTableName)
            {
                name = "StandardDirectoryCiscoDirectoryAssoc.CiscoDirectoryGuid";
            }
            return name;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string name = "SwitchGUID";
            if (includeTableName)
            {
                name = "StandardDirectoryCiscoDirectoryAssoc.SwitchGUID";
            }
            return name;
        }
    }

    /// <summary>
    /// ExplicitColumns keeps NPoco to the four attributed properties, with GUID as the key under
    /// both attribute sets.
    /// </summary>
    [Serializable]
    [TableOrView("StandardDirectoryCiscoDirectoryAssoc")]
    [TableName("StandardDirectoryCiscoDirectoryAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
    
    
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }        
    
        /// <summary>
        /// StandardDirectoryGUID is a non-nullable Guid and starts as Guid.Empty until assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("StandardDirectoryGUID")]
        [Unique.Lib.NPoco.Column("StandardDirectoryGUID")]
        public Guid StandardDirectoryGUID { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("CiscoDirectoryGuid")]
        [Unique.Lib.NPoco.Column("CiscoDirectoryGuid")]
        public Guid CiscoDirectoryGuid { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }        
    
    
        /// <summary>
        /// Shallow copy of four Guids, so the copy is independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }       

    public class Compare
    {
        /// <summary>
        /// True only when all four Guids match, GUID included. Two rows holding the same
        /// StandardDirectoryGUID, CiscoDirectoryGuid and SwitchGUID under different keys are
        /// therefore not a match. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if(first.GUID != second.GUID) return false;
            if(first.StandardDirectoryGUID != second.StandardDirectoryGUID) return false;
            if(first.CiscoDirectoryGuid != second.CiscoDirectoryGuid) return false;
            if(first.SwitchGUID != second.SwitchGUID) return false;
            
            return true;
        }       
    }

    public class Query :CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call creates a new helper.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
