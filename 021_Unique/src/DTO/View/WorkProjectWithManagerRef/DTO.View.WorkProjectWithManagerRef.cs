/*
 * Describes one database view in three ways. SchemaDef holds the view name and its column names as
 * string constants. SchemaName returns those names at run time, either bare or prefixed with the
 * view name. DTOBasic is the row type: each of its properties carries the same column name twice,
 * once in the NPoco-based Column attribute and once in the project's reflection Column attribute,
 * and ExplicitColumns maps only the attributed properties. The row type is declared with
 * nullability: GUID, SiteGUID and ProjectOpenDate are non-nullable, while every other Guid or
 * DateTime property is nullable. None of the classes hold instance state; every member reads only
 * the constants.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkProjectWithManagerRef
{
    /** WorkProjectWithManagerRef **/

    /// <summary>
    /// Schema definition
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The view name is also the prefix that every SchemaName Fn method puts in front of its
        /// column when includeTableName is true.
        /// </summary>
        public const string TableOrViewName = "WorkProjectWithManagerRef";
        /// <summary>
        /// Each Fd constant is the column name exactly as the view spells it, with underscores
        /// where the property name has none. The same literal is repeated in the matching DTOBasic
        /// attributes, so renaming a column means changing both places.
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// Maps to the string property GeneralOrderNumber; the underscores exist only on the
        /// database side.
        /// </summary>
        public const string FdGeneralOrderNumber = "General_Order_Number";
        /// <summary>
        /// SiteGUID is one of the three columns whose DTOBasic property is a non-nullable Guid.
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";
        public const string FdDescription = "Description";
        /// <summary>
        /// This and the GUID columns that follow it, up to AccountGUID, map to nullable Guid
        /// properties in DTOBasic.
        /// </summary>
        public const string FdCreatedByUserGUID = "CreatedByUserGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        /// <summary>
        /// Spelled "Guid" with lowercase letters, unlike the GUID-suffixed names around it; the
        /// string is passed on exactly as written.
        /// </summary>
        public const string FdTCOGuid = "TCOGuid";
        public const string FdAccountGUID = "AccountGUID";
        public const string FdAlternateProjectName = "Alternate_Project_Name";
        public const string FdContactName = "Contact_Name";
        public const string FdContactPhone = "Contact_Phone";
        public const string FdNotes = "Notes";
        /// <summary>
        /// Project_Open_Date maps to a non-nullable DateTime, while Project_Close_Date on the next
        /// line maps to a nullable one.
        /// </summary>
        public const string FdProjectOpenDate = "Project_Open_Date";
        public const string FdProjectCloseDate = "Project_Close_Date";
        public const string FdPackageName = "Package_Name";
        public const string FdPackageAction = "Package_Action";
        public const string FdPackageType = "Package_Type";
        public const string FdComponentName = "Component_Name";
        /// <summary>
        /// The ten miscellaneous columns and the five date columns carry their index after a final
        /// underscore, counting from 1; for example, the tenth is General_Order_Miscellaneous_10.
        /// </summary>
        public const string FdGeneralOrderMiscellaneous1 = "General_Order_Miscellaneous_1";
        public const string FdGeneralOrderMiscellaneous2 = "General_Order_Miscellaneous_2";
        public const string FdGeneralOrderMiscellaneous3 = "General_Order_Miscellaneous_3";
        public const string FdGeneralOrderMiscellaneous4 = "General_Order_Miscellaneous_4";
        public const string FdGeneralOrderMiscellaneous5 = "General_Order_Miscellaneous_5";
        public const string FdGeneralOrderMiscellaneous6 = "General_Order_Miscellaneous_6";
        public const string FdGeneralOrderMiscellaneous7 = "General_Order_Miscellaneous_7";
        public const string FdGeneralOrderMiscellaneous8 = "General_Order_Miscellaneous_8";
        public const string FdGeneralOrderMiscellaneous9 = "General_Order_Miscellaneous_9";
        public const string FdGeneralOrderMiscellaneous10 = "General_Order_Miscellaneous_10";
        public const string FdGeneralOrderDate1 = "General_Order_Date_1";
        public const string FdGeneralOrderDate2 = "General_Order_Date_2";
        public const string FdGeneralOrderDate3 = "General_Order_Date_3";
        public const string FdGeneralOrderDate4 = "General_Order_Date_4";
        public const string FdGeneralOrderDate5 = "General_Order_Date_5";
        /// <summary>
        /// RMGuidResolved keeps its mixed casing like TCOGuid and maps to a nullable Guid property.
        /// </summary>
        public const string FdRMGuidResolved = "RMGuidResolved";
        /// <summary>
        /// Subscriber_Name is the last column, and DTOBasic declares its properties in this same
        /// order.
        /// </summary>
        public const string FdSubscriberName = "Subscriber_Name";

        /// <summary>
        /// An instance carries no state, because every member is a const read through the type
        /// name, as SchemaName does. Because these are const, C# copies their values into any
        /// assembly that reads them when it compiles, so a changed value reaches other assemblies
        /// only after they are rebuilt.
        /// </summary>
        public SchemaDef()
        {
        }
    }

    /// <summary>
    /// Schema name builder
    /// </summary>
    public class SchemaName
    {

        /// <summary>
        /// Returns the bare view name and takes no flag, since there is nothing to prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }


        /// <summary>
        /// Every Fn method follows one pattern: start from its Fd constant and, when
        /// includeTableName is true, prepend TableOrViewName and a dot. FnGUID(true) gives
        /// "WorkProjectWithManagerRef.GUID"; FnGUID() gives "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // sf starts as the bare column name, which is the result whenever the flag is false.
            var sf = SchemaDef.FdGUID;
            if (includeTableName)
            {
                // The prefix is joined with a plain dot and no quoting or brackets, so the result
                // is exactly view.column as spelled in the constants.
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// Returns the column spelling, not the property name: FnGeneralOrderNumber(true) gives
        /// "WorkProjectWithManagerRef.General_Order_Number".
        /// </summary>
        public string FnGeneralOrderNumber(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderNumber;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// FnSiteGUID() gives "SiteGUID", the column behind one of the non-nullable Guid
        /// properties.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            var sf = SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnDescription(bool includeTableName = false)
        {
            var sf = SchemaDef.FdDescription;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// Gives "CreatedByUserGUID" or "WorkProjectWithManagerRef.CreatedByUserGUID"; the property
        /// behind it is a nullable Guid.
        /// </summary>
        public string FnCreatedByUserGUID(bool includeTableName = false)
        {
            var sf = SchemaDef.FdCreatedByUserGUID;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnBuildingGUID(bool includeTableName = false)
        {
            var sf = SchemaDef.FdBuildingGUID;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnSwitchGUID(bool includeTableName = false)
        {
            var sf = SchemaDef.FdSwitchGUID;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnOrganizationGUID(bool includeTableName = false)
        {
            var sf = SchemaDef.FdOrganizationGUID;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnSubscriberGUID(bool includeTableName = false)
        {
            var sf = SchemaDef.FdSubscriberGUID;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// Keeps the constant's casing: FnTCOGuid(true) gives "WorkProjectWithManagerRef.TCOGuid".
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            var sf = SchemaDef.FdTCOGuid;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnAccountGUID(bool includeTableName = false)
        {
            var sf = SchemaDef.FdAccountGUID;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// FnAlternateProjectName() gives "Alternate_Project_Name", with underscores, even though
        /// the property is AlternateProjectName.
        /// </summary>
        public string FnAlternateProjectName(bool includeTableName = false)
        {
            var sf = SchemaDef.FdAlternateProjectName;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnContactName(bool includeTableName = false)
        {
            var sf = SchemaDef.FdContactName;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnContactPhone(bool includeTableName = false)
        {
            var sf = SchemaDef.FdContactPhone;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnNotes(bool includeTableName = false)
        {
            var sf = SchemaDef.FdNotes;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// Gives "Project_Open_Date", the column behind the non-nullable DateTime property
        /// ProjectOpenDate.
        /// </summary>
        public string FnProjectOpenDate(bool includeTableName = false)
        {
            var sf = SchemaDef.FdProjectOpenDate;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// Gives "Project_Close_Date", whose property is a nullable DateTime, unlike the open date.
        /// </summary>
        public string FnProjectCloseDate(bool includeTableName = false)
        {
            var sf = SchemaDef.FdProjectCloseDate;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnPackageName(bool includeTableName = false)
        {
            var sf = SchemaDef.FdPackageName;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnPackageAction(bool includeTableName = false)
        {
            var sf = SchemaDef.FdPackageAction;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnPackageType(bool includeTableName = false)
        {
            var sf = SchemaDef.FdPackageType;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnComponentName(bool includeTableName = false)
        {
            var sf = SchemaDef.FdComponentName;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// The index belongs to the constant and is not computed:
        /// FnGeneralOrderMiscellaneous1(true) gives
        /// "WorkProjectWithManagerRef.General_Order_Miscellaneous_1".
        /// </summary>
        public string FnGeneralOrderMiscellaneous1(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderMiscellaneous1;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnGeneralOrderMiscellaneous2(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderMiscellaneous2;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnGeneralOrderMiscellaneous3(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderMiscellaneous3;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnGeneralOrderMiscellaneous4(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderMiscellaneous4;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnGeneralOrderMiscellaneous5(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderMiscellaneous5;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnGeneralOrderMiscellaneous6(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderMiscellaneous6;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnGeneralOrderMiscellaneous7(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderMiscellaneous7;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnGeneralOrderMiscellaneous8(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderMiscellaneous8;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnGeneralOrderMiscellaneous9(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderMiscellaneous9;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// The two-digit index works the same way, giving "General_Order_Miscellaneous_10" or
        /// "WorkProjectWithManagerRef.General_Order_Miscellaneous_10".
        /// </summary>
        public string FnGeneralOrderMiscellaneous10(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderMiscellaneous10;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// The date columns start a separate numbering at 1: FnGeneralOrderDate1() gives
        /// "General_Order_Date_1".
        /// </summary>
        public string FnGeneralOrderDate1(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderDate1;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnGeneralOrderDate2(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderDate2;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnGeneralOrderDate3(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderDate3;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        public string FnGeneralOrderDate4(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderDate4;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// The last date column, giving "General_Order_Date_5" or
        /// "WorkProjectWithManagerRef.General_Order_Date_5".
        /// </summary>
        public string FnGeneralOrderDate5(bool includeTableName = false)
        {
            var sf = SchemaDef.FdGeneralOrderDate5;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// Gives "RMGuidResolved" or "WorkProjectWithManagerRef.RMGuidResolved", in the constant's
        /// mixed casing.
        /// </summary>
        public string FnRMGuidResolved(bool includeTableName = false)
        {
            var sf = SchemaDef.FdRMGuidResolved;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }


        /// <summary>
        /// The last Fn method; FnSubscriberName(true) gives
        /// "WorkProjectWithManagerRef.Subscriber_Name".
        /// </summary>
        public string FnSubscriberName(bool includeTableName = false)
        {
            var sf = SchemaDef.FdSubscriberName;
            if (includeTableName)
            {
                sf = SchemaDef.TableOrViewName + "." + sf;
            }

            return sf;
        }
    }

    /** End WorkProjectWithManagerRef **/

    ///<summary>
    ///<para>Summary for: WorkProjectWithManagerRef</para>
    ///</summary>
    ///<remarks>
    ///<para>Summary of view WorkProjectWithManagerRef.</para>
    ///</remarks>
    [Serializable]
    [TableOrView("WorkProjectWithManagerRef")]
    [TableName("WorkProjectWithManagerRef")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        ///<summary>
        ///<para>GUID column: GUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        ///<summary>
        ///<para>GeneralOrderNumber column: General_Order_Number</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Number")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Number")]
        public string GeneralOrderNumber { get; set; }

        ///<summary>
        ///<para>SiteGUID column: SiteGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        ///<summary>
        ///<para>Description column: Description</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Description")]
        [Unique.Utilities.DTO.Reflection.Column("Description")]
        public string Description { get; set; }

        ///<summary>
        ///<para>CreatedByUserGUID column: CreatedByUserGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("CreatedByUserGUID")]
        [Unique.Utilities.DTO.Reflection.Column("CreatedByUserGUID")]
        public Guid? CreatedByUserGUID { get; set; }

        ///<summary>
        ///<para>BuildingGUID column: BuildingGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }

        ///<summary>
        ///<para>SwitchGUID column: SwitchGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        ///<summary>
        ///<para>OrganizationGUID column: OrganizationGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        ///<summary>
        ///<para>SubscriberGUID column: SubscriberGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        ///<summary>
        ///<para>TCOGuid column: TCOGuid</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("TCOGuid")]
        [Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
        public Guid? TCOGuid { get; set; }

        ///<summary>
        ///<para>AccountGUID column: AccountGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("AccountGUID")]
        [Unique.Utilities.DTO.Reflection.Column("AccountGUID")]
        public Guid? AccountGUID { get; set; }

        ///<summary>
        ///<para>AlternateProjectName column: Alternate_Project_Name</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Alternate_Project_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Alternate_Project_Name")]
        public string AlternateProjectName { get; set; }

        ///<summary>
        ///<para>ContactName column: Contact_Name</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Contact_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Contact_Name")]
        public string ContactName { get; set; }

        ///<summary>
        ///<para>ContactPhone column: Contact_Phone</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Contact_Phone")]
        [Unique.Utilities.DTO.Reflection.Column("Contact_Phone")]
        public string ContactPhone { get; set; }

        ///<summary>
        ///<para>Notes column: Notes</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Notes")]
        [Unique.Utilities.DTO.Reflection.Column("Notes")]
        public string Notes { get; set; }

        ///<summary>
        ///<para>ProjectOpenDate column: Project_Open_Date</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Project_Open_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Project_Open_Date")]
        public DateTime ProjectOpenDate { get; set; }

        ///<summary>
        ///<para>ProjectCloseDate column: Project_Close_Date</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Project_Close_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Project_Close_Date")]
        public DateTime? ProjectCloseDate { get; set; }

        ///<summary>
        ///<para>PackageName column: Package_Name</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Package_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Package_Name")]
        public string PackageName { get; set; }

        ///<summary>
        ///<para>PackageAction column: Package_Action</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Package_Action")]
        [Unique.Utilities.DTO.Reflection.Column("Package_Action")]
        public string PackageAction { get; set; }

        ///<summary>
        ///<para>PackageType column: Package_Type</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Package_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Package_Type")]
        public string PackageType { get; set; }

        ///<summary>
        ///<para>ComponentName column: Component_Name</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Component_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Component_Name")]
        public string ComponentName { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous1 column: General_Order_Miscellaneous_1</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_1")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_1")]
        public string GeneralOrderMiscellaneous1 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous2 column: General_Order_Miscellaneous_2</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_2")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_2")]
        public string GeneralOrderMiscellaneous2 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous3 column: General_Order_Miscellaneous_3</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_3")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_3")]
        public string GeneralOrderMiscellaneous3 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous4 column: General_Order_Miscellaneous_4</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_4")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_4")]
        public string GeneralOrderMiscellaneous4 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous5 column: General_Order_Miscellaneous_5</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_5")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_5")]
        public string GeneralOrderMiscellaneous5 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous6 column: General_Order_Miscellaneous_6</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_6")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_6")]
        public string GeneralOrderMiscellaneous6 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous7 column: General_Order_Miscellaneous_7</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_7")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_7")]
        public string GeneralOrderMiscellaneous7 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous8 column: General_Order_Miscellaneous_8</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_8")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_8")]
        public string GeneralOrderMiscellaneous8 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous9 column: General_Order_Miscellaneous_9</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_9")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_9")]
        public string GeneralOrderMiscellaneous9 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous10 column: General_Order_Miscellaneous_10</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_10")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_10")]
        public string GeneralOrderMiscellaneous10 { get; set; }

        ///<summary>
        ///<para>GeneralOrderDate1 column: General_Order_Date_1</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Date_1")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Date_1")]
        public DateTime? GeneralOrderDate1 { get; set; }

        ///<summary>
        ///<para>GeneralOrderDate2 column: General_Order_Date_2</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Date_2")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Date_2")]
        public DateTime? GeneralOrderDate2 { get; set; }

        ///<summary>
        ///<para>GeneralOrderDate3 column: General_Order_Date_3</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Date_3")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Date_3")]
        public DateTime? GeneralOrderDate3 { get; set; }

        ///<summary>
        ///<para>GeneralOrderDate4 column: General_Order_Date_4</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Date_4")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Date_4")]
        public DateTime? GeneralOrderDate4 { get; set; }

        ///<summary>
        ///<para>GeneralOrderDate5 column: General_Order_Date_5</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Date_5")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Date_5")]
        public DateTime? GeneralOrderDate5 { get; set; }

        ///<summary>
        ///<para>RMGuidResolved column: RMGuidResolved</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("RMGuidResolved")]
        [Unique.Utilities.DTO.Reflection.Column("RMGuidResolved")]
        public Guid? RMGuidResolved { get; set; }

        ///<summary>
        ///<para>SubscriberName column: Subscriber_Name</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Subscriber_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Name")]
        public string SubscriberName { get; set; }

        /// <summary>
        /// Create a copy of this object.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy of every property, and the result is cast from
            // object back to DTOBasic. All properties here are strings, Guids or DateTimes, so
            // setting a property on the copy leaves the original unchanged. A property of a
            // mutable reference type would be shared between the two objects.
            return (DTOBasic)MemberwiseClone();
        }
    }
}
