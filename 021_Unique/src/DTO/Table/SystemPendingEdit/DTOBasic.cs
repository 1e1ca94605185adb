/*
 * Maps a SystemPendingEdit row, keyed by its own GUID, for NPoco and the DtoReflection layer. Each
 * row links a UserGUID and a SystemRecordReferenceGUID to a FieldName. It carries JSONData text, a
 * CellError string, a last-modified time and two nullable GUIDs. Copy gives an independent shallow
 * clone, and IsMatch compares every column except VersionStamp.
 */
namespace Unique.DTO.Table.SystemPendingEdit
{
    using System;
    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.DTO;
 
    using Unique.Lib.NPoco;
    using DtoReflection = Unique.Utilities.DTO.Reflection;
    using NPoco = Unique.Lib.NPoco;

    /************************************************
     *  SystemPendingEdit                               *
     ************************************************/

    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName("SystemPendingEdit"), NPoco.PrimaryKey("GUID"), NPoco.ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField

    {
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column(SchemaDef.FdGUID), NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [DtoReflection.Column(SchemaDef.FdUserGUID), NPoco.Column(SchemaDef.FdUserGUID)]
        public System.Guid UserGUID { get; set; }

        [DtoReflection.Column(SchemaDef.FdSystemRecordReferenceGUID), NPoco.Column(SchemaDef.FdSystemRecordReferenceGUID)]
        public System.Guid SystemRecordReferenceGUID { get; set; }

        /// <summary>
        /// RootGUID may be null. Nullable&lt;Guid&gt; comparison in IsMatch treats two nulls as
        /// equal and null against any value as a mismatch.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdRootGUID), NPoco.Column(SchemaDef.FdRootGUID)]
        public Nullable<System.Guid> RootGUID { get; set; }

        [DtoReflection.Column(SchemaDef.FdFieldName), NPoco.Column(SchemaDef.FdFieldName)]
        public string FieldName { get; set; }

        /// <summary>
        /// IsMatch compares this DateTime by ticks alone, so values with equal ticks match whatever
        /// their Kind.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdLastModifiedDateTime), NPoco.Column(SchemaDef.FdLastModifiedDateTime)]
        public System.DateTime LastModifiedDateTime { get; set; }

        /// <summary>
        /// JSONData is stored and compared as raw text, so "{}" and "{ }" count as different in
        /// IsMatch.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdJSONData), NPoco.Column(SchemaDef.FdJSONData)]
        public string JSONData { get; set; }

        [DtoReflection.Column(SchemaDef.FdSystemBulkEditGUID), NPoco.Column(SchemaDef.FdSystemBulkEditGUID)]
        public Nullable<System.Guid> SystemBulkEditGUID { get; set; }

        [DtoReflection.Column(SchemaDef.FdCellError), NPoco.Column(SchemaDef.FdCellError)]
        public string CellError { get; set; }


  

        /// <summary>
        /// NPoco sees this as a RowVersion column. It is also marked DtoReflection.NotUpdateable,
        /// and IsMatch ignores it.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdVersionStamp), DtoReflection.NotUpdateable, NPoco.VersionColumn("VersionStamp", NPoco.VersionColumnType.RowVersion)]
        public Int64 VersionStamp { get; set; }



        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Checks nine columns in declaration order and returns false at the first difference. A
        /// null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.UserGUID != second.UserGUID) { return false; }
            if (first.SystemRecordReferenceGUID != second.SystemRecordReferenceGUID) { return false; }
            if (first.RootGUID != second.RootGUID) { return false; }
            if (first.FieldName != second.FieldName) { return false; }
            if (first.LastModifiedDateTime != second.LastModifiedDateTime) { return false; }
            if (first.JSONData != second.JSONData) { return false; }
            if (first.SystemBulkEditGUID != second.SystemBulkEditGUID) { return false; }
            if (first.CellError != second.CellError) { return false; }
            return true;
        }
    }




}
