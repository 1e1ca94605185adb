namespace Unique.DTO.Table.AttachFileType
{

	/// <summary>
	/// Column-name constants for AttachFileType. Being const, they are compiled into callers, so
	/// changing one needs those callers rebuilt. Each value must match SchemaName and the DTOBasic
	/// Column attributes.
	/// </summary>
	public class SchemaDef  
	{
        ///
        //-------------------------------------------#region Table Name-------------------------------------------
        ///
        public const string TableOrViewName = "AttachFileType";
        ///
        //-------------------------------------------#endregion Table Name---------------------------------------
        ///
        //
        //
        ///
        //-------------------------------------------#region Field Names-------------------------------------------
        ///
        //
        public const string FdGUID        = "GUID";
        public const string FdExtension   = "Extension";
        public const string FdDescription = "Description";
        ///
        //-------------------------------------------#endregion Field Names---------------------------------------
        ///
	}//end class SchameDef

}//end namespace
