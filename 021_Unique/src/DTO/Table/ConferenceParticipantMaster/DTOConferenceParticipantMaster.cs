/*
 * Maps the ConferenceParticipantMaster table, whose rows carry a name, phone number, rank and
 * location under a GUID key. The SchemaDef constants name the table and columns for the DTOBasic
 * attributes, and SchemaName returns the same names as strings, bare or table-qualified. Compare
 * tests two rows for equality across all five fields. Query exposes a helper typed on DTOBasic and
 * SchemaName.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using static Unique.DTO.Table.ConferenceParticipantMaster.SchemaDef;

namespace Unique.DTO.Table.ConferenceParticipantMaster
{
    /// <summary>
    /// These must stay const for use in the attributes below; the matching literals in SchemaName
    /// are written out separately and must agree with them.
    /// </summary>
    public class SchemaDef 
    {
        public const string TableOrViewName = "ConferenceParticipantMaster";
        public const string FdGUID = "GUID";
        public const string FdName = "Name";
        public const string FdPhoneNumber = "Phone_Number";
        public const string FdRank = "Rank";
        public const string FdLocation = "Location";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ConferenceParticipantMaster" ;
        }
        public string FnGUID(bool includeTableName = false)
        {
            var result = "GUID";
            if (includeTableName)
            {
                result = "ConferenceParticipantMaster." + result;
            }

            return result;
        }
        /// <summary>
        /// FnName() returns Name and FnName(true) returns ConferenceParticipantMaster.Name; the
        /// same prefix rule applies to every method here.
        /// </summary>
        public string FnName(bool includeTableName = false)
        {
            var result = "Name";
            if (includeTableName)
            {
                result = "ConferenceParticipantMaster." + result;
            }

            return result;
        }
        public string FnPhoneNumber(bool includeTableName = false)
        {
            var result = "Phone_Number";
            if (includeTableName)
            {
                result = "ConferenceParticipantMaster." + result;
            }

            return result;
        }
        public string FnRank(bool includeTableName = false)
        {
            var result = "Rank";
            if (includeTableName)
            {
                result = "ConferenceParticipantMaster." + result;
            }

            return result;
        }
        public string FnLocation(bool includeTableName = false)
        {
            var result = "Location";
            if (includeTableName)
            {
                result = "ConferenceParticipantMaster." + result;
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
        [Unique.Utilities.DTO.Reflection.Column(FdName)]
        [Unique.Lib.NPoco.Column(FdName)]
        public string Name { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdPhoneNumber)]
        [Unique.Lib.NPoco.Column(FdPhoneNumber)]
        public string PhoneNumber { get; set; }
        /// <summary>
        /// Rank is held as free text, so any string, including null or empty, is accepted.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(FdRank)]
        [Unique.Lib.NPoco.Column(FdRank)]
        public string Rank { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdLocation)]
        [Unique.Lib.NPoco.Column(FdLocation)]
        public string Location { get; set; }

        /// <summary>
        /// Create a Copy of the Current Instance.
        /// Exluding any foregin reference
        /// </summary>
        public DTOBasic Copy()
        {
            // Shallow copy; every property is a Guid or an immutable string, so the copy can be
            // edited independently.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Stops at the first unequal field and returns true only if all five match. The four
        /// string fields compare by ordinal, case-sensitive content, so "Lt" and "LT" differ and
        /// null differs from "". Neither argument may be null.
        /// </summary>
        static public bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID) return false;
			if (first.Name != second.Name) return false;
			if (first.PhoneNumber != second.PhoneNumber) return false;
			if (first.Rank != second.Rank) return false;
			if (first.Location != second.Location) return false;
			return true;
		}

    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a fresh InstanceTableQuery on each call; nothing is cached.
        /// </summary>
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
