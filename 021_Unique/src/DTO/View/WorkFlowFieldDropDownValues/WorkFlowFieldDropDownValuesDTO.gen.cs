/*
 * Maps rows of WorkFlowFieldDropDownValues to DTOBasic, whose four properties are each tied to a
 * view column through constants in SchemaDef. SchemaName gives the same names as methods,
 * optionally prefixed with the view name for joins. Query ties the generic CommonQuery base to
 * this row type.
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

namespace Unique.DTO.View.WorkFlowFieldDropDownValues
{
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkFlowFieldDropDownValues";
        public const string FdName = "Name";
        public const string FdDataValue = "DataValue";
        public const string FdDataDescription = "DataDescription";
        public const string FdSortOrder = "SortOrder";

    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "WorkFlowFieldDropDownValues";
        }

        /// <summary>
        /// FnName(true) yields "WorkFlowFieldDropDownValues.Name"; the bare form "Name" is generic
        /// enough that qualifying it matters whenever another joined source also has a Name column.
        /// </summary>
        public string FnName(bool includeTableName = false)
        {
            var fd = "Name";
            if (includeTableName) fd = "WorkFlowFieldDropDownValues." + fd;
            return fd;
        }

        public string FnDataValue(bool includeTableName = false)
        {
            var fd = "DataValue";
            if (includeTableName) fd = "WorkFlowFieldDropDownValues." + fd;
            return fd;
        }

        public string FnDataDescription(bool includeTableName = false)
        {
            var fd = "DataDescription";
            if (includeTableName) fd = "WorkFlowFieldDropDownValues." + fd;
            return fd;
        }

        public string FnSortOrder(bool includeTableName = false)
        {
            var fd = "SortOrder";
            if (includeTableName) fd = "WorkFlowFieldDropDownValues." + fd;
            return fd;
        }

    }


    /// <summary>
    /// This row type has no GUID column and, unlike the DTOs here that have one, implements only
    /// IDTOBase and not GUIDField.
    /// </summary>
    [Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdName), Unique.Lib.NPoco.Column(SchemaDef.FdName)]
        public string Name { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDataValue), Unique.Lib.NPoco.Column(SchemaDef.FdDataValue)]
        public string DataValue { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDataDescription), Unique.Lib.NPoco.Column(SchemaDef.FdDataDescription)]
        public string DataDescription { get; set; }


        /// <summary>
        /// SortOrder is an int; nothing in this class orders values by it, so any sorting happens
        /// in the query that reads the view.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSortOrder), Unique.Lib.NPoco.Column(SchemaDef.FdSortOrder)]
        public int SortOrder { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone; with only strings and an int, changing the copy's
        /// properties never affects the original.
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
