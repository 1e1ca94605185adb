/*
 * Describes the WorkOrderAdjustable view to the data layer in three parallel forms. SchemaDef
 * holds each column name as a compile-time constant. SchemaName returns the same names from
 * instance methods that can put the view name in front. DTOBasic is the row object: its attributes
 * bind each property to its column for both the Unique.Utilities reflection code and the
 * Unique.Lib.NPoco mapper, and Query closes the shared CommonQuery over DTOBasic so rows of this
 * view come back as DTOBasic instances. The view name and all forty-four column names are separate
 * string literals in each of the three places, so a rename must touch SchemaDef, SchemaName and
 * the attributes together or they fall out of step.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.WorkOrderAdjustable
{
    /// <summary>
    /// Because these are const, the names can appear where C# demands a constant, such as attribute
    /// arguments and switch case labels. Const values are copied into calling assemblies at compile
    /// time, so callers in other assemblies see a changed value only after they are rebuilt. They
    /// hold the bare column name only; for a name qualified with the view, use SchemaName.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Must stay equal to the literal returned by SchemaName.TableOrViewName and to the strings
        /// in the TableOrView and TableName attributes on DTOBasic, since nothing links the four
        /// copies.
        /// </summary>
        public const string TableOrViewName = "WorkOrderAdjustable";
        /// <summary>
        /// Each Fd constant drops the underscores of its column but keeps the value verbatim, e.g.
        /// FdContactName holds "Contact_Name". When tracing a column into SQL or into the
        /// attributes, search for the string value, not the field name.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        /// <summary>
        /// Unlike the other GUID names here, this value keeps the mixed casing "TCOGuid". Whether a
        /// differently cased spelling would still match the column depends on the database
        /// collation, so keep it exactly as written.
        /// </summary>
        public const string FdTCOGuid = "TCOGuid";
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdAccountGUID = "AccountGUID";
        public const string FdContactName = "Contact_Name";
        public const string FdContactPhone = "Contact_Phone";
        public const string FdWorkOrderCategoryGUID = "WorkOrderCategoryGUID";
        /// <summary>
        /// Order_Trouble_Misc_1 through Order_Trouble_Misc_30 form a numbered run of thirty columns
        /// of the same shape. Each has one constant here, one Fn method in SchemaName and one
        /// string property on DTOBasic, so adding or removing a column in the run means editing all
        /// three places with the same number.
        /// </summary>
        public const string FdOrderTroubleMisc1 = "Order_Trouble_Misc_1";
        public const string FdOrderTroubleMisc2 = "Order_Trouble_Misc_2";
        public const string FdOrderTroubleMisc3 = "Order_Trouble_Misc_3";
        public const string FdOrderTroubleMisc4 = "Order_Trouble_Misc_4";
        public const string FdOrderTroubleMisc5 = "Order_Trouble_Misc_5";
        public const string FdOrderTroubleMisc6 = "Order_Trouble_Misc_6";
        public const string FdOrderTroubleMisc7 = "Order_Trouble_Misc_7";
        public const string FdOrderTroubleMisc8 = "Order_Trouble_Misc_8";
        public const string FdOrderTroubleMisc9 = "Order_Trouble_Misc_9";
        public const string FdOrderTroubleMisc10 = "Order_Trouble_Misc_10";
        public const string FdOrderTroubleMisc11 = "Order_Trouble_Misc_11";
        public const string FdOrderTroubleMisc12 = "Order_Trouble_Misc_12";
        public const string FdOrderTroubleMisc13 = "Order_Trouble_Misc_13";
        public const string FdOrderTroubleMisc14 = "Order_Trouble_Misc_14";
        public const string FdOrderTroubleMisc15 = "Order_Trouble_Misc_15";
        public const string FdOrderTroubleMisc16 = "Order_Trouble_Misc_16";
        public const string FdOrderTroubleMisc17 = "Order_Trouble_Misc_17";
        public const string FdOrderTroubleMisc18 = "Order_Trouble_Misc_18";
        public const string FdOrderTroubleMisc19 = "Order_Trouble_Misc_19";
        public const string FdOrderTroubleMisc20 = "Order_Trouble_Misc_20";
        public const string FdOrderTroubleMisc21 = "Order_Trouble_Misc_21";
        public const string FdOrderTroubleMisc22 = "Order_Trouble_Misc_22";
        public const string FdOrderTroubleMisc23 = "Order_Trouble_Misc_23";
        public const string FdOrderTroubleMisc24 = "Order_Trouble_Misc_24";
        public const string FdOrderTroubleMisc25 = "Order_Trouble_Misc_25";
        public const string FdOrderTroubleMisc26 = "Order_Trouble_Misc_26";
        public const string FdOrderTroubleMisc27 = "Order_Trouble_Misc_27";
        public const string FdOrderTroubleMisc28 = "Order_Trouble_Misc_28";
        public const string FdOrderTroubleMisc29 = "Order_Trouble_Misc_29";
        public const string FdOrderTroubleMisc30 = "Order_Trouble_Misc_30";
        /// <summary>
        /// Description and Portal_Request follow the misc run and close the column list; the order
        /// here matches the order of the SchemaName methods and the DTOBasic properties, which
        /// makes it easier to check the three against each other.
        /// </summary>
        public const string FdDescription = "Description";
        public const string FdPortalRequest = "Portal_Request";
    }

    /// <summary>
    /// Has no fields and changes nothing, so every instance returns the same strings and one
    /// instance can be reused for any number of calls. The methods are instance members, so a
    /// caller needs an instance (new SchemaName()) rather than calling them through the type name.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare view name with no schema prefix and no identifier quoting. Each Fn
        /// method below builds its qualified form from this call, so within this class the prefix
        /// text comes from one place.
        /// </summary>
        public string TableOrViewName()
        {
            return "WorkOrderAdjustable";
        }

        /// <summary>
        /// Every Fn method follows this pattern: start from the bare column name and, only when
        /// includeTableName is true, put the view name and a dot in front. FnGUID() gives "GUID";
        /// FnGUID(true) gives "WorkOrderAdjustable.GUID". The qualified form is what keeps a
        /// reference unambiguous in SQL that joins another source with a GUID column of its own.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var result = "GUID";
            if (includeTableName)
            {
                // The view name and column are joined by one dot with no brackets, quotes or
                // spaces added, so the result goes into generated SQL text exactly as built.
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// FnSiteGUID() returns "SiteGUID"; FnSiteGUID(true) returns
        /// "WorkOrderAdjustable.SiteGUID". SiteGUID is one of the two GUID columns that DTOBasic
        /// types as non-nullable.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            var result = "SiteGUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// FnBuildingGUID(true) returns "WorkOrderAdjustable.BuildingGUID". Its DTOBasic property
        /// is a nullable Guid, so a row can leave this column null.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            var result = "BuildingGUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// With the default argument, FnSwitchGUID returns just "SwitchGUID", which is enough when
        /// the view is the only source in the query.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            var result = "SwitchGUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrganizationGUID(bool includeTableName = false)
        {
            var result = "OrganizationGUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
            var result = "SubscriberGUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// Returns "TCOGuid" with the same mixed casing as SchemaDef.FdTCOGuid; with
        /// includeTableName it yields "WorkOrderAdjustable.TCOGuid".
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            var result = "TCOGuid";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnCustomerCodeGUID(bool includeTableName = false)
        {
            var result = "CustomerCodeGUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnAccountGUID(bool includeTableName = false)
        {
            var result = "AccountGUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// The method name drops the underscore but the returned string keeps it: FnContactName()
        /// yields "Contact_Name", and FnContactName(true) yields
        /// "WorkOrderAdjustable.Contact_Name".
        /// </summary>
        public string FnContactName(bool includeTableName = false)
        {
            var result = "Contact_Name";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnContactPhone(bool includeTableName = false)
        {
            var result = "Contact_Phone";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// FnWorkOrderCategoryGUID(true) returns "WorkOrderAdjustable.WorkOrderCategoryGUID"; it is
        /// the last of the GUID-typed columns before the misc run.
        /// </summary>
        public string FnWorkOrderCategoryGUID(bool includeTableName = false)
        {
            var result = "WorkOrderCategoryGUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// The thirty FnOrderTroubleMisc methods differ only in the trailing number of their
        /// literal, and that number matches the method's own. FnOrderTroubleMisc1(true) gives
        /// "WorkOrderAdjustable.Order_Trouble_Misc_1", and FnOrderTroubleMisc12() gives
        /// "Order_Trouble_Misc_12".
        /// </summary>
        public string FnOrderTroubleMisc1(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_1";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc2(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_2";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc3(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_3";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc4(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_4";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc5(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_5";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc6(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_6";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc7(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_7";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc8(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_8";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc9(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_9";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// The number is part of a fixed literal rather than computed, so there is no zero padding
        /// ("Order_Trouble_Misc_10", not "_010"). No method takes an index, so code that needs
        /// column n must choose the matching method itself.
        /// </summary>
        public string FnOrderTroubleMisc10(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_10";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc11(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_11";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc12(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_12";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc13(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_13";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc14(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_14";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc15(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_15";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc16(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_16";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc17(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_17";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc18(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_18";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc19(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_19";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// FnOrderTroubleMisc20(true) returns "WorkOrderAdjustable.Order_Trouble_Misc_20"; the
        /// prefix is added the same way as for every other column, with nothing specific to the
        /// misc run.
        /// </summary>
        public string FnOrderTroubleMisc20(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_20";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc21(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_21";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc22(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_22";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc23(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_23";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc24(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_24";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc25(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_25";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc26(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_26";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc27(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_27";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc28(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_28";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnOrderTroubleMisc29(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_29";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// The last of the misc run: no constant, method or property exists past number 30.
        /// </summary>
        public string FnOrderTroubleMisc30(bool includeTableName = false)
        {
            var result = "Order_Trouble_Misc_30";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// FnDescription() returns "Description". Passing true, which gives
        /// "WorkOrderAdjustable.Description", ties the reference to this view when another joined
        /// source has a column of that name.
        /// </summary>
        public string FnDescription(bool includeTableName = false)
        {
            var result = "Description";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// FnPortalRequest() returns "Portal_Request"; with true it returns
        /// "WorkOrderAdjustable.Portal_Request". This is the last column method in the class.
        /// </summary>
        public string FnPortalRequest(bool includeTableName = false)
        {
            var result = "Portal_Request";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }
    }

    /// <summary>
    /// Row type for the view. [Serializable] marks it for .NET runtime serialization of its fields.
    /// TableOrView and TableName both carry the view name and must agree with SchemaDef.
    /// ExplicitColumns, as in NPoco, limits mapping to properties that carry a Column attribute, so
    /// a property added without one is skipped by that mapper. The class also implements IDTOBase
    /// and GUIDField.
    /// </summary>
    [Serializable()]
    [TableOrView("WorkOrderAdjustable"), TableName("WorkOrderAdjustable"), ExplicitColumns]
    public class DTOBasic : IDTOBase
        , GUIDField
    {
        /// <summary>
        /// Each property has two Column attributes, one from each imported namespace. They are
        /// written fully qualified because both namespaces define a Column type, so a bare [Column]
        /// would be ambiguous and fail to compile. Both strings must stay equal to each other and
        /// to the matching SchemaDef constant.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID"), Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }
        /// <summary>
        /// Nullable Guid properties, from BuildingGUID through WorkOrderCategoryGUID, let a row
        /// carry no value for that column instead of forcing Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID"), Unique.Lib.NPoco.Column("BuildingGUID")]
        public System.Guid? BuildingGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID"), Unique.Lib.NPoco.Column("SwitchGUID")]
        public System.Guid? SwitchGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID"), Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID"), Unique.Lib.NPoco.Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("TCOGuid"), Unique.Lib.NPoco.Column("TCOGuid")]
        public System.Guid? TCOGuid { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID"), Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("AccountGUID"), Unique.Lib.NPoco.Column("AccountGUID")]
        public System.Guid? AccountGUID { get; set; }
        /// <summary>
        /// The property name differs from the column: ContactName binds to "Contact_Name" only
        /// through the attribute strings, so renaming the property is harmless, but editing the
        /// strings changes the mapping.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Contact_Name"), Unique.Lib.NPoco.Column("Contact_Name")]
        public string ContactName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Contact_Phone"), Unique.Lib.NPoco.Column("Contact_Phone")]
        public string ContactPhone { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("WorkOrderCategoryGUID"), Unique.Lib.NPoco.Column("WorkOrderCategoryGUID")]
        public System.Guid? WorkOrderCategoryGUID { get; set; }
        /// <summary>
        /// OrderTroubleMisc1 to OrderTroubleMisc30 are all strings with no length or format limit
        /// in this class, and each is null until set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_1"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_1")]
        public string OrderTroubleMisc1 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_2"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_2")]
        public string OrderTroubleMisc2 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_3"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_3")]
        public string OrderTroubleMisc3 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_4"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_4")]
        public string OrderTroubleMisc4 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_5"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_5")]
        public string OrderTroubleMisc5 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_6"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_6")]
        public string OrderTroubleMisc6 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_7"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_7")]
        public string OrderTroubleMisc7 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_8"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_8")]
        public string OrderTroubleMisc8 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_9"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_9")]
        public string OrderTroubleMisc9 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_10"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_10")]
        public string OrderTroubleMisc10 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_11"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_11")]
        public string OrderTroubleMisc11 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_12"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_12")]
        public string OrderTroubleMisc12 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_13"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_13")]
        public string OrderTroubleMisc13 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_14"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_14")]
        public string OrderTroubleMisc14 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_15"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_15")]
        public string OrderTroubleMisc15 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_16"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_16")]
        public string OrderTroubleMisc16 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_17"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_17")]
        public string OrderTroubleMisc17 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_18"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_18")]
        public string OrderTroubleMisc18 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_19"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_19")]
        public string OrderTroubleMisc19 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_20"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_20")]
        public string OrderTroubleMisc20 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_21"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_21")]
        public string OrderTroubleMisc21 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_22"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_22")]
        public string OrderTroubleMisc22 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_23"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_23")]
        public string OrderTroubleMisc23 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_24"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_24")]
        public string OrderTroubleMisc24 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_25"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_25")]
        public string OrderTroubleMisc25 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_26"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_26")]
        public string OrderTroubleMisc26 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_27"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_27")]
        public string OrderTroubleMisc27 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_28"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_28")]
        public string OrderTroubleMisc28 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_29"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_29")]
        public string OrderTroubleMisc29 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_30"), Unique.Lib.NPoco.Column("Order_Trouble_Misc_30")]
        public string OrderTroubleMisc30 { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Description"), Unique.Lib.NPoco.Column("Description")]
        public string Description { get; set; }
        /// <summary>
        /// PortalRequest is a plain string bound to "Portal_Request"; it is the last mapped
        /// property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Portal_Request"), Unique.Lib.NPoco.Column("Portal_Request")]
        public string PortalRequest { get; set; }

        /// <summary>
        /// Returns a shallow clone made by MemberwiseClone. Guid and Guid? values are copied, and
        /// string references are shared, but strings cannot be changed in place, so setting a
        /// property on the copy never alters the original. The cast succeeds because
        /// MemberwiseClone returns an object of the same runtime type.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds no members, so all its behaviour comes from CommonQuery. The type argument, this
    /// namespace's DTOBasic, is what ties it to the WorkOrderAdjustable view rather than to another
    /// view's class of the same name.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery <DTOBasic>
    {
    }

}
