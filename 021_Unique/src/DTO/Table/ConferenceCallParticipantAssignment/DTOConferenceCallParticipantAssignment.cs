/*
 * Maps the ConferenceCallParticipantAssignment table, one row per GUID, and gives callers four
 * tools over it. SchemaDef supplies constant column names that the DTOBasic attributes consume,
 * and SchemaName returns the same names at run time, optionally table-qualified. Compare checks
 * two DTOBasic rows field by field, and Query hands out a helper typed on DTOBasic and SchemaName.
 * Adding a column means touching all four: a constant, a SchemaName method, a property and an
 * IsMatch line. Without that IsMatch line, two rows that differ only in the new column will still
 * report as matching.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using static Unique.DTO.Table.ConferenceCallParticipantAssignment.SchemaDef;

namespace Unique.DTO.Table.ConferenceCallParticipantAssignment
{
    /// <summary>
    /// Constants, because attribute arguments must be compile-time constants; SchemaName repeats
    /// these literals by hand, so the two lists have to be kept identical.
    /// </summary>
    public class SchemaDef 
    {
        public const string TableOrViewName = "ConferenceCallParticipantAssignment";
        public const string FdGUID = "GUID";
        public const string FdConferenceCallDetailGUID = "Conference_Call_Detail_GUID";
        public const string FdParticipantGUID = "ParticipantGUID";
        public const string FdNotAvailable = "Not_Available";
        public const string FdNoAnswer = "No_Answer";
        public const string FdParticipantName = "Participant_Name";
        public const string FdParticipantPhoneNumber = "Participant_Phone_Number";
        public const string FdConnectDateTime = "Connect_Date_Time";
        public const string FdUTCConnectDateTime = "UTC_Connect_Date_Time";
        public const string FdCallRecordGUID = "CallRecordGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ConferenceCallParticipantAssignment" ;
        }
        /// <summary>
        /// FnGUID() returns GUID and FnGUID(true) returns ConferenceCallParticipantAssignment.GUID;
        /// the qualified form tells columns apart when several of these tables, each with its own
        /// GUID column, appear in one query.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var result = "GUID";
            if (includeTableName)
            {
                result = "ConferenceCallParticipantAssignment." + result;
            }

            return result;
        }
        public string FnConferenceCallDetailGUID(bool includeTableName = false)
        {
            var result = "Conference_Call_Detail_GUID";
            if (includeTableName)
            {
                result = "ConferenceCallParticipantAssignment." + result;
            }

            return result;
        }
        public string FnParticipantGUID(bool includeTableName = false)
        {
            var result = "ParticipantGUID";
            if (includeTableName)
            {
                result = "ConferenceCallParticipantAssignment." + result;
            }

            return result;
        }
        public string FnNotAvailable(bool includeTableName = false)
        {
            var result = "Not_Available";
            if (includeTableName)
            {
                result = "ConferenceCallParticipantAssignment." + result;
            }

            return result;
        }
        public string FnNoAnswer(bool includeTableName = false)
        {
            var result = "No_Answer";
            if (includeTableName)
            {
                result = "ConferenceCallParticipantAssignment." + result;
            }

            return result;
        }
        public string FnParticipantName(bool includeTableName = false)
        {
            var result = "Participant_Name";
            if (includeTableName)
            {
                result = "ConferenceCallParticipantAssignment." + result;
            }

            return result;
        }
        public string FnParticipantPhoneNumber(bool includeTableName = false)
        {
            var result = "Participant_Phone_Number";
            if (includeTableName)
            {
                result = "ConferenceCallParticipantAssignment." + result;
            }

            return result;
        }
        public string FnConnectDateTime(bool includeTableName = false)
        {
            var result = "Connect_Date_Time";
            if (includeTableName)
            {
                result = "ConferenceCallParticipantAssignment." + result;
            }

            return result;
        }
        public string FnUTCConnectDateTime(bool includeTableName = false)
        {
            var result = "UTC_Connect_Date_Time";
            if (includeTableName)
            {
                result = "ConferenceCallParticipantAssignment." + result;
            }

            return result;
        }
        public string FnCallRecordGUID(bool includeTableName = false)
        {
            var result = "CallRecordGUID";
            if (includeTableName)
            {
                result = "ConferenceCallParticipantAssignment." + result;
            }

            return result;
        }
    }

    /// <summary>
    /// This is a Basic Class will all Basic column
    /// </summary>
    [Serializable]
    [TableOrView(TableOrViewName)]
    [TableName(TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(FdGUID)]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(FdGUID)]
        [Unique.Lib.NPoco.Column(FdGUID)]
        public Guid GUID { get; set; }
        /// <summary>
        /// Not nullable, so a new instance starts at Guid.Empty, while the Guid? columns below
        /// start at null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(FdConferenceCallDetailGUID)]
        [Unique.Lib.NPoco.Column(FdConferenceCallDetailGUID)]
        public Guid ConferenceCallDetailGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdParticipantGUID)]
        [Unique.Lib.NPoco.Column(FdParticipantGUID)]
        public Guid? ParticipantGUID { get; set; }
        /// <summary>
        /// bool? has three states (true, false and null), and IsMatch treats null as equal only to
        /// null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(FdNotAvailable)]
        [Unique.Lib.NPoco.Column(FdNotAvailable)]
        public bool? NotAvailable { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdNoAnswer)]
        [Unique.Lib.NPoco.Column(FdNoAnswer)]
        public bool? NoAnswer { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdParticipantName)]
        [Unique.Lib.NPoco.Column(FdParticipantName)]
        public string ParticipantName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdParticipantPhoneNumber)]
        [Unique.Lib.NPoco.Column(FdParticipantPhoneNumber)]
        public string ParticipantPhoneNumber { get; set; }
        /// <summary>
        /// ConnectDateTime and UTCConnectDateTime are separate columns, and nothing in this class
        /// keeps the two consistent with each other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(FdConnectDateTime)]
        [Unique.Lib.NPoco.Column(FdConnectDateTime)]
        public DateTime? ConnectDateTime { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdUTCConnectDateTime)]
        [Unique.Lib.NPoco.Column(FdUTCConnectDateTime)]
        public DateTime? UTCConnectDateTime { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdCallRecordGUID)]
        [Unique.Lib.NPoco.Column(FdCallRecordGUID)]
        public Guid? CallRecordGUID { get; set; }

        /// <summary>
        /// Create a Copy of the Current Instance.
        /// Exluding any foregin reference
        /// </summary>
        public DTOBasic Copy()
        {
            // Shallow copy: all properties are value types or immutable strings, so edits to the
            // copy do not reach the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first field that differs, in declaration order, and true only when
        /// all ten fields are equal. Both arguments must be non-null, because a null one throws
        /// NullReferenceException on the first property access.
        /// </summary>
        static public bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID) return false;
			if (first.ConferenceCallDetailGUID != second.ConferenceCallDetailGUID) return false;
			// The lifted != on nullable types counts two nulls as equal, and null against any
			// value as different.
			if(first.ParticipantGUID != second.ParticipantGUID) return false;
			if(first.NotAvailable != second.NotAvailable) return false;
			if(first.NoAnswer != second.NoAnswer) return false;
			// String != compares content ordinally and case-sensitively, so "Smith" and "smith"
			// differ, and null differs from an empty string.
			if (first.ParticipantName != second.ParticipantName) return false;
			if (first.ParticipantPhoneNumber != second.ParticipantPhoneNumber) return false;
			// DateTime equality compares tick counts only, so two values with equal ticks but
			// different Kind, Local against Utc, still count as equal.
			if(first.ConnectDateTime != second.ConnectDateTime) return false;
			if(first.UTCConnectDateTime != second.UTCConnectDateTime) return false;
			if(first.CallRecordGUID != second.CallRecordGUID) return false;
			return true;
		}

    }


    /// <summary>
    /// Inherits from CommonTableQuery&lt;DTOBasic&gt; and adds only GetHelper.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on every call, so no helper instance is shared between
        /// callers.
        /// </summary>
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
