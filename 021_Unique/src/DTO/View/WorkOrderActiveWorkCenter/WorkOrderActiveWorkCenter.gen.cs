/*
 * Maps rows of WorkOrderActiveWorkCenter to DTOBasic, with each property tied to a column by a
 * SchemaDef constant. SchemaName returns the same names for hand-built SQL, either bare or
 * prefixed with the view name. Query binds CommonQuery to this type. Several columns here share
 * names with other views (Work_Center_Name, Time_Frame, OrderGUID), so the qualified form from
 * SchemaName keeps them apart in joins.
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

namespace Unique.DTO.View.WorkOrderActiveWorkCenter
{
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkOrderActiveWorkCenter";
        public const string FdWorkCenterName = "Work_Center_Name";
        public const string FdWorkCenterGUID = "WorkCenterGUID";
        public const string FdTimeFrame = "Time_Frame";
        public const string FdOrderGUID = "OrderGUID";
        public const string FdSentToUserGUID = "SentToUserGUID";
        /// <summary>
        /// AssignedUser is a string column separate from SentToUserGUID; nothing here derives one
        /// from the other.
        /// </summary>
        public const string FdAssignedUser = "AssignedUser";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "WorkOrderActiveWorkCenter";
        }

        public string FnWorkCenterName(bool includeTableName = false)
        {
            var fd = "Work_Center_Name";
            if (includeTableName) fd = "WorkOrderActiveWorkCenter." + fd;
            return fd;
        }

        public string FnWorkCenterGUID(bool includeTableName = false)
        {
            var fd = "WorkCenterGUID";
            if (includeTableName) fd = "WorkOrderActiveWorkCenter." + fd;
            return fd;
        }

        public string FnTimeFrame(bool includeTableName = false)
        {
            var fd = "Time_Frame";
            if (includeTableName) fd = "WorkOrderActiveWorkCenter." + fd;
            return fd;
        }

        /// <summary>
        /// FnOrderGUID() returns "OrderGUID"; FnOrderGUID(true) returns
        /// "WorkOrderActiveWorkCenter.OrderGUID".
        /// </summary>
        public string FnOrderGUID(bool includeTableName = false)
        {
            var fd = "OrderGUID";
            if (includeTableName) fd = "WorkOrderActiveWorkCenter." + fd;
            return fd;
        }

        public string FnSentToUserGUID(bool includeTableName = false)
        {
            var fd = "SentToUserGUID";
            if (includeTableName) fd = "WorkOrderActiveWorkCenter." + fd;
            return fd;
        }

        public string FnAssignedUser(bool includeTableName = false)
        {
            var fd = "AssignedUser";
            if (includeTableName) fd = "WorkOrderActiveWorkCenter." + fd;
            return fd;
        }
    }


    /// <summary>
    /// Implements only IDTOBase, not GUIDField; this view has no GUID column of its own, only
    /// OrderGUID and WorkCenterGUID.
    /// </summary>
    [Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkCenterName), Unique.Lib.NPoco.Column(SchemaDef.FdWorkCenterName)]
        public string WorkCenterName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkCenterGUID), Unique.Lib.NPoco.Column(SchemaDef.FdWorkCenterGUID)]
        public Guid WorkCenterGUID { get; set; }


        /// <summary>
        /// TimeFrame is a byte, so it holds values 0 to 255 only.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTimeFrame), Unique.Lib.NPoco.Column(SchemaDef.FdTimeFrame)]
        public byte TimeFrame { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderGUID), Unique.Lib.NPoco.Column(SchemaDef.FdOrderGUID)]
        public Guid OrderGUID { get; set; }


        /// <summary>
        /// SentToUserGUID is nullable while WorkCenterGUID and OrderGUID are not, so only this
        /// identifier can come back null and needs a check before use.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSentToUserGUID), Unique.Lib.NPoco.Column(SchemaDef.FdSentToUserGUID)]
        public Guid? SentToUserGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAssignedUser), Unique.Lib.NPoco.Column(SchemaDef.FdAssignedUser)]
        public string AssignedUser { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone; every property is a value type, a nullable value type
        /// or a string, so the copy shares no mutable state.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }


    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }
}
