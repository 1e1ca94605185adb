/*
 * Describes the WorkOrderCenterName view, which pairs an OrderWorkCenterGUID with a
 * Work_Center_Name. SchemaDef and SchemaName give its two column names, and SchemaName can prefix
 * them with the view name, e.g. FnWorkCenterName(true) gives
 * "WorkOrderCenterName.Work_Center_Name". DTOBasic maps one row, and Query reads rows as DTOBasic
 * through CommonQuery.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.WorkOrderCenterName
{
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkOrderCenterName";
        public const string FdOrderWorkCenterGUID = "OrderWorkCenterGUID";
        public const string FdWorkCenterName = "Work_Center_Name";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "WorkOrderCenterName";
        }

        public string FnOrderWorkCenterGUID(bool includeTableName = false)
        {
            var result = "OrderWorkCenterGUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnWorkCenterName(bool includeTableName = false)
        {
            var result = "Work_Center_Name";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }
    }

    /// <summary>
    /// Has no GUID column and does not implement GUIDField. Both properties are nullable, so a row
    /// may carry a name with no id or neither value.
    /// </summary>
    [Serializable()]
    [TableOrView("WorkOrderCenterName"), TableName("WorkOrderCenterName"), ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.Column("OrderWorkCenterGUID"), Unique.Lib.NPoco.Column("OrderWorkCenterGUID")]
        public System.Guid? OrderWorkCenterGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Work_Center_Name"), Unique.Lib.NPoco.Column("Work_Center_Name")]
        public string WorkCenterName { get; set; }

        /// <summary>
        /// Both properties are a Guid? and a string, so the MemberwiseClone copy shares nothing
        /// that can be changed in place.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery <DTOBasic>
    {
    }

}
