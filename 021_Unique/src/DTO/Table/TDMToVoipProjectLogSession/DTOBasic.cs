/*
 * Maps the TDMToVoipProjectLogSession table: SchemaDef and SchemaName give its name and five
 * column names, DTOBasic carries one row under attributes from two mapping namespaces, Compare
 * checks two rows property by property, and Query exposes a helper that pairs DTOBasic with
 * SchemaName. The column names are literal strings repeated in SchemaDef, SchemaName and both
 * attribute sets, so a rename has to touch each of them.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.TDMToVoipProjectLogSession {
	public class SchemaDef {
		public const string TableOrViewName = "TDMToVoipProjectLogSession";

        public const string FdGUID = "GUID";
        public const string FdProjectGuid = "ProjectGuid";
        public const string FdSessionDate = "Session_Date";
        public const string FdAffectedItemsCount = "Affected_Items_Count";
        public const string FdSessionDurationinSeconds = "Session_Duration_in_Seconds";
    }
    
    public class SchemaName {
		 public string TableOrViewName() {return "TDMToVoipProjectLogSession";}

        public string FnGUID(bool includeTableName = false)
        {
            string names = "GUID";
            if (includeTableName) names = "TDMToVoipProjectLogSession." + names;
            return names;
        }

        public string FnProjectGuid(bool includeTableName = false)
        {
            string names = "ProjectGuid";
            if (includeTableName) names = "TDMToVoipProjectLogSession." + names;
            return names;
        }

        public string FnSessionDate(bool includeTableName = false)
        {
            string names = "Session_Date";
            if (includeTableName) names = "TDMToVoipProjectLogSession." + names;
            return names;
        }

        public string FnAffectedItemsCount(bool includeTableName = false)
        {
            string names = "Affected_Items_Count";
            if (includeTableName) names = "TDMToVoipProjectLogSession." + names;
            return names;
        }

        public string FnSessionDurationinSeconds(bool includeTableName = false)
        {
            string names = "Session_Duration_in_Seconds";
            if (includeTableName) names = "TDMToVoipProjectLogSession." + names;
            return names;
        }
        
    }
	
    /// <summary>
    /// Each column is declared twice, through Unique.Lib.NPoco and Unique.Utilities.DTO.Reflection
    /// attributes, and both sets mark GUID as the primary key; the two sets must stay identical to
    /// each other and to SchemaDef.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("TDMToVoipProjectLogSession")]
    [Unique.Lib.NPoco.TableName("TDMToVoipProjectLogSession")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("ProjectGuid")]
        [Unique.Utilities.DTO.Reflection.Column("ProjectGuid")]
        public Guid ProjectGuid { get; set; }

        [Unique.Lib.NPoco.Column("Session_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Session_Date")]
        public DateTime SessionDate { get; set; }

        /// <summary>
        /// The count and the duration are nullable, so a row may carry no value for them, while
        /// GUID, ProjectGuid and SessionDate are value types that read as Guid.Empty and
        /// DateTime.MinValue when never set.
        /// </summary>
        [Unique.Lib.NPoco.Column("Affected_Items_Count")]
        [Unique.Utilities.DTO.Reflection.Column("Affected_Items_Count")]
        public int? AffectedItemsCount { get; set; }

        [Unique.Lib.NPoco.Column("Session_Duration_in_Seconds")]
        [Unique.Utilities.DTO.Reflection.Column("Session_Duration_in_Seconds")]
        public double? SessionDurationinSeconds { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy; since every property here is a value type, the
        /// copy shares nothing that can change with the original.
        /// </summary>
        public DTOBasic Copy() {
		  return (DTOBasic) this.MemberwiseClone();
		}
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first property that differs, in declaration order. The nullable
        /// properties use lifted comparison, so two nulls match but null against 0 does not, and
        /// two NaN durations do not match because NaN is unequal to itself. A null argument throws
        /// NullReferenceException on the first property access.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ProjectGuid != second.ProjectGuid) return false;
            if (first.SessionDate != second.SessionDate) return false;
            if (first.AffectedItemsCount != second.AffectedItemsCount) return false;
            if (first.SessionDurationinSeconds != second.SessionDurationinSeconds) return false;

            return true;

        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a fresh InstanceTableQuery on each call, typed with this file's DTOBasic and
        /// SchemaName; no instance is cached or shared between callers.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, DTO.Table.TDMToVoipProjectLogSession.SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, DTO.Table.TDMToVoipProjectLogSession.SchemaName>();
        }

    }
}
