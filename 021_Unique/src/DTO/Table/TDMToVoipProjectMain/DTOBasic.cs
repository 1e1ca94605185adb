/*
 * Maps the TDMToVoipProjectMain table, a row holding a project name and two Guid columns besides
 * its GUID key. SchemaDef and SchemaName spell out the table and column names, DTOBasic carries
 * one row, Compare tests two rows for equal values and Query returns a typed helper. The column
 * names are literal strings repeated in SchemaDef, SchemaName and both attribute sets on DTOBasic,
 * so they must be changed together.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.TDMToVoipProjectMain {
	public class SchemaDef {
		public const string TableOrViewName = "TDMToVoipProjectMain";

        public const string FdGUID = "GUID";
        public const string FdProjectName = "Project_Name";
        public const string FdAssociationSetforNew = "Association_Set_for_New";
        public const string FdAssociationSetforExisting = "Association_Set_for_Existing";
    }
    
    public class SchemaName {
		 public string TableOrViewName() {return "TDMToVoipProjectMain";}

        /// <summary>
        /// FnGUID(true) returns "TDMToVoipProjectMain.GUID" and FnGUID() returns "GUID"; the other
        /// Fn methods prefix their column in the same way.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string names = "GUID";
            if (includeTableName) names = "TDMToVoipProjectMain." + names;
            return names;
        }

        public string FnProjectName(bool includeTableName = false)
        {
            string names = "Project_Name";
            if (includeTableName) names = "TDMToVoipProjectMain." + names;
            return names;
        }

        public string FnAssociationSetforNew(bool includeTableName = false)
        {
            string names = "Association_Set_for_New";
            if (includeTableName) names = "TDMToVoipProjectMain." + names;
            return names;
        }

        public string FnAssociationSetforExisting(bool includeTableName = false)
        {
            string names = "Association_Set_for_Existing";
            if (includeTableName) names = "TDMToVoipProjectMain." + names;
            return names;
        }
        
    }
	
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("TDMToVoipProjectMain")]
    [Unique.Lib.NPoco.TableName("TDMToVoipProjectMain")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Project_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Project_Name")]
        public string ProjectName { get; set; }

        /// <summary>
        /// Both association columns are non-nullable Guid, so an unset value reads as Guid.Empty
        /// rather than null.
        /// </summary>
        [Unique.Lib.NPoco.Column("Association_Set_for_New")]
        [Unique.Utilities.DTO.Reflection.Column("Association_Set_for_New")]
        public Guid AssociationSetforNew { get; set; }

        [Unique.Lib.NPoco.Column("Association_Set_for_Existing")]
        [Unique.Utilities.DTO.Reflection.Column("Association_Set_for_Existing")]
        public Guid AssociationSetforExisting { get; set; }

        /// <summary>
        /// The clone is shallow, but ProjectName is an immutable string and the other properties
        /// are Guid values, so changing a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy() {
		  return (DTOBasic) this.MemberwiseClone();
		}
    }

    public class Compare
    {
        /// <summary>
        /// ProjectName is compared with the string operator, which tests characters ordinally and
        /// case-sensitively, and two null names count as equal. The first mismatch ends the check,
        /// and a null argument throws before any comparison is made.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ProjectName != second.ProjectName) return false;
            if (first.AssociationSetforNew != second.AssociationSetforNew) return false;
            if (first.AssociationSetforExisting != second.AssociationSetforExisting) return false;

            return true;

        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call returns a new helper bound to this table's DTOBasic and SchemaName.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, DTO.Table.TDMToVoipProjectMain.SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, DTO.Table.TDMToVoipProjectMain.SchemaName>();
        }

    }
}
