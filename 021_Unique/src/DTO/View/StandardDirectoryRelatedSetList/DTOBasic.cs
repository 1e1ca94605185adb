using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.StandardDirectoryRelatedSetList
{
    /// <summary>
    /// Column names of the StandardDirectoryRelatedSetList view: sets linked to a standard
    /// directory record. StandardDirectoryGUID is the column that ties each set row to that record.
    /// The values must match DTOBasic's attributes, and as constants they are compiled into
    /// callers.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardDirectoryRelatedSetList";

        #region Field Constants
        public const string FdGUID = "GUID";
        public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
        public const string FdButtonNumber = "Button_Number";
        public const string FdSetTypeName = "Set_Type_Name";
        public const string FdSwitchName = "Switch_Name";
        public const string FdStandardDirectoryGUID = "StandardDirectoryGUID";
        #endregion
    }

    /// <summary>
    /// Returns column names, bare or qualified. For example, FnStandardDirectoryGUID(true) gives
    /// "StandardDirectoryRelatedSetList.StandardDirectoryGUID".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "StandardDirectoryRelatedSetList"; }

        #region Field Functions
        public string FnGUID(bool includeTableName = false) { string retVal = "GUID"; if (includeTableName) { retVal = "StandardDirectoryRelatedSetList." + retVal; } return retVal; }
        public string FnSetDeviceIdentifier(bool includeTableName = false) { string retVal = "Set_Device_Identifier"; if (includeTableName) { retVal = "StandardDirectoryRelatedSetList." + retVal; } return retVal; }
        public string FnButtonNumber(bool includeTableName = false) { string retVal = "Button_Number"; if (includeTableName) { retVal = "StandardDirectoryRelatedSetList." + retVal; } return retVal; }
        public string FnSetTypeName(bool includeTableName = false) { string retVal = "Set_Type_Name"; if (includeTableName) { retVal = "StandardDirectoryRelatedSetList." + retVal; } return retVal; }
        public string FnSwitchName(bool includeTableName = false) { string retVal = "Switch_Name"; if (includeTableName) { retVal = "StandardDirectoryRelatedSetList." + retVal; } return retVal; }
        public string FnStandardDirectoryGUID(bool includeTableName = false) { string retVal = "StandardDirectoryGUID"; if (includeTableName) { retVal = "StandardDirectoryRelatedSetList." + retVal; } return retVal; }
        #endregion
    }

    /// <summary>
    /// One set linked to a standard directory record. ButtonNumber and StandardDirectoryGUID are
    /// nullable, so either can be absent on a row. Both column attributes must keep the same name.
    /// </summary>
    [Serializable]
    [TableOrView("StandardDirectoryRelatedSetList")]  //Reflection
    [TableName("StandardDirectoryRelatedSetList")] //NPoco
    [ExplicitColumns] //NPoco
    public class DTOBasic : IDTOBase, GUIDField
    {
        ///<summary>
        ///A unique 128-bit number that the application uses to identify each record in the database.
        ///</summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        ///<summary>
        ///The name of the voice set.
        ///</summary>
        [Unique.Lib.NPoco.Column("Set_Device_Identifier")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Device_Identifier")]
        public string SetDeviceIdentifier { get; set; }

        ///<summary>
        ///Identifies the button associated with this directory number on the user interface
        ///</summary>
        [Unique.Lib.NPoco.Column("Button_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        public short? ButtonNumber { get; set; }

        ///<summary>
        ///A unique name that defines the set type within the system.
        ///</summary>
        [Unique.Lib.NPoco.Column("Set_Type_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Type_Name")]
        public string SetTypeName { get; set; }

        ///<summary>
        ///A unique name that defines a switch within the system.
        ///</summary>
        [Unique.Lib.NPoco.Column("Switch_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Switch_Name")]
        public string SwitchName { get; set; }

        ///<summary>
        ///The FK to the Standard Directory ID unique 32-digit number that identifies a standard directory record within the system.
        ///</summary>
        [Unique.Lib.NPoco.Column("StandardDirectoryGUID")]
        [Unique.Utilities.DTO.Reflection.Column("StandardDirectoryGUID")]
        public Guid? StandardDirectoryGUID { get; set; }

        public DTOBasic Copy()
        {
            // Shallow copy. It is independent because no property holds a mutable reference.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
        public Query() : base() { }
    }
}
