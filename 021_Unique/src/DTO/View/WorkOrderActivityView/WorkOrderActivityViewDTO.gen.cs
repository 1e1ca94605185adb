/*
 * Maps rows of WorkOrderActivityView, seventeen columns, to DTOBasic. The column names live in
 * SchemaDef as constants used by the two Column attributes on each property. They also live in
 * SchemaName as methods that can prefix the view name for hand-built SQL. Query binds the shared
 * CommonQuery base to DTOBasic, and Copy gives callers a detached row to edit. The view carries
 * both numeric and text forms of the order and work center status, and the user's names alongside
 * the user identifier.
 */
using System;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.WorkOrderActivityView
{
    /// <summary>
    /// Every constant here is used as a Column attribute argument below, so changing a string
    /// changes which view column both mappers read.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkOrderActivityView";
        public const string FdGUID = "GUID";
        public const string FdOrderGUID = "OrderGUID";
        public const string FdActivityDate = "Activity_Date";
        public const string FdActivityNote = "Activity_Note";
        public const string FdUserName = "User_Name";
        /// <summary>
        /// The user name columns here are User_First_Name and User_Last_Name, unlike First_Name and
        /// Last_Name in WorkCenterView; the constants belong to their view and are not
        /// interchangeable.
        /// </summary>
        public const string FdUserFirstName = "User_First_Name";
        public const string FdUserLastName = "User_Last_Name";
        public const string FdUserJobTitle = "User_Job_Title";
        /// <summary>
        /// Each status comes as a pair, a numeric *_Status_Value column and a text *_Status column;
        /// they map to separate properties and nothing in this class keeps them in step.
        /// </summary>
        public const string FdOrderStatusValue = "Order_Status_Value";
        public const string FdOrderStatus = "Order_Status";
        public const string FdWorkCenterName = "Work_Center_Name";
        public const string FdWorkCenterStatusValue = "Work_Center_Status_Value";
        public const string FdWorkCenterStatus = "Work_Center_Status";
        public const string FdComponentName = "Component_Name";
        public const string FdSrcCode = "SrcCode";
        public const string FdUserGUID = "UserGUID";
        public const string FdOrderWorkCenterGUID = "OrderWorkCenterGUID";

    }

    /// <summary>
    /// Holds no fields; each call builds its string anew.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "WorkOrderActivityView";
        }

        public string FnGUID(bool includeTableName = false)
        {
            var fd = "GUID";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnOrderGUID(bool includeTableName = false)
        {
            var fd = "OrderGUID";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        /// <summary>
        /// FnActivityDate() gives "Activity_Date", and FnActivityDate(true) gives
        /// "WorkOrderActivityView.Activity_Date", the form to use when a joined table also has an
        /// Activity_Date column.
        /// </summary>
        public string FnActivityDate(bool includeTableName = false)
        {
            var fd = "Activity_Date";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnActivityNote(bool includeTableName = false)
        {
            var fd = "Activity_Note";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnUserName(bool includeTableName = false)
        {
            var fd = "User_Name";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnUserFirstName(bool includeTableName = false)
        {
            var fd = "User_First_Name";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnUserLastName(bool includeTableName = false)
        {
            var fd = "User_Last_Name";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnUserJobTitle(bool includeTableName = false)
        {
            var fd = "User_Job_Title";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        /// <summary>
        /// Returns the name of the numeric status column; FnOrderStatus below returns the text
        /// column, and both can be selected together.
        /// </summary>
        public string FnOrderStatusValue(bool includeTableName = false)
        {
            var fd = "Order_Status_Value";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnOrderStatus(bool includeTableName = false)
        {
            var fd = "Order_Status";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnWorkCenterName(bool includeTableName = false)
        {
            var fd = "Work_Center_Name";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnWorkCenterStatusValue(bool includeTableName = false)
        {
            var fd = "Work_Center_Status_Value";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnWorkCenterStatus(bool includeTableName = false)
        {
            var fd = "Work_Center_Status";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnComponentName(bool includeTableName = false)
        {
            var fd = "Component_Name";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnSrcCode(bool includeTableName = false)
        {
            var fd = "SrcCode";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        public string FnUserGUID(bool includeTableName = false)
        {
            var fd = "UserGUID";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

        /// <summary>
        /// FnOrderWorkCenterGUID(true) gives "WorkOrderActivityView.OrderWorkCenterGUID".
        /// </summary>
        public string FnOrderWorkCenterGUID(bool includeTableName = false)
        {
            var fd = "OrderWorkCenterGUID";
            if (includeTableName) fd = "WorkOrderActivityView." + fd;
            return fd;
        }

    }


    /// <summary>
    /// Implements GUIDField alongside IDTOBase and declares a GUID property as its first column.
    /// </summary>
    [Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderGUID), Unique.Lib.NPoco.Column(SchemaDef.FdOrderGUID)]
        public Guid OrderGUID { get; set; }


        /// <summary>
        /// ActivityDate is a non-nullable DateTime, and this class records no time zone or
        /// DateTimeKind for it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdActivityDate), Unique.Lib.NPoco.Column(SchemaDef.FdActivityDate)]
        public DateTime ActivityDate { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdActivityNote), Unique.Lib.NPoco.Column(SchemaDef.FdActivityNote)]
        public string ActivityNote { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserName), Unique.Lib.NPoco.Column(SchemaDef.FdUserName)]
        public string UserName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserFirstName), Unique.Lib.NPoco.Column(SchemaDef.FdUserFirstName)]
        public string UserFirstName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserLastName), Unique.Lib.NPoco.Column(SchemaDef.FdUserLastName)]
        public string UserLastName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserJobTitle), Unique.Lib.NPoco.Column(SchemaDef.FdUserJobTitle)]
        public string UserJobTitle { get; set; }


        /// <summary>
        /// OrderStatusValue and WorkCenterStatusValue are bytes, holding 0 to 255; no enum in this
        /// class gives them names, only the matching text columns do.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderStatusValue), Unique.Lib.NPoco.Column(SchemaDef.FdOrderStatusValue)]
        public byte OrderStatusValue { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderStatus), Unique.Lib.NPoco.Column(SchemaDef.FdOrderStatus)]
        public string OrderStatus { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkCenterName), Unique.Lib.NPoco.Column(SchemaDef.FdWorkCenterName)]
        public string WorkCenterName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkCenterStatusValue), Unique.Lib.NPoco.Column(SchemaDef.FdWorkCenterStatusValue)]
        public byte WorkCenterStatusValue { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkCenterStatus), Unique.Lib.NPoco.Column(SchemaDef.FdWorkCenterStatus)]
        public string WorkCenterStatus { get; set; }


        /// <summary>
        /// ComponentName, SrcCode and ActivityNote are strings, which as reference types may be
        /// null, so check before calling members on them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdComponentName), Unique.Lib.NPoco.Column(SchemaDef.FdComponentName)]
        public string ComponentName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSrcCode), Unique.Lib.NPoco.Column(SchemaDef.FdSrcCode)]
        public string SrcCode { get; set; }


        /// <summary>
        /// UserGUID and OrderWorkCenterGUID are nullable, so either may be null for a row; check
        /// HasValue before reading Value, which throws InvalidOperationException when empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserGUID), Unique.Lib.NPoco.Column(SchemaDef.FdUserGUID)]
        public Guid? UserGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderWorkCenterGUID), Unique.Lib.NPoco.Column(SchemaDef.FdOrderWorkCenterGUID)]
        public Guid? OrderWorkCenterGUID { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone: the Guids, nullable Guids, DateTime and bytes are
        /// copied by value and the strings are immutable, so changes to the copy do not reach the
        /// source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }


    /// <summary>
    /// Adds no members; its behavior comes from CommonQuery, with DTOBasic as its type argument.
    /// </summary>
    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }
}
