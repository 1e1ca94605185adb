using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.StandardSetDevice
{
    /// <summary>
    /// Represents a row of data within this table
    /// </summary>
    [Serializable]
    [TableOrView("StandardSetDevice")]
    [Unique.Lib.NPoco.TableName("StandardSetDevice")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : ISwitchGUIDField, IDTOBase, GUIDField
    {
        /// <summary>
        /// Returns a shallow copy of this DTO
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // The fields are Guid, Guid?, string and Int64, none of which can be changed in place,
            // so the shallow copy is independent of the original. It also carries the VersionStamp
            // read with the original, so saving the copy is checked against that same version.
            return (DTOBasic)MemberwiseClone();
        }

        /// <summary>
        /// GUID is a Primary Key Column  
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// SwitchGUID is Not a Nullable Column  
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }

        /// <summary>
        /// StandardSetTemplateGUID is null if empty  
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("StandardSetTemplateGUID")]
        [Unique.Lib.NPoco.Column("StandardSetTemplateGUID")]
        public Nullable<Guid> StandardSetTemplateGUID { get; set; }

        /// <summary>
        /// SetTypeGUID is Not a Nullable Column  
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SetTypeGUID")]
        [Unique.Lib.NPoco.Column("SetTypeGUID")]
        public Guid SetTypeGUID { get; set; }

        /// <summary>
        /// SetDeviceIdentifier is null if empty  
        ///  256 Chars  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Set_Device_Identifier")]
        [Unique.Lib.NPoco.Column("Set_Device_Identifier")]
        public string SetDeviceIdentifier { get; set; }

        /// <summary>
        /// SiteGUID is null if empty  
        ///  Reference To ClientCodeSite.GUID: ClientCodeSite.Banner_Para_a  DTO.Table.Reference.ClientCodeSite
        /// 'Banner_Para_a':string Banner_Para_a
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Nullable<Guid> SiteGUID { get; set; }

        /// <summary>
        /// OrganizationGUID is null if empty  
        ///  Reference To Organization.GUID: Organization.Organization_Name  DTO.Table.Reference.Organization
        /// 'Organization Name':Text (Max Length=75)
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Nullable<Guid> OrganizationGUID { get; set; }

        /// <summary>
        /// StandardSetMiscellaneous1 is null if empty  
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_1")]
        [Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_1")]
        public string StandardSetMiscellaneous1 { get; set; }

        /// <summary>
        /// StandardSetMiscellaneous2 is null if empty  
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_2")]
        [Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_2")]
        public string StandardSetMiscellaneous2 { get; set; }

        /// <summary>
        /// StandardSetMiscellaneous3 is null if empty  
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_3")]
        [Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_3")]
        public string StandardSetMiscellaneous3 { get; set; }

        /// <summary>
        /// StandardSetMiscellaneous4 is null if empty  
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_4")]
        [Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_4")]
        public string StandardSetMiscellaneous4 { get; set; }

        /// <summary>
        /// StandardSetMiscellaneous5 is null if empty  
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_5")]
        [Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_5")]
        public string StandardSetMiscellaneous5 { get; set; }

        /// <summary>
        /// The VersionStamp field is used for optimistic locking.  
        ///   
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("VersionStamp")]
        [NotUpdateable]
        [Unique.Lib.NPoco.VersionColumn("VersionStamp", Unique.Lib.NPoco.VersionColumnType.RowVersion)]
        public Int64 VersionStamp
        {
            // The value is a RowVersion assigned by the database, and NotUpdateable keeps it out
            // of the columns an update writes. Leave it as read from the row, because it is the
            // value the optimistic lock compares; a hand-set number would be compared as if the
            // row had carried it.
            get; set;
        }

    }


    /// <summary>
    /// The SchemaDef class provides the constant names describing the structure of the StandardSetDevice table
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Name of the table
        /// </summary>
        public const string TableOrViewName = "StandardSetDevice";
        /// <summary>
        /// Column name of GUID
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// Column name of SwitchGUID
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// Column name of StandardSetTemplateGUID
        /// </summary>
        public const string FdStandardSetTemplateGUID = "StandardSetTemplateGUID";
        /// <summary>
        /// Column name of SetTypeGUID
        /// </summary>
        public const string FdSetTypeGUID = "SetTypeGUID";
        /// <summary>
        /// Column name of SetDeviceIdentifier
        /// </summary>
        public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
        /// <summary>
        /// Column name of SiteGUID
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";
        /// <summary>
        /// Column name of OrganizationGUID
        /// </summary>
        public const string FdOrganizationGUID = "OrganizationGUID";
        /// <summary>
        /// Column name of StandardSetMiscellaneous1
        /// </summary>
        public const string FdStandardSetMiscellaneous1 = "Standard_Set_Miscellaneous_1";
        /// <summary>
        /// Column name of StandardSetMiscellaneous2
        /// </summary>
        public const string FdStandardSetMiscellaneous2 = "Standard_Set_Miscellaneous_2";
        /// <summary>
        /// Column name of StandardSetMiscellaneous3
        /// </summary>
        public const string FdStandardSetMiscellaneous3 = "Standard_Set_Miscellaneous_3";
        /// <summary>
        /// Column name of StandardSetMiscellaneous4
        /// </summary>
        public const string FdStandardSetMiscellaneous4 = "Standard_Set_Miscellaneous_4";
        /// <summary>
        /// Column name of StandardSetMiscellaneous5
        /// </summary>
        public const string FdStandardSetMiscellaneous5 = "Standard_Set_Miscellaneous_5";
        /// <summary>
        /// Column name of VersionStamp
        /// </summary>
        public const string FdVersionStamp = "VersionStamp";
    }
}
