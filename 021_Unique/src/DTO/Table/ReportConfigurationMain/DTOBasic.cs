namespace Unique.DTO.Table.ReportConfigurationMain
{
	using System;
	using Unique.Utilities.Debug;
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
    using Unique.Lib.NPoco;

    /// <summary>
    /// Table : ReportConfigurationMain
    /// Primary Key  :  [ GUID ]
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("ReportConfigurationMain")]
    [TableName("ReportConfigurationMain")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// With ExplicitColumns, NPoco maps only properties that carry Column. ColumnAttribute and
        /// Column must name the same column.
        /// </summary>
        [PrimaryKeyAttribute()]
        [ColumnAttribute("GUID")]
        [Column("GUID")]
        public System.Guid GUID { get; set; }

        [ColumnAttribute("Report_Name")]
        [Column("Report_Name")]
        public string ReportName { get; set; }

        /// <summary>
        /// Stored as a byte, so the range is 0 to 255.
        /// </summary>
        [ColumnAttribute("System_Category")]
        [Column("System_Category")]
        public byte SystemCategory { get; set; }

        [ColumnAttribute("Report_Separation_Option")]
        [Column("Report_Separation_Option")]
        public byte ReportSeparationOption { get; set; }

        [ColumnAttribute("Generate_For_Portal")]
        [Column("Generate_For_Portal")]
        public bool GenerateForPortal { get; set; }

        /// <summary>
        /// Shallow copy. Every property is a value type or an immutable string, so the copy shares
        /// no mutable state.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic )this.MemberwiseClone();
        }
	}
}
