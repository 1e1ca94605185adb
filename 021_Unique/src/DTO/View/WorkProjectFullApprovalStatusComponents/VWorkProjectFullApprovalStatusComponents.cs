/*
 * Defines DTOBasic, one row of the WorkProjectFullApprovalStatusComponents view, and Query, a
 * CommonQuery over that row type. Each property carries two Column attributes, one from the DTO
 * reflection namespace and one from the NPoco namespace, and both name the same column as the
 * matching components SchemaDef constant. Both imported namespaces define Column, so the Poco and
 * DtoReflection aliases are needed to say which attribute is meant. Copy gives callers a detached
 * row they can change without touching the original.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Poco = Unique.Lib.NPoco;
using DtoReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.WorkProjectFullApprovalStatusComponents
{
    /// <summary>
    /// Serializing an instance fails if any field's type is not serializable. Every property here
    /// is a Guid, string, DateTime or nullable number, so a new property must also use a
    /// serializable type.
    /// </summary>
    [Serializable]
    [TableOrView("WorkProjectFullApprovalStatusComponents")]
    [TableName("WorkProjectFullApprovalStatusComponents")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase ,GUIDField
    {
        /// <summary>
        /// GUID and SiteGUID are non-nullable Guid, unlike OrganizationGUID and BuildingGUID, so a
        /// database NULL cannot be held in them.
        /// </summary>
        [DtoReflection.Column("GUID"), Poco.Column("GUID")] public Guid GUID { get; set; }
        [DtoReflection.Column("Site"), Poco.Column("Site")] public string Site { get; set; }

        [DtoReflection.Column("General_Order_Number"), Poco.Column("General_Order_Number")] public string GeneralOrderNumber { get; set; }
        [DtoReflection.Column("Order_Number"), Poco.Column("Order_Number")] public string OrderNumber { get; set; }
        /// <summary>
        /// ResourceManagerGUID, and below it ResourceApprovalStatus as int? and ComponentType as
        /// byte?, are nullable, so a missing value stays null instead of becoming zero.
        /// </summary>
        [DtoReflection.Column("ResourceManagerGUID"), Poco.Column("ResourceManagerGUID")] public Guid? ResourceManagerGUID { get; set; }
        [DtoReflection.Column("Resource_Approval_Status"), Poco.Column("Resource_Approval_Status")] public int? ResourceApprovalStatus { get; set; }
        [DtoReflection.Column("Resource_Notes"), Poco.Column("Resource_Notes")] public string ResourceNotes { get; set; }


        /// <summary>
        /// The attributes sit on their own line only because of length; the mapping works the same
        /// as on the single-line properties.
        /// </summary>
        [DtoReflection.Column("Component_Number_or_Name"), Poco.Column("Component_Number_or_Name")]
        public string ComponentNumberorName { get; set; }
        [DtoReflection.Column("ComponentType"), Poco.Column("ComponentType")] public byte? ComponentType { get; set; }

        [DtoReflection.Column("Package_Name"), Poco.Column("Package_Name")] public string PackageName { get; set; }
        [DtoReflection.Column("Organization"), Poco.Column("Organization")] public string Organization { get; set; }
        [DtoReflection.Column("Building"), Poco.Column("Building")] public string Building { get; set; }
        /// <summary>
        /// OpenDate is a plain DateTime while CloseDate is nullable, so a row may lack a close date
        /// but always holds an open date. On a new DTOBasic, OpenDate starts as DateTime.MinValue.
        /// </summary>
        [DtoReflection.Column("Open_Date"), Poco.Column("Open_Date")] public DateTime OpenDate { get; set; }
        [DtoReflection.Column("Close_Date"), Poco.Column("Close_Date")] public DateTime? CloseDate { get; set; }
        [DtoReflection.Column("SubscriberGUID"), Poco.Column("SubscriberGUID")] public Guid? SubscriberGUID { get; set; }
        [DtoReflection.Column("Subscriber_Name"), Poco.Column("Subscriber_Name")] public string SubscriberName { get; set; }

        [DtoReflection.Column("SiteGUID"), Poco.Column("SiteGUID")] public Guid SiteGUID { get; set; }
        [DtoReflection.Column("OrganizationGUID"), Poco.Column("OrganizationGUID")] public Guid? OrganizationGUID { get; set; }
        [DtoReflection.Column("BuildingGUID"), Poco.Column("BuildingGUID")] public Guid? BuildingGUID { get; set; }

        /// <summary>
        /// The column string in both attributes must match the SchemaDef constant; for example,
        /// GeneralOrderMiscellaneous1 maps to General_Order_Miscellaneous_1.
        /// </summary>
        [DtoReflection.Column("General_Order_Miscellaneous_1"), Poco.Column("General_Order_Miscellaneous_1")]
        public string GeneralOrderMiscellaneous1 { get; set; }
        [DtoReflection.Column("General_Order_Miscellaneous_2"), Poco.Column("General_Order_Miscellaneous_2")]
        public string GeneralOrderMiscellaneous2 { get; set; }
        [DtoReflection.Column("General_Order_Miscellaneous_3"), Poco.Column("General_Order_Miscellaneous_3")]
        public string GeneralOrderMiscellaneous3 { get; set; }
        [DtoReflection.Column("General_Order_Miscellaneous_4"), Poco.Column("General_Order_Miscellaneous_4")]
        public string GeneralOrderMiscellaneous4 { get; set; }
        [DtoReflection.Column("General_Order_Miscellaneous_5"), Poco.Column("General_Order_Miscellaneous_5")]
        public string GeneralOrderMiscellaneous5 { get; set; }
        [DtoReflection.Column("General_Order_Miscellaneous_6"), Poco.Column("General_Order_Miscellaneous_6")]
        public string GeneralOrderMiscellaneous6 { get; set; }
        [DtoReflection.Column("General_Order_Miscellaneous_7"), Poco.Column("General_Order_Miscellaneous_7")]
        public string GeneralOrderMiscellaneous7 { get; set; }
        [DtoReflection.Column("General_Order_Miscellaneous_8"), Poco.Column("General_Order_Miscellaneous_8")]
        public string GeneralOrderMiscellaneous8 { get; set; }
        [DtoReflection.Column("General_Order_Miscellaneous_9"), Poco.Column("General_Order_Miscellaneous_9")]
        public string GeneralOrderMiscellaneous9 { get; set; }
        [DtoReflection.Column("General_Order_Miscellaneous_10"), Poco.Column("General_Order_Miscellaneous_10")]
        public string GeneralOrderMiscellaneous10 { get; set; }

        /// <summary>
        /// All five numbered dates are nullable, like CloseDate, so a date that is not set reads as
        /// null.
        /// </summary>
        [DtoReflection.Column("General_Order_Date_1"), Poco.Column("General_Order_Date_1")] public DateTime? GeneralOrderDate1 { get; set; }
        [DtoReflection.Column("General_Order_Date_2"), Poco.Column("General_Order_Date_2")] public DateTime? GeneralOrderDate2 { get; set; }
        [DtoReflection.Column("General_Order_Date_3"), Poco.Column("General_Order_Date_3")] public DateTime? GeneralOrderDate3 { get; set; }
        [DtoReflection.Column("General_Order_Date_4"), Poco.Column("General_Order_Date_4")] public DateTime? GeneralOrderDate4 { get; set; }
        [DtoReflection.Column("General_Order_Date_5"), Poco.Column("General_Order_Date_5")] public DateTime? GeneralOrderDate5 { get; set; }

        /// <summary>
        /// 淺層複製
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone copies each property value. Every property is a value type or an
            // immutable string, so setting a property on the copy leaves the original row
            // unchanged.
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// 查詢資料傳輸物件
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
