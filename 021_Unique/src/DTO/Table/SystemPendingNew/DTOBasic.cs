/*
 * Maps a SystemPendingNew row, keyed by its own GUID, for NPoco and the DtoReflection layer. Each
 * row ties a SystemNewRecordReferenceGUID, SchemaKey and FieldName to a Value and a RawValue, with
 * a last-modified time and a cell error. Copy gives an independent clone, and IsMatch compares all
 * columns but VersionStamp.
 */
namespace Unique.DTO.Table.SystemPendingNew
{
    using System;
    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.DTO;
 
    using Unique.Lib.NPoco;
    using DtoReflection = Unique.Utilities.DTO.Reflection;
    using NPoco = Unique.Lib.NPoco;

    /************************************************
     *  SystemPendingNew                               *
     ************************************************/

    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName("SystemPendingNew"), NPoco.PrimaryKey("GUID"), NPoco.ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField

    {
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column(SchemaDef.FdGUID), NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [DtoReflection.Column(SchemaDef.FdSystemNewRecordReferenceGUID), NPoco.Column(SchemaDef.FdSystemNewRecordReferenceGUID)]
        public System.Guid SystemNewRecordReferenceGUID { get; set; }

        [DtoReflection.Column(SchemaDef.FdSchemaKey), NPoco.Column(SchemaDef.FdSchemaKey)]
        public string SchemaKey { get; set; }

        [DtoReflection.Column(SchemaDef.FdFieldName), NPoco.Column(SchemaDef.FdFieldName)]
        public string FieldName { get; set; }

        [DtoReflection.Column(SchemaDef.FdValue), NPoco.Column(SchemaDef.FdValue)]
        public string Value { get; set; }

        /// <summary>
        /// RawValue maps to the column "Raw_Value", the one column here whose name differs from its
        /// property, so SQL written by hand must use the column name.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdRawValue), NPoco.Column(SchemaDef.FdRawValue)]
        public string RawValue { get; set; }

        /// <summary>
        /// IsMatch compares this DateTime by ticks and ignores Kind.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdLastModifiedDateTime), NPoco.Column(SchemaDef.FdLastModifiedDateTime)]
        public System.DateTime LastModifiedDateTime { get; set; }

        [DtoReflection.Column(SchemaDef.FdCellError), NPoco.Column(SchemaDef.FdCellError)]
        public string CellError { get; set; }


  

        /// <summary>
        /// This is a row-version column for NPoco and is also NotUpdateable for DtoReflection;
        /// IsMatch skips it.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdVersionStamp), DtoReflection.NotUpdateable, NPoco.VersionColumn("VersionStamp", NPoco.VersionColumnType.RowVersion)]
        public Int64 VersionStamp { get; set; }



        /// <summary>
        /// All fields are value types or strings, so this shallow clone shares nothing mutable.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first of eight differing columns. For example, Value "10" against
        /// Value "10.0" is a mismatch, because the strings are compared as text.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.SystemNewRecordReferenceGUID != second.SystemNewRecordReferenceGUID) { return false; }
            if (first.SchemaKey != second.SchemaKey) { return false; }
            if (first.FieldName != second.FieldName) { return false; }
            if (first.Value != second.Value) { return false; }
            if (first.RawValue != second.RawValue) { return false; }
            if (first.LastModifiedDateTime != second.LastModifiedDateTime) { return false; }
            if (first.CellError != second.CellError) { return false; }
            return true;
        }
    }




}
