/*
 * Maps rows of WorkFlowWorkCenterTimeFrames, three columns, to DTOBasic. The column names are kept
 * both as SchemaDef constants and as SchemaName methods that can prefix the view name. Query binds
 * CommonQuery to DTOBasic.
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

namespace Unique.DTO.View.WorkFlowWorkCenterTimeFrames
{
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkFlowWorkCenterTimeFrames";
        public const string FdGUID = "GUID";
        public const string FdWorkFlowGUID = "WorkFlowGUID";
        /// <summary>
        /// The property for this column is TimeFrame, but the column itself is Time_Frame, so
        /// lookups by name must use this string.
        /// </summary>
        public const string FdTimeFrame = "Time_Frame";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "WorkFlowWorkCenterTimeFrames";
        }

        public string FnGUID(bool includeTableName = false)
        {
            var fd = "GUID";
            if (includeTableName) fd = "WorkFlowWorkCenterTimeFrames." + fd;
            return fd;
        }

        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            var fd = "WorkFlowGUID";
            if (includeTableName) fd = "WorkFlowWorkCenterTimeFrames." + fd;
            return fd;
        }

        public string FnTimeFrame(bool includeTableName = false)
        {
            var fd = "Time_Frame";
            if (includeTableName) fd = "WorkFlowWorkCenterTimeFrames." + fd;
            return fd;
        }
    }


    /// <summary>
    /// Implements GUIDField in addition to IDTOBase and declares a GUID property as its first
    /// column.
    /// </summary>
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


        /// <summary>
        /// Declared as byte, so a Time_Frame value outside 0 to 255 cannot be held by this
        /// property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTimeFrame), Unique.Lib.NPoco.Column(SchemaDef.FdTimeFrame)]
        public byte TimeFrame { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone; all three properties are value types, so the copy is
        /// fully independent.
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
