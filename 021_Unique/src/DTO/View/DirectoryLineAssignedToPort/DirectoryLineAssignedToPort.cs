/*
 * Maps the DirectoryLineAssignedToPort view. SchemaDef holds the constant names used by DTOBasic's
 * mapping attributes, SchemaName returns the same names on demand with an optional view prefix,
 * and Query is the CommonQuery for DTOBasic rows.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;



namespace Unique.DTO.View.DirectoryLineAssignedToPort
{
    public class SchemaDef
    {
        public  const string TableOrViewName = "DirectoryLineAssignedToPort";
        public  const string FdPortName = "Port_Name";
        public  const string FdGUID = "GUID";
        public  const string FdPrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
    }
	public class SchemaName
	{

        public string TableOrViewName()
        {
            return "DirectoryLineAssignedToPort";
        }
    
        public string FnPortName( bool includeTableName = false)
        {
            string fn = "Port_Name";
            if (includeTableName)
            {
                fn = "DirectoryLineAssignedToPort." + fn;
            }
            return fn;
        }
        /// <summary>
        /// FnGUID(true) returns "DirectoryLineAssignedToPort.GUID", which keeps the column
        /// unambiguous when this view is joined with other views that also have a GUID column.
        /// </summary>
        public string FnGUID( bool includeTableName = false)
        {
            string fn = "GUID";
            if (includeTableName)
            {
                fn = "DirectoryLineAssignedToPort." + fn;
            }
            return fn;
        }
        public string FnPrimaryDirectoryLineListingGUID( bool includeTableName = false)
        {
            string fn = "PrimaryDirectoryLineListingGUID";
            if (includeTableName)
            {
                fn = "DirectoryLineAssignedToPort." + fn;
            }
            return fn;
        }



    }
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
        , Unique.CoreBase.DTO.GUIDField
    {

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPortName)]
        [Column(SchemaDef.FdPortName)]
        public string PortName { get; set; }
	
        /// <summary>
        /// GUID is a plain Guid and cannot hold null, whereas PrimaryDirectoryLineListingGUID below
        /// is Guid? and can be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPrimaryDirectoryLineListingGUID)]
        [Column(SchemaDef.FdPrimaryDirectoryLineListingGUID)]
        public System.Guid? PrimaryDirectoryLineListingGUID { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone; both Guid fields are value types and PortName is an
        /// immutable string, so the copy shares nothing that can be changed in place.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }


    public class Query : CommonQuery<DTOBasic>
    {        
     
    }








}
