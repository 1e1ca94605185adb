/*
 * Carries one ReportConfigurationMain row. Its five properties are mapped to columns through
 * paired attributes from two libraries, and GUID is marked as the key for both.
 */
namespace Unique.DTO.Table.ReportConfigurationMain
{
	using System;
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
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Report_Name")]
        [Unique.Lib.NPoco.Column("Report_Name")]
        public string ReportName { get; set; }

        /// <summary>
        /// SystemCategory and ReportSeparationOption are single bytes, so this class accepts any
        /// value from 0 to 255; what each value means is not decided here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("System_Category")]
        [Unique.Lib.NPoco.Column("System_Category")]
        public byte SystemCategory { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Report_Separation_Option")]
        [Unique.Lib.NPoco.Column("Report_Separation_Option")]
        public byte ReportSeparationOption { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Generate_For_Portal")]
        [Unique.Lib.NPoco.Column("Generate_For_Portal")]
        public bool GenerateForPortal { get; set; }

        /// <summary>
        /// MemberwiseClone gives a full copy here because every field is a value type or an
        /// immutable string.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic )this.MemberwiseClone();
        }
	}
}
