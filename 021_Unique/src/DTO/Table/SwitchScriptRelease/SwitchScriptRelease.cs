/*
 * Describes the SwitchScriptRelease table through column-name constants, a SchemaName class that
 * returns them bare or table-qualified, an NPoco-mapped DTOBasic, a comparer and a query entry
 * point. Release_Number is the primary key, and GUID is an ordinary column that DTOBasic still
 * exposes through GUIDField. The six columns appear in SchemaDef, in DTOBasic's attributes and in
 * Compare, and all three must change together.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchScriptRelease
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchScriptRelease";
        public const string FdGUID = "GUID";
        public const string FdVersionNumber = "Version_Number";
        public const string FdReleaseNumber = "Release_Number";
        public const string FdReleasePhase = "ReleasePhase";
        public const string FdReleaseDate = "Release_Date";
        public const string FdReleaseNotes = "Release_Notes";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// With includeTableName true this gives "SwitchScriptRelease.GUID"; otherwise it gives
        /// "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdGUID;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnVersionNumber(bool includeTableName = false)
        {
            var output = SchemaDef.FdVersionNumber;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnReleaseNumber(bool includeTableName = false)
        {
            var output = SchemaDef.FdReleaseNumber;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnReleasePhase(bool includeTableName = false)
        {
            var output = SchemaDef.FdReleasePhase;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnReleaseDate(bool includeTableName = false)
        {
            var output = SchemaDef.FdReleaseDate;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnReleaseNotes(bool includeTableName = false)
        {
            var output = SchemaDef.FdReleaseNotes;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }

    }

    /// <summary>
    /// NPoco uses Release_Number as the key here, not GUID, so updates and deletes through NPoco
    /// find rows by release number.
    /// </summary>
    [Serializable()]
    [TableOrView("SwitchScriptRelease")]
    [NPoco.TableName("SwitchScriptRelease")]
    [NPoco.PrimaryKey("Release_Number")]
    [NPoco.ExplicitColumns]

    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Column("Version_Number")]
        [NPoco.Column("Version_Number")]
        public string VersionNumber { get; set; }
        /// <summary>
        /// The only property marked PrimaryKey; GUID above has no such mark.
        /// </summary>
        [PrimaryKey]
        [Column("Release_Number")]
        [NPoco.Column("Release_Number")]
        public int ReleaseNumber { get; set; }
        /// <summary>
        /// A byte, so it holds values from 0 to 255, and Compare checks it by number.
        /// </summary>
        [Column("ReleasePhase")]
        [NPoco.Column("ReleasePhase")]
        public byte ReleasePhase { get; set; }
        /// <summary>
        /// Not nullable. Compare uses DateTime equality, which compares ticks only and ignores
        /// Kind, so equal local and UTC ticks count as a match.
        /// </summary>
        [Column("Release_Date")]
        [NPoco.Column("Release_Date")]
        public DateTime ReleaseDate { get; set; }
        [Column("Release_Notes")]
        [NPoco.Column("Release_Notes")]
        public string ReleaseNotes { get; set; }

        /// <summary>
        /// Shallow copy: the value fields are duplicated, and the string fields share instances
        /// that cannot be changed.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Compare
    {

        /// <summary>
        /// Stops at the first column that differs; VersionNumber and ReleaseNotes are compared as
        /// exact, case-sensitive strings. A null argument throws a NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;

            else if (first.VersionNumber != second.VersionNumber) return false;

            else if (first.ReleaseNumber != second.ReleaseNumber) return false;

            else if (first.ReleasePhase != second.ReleasePhase) return false;

            else if (first.ReleaseDate != second.ReleaseDate) return false;

            else if (first.ReleaseNotes != second.ReleaseNotes) return false;

            else return true;
        }
    }

    /// <summary>
    /// Each call returns a new InstanceTableQuery that uses DTOBasic and this namespace's
    /// SchemaName as its type arguments.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
