/*
 * Maps the DirectoryLineNumber view, whose rows pair a GUID and a directory number string with an
 * optional SwitchGUID. SchemaDef constants drive the attributes on DTOBasic, SchemaName rebuilds
 * the same names as strings with an optional view prefix, and Query gives CommonQuery over
 * DTOBasic.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;



namespace Unique.DTO.View.DirectoryLineNumber
{
    public class SchemaDef
    {
        public  const string TableOrViewName = "DirectoryLineNumber";
        public  const string FdGUID = "GUID";
        public  const string FdDirectoryNumber = "Directory_Number";
        public  const string FdSwitchGUID = "SwitchGUID";
    }
	public class SchemaName
	{

        public string TableOrViewName()
        {
            return "DirectoryLineNumber";
        }
    
        public string FnGUID( bool includeTableName = false)
        {
            string fn = "GUID";
            if (includeTableName)
            {
                fn = "DirectoryLineNumber." + fn;
            }
            return fn;
        }
        /// <summary>
        /// FnDirectoryNumber(true) returns "DirectoryLineNumber.Directory_Number"; with false it
        /// returns "Directory_Number".
        /// </summary>
        public string FnDirectoryNumber( bool includeTableName = false)
        {
            string fn = "Directory_Number";
            if (includeTableName)
            {
                fn = "DirectoryLineNumber." + fn;
            }
            return fn;
        }
        public string FnSwitchGUID( bool includeTableName = false)
        {
            string fn = "SwitchGUID";
            if (includeTableName)
            {
                fn = "DirectoryLineNumber." + fn;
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

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryNumber)]
        [Column(SchemaDef.FdDirectoryNumber)]
        public string DirectoryNumber { get; set; }
	
        /// <summary>
        /// SwitchGUID is Guid?, so unlike GUID it can be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
        [Column(SchemaDef.FdSwitchGUID)]
        public System.Guid? SwitchGUID { get; set; }

        /// <summary>
        /// Copy returns a shallow clone; since the fields are only Guid, Guid? and string, editing
        /// the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }


    /// <summary>
    /// No members here; Query is CommonQuery specialized to this file's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {        
     
    }








}
