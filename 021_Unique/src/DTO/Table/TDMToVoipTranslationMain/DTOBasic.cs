/*
 * Maps the TDMToVoipTranslationMain table, which has only a GUID key and a Translation_Table_Name
 * text column. SchemaDef and SchemaName supply those names as text, DTOBasic holds one row,
 * Compare checks two rows for equal values and Query returns a typed helper.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.TDMToVoipTranslationMain {
	public class SchemaDef {
		public const string TableOrViewName = "TDMToVoipTranslationMain";

        public const string FdGUID = "GUID";
        public const string FdTranslationTableName = "Translation_Table_Name";
    }
    
    public class SchemaName {
		 public string TableOrViewName() {return "TDMToVoipTranslationMain";}

        public string FnGUID(bool includeTableName = false)
        {
            string names = "GUID";
            if (includeTableName) names = "TDMToVoipTranslationMain." + names;
            return names;
        }

        /// <summary>
        /// FnTranslationTableName(true) gives "TDMToVoipTranslationMain.Translation_Table_Name";
        /// the column name keeps its underscores while the property name drops them.
        /// </summary>
        public string FnTranslationTableName(bool includeTableName = false)
        {
            string names = "Translation_Table_Name";
            if (includeTableName) names = "TDMToVoipTranslationMain." + names;
            return names;
        }
        
    }
	
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("TDMToVoipTranslationMain")]
    [Unique.Lib.NPoco.TableName("TDMToVoipTranslationMain")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Translation_Table_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Translation_Table_Name")]
        public string TranslationTableName { get; set; }

        /// <summary>
        /// The shallow clone copies the Guid value and the string reference; because strings are
        /// immutable, the copy can be changed without touching the original.
        /// </summary>
        public DTOBasic Copy() {
		  return (DTOBasic) this.MemberwiseClone();
		}
    }

    public class Compare
    {
        /// <summary>
        /// Matches only when both the key and the name are equal, comparing the name ordinally and
        /// case-sensitively; a null row argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.TranslationTableName != second.TranslationTableName) return false;

            return true;

        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, DTO.Table.TDMToVoipTranslationMain.SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, DTO.Table.TDMToVoipTranslationMain.SchemaName>();
        }

    }
}
