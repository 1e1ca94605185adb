/*
 * Maps a SystemNewRecordReference row, keyed by a single GUID and also exposed through GUIDField,
 * for NPoco and the DtoReflection layer. It also provides a shallow Copy and an IsMatch check. The
 * row carries a VersionStamp row-version column that IsMatch leaves out.
 */
namespace Unique.DTO.Table.SystemNewRecordReference
{
    using System;
    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.DTO;
 
    using Unique.Lib.NPoco;
    using DtoReflection = Unique.Utilities.DTO.Reflection;
    using NPoco = Unique.Lib.NPoco;

    /************************************************
     *  SystemNewRecordReference                               *
     ************************************************/

    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName("SystemNewRecordReference"), NPoco.PrimaryKey("GUID"), NPoco.ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField

    {
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column(SchemaDef.FdGUID), NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [DtoReflection.Column(SchemaDef.FdMetadataKey), NPoco.Column(SchemaDef.FdMetadataKey)]
        public string MetadataKey { get; set; }

        [DtoReflection.Column(SchemaDef.FdParentRecordTypes), NPoco.Column(SchemaDef.FdParentRecordTypes)]
        public string ParentRecordTypes { get; set; }

        [DtoReflection.Column(SchemaDef.FdUserGUID), NPoco.Column(SchemaDef.FdUserGUID)]
        public System.Guid UserGUID { get; set; }

        /// <summary>
        /// ParentGUID is held as a string, not a Guid, so two spellings of the same id, such as
        /// upper- and lower-case hex, fail IsMatch.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdParentGUID), NPoco.Column(SchemaDef.FdParentGUID)]
        public string ParentGUID { get; set; }


  

        /// <summary>
        /// VersionColumn with VersionColumnType.RowVersion tells NPoco this is the row's version
        /// value. DtoReflection.NotUpdateable is also set on it.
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
        /// Compares the five data columns and skips VersionStamp, so two reads that differ only in
        /// VersionStamp still match. Strings compare exactly, and null equals only null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.MetadataKey != second.MetadataKey) { return false; }
            if (first.ParentRecordTypes != second.ParentRecordTypes) { return false; }
            if (first.UserGUID != second.UserGUID) { return false; }
            if (first.ParentGUID != second.ParentGUID) { return false; }
            return true;
        }
    }




}
