/*
 * Represents one QueryBuilderSearch row in memory. Each property carries two Column attributes,
 * one per mapping library, and both name the same database column; the class attributes name the
 * table and the key for each library. Under NPoco's ExplicitColumns, only members marked with a
 * Column attribute are mapped. Copy returns a second object with the same values, which
 * Compare.IsMatch then reports as matching.
 */
namespace Unique.DTO.Table.QueryBuilderSearch
{
	using System;
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
    using Unique.Lib.NPoco;

    /// <summary>
    /// Table : QueryBuilderSearch
    /// Primary Key  :  [ GUID ]
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("QueryBuilderSearch")]
    [TableName("QueryBuilderSearch")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ActionKey")]
        [Unique.Lib.NPoco.Column("ActionKey")]
        public string ActionKey { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
        [Unique.Lib.NPoco.Column("UserGUID")]
        public System.Guid UserGUID { get; set; }

        /// <summary>
        /// Here the property and column names differ (Search_Name), while SearchText keeps its
        /// name, so read the attribute rather than the property to get the column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Search_Name")]
        [Unique.Lib.NPoco.Column("Search_Name")]
        public string SearchName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SearchText")]
        [Unique.Lib.NPoco.Column("SearchText")]
        public string SearchText { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Last_Used_Date")]
        [Unique.Lib.NPoco.Column("Last_Used_Date")]
        public System.DateTime LastUsedDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Is_Saved")]
        [Unique.Lib.NPoco.Column("Is_Saved")]
        public bool IsSaved { get; set; }

        /// <summary>
        /// MemberwiseClone copies each property's value. Every member here is a value type or an
        /// immutable string, so changing the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic )this.MemberwiseClone();
        }
	}
}
