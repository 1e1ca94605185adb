/*
 * Maps the NetworkDeviceAdapterType table, which has a GUID key, one text column and two further
 * GUID columns. SchemaDef and SchemaName supply the table and column names. DTOBasic holds a row
 * under both this library's attributes and NPoco's, and Compare, Copy and Query.GetHelper compare,
 * clone and build a query helper for those rows. The column strings sit both in SchemaDef and in
 * the attributes, so they must change together.
 */
using System;
using Unique;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.NetworkDeviceAdapterType
{
   public class SchemaDef
   {
      public const string TableOrViewName = "NetworkDeviceAdapterType";
      public const string FdGUID = "GUID";
      public const string FdNetworkDeviceAdapterType = "Network_Device_Adapter_Type";
      public const string FdMediaTypeGUID = "MediaTypeGUID";
      public const string FdWANPortTypeGUID = "WANPortTypeGUID";
   }
}

namespace Unique.DTO.Table.NetworkDeviceAdapterType
{
   public class SchemaName
   {
      public string TableOrViewName()
      {
         return Unique.DTO.Table.NetworkDeviceAdapterType.SchemaDef.TableOrViewName;
      }

      /// <summary>
      /// FnGUID(true) yields "NetworkDeviceAdapterType.GUID"; without the flag it yields "GUID".
      /// </summary>
      public string FnGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceAdapterType.SchemaDef.FdGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnNetworkDeviceAdapterType(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceAdapterType.SchemaDef.FdNetworkDeviceAdapterType;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnMediaTypeGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceAdapterType.SchemaDef.FdMediaTypeGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnWANPortTypeGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceAdapterType.SchemaDef.FdWANPortTypeGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

   }
}

namespace Unique.DTO.Table.NetworkDeviceAdapterType
{
   /// <summary>
   /// ExplicitColumns makes NPoco map only properties that carry its Column attribute; any other
   /// property is skipped.
   /// </summary>
   [Serializable]
   [TableOrView("NetworkDeviceAdapterType")]
   [Unique.Lib.NPoco.TableName("NetworkDeviceAdapterType")]
   [Unique.Lib.NPoco.PrimaryKey("GUID")]
   [Unique.Lib.NPoco.ExplicitColumns]
   public class DTOBasic : IDTOBase, GUIDField
   {
      [PrimaryKey]
      [Column( "GUID" )]
      [Unique.Lib.NPoco.Column("GUID")]
      public System.Guid GUID { get; set; }

      /// <summary>
      /// The text column is a reference type, so it may be null, and null and "" are distinct
      /// values.
      /// </summary>
      [Column( "Network_Device_Adapter_Type" )]
      [Unique.Lib.NPoco.Column("Network_Device_Adapter_Type")]
      public string NetworkDeviceAdapterType { get; set; }

      [Column( "MediaTypeGUID" )]
      [Unique.Lib.NPoco.Column("MediaTypeGUID")]
      public System.Guid MediaTypeGUID { get; set; }

      [Column( "WANPortTypeGUID" )]
      [Unique.Lib.NPoco.Column("WANPortTypeGUID")]
      public System.Guid WANPortTypeGUID { get; set; }

      /// <summary>
      /// This is a shallow copy: the string is shared, but strings are immutable, so setting a
      /// property on either object never affects the other.
      /// </summary>
      public DTOBasic Copy() => (DTOBasic)this.MemberwiseClone();
   }

   public class Compare
   {
      /// <summary>
      /// True only when all four properties match. String != compares ordinally and
      /// case-sensitively, so "eth" and "Eth" differ, as do null and "". A null argument throws
      /// NullReferenceException.
      /// </summary>
      public static bool IsMatch( DTOBasic first, DTOBasic second )
      {
         if( first.GUID != second.GUID ) return false;
         if( first.NetworkDeviceAdapterType != second.NetworkDeviceAdapterType ) return false;
         if( first.MediaTypeGUID != second.MediaTypeGUID ) return false;
         if( first.WANPortTypeGUID != second.WANPortTypeGUID ) return false;
         return true;
      }
   }

   public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery <Unique.DTO.Table.NetworkDeviceAdapterType.DTOBasic>
   {
      public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
      {
         return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
      }
   }
}
