/*
 * Maps the TDMToVoipTranslationItems table, whose rows hold a GUID key, a
 * TDMToVoipTranslationMainGuid value and two text columns, OriginalValue and TranslatedValue.
 * SchemaDef and SchemaName give the table and column names as literals, DTOBasic carries a row
 * under two matching attribute sets, Compare tests two rows for equal values and Query returns a
 * helper typed with DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.TDMToVoipTranslationItems {
	public class SchemaDef {
		public const string TableOrViewName = "TDMToVoipTranslationItems";

        public const string FdGUID = "GUID";
        public const string FdTDMToVoipTranslationMainGuid = "TDMToVoipTranslationMainGuid";
        public const string FdOriginalValue = "OriginalValue";
        public const string FdTranslatedValue = "TranslatedValue";
    }
    
    public class SchemaName {
		 public string TableOrViewName() {return "TDMToVoipTranslationItems";}

        /// <summary>
        /// These column names have no underscores, so FnOriginalValue(true) gives
        /// "TDMToVoipTranslationItems.OriginalValue", the same text as the property name with the
        /// table prefixed.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string names = "GUID";
            if (includeTableName) names = "TDMToVoipTranslationItems." + names;
            return names;
        }

        public string FnTDMToVoipTranslationMainGuid(bool includeTableName = false)
        {
            string names = "TDMToVoipTranslationMainGuid";
            if (includeTableName) names = "TDMToVoipTranslationItems." + names;
            return names;
        }

        public string FnOriginalValue(bool includeTableName = false)
        {
            string names = "OriginalValue";
            if (includeTableName) names = "TDMToVoipTranslationItems." + names;
            return names;
        }

        public string FnTranslatedValue(bool includeTableName = false)
        {
            string names = "TranslatedValue";
            if (includeTableName) names = "TDMToVoipTranslationItems." + names;
            return names;
        }
        
    }
	
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("TDMToVoipTranslationItems")]
    [Unique.Lib.NPoco.TableName("TDMToVoipTranslationItems")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("TDMToVoipTranslationMainGuid")]
        [Unique.Utilities.DTO.Reflection.Column("TDMToVoipTranslationMainGuid")]
        public Guid TDMToVoipTranslationMainGuid { get; set; }

        /// <summary>
        /// OriginalValue and TranslatedValue are strings and may be null or empty; nothing in this
        /// class checks their content.
        /// </summary>
        [Unique.Lib.NPoco.Column("OriginalValue")]
        [Unique.Utilities.DTO.Reflection.Column("OriginalValue")]
        public string OriginalValue { get; set; }

        [Unique.Lib.NPoco.Column("TranslatedValue")]
        [Unique.Utilities.DTO.Reflection.Column("TranslatedValue")]
        public string TranslatedValue { get; set; }

        /// <summary>
        /// A shallow MemberwiseClone is enough for an independent copy here, since the two Guids
        /// are values and the two strings cannot be changed in place.
        /// </summary>
        public DTOBasic Copy() {
		  return (DTOBasic) this.MemberwiseClone();
		}
    }

    public class Compare
    {
        /// <summary>
        /// Values are checked in declaration order and the first difference returns false. The
        /// string columns compare ordinally and case-sensitively, so "a" and "A" do not match,
        /// while two nulls do. Passing null for either row throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.TDMToVoipTranslationMainGuid != second.TDMToVoipTranslationMainGuid) return false;
            if (first.OriginalValue != second.OriginalValue) return false;
            if (first.TranslatedValue != second.TranslatedValue) return false;

            return true;

        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery typed with this row class and SchemaName on every call.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, DTO.Table.TDMToVoipTranslationItems.SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, DTO.Table.TDMToVoipTranslationItems.SchemaName>();
        }
    }
}
