/*
 * Maps one CiscoGeolocation row, made of a GUID key, a SwitchGUID and a GeoLocation string, to
 * DTOBasic. It names the three columns both as SchemaDef constants and through SchemaName methods
 * that can prefix "CiscoGeolocation.". Each name is written as a literal in SchemaDef, in
 * SchemaName and in two attributes per property, so renaming a column means changing all four
 * places.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;

// 単一表取得機能を合成したテーブル(UniqueTable) DTO ソースです

namespace Unique.DTO.Table.CiscoGeolocation
{
     public class SchemaDef
     {
        public const string TableOrViewName = "CiscoGeolocation";     
        public const string FdGUID = "GUID";     
        public const string FdSwitchGUID = "SwitchGUID";     
        public const string FdGeoLocation = "GeoLocation";     
     }

    public class SchemaName
    {
      public string TableOrViewName() { return "CiscoGeolocation"; }

      public string FnGUID(bool includeTableName = false) 
      {
        var name = "GUID";
        if (includeTableName) name = "CiscoGeolocation" + "." + name;	
        return name;
      }
      public string FnSwitchGUID(bool includeTableName = false) 
      {
        var name = "SwitchGUID";
        if (includeTableName) name = "CiscoGeolocation" + "." + name;	
        return name;
      }
      public string FnGeoLocation(bool includeTableName = false) 
      {
        var name = "GeoLocation";
        if (includeTableName) name = "CiscoGeolocation" + "." + name;	
        return name;
      }
    }

    /// <summary>
    /// Because of ExplicitColumns, NPoco reads and writes only the three properties tagged with
    /// Lib.NPoco.Column. The key column is GUID.
    /// </summary>
    [Serializable()]
    [TableOrView("CiscoGeolocation")]
    [Lib.NPoco.TableName("CiscoGeolocation")]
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



		[Column("GeoLocation")]
		[Lib.NPoco.Column("GeoLocation")]
		public string GeoLocation { get; set; }



        

        

        // <summary>Copy the object into a new DTOBasic object</summary>
        public DTOBasic Copy()
        {   
            // All properties are Guid or string, so this shallow copy can be changed without
            // affecting the original.
            return (DTOBasic)this.MemberwiseClone();
       	}

    } // end of DTOBasic
} 
