/*
 * Maps one CiscoMediaResourceGroupList row to DTOBasic and exposes its column names as SchemaDef
 * constants and through SchemaName methods. The list is held as a single string in the column
 * Media_Resource_Group_List, whose property is MediaResourceGroupList. SQL therefore needs the
 * underscored name, which FdMediaResourceGroupList and FnMediaResourceGroupList return. The table
 * name is repeated as a literal in SchemaDef, in every SchemaName method and in two attributes.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;

// 単一表取得機能を合成したテーブル(UniqueTable) DTO ソースです

namespace Unique.DTO.Table.CiscoMediaResourceGroupList
{
     public class SchemaDef
     {
        public const string TableOrViewName = "CiscoMediaResourceGroupList";     
        public const string FdGUID = "GUID";     
        public const string FdSwitchGUID = "SwitchGUID";     
        public const string FdMediaResourceGroupList = "Media_Resource_Group_List";     
     }

    public class SchemaName
    {
      public string TableOrViewName() { return "CiscoMediaResourceGroupList"; }

      public string FnGUID(bool includeTableName = false) 
      {
        var name = "GUID";
        if (includeTableName) name = "CiscoMediaResourceGroupList" + "." + name;	
        return name;
      }
      public string FnSwitchGUID(bool includeTableName = false) 
      {
        var name = "SwitchGUID";
        if (includeTableName) name = "CiscoMediaResourceGroupList" + "." + name;	
        return name;
      }
      public string FnMediaResourceGroupList(bool includeTableName = false) 
      {
        // Example: FnMediaResourceGroupList(true) returns
        // "CiscoMediaResourceGroupList.Media_Resource_Group_List".
        var name = "Media_Resource_Group_List";
        if (includeTableName) name = "CiscoMediaResourceGroupList" + "." + name;	
        return name;
      }
    }

    /// <summary>
    /// Because of ExplicitColumns, NPoco maps only properties marked with Lib.NPoco.Column. The key
    /// column is GUID.
    /// </summary>
    [Serializable()]
    [TableOrView("CiscoMediaResourceGroupList")]
    [Lib.NPoco.TableName("CiscoMediaResourceGroupList")]
    [Lib.NPoco.PrimaryKey("GUID")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase,GUIDField
    {
    
		[PrimaryKey]
		[Column("GUID")]
		[Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }



		[Column("SwitchGUID")]
		[Lib.NPoco.Column("SwitchGUID")]
		public Guid SwitchGUID { get; set; }



		[Column("Media_Resource_Group_List")]
		[Lib.NPoco.Column("Media_Resource_Group_List")]
		public string MediaResourceGroupList { get; set; }



        

        

        // <summary>Copy the object into a new DTOBasic object</summary>
        public DTOBasic Copy()
        {   
            // All three properties are Guid or string, so the shallow copy is independent of the
            // original.
            return (DTOBasic)this.MemberwiseClone();
       	}

    } // end of DTOBasic
} 
