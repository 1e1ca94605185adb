/*
 * Maps a SystemRecentList row, keyed by its own GUID, for NPoco and the DtoReflection layer. A row
 * links a UserGUID to a record given by RecordType text and RecordGUID, with a LookupKey, a
 * DisplayHeading, a last-access time and JSONData. Copy clones it shallowly, and IsMatch compares
 * every column except VersionStamp.
 */
namespace Unique.DTO.Table.SystemRecentList
{
    using System;
    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.DTO;
 
    using Unique.Lib.NPoco;
    using DtoReflection = Unique.Utilities.DTO.Reflection;
    using NPoco = Unique.Lib.NPoco;

    /************************************************
     *  SystemRecentList                               *
     ************************************************/

    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName("SystemRecentList"), NPoco.PrimaryKey("GUID"), NPoco.ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField

    {
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column(SchemaDef.FdGUID), NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [DtoReflection.Column(SchemaDef.FdUserGUID), NPoco.Column(SchemaDef.FdUserGUID)]
        public System.Guid UserGUID { get; set; }

        [DtoReflection.Column(SchemaDef.FdRecordType), NPoco.Column(SchemaDef.FdRecordType)]
        public string RecordType { get; set; }

        [DtoReflection.Column(SchemaDef.FdRecordGUID), NPoco.Column(SchemaDef.FdRecordGUID)]
        public System.Guid RecordGUID { get; set; }

        [DtoReflection.Column(SchemaDef.FdLookupKey), NPoco.Column(SchemaDef.FdLookupKey)]
        public string LookupKey { get; set; }

        [DtoReflection.Column(SchemaDef.FdDisplayHeading), NPoco.Column(SchemaDef.FdDisplayHeading)]
        public string DisplayHeading { get; set; }

        /// <summary>
        /// IsMatch compares this DateTime by ticks only, so values with equal ticks match
        /// regardless of their Kind.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdLastAccessDateTime), NPoco.Column(SchemaDef.FdLastAccessDateTime)]
        public System.DateTime LastAccessDateTime { get; set; }

        [DtoReflection.Column(SchemaDef.FdJSONData), NPoco.Column(SchemaDef.FdJSONData)]
        public string JSONData { get; set; }


  

        /// <summary>
        /// This is an NPoco row-version column, also NotUpdateable for DtoReflection, and is left
        /// out of IsMatch.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdVersionStamp), DtoReflection.NotUpdateable, NPoco.VersionColumn("VersionStamp", NPoco.VersionColumnType.RowVersion)]
        public Int64 VersionStamp { get; set; }



        /// <summary>
        /// All fields are value types or strings, so the copy can be edited without touching the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Stops at the first of eight differing columns. For example, DisplayHeading "Home"
        /// against "home" is a mismatch, since strings compare case-sensitively. A null argument
        /// throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.UserGUID != second.UserGUID) { return false; }
            if (first.RecordType != second.RecordType) { return false; }
            if (first.RecordGUID != second.RecordGUID) { return false; }
            if (first.LookupKey != second.LookupKey) { return false; }
            if (first.DisplayHeading != second.DisplayHeading) { return false; }
            if (first.LastAccessDateTime != second.LastAccessDateTime) { return false; }
            if (first.JSONData != second.JSONData) { return false; }
            return true;
        }
    }




}
