/*
 * Maps one row of the PreventiveMaintenanceJobSetDevices view onto DTOBasic, with each property
 * carrying both an NPoco.Column and a project Column attribute under the same name.
 * PreventiveMaintenanceJobGUID links each row to a preventive maintenance job. Query wraps
 * DTOBasic in CommonQuery for querying this view.
 */
#region using...

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using System;

#endregion

namespace Unique.DTO.View.PreventiveMaintenanceJobSetDevices
{
    /// <summary>
    /// NPoco.ExplicitColumns limits NPoco to properties marked with NPoco.Column. A property
    /// carrying only the project's Column attribute is skipped by NPoco.
    /// </summary>
    [Serializable]
    [TableOrView("PreventiveMaintenanceJobSetDevices")]

    [NPoco.TableName("PreventiveMaintenanceJobSetDevices")] // For NPoco ...
    [NPoco.ExplicitColumns] // For NPoco ...
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region IDTOBase Members...

        [NPoco.Column("GUID")]
        [Column("GUID")] public Guid GUID { get; set; }

        #endregion

        #region Columns...

        /// <summary>
        /// This is a non-nullable Guid, unlike the nullable numeric columns below. Its column name
        /// is the same as the job GUID column of the PreventiveMaintenanceJobLandRadio view.
        /// </summary>
        [NPoco.Column("PreventiveMaintenanceJobGUID")]
        [Column("PreventiveMaintenanceJobGUID")]
        public Guid PreventiveMaintenanceJobGUID { get; set; }

        [NPoco.Column("Primary_Number")]
        [Column("Primary_Number")] public string PrimaryNumber { get; set; }

        /// <summary>
        /// ButtonNumber is a nullable byte, while PrimaryNumberButton is a nullable int. These
        /// different widths must be kept if the view's column types are matched.
        /// </summary>
        [NPoco.Column("Button_Number")]
        [Column("Button_Number")] public byte? ButtonNumber { get; set; }

        [NPoco.Column("Port_Name")]
        [Column("Port_Name")] public string PortName { get; set; }

        [NPoco.Column("Site")]
        [Column("Site")] public string Site { get; set; }

        [NPoco.Column("Organization_Name")]
        [Column("Organization_Name")] public string OrganizationName { get; set; }

        [NPoco.Column("Switch_Name")]
        [Column("Switch_Name")] public string SwitchName { get; set; }

        [NPoco.Column("Primary_Number_Button")]
        [Column("Primary_Number_Button")] public int? PrimaryNumberButton { get; set; }

        [NPoco.Column("Set_Name_In_Switch")]
        [Column("Set_Name_In_Switch")] public string SetNameInSwitch { get; set; }

        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 are twenty separate string columns, each with its own
        /// property. SchemaName has one method per column to match.
        /// </summary>
        [NPoco.Column("Set_Misc_1")]
        [Column("Set_Misc_1")] public string SetMisc1 { get; set; }

        [NPoco.Column("Set_Misc_2")]
        [Column("Set_Misc_2")] public string SetMisc2 { get; set; }

        [NPoco.Column("Set_Misc_3")]
        [Column("Set_Misc_3")] public string SetMisc3 { get; set; }

        [NPoco.Column("Set_Misc_4")]
        [Column("Set_Misc_4")] public string SetMisc4 { get; set; }

        [NPoco.Column("Set_Misc_5")]
        [Column("Set_Misc_5")] public string SetMisc5 { get; set; }

        [NPoco.Column("Set_Misc_6")]
        [Column("Set_Misc_6")] public string SetMisc6 { get; set; }

        [NPoco.Column("Set_Misc_7")]
        [Column("Set_Misc_7")] public string SetMisc7 { get; set; }

        [NPoco.Column("Set_Misc_8")]
        [Column("Set_Misc_8")] public string SetMisc8 { get; set; }

        [NPoco.Column("Set_Misc_9")]
        [Column("Set_Misc_9")] public string SetMisc9 { get; set; }

        [NPoco.Column("Set_Misc_10")]
        [Column("Set_Misc_10")] public string SetMisc10 { get; set; }

        [NPoco.Column("Set_Misc_11")]
        [Column("Set_Misc_11")] public string SetMisc11 { get; set; }

        [NPoco.Column("Set_Misc_12")]
        [Column("Set_Misc_12")] public string SetMisc12 { get; set; }

        [NPoco.Column("Set_Misc_13")]
        [Column("Set_Misc_13")] public string SetMisc13 { get; set; }

        [NPoco.Column("Set_Misc_14")]
        [Column("Set_Misc_14")] public string SetMisc14 { get; set; }

        [NPoco.Column("Set_Misc_15")]
        [Column("Set_Misc_15")] public string SetMisc15 { get; set; }

        [NPoco.Column("Set_Misc_16")]
        [Column("Set_Misc_16")] public string SetMisc16 { get; set; }

        [NPoco.Column("Set_Misc_17")]
        [Column("Set_Misc_17")] public string SetMisc17 { get; set; }

        [NPoco.Column("Set_Misc_18")]
        [Column("Set_Misc_18")] public string SetMisc18 { get; set; }

        [NPoco.Column("Set_Misc_19")]
        [Column("Set_Misc_19")] public string SetMisc19 { get; set; }

        /// <summary>
        /// This is the last misc column. Adding a twenty-first needs a property here with both
        /// attributes and a matching method in SchemaName.
        /// </summary>
        [NPoco.Column("Set_Misc_20")]
        [Column("Set_Misc_20")] public string SetMisc20 { get; set; }

        #endregion

        /// <summary>
        /// This is a shallow MemberwiseClone. All fields are value types, nullable value types or
        /// immutable strings, so the copy and the original do not share mutable state.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }

    /// <summary>
    /// Empty subclass that binds CommonQuery to this view's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
