/*
 * Describes the DirectoryInformationView view for data access. SchemaDef and SchemaName give the
 * view and column names, and DTOBasic is the row type whose properties are bound to those columns
 * by attribute. Query is the query type for that row. The mapping attributes read the SchemaDef
 * constants, so the property-to-column binding always matches SchemaDef, while SchemaName repeats
 * the same literals separately. Every mapped property is a string, so each one can hold null.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;



namespace Unique.DTO.View.DirectoryInformationView
{
    public class SchemaDef
    {
        public  const string TableOrViewName = "DirectoryInformationView";
        public  const string FdJobDesc = "Job_Desc";
        public  const string FdOrgCode = "Org_Code";
        public  const string FdBuilding = "Building";
        public  const string FdTeleNumber = "Tele_Number";
        public  const string FdCivTelephone = "Civ_Telephone";
        public  const string FdSite = "Site";
        public  const string FdCOS = "COS";
        public  const string FdKeyWord = "Key_Word";
    }
	public class SchemaName
	{

        public string TableOrViewName()
        {
            return "DirectoryInformationView";
        }
    
        /// <summary>
        /// FnJobDesc(true) yields "DirectoryInformationView.Job_Desc"; with the default false, only
        /// "Job_Desc" comes back.
        /// </summary>
        public string FnJobDesc( bool includeTableName = false)
        {
            string fn = "Job_Desc";
            if (includeTableName)
            {
                fn = "DirectoryInformationView." + fn;
            }
            return fn;
        }
        public string FnOrgCode( bool includeTableName = false)
        {
            string fn = "Org_Code";
            if (includeTableName)
            {
                fn = "DirectoryInformationView." + fn;
            }
            return fn;
        }
        public string FnBuilding( bool includeTableName = false)
        {
            string fn = "Building";
            if (includeTableName)
            {
                fn = "DirectoryInformationView." + fn;
            }
            return fn;
        }
        public string FnTeleNumber( bool includeTableName = false)
        {
            string fn = "Tele_Number";
            if (includeTableName)
            {
                fn = "DirectoryInformationView." + fn;
            }
            return fn;
        }
        public string FnCivTelephone( bool includeTableName = false)
        {
            string fn = "Civ_Telephone";
            if (includeTableName)
            {
                fn = "DirectoryInformationView." + fn;
            }
            return fn;
        }
        public string FnSite( bool includeTableName = false)
        {
            string fn = "Site";
            if (includeTableName)
            {
                fn = "DirectoryInformationView." + fn;
            }
            return fn;
        }
        public string FnCOS( bool includeTableName = false)
        {
            string fn = "COS";
            if (includeTableName)
            {
                fn = "DirectoryInformationView." + fn;
            }
            return fn;
        }
        public string FnKeyWord( bool includeTableName = false)
        {
            string fn = "Key_Word";
            if (includeTableName)
            {
                fn = "DirectoryInformationView." + fn;
            }
            return fn;
        }



    }
    /// <summary>
    /// [Serializable] lets serializers that honor the attribute handle a row. The two table
    /// attributes give the same view name to two separate mappers, Unique.Utilities.DTO.Reflection
    /// and Unique.Lib.NPoco. ExplicitColumns, in the NPoco convention, limits that mapper to
    /// properties that carry a Column attribute.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {

        /// <summary>
        /// Each property carries one Column attribute per mapper, and both are given the same
        /// SchemaDef constant, so changing the constant updates both mappings at once.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJobDesc)]
        [Column(SchemaDef.FdJobDesc)]
        public string JobDesc { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrgCode)]
        [Column(SchemaDef.FdOrgCode)]
        public string OrgCode { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuilding)]
        [Column(SchemaDef.FdBuilding)]
        public string Building { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTeleNumber)]
        [Column(SchemaDef.FdTeleNumber)]
        public string TeleNumber { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCivTelephone)]
        [Column(SchemaDef.FdCivTelephone)]
        public string CivTelephone { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSite)]
        [Column(SchemaDef.FdSite)]
        public string Site { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCOS)]
        [Column(SchemaDef.FdCOS)]
        public string COS { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdKeyWord)]
        [Column(SchemaDef.FdKeyWord)]
        public string KeyWord { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy; every field here is an immutable string, so the
        /// copy can be edited without affecting the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }


    /// <summary>
    /// Query declares no members of its own; all of its behavior is inherited from CommonQuery,
    /// closed over this file's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {        
     
    }








}
