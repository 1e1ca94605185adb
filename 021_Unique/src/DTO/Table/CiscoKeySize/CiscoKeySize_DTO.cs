/*
 * Maps one CiscoKeySize row to DTOBasic and gives its column names both as SchemaDef constants and
 * through SchemaName methods that can prefix "CiscoKeySize.". The size is held as a string in the
 * column Key_Size, so this code applies no numeric range or numeric comparison to it. The table
 * name is repeated as a literal in every method and attribute.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;

// 単一表取得機能を合成したテーブル(UniqueTable) DTO ソースです

namespace Unique.DTO.Table.CiscoKeySize
{
     public class SchemaDef
     {
        public const string TableOrViewName = "CiscoKeySize";     
        public const string FdGUID = "GUID";     
        public const string FdSwitchGUID = "SwitchGUID";     
        public const string FdKeySize = "Key_Size";     
     }

    public class SchemaName
    {
      public string TableOrViewName() { return "CiscoKeySize"; }

      public string FnGUID(bool includeTableName = false) 
      {
        var name = "GUID";
        if (includeTableName) name = "CiscoKeySize" + "." + name;	
        return name;
      }
      public string FnSwitchGUID(bool includeTableName = false) 
      {
        var name = "SwitchGUID";
        if (includeTableName) name = "CiscoKeySize" + "." + name;	
        return name;
      }
      public string FnKeySize(bool includeTableName = false) 
      {
        // The column is named Key_Size, with an underscore, while the property is named KeySize.
        var name = "Key_Size";
        if (includeTableName) name = "CiscoKeySize" + "." + name;	
        return name;
      }
    }

    /// <summary>
    /// Because of ExplicitColumns, NPoco maps only properties marked with Lib.NPoco.Column. The key
    /// column is GUID.
    /// </summary>
    [Serializable()]
    [TableOrView("CiscoKeySize")]
    [Lib.NPoco.TableName("CiscoKeySize")]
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



		[Column("Key_Size")]
		[Lib.NPoco.Column("Key_Size")]
		public string KeySize { get; set; }



        

        

        // <summary>Copy the object into a new DTOBasic object</summary>
        public DTOBasic Copy()
        {   
            // The properties are Guid or string, so this shallow copy can be changed without
            // touching the original.
            return (DTOBasic)this.MemberwiseClone();
       	}

    } // end of DTOBasic
} 
