/*
 * Maps one CiscoLocation row to DTOBasic: a GUID key, a SwitchGUID and a Location string. It
 * exposes the column names as SchemaDef constants and through SchemaName methods. Here the column,
 * property and constant names coincide, but the table name is still repeated as a literal in each
 * SchemaName method and in both table attributes.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;

// 単一表取得機能を合成したテーブル(UniqueTable) DTO ソースです

namespace Unique.DTO.Table.CiscoLocation
{
     public class SchemaDef
     {
        public const string TableOrViewName = "CiscoLocation";     
        public const string FdGUID = "GUID";     
        public const string FdSwitchGUID = "SwitchGUID";     
        public const string FdLocation = "Location";     
     }

    public class SchemaName
    {
      public string TableOrViewName() { return "CiscoLocation"; }

      public string FnGUID(bool includeTableName = false) 
      {
        var name = "GUID";
        if (includeTableName) name = "CiscoLocation" + "." + name;	
        return name;
      }
      public string FnSwitchGUID(bool includeTableName = false) 
      {
        var name = "SwitchGUID";
        if (includeTableName) name = "CiscoLocation" + "." + name;	
        return name;
      }
      public string FnLocation(bool includeTableName = false) 
      {
        var name = "Location";
        // Example: FnLocation(true) yields "CiscoLocation.Location", which tells it apart from a
        // column of the same name in a joined table.
        if (includeTableName) name = "CiscoLocation" + "." + name;	
        return name;
      }
    }

    /// <summary>
    /// Because of ExplicitColumns, NPoco reads and writes only the three properties that carry
    /// Lib.NPoco.Column.
    /// </summary>
    [Serializable()]
    [TableOrView("CiscoLocation")]
    [Lib.NPoco.TableName("CiscoLocation")]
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



		[Column("Location")]
		[Lib.NPoco.Column("Location")]
		public string Location { get; set; }



        

        

        // <summary>Copy the object into a new DTOBasic object</summary>
        public DTOBasic Copy()
        {   
            // Shallow copy; Guid and string values leave no mutable state shared with the
            // original.
            return (DTOBasic)this.MemberwiseClone();
       	}

    } // end of DTOBasic
} 
