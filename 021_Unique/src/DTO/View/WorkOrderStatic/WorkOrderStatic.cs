/*
 * Maps rows of the WorkOrderStatic view onto DTOBasic through paired Column attributes, and
 * exposes a CommonQuery over that type as Query. This file has no SchemaDef or SchemaName classes,
 * so each column name appears only in the attributes.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.WorkOrderStatic
{
    /// <summary>
    /// //Identifies a table or view as being a persistent class in SQL
    /// </summary>
    [Serializable]
    [TableOrView("WorkOrderStatic")]
    [TableName("WorkOrderStatic")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Order_Number")]
        [Unique.Lib.NPoco.Column("Order_Number")]
        public string OrderNumber { get; set; }


        /// <summary>
        /// Spelled "Created_By_User_GUID" with a capital B, while the WorkOrderMainWorkCenter
        /// constant uses "Created_by_User_GUID"; each string must match its own view.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Created_By_User_GUID")]
        [Unique.Lib.NPoco.Column("Created_By_User_GUID")]
        public Nullable<Guid> CreatedByUserGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Open_Date")]
        [Unique.Lib.NPoco.Column("Open_Date")]
        public Nullable<DateTime> OpenDate { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Close_Date")]
        [Unique.Lib.NPoco.Column("Close_Date")]
        public Nullable<DateTime> CloseDate { get; set; }


        /// <summary>
        /// Like CurrentTimeFrame below, this is a byte, limited to 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Current_Status")]
        [Unique.Lib.NPoco.Column("Current_Status")]
        public byte CurrentStatus { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Current_Time_Frame")]
        [Unique.Lib.NPoco.Column("Current_Time_Frame")]
        public byte CurrentTimeFrame { get; set; }


        /// <summary>
        /// Nullable, so a row may carry no user; check HasValue before reading it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
        [Unique.Lib.NPoco.Column("UserGUID")]
        public Nullable<Guid> UserGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Last_Activity_Date")]
        [Unique.Lib.NPoco.Column("Last_Activity_Date")]
        public Nullable<DateTime> LastActivityDate { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Hold_Date")]
        [Unique.Lib.NPoco.Column("Hold_Date")]
        public Nullable<DateTime> HoldDate { get; set; }


        /// <summary>
        /// Makes a shallow copy of the current Object.
        /// </summary>
        /// <returns>DTOBasic</returns>
        public DTOBasic Copy()
        {
            // All properties are value types or strings, so the shallow copy shares nothing that
            // could be changed in place.
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    /// <summary>
    /// Takes all its query behaviour from CommonQuery, fixed to this file's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }


}
