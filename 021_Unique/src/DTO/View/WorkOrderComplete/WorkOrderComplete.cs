/*
 * Describes the WorkOrderComplete view in three ways for data-access code. SchemaDef holds each
 * column name as a compile-time constant, and SchemaName returns the same names from instance
 * methods, with an optional "WorkOrderComplete." prefix. DTOBasic is the row type, and each of its
 * properties carries two Column attributes. Query closes CommonQuery over DTOBasic and adds
 * nothing. The types share no state and need no call order; each column name is written out in
 * SchemaDef, in a SchemaName method and in a literal NPoco attribute, so renaming a column means
 * editing all three places.
 */
using System;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.WorkOrderComplete
{
     /// <summary>
     /// These are const, so their values are compiled into each assembly that reads them, and a
     /// changed value reaches another assembly only after that assembly is rebuilt. Each Fd name
     /// drops the underscores its column keeps: FdUserFirstName holds "User_FirstName".
     /// </summary>
     public class SchemaDef
    {
        /// <summary>
        /// Same text as the literals in DTOBasic's TableOrView and TableName attributes and as the
        /// prefix the SchemaName methods add, but none of those reads this constant.
        /// </summary>
        public const string TableOrViewName = "WorkOrderComplete";
        /// <summary>
        /// Spelled "Guid"; DTOBasic maps this column to a non-nullable System.Guid property.
        /// </summary>
        public const string FdGuid = "Guid";
        public const string FdWorkFlowName = "WorkFlowName";
        public const string FdSiteCode = "SiteCode";
        public const string FdSiteName = "SiteName";
        public const string FdUserFirstName = "User_FirstName";
        public const string FdUserName = "User_Name";
        public const string FdUserLastName = "User_LastName";
        public const string FdWorkOrderNumber = "WorkOrderNumber";
        public const string FdWorkOrderDesc = "WorkOrderDesc";
        /// <summary>
        /// Open_Date and Close_Date map to DateTime? on DTOBasic. In the System_ pair below,
        /// System_OpenDate maps to a non-nullable DateTime while System_CloseDate stays DateTime?.
        /// </summary>
        public const string FdOpenDate = "Open_Date";
        public const string FdCloseDate = "Close_Date";
        public const string FdSystemOpenDate = "System_OpenDate";
        public const string FdSystemCloseDate = "System_CloseDate";
        /// <summary>
        /// This column and Current_TimeFrame map to byte properties, so each value lies between 0
        /// and 255.
        /// </summary>
        public const string FdCurrentStatus = "Current_Status";
        public const string FdCurrentTimeFrame = "Current_TimeFrame";
        /// <summary>
        /// From Account_Number to the last constant, every column maps to a string property on
        /// DTOBasic.
        /// </summary>
        public const string FdAccountNumber = "Account_Number";
        public const string FdBuildingName = "Building_Name";
        public const string FdBuildingDirectoryName = "Building_DirectoryName";
        public const string FdSwitchName = "Switch_Name";
        public const string FdOrgName = "Org_Name";
        public const string FdOrgCode = "Org_Code";
        public const string FdSubUserName = "Sub_UserName";
        public const string FdSubLastName = "Sub_LastName";
        public const string FdSubFirstName = "Sub_FirstName";
        public const string FdSubEmailAddress = "Sub_EmailAddress";
        public const string FdSubRank = "Sub_Rank";
        public const string FdSoftwareLoad = "SoftwareLoad";
        /// <summary>
        /// Ten numbered columns, suffixed _1 to _10 with no zero padding, so an ordinal text sort
        /// of these names puts _10 right after _1.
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
    }



    /// <summary>
    /// Gives the same names as SchemaDef, but through instance methods, so callers need an
    /// instance; the class has no fields, so every instance returns the same strings. Each Fn
    /// method starts from the bare column name and puts "WorkOrderComplete." in front of it only
    /// when includeTableName is true.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns a literal rather than SchemaDef.TableOrViewName, so the two stay equal only by
        /// hand.
        /// </summary>
        public string TableOrViewName()
        {
            return "WorkOrderComplete";
        }

        /// <summary>
        /// FnGuid() returns "Guid"; FnGuid(true) returns "WorkOrderComplete.Guid".
        /// </summary>
        public string FnGuid(bool includeTableName = false)
        {
            // Same text as SchemaDef.FdGuid, repeated here as a literal.
            var retVal = "Guid";
            // A qualified name keeps the column unambiguous in SQL that joins another table or
            // view with a column of the same name.
            if (includeTableName)
            {
                // Plain concatenation with no brackets or quotes around either part; every Fn
                // method below repeats this same prefix literal.
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// FnWorkFlowName(true) returns "WorkOrderComplete.WorkFlowName"; DTOBasic maps this column
        /// to a string.
        /// </summary>
        public string FnWorkFlowName(bool includeTableName = false)
        {
            var retVal = "WorkFlowName";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// Example: FnSiteCode() gives "SiteCode" and FnSiteCode(true) gives
        /// "WorkOrderComplete.SiteCode".
        /// </summary>
        public string FnSiteCode(bool includeTableName = false)
        {
            var retVal = "SiteCode";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// Returns "SiteName", matching SchemaDef.FdSiteName; the prefix step is the same as in
        /// FnGuid.
        /// </summary>
        public string FnSiteName(bool includeTableName = false)
        {
            var retVal = "SiteName";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// The column keeps its underscore, so FnUserFirstName(true) gives
        /// "WorkOrderComplete.User_FirstName".
        /// </summary>
        public string FnUserFirstName(bool includeTableName = false)
        {
            var retVal = "User_FirstName";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// Returns "User_Name", which differs from FnSubUserName's "Sub_UserName" in both prefix
        /// and underscore placement.
        /// </summary>
        public string FnUserName(bool includeTableName = false)
        {
            var retVal = "User_Name";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// FnUserLastName() gives "User_LastName", the third of the User_ columns in SchemaDef
        /// order.
        /// </summary>
        public string FnUserLastName(bool includeTableName = false)
        {
            var retVal = "User_LastName";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// FnWorkOrderNumber(true) gives "WorkOrderComplete.WorkOrderNumber"; this column name has
        /// no underscore.
        /// </summary>
        public string FnWorkOrderNumber(bool includeTableName = false)
        {
            var retVal = "WorkOrderNumber";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        public string FnWorkOrderDesc(bool includeTableName = false)
        {
            var retVal = "WorkOrderDesc";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// FnOpenDate(true) gives "WorkOrderComplete.Open_Date"; DTOBasic maps this column to
        /// DateTime?.
        /// </summary>
        public string FnOpenDate(bool includeTableName = false)
        {
            var retVal = "Open_Date";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// Returns "Close_Date", which DTOBasic maps to DateTime?, like Open_Date.
        /// </summary>
        public string FnCloseDate(bool includeTableName = false)
        {
            var retVal = "Close_Date";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// Names the only date column that DTOBasic maps to a non-nullable DateTime.
        /// </summary>
        public string FnSystemOpenDate(bool includeTableName = false)
        {
            var retVal = "System_OpenDate";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// FnSystemCloseDate(true) gives "WorkOrderComplete.System_CloseDate"; unlike
        /// System_OpenDate, its DTOBasic property is DateTime?.
        /// </summary>
        public string FnSystemCloseDate(bool includeTableName = false)
        {
            var retVal = "System_CloseDate";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// Names a column held as a byte on DTOBasic; FnCurrentStatus(true) gives
        /// "WorkOrderComplete.Current_Status".
        /// </summary>
        public string FnCurrentStatus(bool includeTableName = false)
        {
            var retVal = "Current_Status";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// Returns "Current_TimeFrame", the other byte column besides Current_Status.
        /// </summary>
        public string FnCurrentTimeFrame(bool includeTableName = false)
        {
            var retVal = "Current_TimeFrame";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// FnAccountNumber() gives "Account_Number". The DTOBasic property AccountNumber drops the
        /// underscore, so property names and column names cannot be swapped for one another in SQL
        /// text.
        /// </summary>
        public string FnAccountNumber(bool includeTableName = false)
        {
            var retVal = "Account_Number";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// FnBuildingName(true) gives "WorkOrderComplete.Building_Name".
        /// </summary>
        public string FnBuildingName(bool includeTableName = false)
        {
            var retVal = "Building_Name";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// Returns "Building_DirectoryName", with one underscore after the first word only.
        /// </summary>
        public string FnBuildingDirectoryName(bool includeTableName = false)
        {
            var retVal = "Building_DirectoryName";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// FnSwitchName() gives "Switch_Name", which DTOBasic maps to a string.
        /// </summary>
        public string FnSwitchName(bool includeTableName = false)
        {
            var retVal = "Switch_Name";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// FnOrgName(true) gives "WorkOrderComplete.Org_Name".
        /// </summary>
        public string FnOrgName(bool includeTableName = false)
        {
            var retVal = "Org_Name";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// Returns "Org_Code", matching SchemaDef.FdOrgCode.
        /// </summary>
        public string FnOrgCode(bool includeTableName = false)
        {
            var retVal = "Org_Code";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// This method and the next four return the Sub_ group in this order: Sub_UserName,
        /// Sub_LastName, Sub_FirstName, Sub_EmailAddress and Sub_Rank.
        /// </summary>
        public string FnSubUserName(bool includeTableName = false)
        {
            var retVal = "Sub_UserName";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        public string FnSubLastName(bool includeTableName = false)
        {
            var retVal = "Sub_LastName";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        public string FnSubFirstName(bool includeTableName = false)
        {
            var retVal = "Sub_FirstName";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        public string FnSubEmailAddress(bool includeTableName = false)
        {
            var retVal = "Sub_EmailAddress";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// Returns "Sub_Rank"; DTOBasic holds it as a string, not as a number.
        /// </summary>
        public string FnSubRank(bool includeTableName = false)
        {
            var retVal = "Sub_Rank";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// Returns "SoftwareLoad", one of the few names in this view with no underscore.
        /// </summary>
        public string FnSoftwareLoad(bool includeTableName = false)
        {
            var retVal = "SoftwareLoad";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// First of ten numbered methods; FnOrderTroubleMisc1(true) gives
        /// "WorkOrderComplete.Order_Trouble_Misc_1".
        /// </summary>
        public string FnOrderTroubleMisc1(bool includeTableName = false)
        {
            var retVal = "Order_Trouble_Misc_1";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        public string FnOrderTroubleMisc2(bool includeTableName = false)
        {
            var retVal = "Order_Trouble_Misc_2";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        public string FnOrderTroubleMisc3(bool includeTableName = false)
        {
            var retVal = "Order_Trouble_Misc_3";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        public string FnOrderTroubleMisc4(bool includeTableName = false)
        {
            var retVal = "Order_Trouble_Misc_4";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// FnOrderTroubleMisc5() gives "Order_Trouble_Misc_5". The number is part of each method's
        /// literal and is not a parameter, so no method here picks a column by index.
        /// </summary>
        public string FnOrderTroubleMisc5(bool includeTableName = false)
        {
            var retVal = "Order_Trouble_Misc_5";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        public string FnOrderTroubleMisc6(bool includeTableName = false)
        {
            var retVal = "Order_Trouble_Misc_6";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        public string FnOrderTroubleMisc7(bool includeTableName = false)
        {
            var retVal = "Order_Trouble_Misc_7";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        public string FnOrderTroubleMisc8(bool includeTableName = false)
        {
            var retVal = "Order_Trouble_Misc_8";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// FnOrderTroubleMisc9(true) gives "WorkOrderComplete.Order_Trouble_Misc_9".
        /// </summary>
        public string FnOrderTroubleMisc9(bool includeTableName = false)
        {
            var retVal = "Order_Trouble_Misc_9";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
        /// <summary>
        /// Last of the 37 Fn methods, one for each SchemaDef column constant and in the same order;
        /// FnOrderTroubleMisc10(true) gives "WorkOrderComplete.Order_Trouble_Misc_10".
        /// </summary>
        public string FnOrderTroubleMisc10(bool includeTableName = false)
        {
            var retVal = "Order_Trouble_Misc_10";
            if (includeTableName)
            {
                retVal = "WorkOrderComplete." + retVal;
            }

            return retVal;
        }
    }




    /// <summary>
    /// Each property carries two Column attributes: the reflection attribute reads the SchemaDef
    /// constant, and the NPoco attribute holds a literal of the same text. Renaming a column in
    /// SchemaDef alone would leave the two attributes naming different columns. Under NPoco's
    /// ExplicitColumns, a property without the NPoco Column attribute is not mapped. Guid,
    /// SystemOpenDate, CurrentStatus and CurrentTimeFrame are value types that cannot hold null;
    /// the other three dates are DateTime?, and the remaining 30 properties are strings.
    /// </summary>
    [TableOrView("WorkOrderComplete")]
    [TableName("WorkOrderComplete")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase
	{




////////////////  Field Guid : Guid - [Not Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGuid)]
        [Unique.Lib.NPoco.Column("Guid")]
        public Guid Guid { get; set; }




////////////////  Field WorkFlowName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkFlowName)]
        [Unique.Lib.NPoco.Column("WorkFlowName")]
        public string WorkFlowName { get; set; }




////////////////  Field SiteCode : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteCode)]
        [Unique.Lib.NPoco.Column("SiteCode")]
        public string SiteCode { get; set; }




////////////////  Field SiteName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteName)]
        [Unique.Lib.NPoco.Column("SiteName")]
        public string SiteName { get; set; }




////////////////  Field UserFirstName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserFirstName)]
        [Unique.Lib.NPoco.Column("User_FirstName")]
        public string UserFirstName { get; set; }




////////////////  Field UserName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserName)]
        [Unique.Lib.NPoco.Column("User_Name")]
        public string UserName { get; set; }




////////////////  Field UserLastName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserLastName)]
        [Unique.Lib.NPoco.Column("User_LastName")]
        public string UserLastName { get; set; }




////////////////  Field WorkOrderNumber : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkOrderNumber)]
        [Unique.Lib.NPoco.Column("WorkOrderNumber")]
        public string WorkOrderNumber { get; set; }




////////////////  Field WorkOrderDesc : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkOrderDesc)]
        [Unique.Lib.NPoco.Column("WorkOrderDesc")]
        public string WorkOrderDesc { get; set; }




////////////////  Field OpenDate : Nullable<DateTime> - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOpenDate)]
        [Unique.Lib.NPoco.Column("Open_Date")]
        public DateTime? OpenDate { get; set; }




////////////////  Field CloseDate : Nullable<DateTime> - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCloseDate)]
        [Unique.Lib.NPoco.Column("Close_Date")]
        public DateTime? CloseDate { get; set; }




////////////////  Field SystemOpenDate : DateTime - [Not Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSystemOpenDate)]
        [Unique.Lib.NPoco.Column("System_OpenDate")]
        public DateTime SystemOpenDate { get; set; }




////////////////  Field SystemCloseDate : Nullable<DateTime> - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSystemCloseDate)]
        [Unique.Lib.NPoco.Column("System_CloseDate")]
        public DateTime? SystemCloseDate { get; set; }




////////////////  Field CurrentStatus : Byte - [Not Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCurrentStatus)]
        [Unique.Lib.NPoco.Column("Current_Status")]
        public byte CurrentStatus { get; set; }




////////////////  Field CurrentTimeFrame : Byte - [Not Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCurrentTimeFrame)]
        [Unique.Lib.NPoco.Column("Current_TimeFrame")]
        public byte CurrentTimeFrame { get; set; }




////////////////  Field AccountNumber : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountNumber)]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }




////////////////  Field BuildingName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingName)]
        [Unique.Lib.NPoco.Column("Building_Name")]
        public string BuildingName { get; set; }




////////////////  Field BuildingDirectoryName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingDirectoryName)]
        [Unique.Lib.NPoco.Column("Building_DirectoryName")]
        public string BuildingDirectoryName { get; set; }




////////////////  Field SwitchName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchName)]
        [Unique.Lib.NPoco.Column("Switch_Name")]
        public string SwitchName { get; set; }




////////////////  Field OrgName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrgName)]
        [Unique.Lib.NPoco.Column("Org_Name")]
        public string OrgName { get; set; }




////////////////  Field OrgCode : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrgCode)]
        [Unique.Lib.NPoco.Column("Org_Code")]
        public string OrgCode { get; set; }




////////////////  Field SubUserName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubUserName)]
        [Unique.Lib.NPoco.Column("Sub_UserName")]
        public string SubUserName { get; set; }




////////////////  Field SubLastName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubLastName)]
        [Unique.Lib.NPoco.Column("Sub_LastName")]
        public string SubLastName { get; set; }




////////////////  Field SubFirstName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubFirstName)]
        [Unique.Lib.NPoco.Column("Sub_FirstName")]
        public string SubFirstName { get; set; }




////////////////  Field SubEmailAddress : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubEmailAddress)]
        [Unique.Lib.NPoco.Column("Sub_EmailAddress")]
        public string SubEmailAddress { get; set; }




////////////////  Field SubRank : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubRank)]
        [Unique.Lib.NPoco.Column("Sub_Rank")]
        public string SubRank { get; set; }




////////////////  Field SoftwareLoad : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSoftwareLoad)]
        [Unique.Lib.NPoco.Column("SoftwareLoad")]
        public string SoftwareLoad { get; set; }




////////////////  Field OrderTroubleMisc1 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc1)]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_1")]
        public string OrderTroubleMisc1 { get; set; }




////////////////  Field OrderTroubleMisc2 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc2)]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_2")]
        public string OrderTroubleMisc2 { get; set; }




////////////////  Field OrderTroubleMisc3 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc3)]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_3")]
        public string OrderTroubleMisc3 { get; set; }




////////////////  Field OrderTroubleMisc4 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc4)]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_4")]
        public string OrderTroubleMisc4 { get; set; }




////////////////  Field OrderTroubleMisc5 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc5)]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_5")]
        public string OrderTroubleMisc5 { get; set; }




////////////////  Field OrderTroubleMisc6 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc6)]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_6")]
        public string OrderTroubleMisc6 { get; set; }




////////////////  Field OrderTroubleMisc7 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc7)]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_7")]
        public string OrderTroubleMisc7 { get; set; }




////////////////  Field OrderTroubleMisc8 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc8)]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_8")]
        public string OrderTroubleMisc8 { get; set; }




////////////////  Field OrderTroubleMisc9 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc9)]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_9")]
        public string OrderTroubleMisc9 { get; set; }




////////////////  Field OrderTroubleMisc10 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc10)]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_10")]
        public string OrderTroubleMisc10 { get; set; }




		/// <summary>
		/// Creates a shallow copy of this object.
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone copies every backing value into a new object. All properties are
			// value types, nullable value types or strings, so assigning a property on the copy
			// leaves the original unchanged. The cast is needed because MemberwiseClone returns
			// object.
			return (DTOBasic)MemberwiseClone( );
		}
		
	}




    /// <summary>
    /// Adds no members; it closes CommonQuery over this namespace's DTOBasic, giving callers one
    /// named type for queries on the WorkOrderComplete view.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
	{

    }
}
