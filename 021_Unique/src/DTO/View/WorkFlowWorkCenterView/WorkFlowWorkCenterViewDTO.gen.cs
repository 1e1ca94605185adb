/*
 * Maps rows of WorkFlowWorkCenterView to DTOBasic, one property per column. Column names are kept
 * as SchemaDef constants for the Column attributes and as SchemaName methods for building SQL
 * text, optionally qualified by the view name. Query binds the shared CommonQuery base to this
 * type. The strings must match the view exactly, since both Column attributes name columns only
 * through them.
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

namespace Unique.DTO.View.WorkFlowWorkCenterView
{
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkFlowWorkCenterView";
        public const string FdGUID = "GUID";
        public const string FdWorkFlowGUID = "WorkFlowGUID";
        /// <summary>
        /// This view spells the column Work_Center_Name, while WorkCenterView uses WorkCenterName,
        /// so use the constant from the namespace of the view being read.
        /// </summary>
        public const string FdWorkCenterName = "Work_Center_Name";
        public const string FdTimeFrame = "Time_Frame";
        public const string FdOptionalStop = "Optional_Stop";
        public const string FdPositionInTimeFrame = "PositionInTimeFrame";

    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "WorkFlowWorkCenterView";
        }

        public string FnGUID(bool includeTableName = false)
        {
            var fd = "GUID";
            if (includeTableName) fd = "WorkFlowWorkCenterView." + fd;
            return fd;
        }

        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            var fd = "WorkFlowGUID";
            if (includeTableName) fd = "WorkFlowWorkCenterView." + fd;
            return fd;
        }

        /// <summary>
        /// FnWorkCenterName(true) gives "WorkFlowWorkCenterView.Work_Center_Name".
        /// </summary>
        public string FnWorkCenterName(bool includeTableName = false)
        {
            var fd = "Work_Center_Name";
            if (includeTableName) fd = "WorkFlowWorkCenterView." + fd;
            return fd;
        }

        /// <summary>
        /// Prefixing is plain concatenation with a dot; no brackets or quoting are added.
        /// </summary>
        public string FnTimeFrame(bool includeTableName = false)
        {
            var fd = "Time_Frame";
            if (includeTableName) fd = "WorkFlowWorkCenterView." + fd;
            return fd;
        }

        public string FnOptionalStop(bool includeTableName = false)
        {
            var fd = "Optional_Stop";
            if (includeTableName) fd = "WorkFlowWorkCenterView." + fd;
            return fd;
        }

        public string FnPositionInTimeFrame(bool includeTableName = false)
        {
            var fd = "PositionInTimeFrame";
            if (includeTableName) fd = "WorkFlowWorkCenterView." + fd;
            return fd;
        }

    }


    [Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkFlowGUID), Unique.Lib.NPoco.Column(SchemaDef.FdWorkFlowGUID)]
        public Guid WorkFlowGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkCenterName), Unique.Lib.NPoco.Column(SchemaDef.FdWorkCenterName)]
        public string WorkCenterName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTimeFrame), Unique.Lib.NPoco.Column(SchemaDef.FdTimeFrame)]
        public byte TimeFrame { get; set; }


        /// <summary>
        /// OptionalStop is bool?, so it can carry a NULL from the view; callers must check HasValue
        /// or supply a default before using it as a flag.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOptionalStop), Unique.Lib.NPoco.Column(SchemaDef.FdOptionalStop)]
        public bool? OptionalStop { get; set; }


        /// <summary>
        /// PositionInTimeFrame is a byte, limiting it to 0 through 255, the same range as
        /// TimeFrame.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPositionInTimeFrame), Unique.Lib.NPoco.Column(SchemaDef.FdPositionInTimeFrame)]
        public byte PositionInTimeFrame { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone; all properties are value types or strings, so the copy
        /// is independent of the source.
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
