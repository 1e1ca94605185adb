/*
 * Describes the FormLayoutAdmin table. DTOBasic maps one row keyed by GUID, with a FormLayoutKey
 * string, an int Version and a Data byte array. Compare checks two rows, and Query hands out an
 * InstanceTableQuery typed on DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.FormLayoutAdmin
{
    #region Includes
		using System;
        using Unique.CoreBase.Root.DAOCore.DAODataCommand;
        using Unique.CoreBase.DTO;
		using DTOReflection = Unique.Utilities.DTO.Reflection;
        using Unique.Lib.NPoco;
    #endregion
    #region SQL statements
    #endregion
    [Serializable]
    [DTOReflection.TableOrView(nameof(FormLayoutAdmin))]
    [TableName(nameof(FormLayoutAdmin))]
    [PrimaryKey(nameof(GUID))]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Controls
            #region dgView Controls
            #endregion
        #endregion
        #region Primary Columns
        #endregion
        #region Foreign Columns
        #endregion
        #region DataBinding Columns
            #region dgView Links
            #endregion
        #endregion
        #region Custom Variables

        #endregion
        #region Database Fields
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(nameof(GUID))]
        [Column(nameof(GUID))]
        public Guid GUID {get; set; }
        [DTOReflection.Column(nameof(FormLayoutKey))]
        [Column(nameof(FormLayoutKey))]
        public string FormLayoutKey {get; set; }
        [DTOReflection.Column(nameof(Version))]
        [Column(nameof(Version))]
        public int Version {get; set; }
        [DTOReflection.Column(nameof(Data))]
        [Column(nameof(Data))]
        public byte[] Data {get; set; }
        #endregion
        #region Copy From Table
        /// <summary>
        /// Shallow copy: Data is copied by reference, so changes made to the bytes of one object
        /// appear in the other.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    public class Compare 
    {
        /// <summary>
        /// Compares only GUID, FormLayoutKey and Version. Data is not compared, so rows with the
        /// same key and version but different bytes match. Both arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.FormLayoutKey != second.FormLayoutKey) return false;
            if (first.Version != second.Version) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper per call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
