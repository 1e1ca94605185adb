/*
 * Maps rows of the WorkPackageDescriptionField view, a key and its request notes, onto DTOBasic,
 * with SchemaDef supplying the names as constants and SchemaName as optionally view-qualified
 * strings.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using DtoReflection = Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkPackageDescriptionField
{
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkPackageDescriptionField";
        public const string FdGUID = "GUID";
        public const string FdRequestNotes = "Request_Notes";
    }


    public class SchemaName
    {
        public string TableOrViewName() => "WorkPackageDescriptionField";
        public string FnGUID(bool includeTableName = false) =>
            includeTableName ? "WorkPackageDescriptionField.GUID" : "GUID";
        public string FnRequestNotes(bool includeTableName = false) =>
            includeTableName ? "WorkPackageDescriptionField.Request_Notes" : "Request_Notes";
    }


    /// <summary>
    /// Both table attributes take the SchemaDef constant, and ExplicitColumns limits NPoco to the
    /// properties marked with its Column attribute.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic:
        IDTOBase, GUIDField
    {
        [DtoReflection.Column("GUID"), NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        [DtoReflection.Column("Request_Notes"), NPoco.Column(SchemaDef.FdRequestNotes)]
        public string RequestNotes { get; set; }
        #region Deep Copy

        /// <summary>
        /// MemberwiseClone copies a Guid and an immutable string, so the copy shares nothing that
        /// can change.
        /// </summary>
        public DTOBasic Copy() => (DTOBasic)MemberwiseClone();
        #endregion
    }

}
