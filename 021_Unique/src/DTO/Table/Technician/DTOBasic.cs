/*
 * Maps the Technician table: a GUID key plus eight text columns for a name, an e-mail address, two
 * contact numbers and four misc values. SchemaDef and SchemaName hold the table and column names
 * as literals, DTOBasic carries one row under two matching attribute sets, Compare tests two rows
 * column by column, and Query hands out a helper typed with DTOBasic and SchemaName. A column
 * rename has to be repeated in SchemaDef, SchemaName and both attributes on the property.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.Technician {
	public class SchemaDef {
		public const string TableOrViewName = "Technician";

        public const string FdGUID = "GUID";
        /// <summary>
        /// The table and one of its columns share the name Technician, so TableOrViewName and
        /// FdTechnician hold the same text and are easy to confuse when building a query.
        /// </summary>
        public const string FdTechnician = "Technician";
        public const string FdEMailAddress = "EMail_Address";
        public const string FdPrimaryContactNumber = "Primary_Contact_Number";
        public const string FdSecondaryContactNumber = "Secondary_Contact_Number";
        public const string FdTechnicianMisc1 = "Technician_Misc_1";
        public const string FdTechnicianMisc2 = "Technician_Misc_2";
        public const string FdTechnicianMisc3 = "Technician_Misc_3";
        public const string FdTechnicianMisc4 = "Technician_Misc_4";
    }
    
    public class SchemaName {
		 public string TableOrViewName() {return "Technician";}

        public string FnGUID(bool includeTableName = false)
        {
            string names = "GUID";
            if (includeTableName) names = "Technician." + names;
            return names;
        }

        /// <summary>
        /// With includeTableName true this returns "Technician.Technician", table then column;
        /// without it the result is just "Technician", which reads the same as the table name.
        /// </summary>
        public string FnTechnician(bool includeTableName = false)
        {
            string names = "Technician";
            if (includeTableName) names = "Technician." + names;
            return names;
        }

        public string FnEMailAddress(bool includeTableName = false)
        {
            string names = "EMail_Address";
            if (includeTableName) names = "Technician." + names;
            return names;
        }

        public string FnPrimaryContactNumber(bool includeTableName = false)
        {
            string names = "Primary_Contact_Number";
            if (includeTableName) names = "Technician." + names;
            return names;
        }

        public string FnSecondaryContactNumber(bool includeTableName = false)
        {
            string names = "Secondary_Contact_Number";
            if (includeTableName) names = "Technician." + names;
            return names;
        }

        public string FnTechnicianMisc1(bool includeTableName = false)
        {
            string names = "Technician_Misc_1";
            if (includeTableName) names = "Technician." + names;
            return names;
        }

        public string FnTechnicianMisc2(bool includeTableName = false)
        {
            string names = "Technician_Misc_2";
            if (includeTableName) names = "Technician." + names;
            return names;
        }

        public string FnTechnicianMisc3(bool includeTableName = false)
        {
            string names = "Technician_Misc_3";
            if (includeTableName) names = "Technician." + names;
            return names;
        }

        public string FnTechnicianMisc4(bool includeTableName = false)
        {
            string names = "Technician_Misc_4";
            if (includeTableName) names = "Technician." + names;
            return names;
        }
        
    }
	
    /// <summary>
    /// Both attribute sets mark GUID as the primary key and give every column name; they must be
    /// kept identical to each other and to SchemaDef.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("Technician")]
    [Unique.Lib.NPoco.TableName("Technician")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Technician")]
        [Unique.Utilities.DTO.Reflection.Column("Technician")]
        public string Technician { get; set; }

        [Unique.Lib.NPoco.Column("EMail_Address")]
        [Unique.Utilities.DTO.Reflection.Column("EMail_Address")]
        public string EMailAddress { get; set; }

        [Unique.Lib.NPoco.Column("Primary_Contact_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Primary_Contact_Number")]
        public string PrimaryContactNumber { get; set; }

        [Unique.Lib.NPoco.Column("Secondary_Contact_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Secondary_Contact_Number")]
        public string SecondaryContactNumber { get; set; }

        /// <summary>
        /// The four misc columns are plain strings with no length or format rules in this class, so
        /// any text or null can be stored in them.
        /// </summary>
        [Unique.Lib.NPoco.Column("Technician_Misc_1")]
        [Unique.Utilities.DTO.Reflection.Column("Technician_Misc_1")]
        public string TechnicianMisc1 { get; set; }

        [Unique.Lib.NPoco.Column("Technician_Misc_2")]
        [Unique.Utilities.DTO.Reflection.Column("Technician_Misc_2")]
        public string TechnicianMisc2 { get; set; }

        [Unique.Lib.NPoco.Column("Technician_Misc_3")]
        [Unique.Utilities.DTO.Reflection.Column("Technician_Misc_3")]
        public string TechnicianMisc3 { get; set; }

        [Unique.Lib.NPoco.Column("Technician_Misc_4")]
        [Unique.Utilities.DTO.Reflection.Column("Technician_Misc_4")]
        public string TechnicianMisc4 { get; set; }

        /// <summary>
        /// MemberwiseClone copies the Guid and the eight string references; strings cannot be
        /// altered in place, so edits to the copy never reach the original.
        /// </summary>
        public DTOBasic Copy() {
		  return (DTOBasic) this.MemberwiseClone();
		}
    }

    public class Compare
    {
        /// <summary>
        /// Nine comparisons run in declaration order and the first difference returns false. String
        /// columns compare ordinally and case-sensitively, so "abc" and "ABC" differ, and null
        /// differs from an empty string while two nulls match. A null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.Technician != second.Technician) return false;
            if (first.EMailAddress != second.EMailAddress) return false;
            if (first.PrimaryContactNumber != second.PrimaryContactNumber) return false;
            if (first.SecondaryContactNumber != second.SecondaryContactNumber) return false;
            if (first.TechnicianMisc1 != second.TechnicianMisc1) return false;
            if (first.TechnicianMisc2 != second.TechnicianMisc2) return false;
            if (first.TechnicianMisc3 != second.TechnicianMisc3) return false;
            if (first.TechnicianMisc4 != second.TechnicianMisc4) return false;

            return true;

        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery on each call, bound to DTOBasic and SchemaName from
        /// this file.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, DTO.Table.Technician.SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, DTO.Table.Technician.SchemaName>();
        }

    }
}
