/*
 * Maps one CiscoHoldMOHAudioSource row to DTOBasic and lists its three column names, both as
 * SchemaDef constants and through SchemaName methods that can qualify them with the table name.
 * The audio source column is named Hold_MOH_Audio_Source in the database but HoldMOHAudioSource as
 * a property. SQL text therefore needs the underscored form, which SchemaDef.FdHoldMOHAudioSource
 * and FnHoldMOHAudioSource supply.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;

// 単一表取得機能を合成したテーブル(UniqueTable) DTO ソースです

namespace Unique.DTO.Table.CiscoHoldMOHAudioSource
{
     public class SchemaDef
     {
        public const string TableOrViewName = "CiscoHoldMOHAudioSource";     
        public const string FdGUID = "GUID";     
        public const string FdSwitchGUID = "SwitchGUID";     
        public const string FdHoldMOHAudioSource = "Hold_MOH_Audio_Source";     
     }

    public class SchemaName
    {
      public string TableOrViewName() { return "CiscoHoldMOHAudioSource"; }

      public string FnGUID(bool includeTableName = false) 
      {
        var name = "GUID";
        if (includeTableName) name = "CiscoHoldMOHAudioSource" + "." + name;	
        return name;
      }
      public string FnSwitchGUID(bool includeTableName = false) 
      {
        var name = "SwitchGUID";
        if (includeTableName) name = "CiscoHoldMOHAudioSource" + "." + name;	
        return name;
      }
      public string FnHoldMOHAudioSource(bool includeTableName = false) 
      {
        // Example: FnHoldMOHAudioSource(true) returns
        // "CiscoHoldMOHAudioSource.Hold_MOH_Audio_Source".
        var name = "Hold_MOH_Audio_Source";
        if (includeTableName) name = "CiscoHoldMOHAudioSource" + "." + name;	
        return name;
      }
    }

    /// <summary>
    /// ExplicitColumns limits NPoco's mapping to properties that carry Lib.NPoco.Column. The key
    /// column is GUID.
    /// </summary>
    [Serializable()]
    [TableOrView("CiscoHoldMOHAudioSource")]
    [Lib.NPoco.TableName("CiscoHoldMOHAudioSource")]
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



		[Column("Hold_MOH_Audio_Source")]
		[Lib.NPoco.Column("Hold_MOH_Audio_Source")]
		public string HoldMOHAudioSource { get; set; }



        

        

        // <summary>Copy the object into a new DTOBasic object</summary>
        public DTOBasic Copy()
        {   
            // A shallow copy is enough here, because the properties are Guid or string and the
            // copy shares no mutable state with the original.
            return (DTOBasic)this.MemberwiseClone();
       	}

    } // end of DTOBasic
} 
