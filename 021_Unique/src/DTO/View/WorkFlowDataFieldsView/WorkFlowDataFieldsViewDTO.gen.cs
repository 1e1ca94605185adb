/*
 * Maps rows of WorkFlowDataFieldsView to the DTOBasic class, using column names kept in SchemaDef
 * and, for building SQL text, in SchemaName. Each property carries two Column attributes, one from
 * the project's reflection namespace and one from the NPoco namespace, both fed the same constant
 * so they always name the same column. Query binds the shared CommonQuery base to DTOBasic.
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

namespace Unique.DTO.View.WorkFlowDataFieldsView
{
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkFlowDataFieldsView";
        public const string FdWorkFlowWorkCenterAssocGUID = "WorkFlowWorkCenterAssocGUID";
        public const string FdGroupName = "Group_Name";
        public const string FdFieldName = "Field_Name";
        public const string FdRequired = "Required";
        public const string FdPosition = "Position";

    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "WorkFlowDataFieldsView";
        }

        /// <summary>
        /// Returns "WorkFlowWorkCenterAssocGUID", or
        /// "WorkFlowDataFieldsView.WorkFlowWorkCenterAssocGUID" when includeTableName is true.
        /// </summary>
        public string FnWorkFlowWorkCenterAssocGUID(bool includeTableName = false)
        {
            var fd = "WorkFlowWorkCenterAssocGUID";
            if (includeTableName) fd = "WorkFlowDataFieldsView." + fd;
            return fd;
        }

        public string FnGroupName(bool includeTableName = false)
        {
            var fd = "Group_Name";
            if (includeTableName) fd = "WorkFlowDataFieldsView." + fd;
            return fd;
        }

        public string FnFieldName(bool includeTableName = false)
        {
            var fd = "Field_Name";
            if (includeTableName) fd = "WorkFlowDataFieldsView." + fd;
            return fd;
        }

        public string FnRequired(bool includeTableName = false)
        {
            var fd = "Required";
            if (includeTableName) fd = "WorkFlowDataFieldsView." + fd;
            return fd;
        }

        public string FnPosition(bool includeTableName = false)
        {
            var fd = "Position";
            if (includeTableName) fd = "WorkFlowDataFieldsView." + fd;
            return fd;
        }

    }


    /// <summary>
    /// Serializable lets the runtime serializer copy instances; ExplicitColumns limits mapping to
    /// properties that carry a Column attribute, so a property added without one is ignored by the
    /// mapper.
    /// </summary>
    [Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkFlowWorkCenterAssocGUID), Unique.Lib.NPoco.Column(SchemaDef.FdWorkFlowWorkCenterAssocGUID)]
        public Guid WorkFlowWorkCenterAssocGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGroupName), Unique.Lib.NPoco.Column(SchemaDef.FdGroupName)]
        public string GroupName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFieldName), Unique.Lib.NPoco.Column(SchemaDef.FdFieldName)]
        public string FieldName { get; set; }


        /// <summary>
        /// Required and Position are non-nullable value types, so these properties have no way to
        /// represent a NULL from the view.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRequired), Unique.Lib.NPoco.Column(SchemaDef.FdRequired)]
        public bool Required { get; set; }


        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPosition), Unique.Lib.NPoco.Column(SchemaDef.FdPosition)]
        public int Position { get; set; }

        /// <summary>
        /// Makes a shallow copy via MemberwiseClone; since every property is a Guid, string, bool
        /// or int, the copy shares nothing that can be changed in place, and edits to it leave the
        /// source untouched.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }


    /// <summary>
    /// Adds no members; CommonQuery supplies its behavior, with DTOBasic as its type argument.
    /// </summary>
    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }
}
