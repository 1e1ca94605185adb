namespace Unique.DTO.Table.QueryBuilderSearch
{
	using System;
	using Unique.Utilities.Debug;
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
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// ExplicitColumns makes NPoco map only properties with Column. Keep ColumnAttribute and
        /// Column naming the same column.
        /// </summary>
        [PrimaryKeyAttribute()]
        [ColumnAttribute("GUID")]
        [Column("GUID")]
        public System.Guid GUID { get; set; }

        [ColumnAttribute("ActionKey")]
        [Column("ActionKey")]
        public string ActionKey { get; set; }

        [ColumnAttribute("UserGUID")]
        [Column("UserGUID")]
        public System.Guid UserGUID { get; set; }

        [ColumnAttribute("Search_Name")]
        [Column("Search_Name")]
        public string SearchName { get; set; }

        [ColumnAttribute("SearchText")]
        [Column("SearchText")]
        public string SearchText { get; set; }

        /// <summary>
        /// Non-nullable, so a new record holds DateTime.MinValue until set.
        /// </summary>
        [ColumnAttribute("Last_Used_Date")]
        [Column("Last_Used_Date")]
        public System.DateTime LastUsedDate { get; set; }

        [ColumnAttribute("Is_Saved")]
        [Column("Is_Saved")]
        public bool IsSaved { get; set; }

        /// <summary>
        /// Shallow copy. All properties are values or immutable strings, so the copy is independent
        /// of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic )this.MemberwiseClone();
        }
	}
}
