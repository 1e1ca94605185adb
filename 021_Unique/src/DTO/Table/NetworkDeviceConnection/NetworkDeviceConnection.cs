/*
 * Maps the NetworkDeviceConnection table. Each row holds a trunk-side and an access-side port
 * GUID, each with an optional adapter type GUID and a serial number, plus a note. SchemaDef and
 * SchemaName provide the column names, and DTOBasic holds a row for both this library's mapper and
 * NPoco. Compare.IsMatch checks rows value by value, Copy clones one, and Query.GetHelper makes a
 * query helper typed on DTOBasic and SchemaName. Each column string is written in SchemaDef and
 * again in the attributes.
 */
using System;
using Unique;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.NetworkDeviceConnection
{
   public class SchemaDef
   {
      public const string TableOrViewName = "NetworkDeviceConnection";
      public const string FdGUID = "GUID";
      public const string FdTrunkPortGUID = "TrunkPortGUID";
      public const string FdTrunkAdapterTypeGUID = "TrunkAdapterTypeGUID";
      /// <summary>
      /// The serial number and note columns use underscores, unlike their properties, so SQL must
      /// name them through these constants.
      /// </summary>
      public const string FdTrunkAdapterSerialNumber = "Trunk_Adapter_Serial_Number";
      public const string FdAccessPortGUID = "AccessPortGUID";
      public const string FdAccessAdapterTypeGUID = "AccessAdapterTypeGUID";
      public const string FdAccessAdapterSerialNumber = "Access_Adapter_Serial_Number";
      public const string FdNetworkDeviceConnectionNote = "Network_Device_Connection_Note";
   }
}

namespace Unique.DTO.Table.NetworkDeviceConnection
{
   /// <summary>
   /// Stateless: each method returns a SchemaDef constant, prefixed with "NetworkDeviceConnection."
   /// when the flag is true.
   /// </summary>
   public class SchemaName
   {
      public string TableOrViewName()
      {
         return Unique.DTO.Table.NetworkDeviceConnection.SchemaDef.TableOrViewName;
      }

      public string FnGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceConnection.SchemaDef.FdGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnTrunkPortGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceConnection.SchemaDef.FdTrunkPortGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnTrunkAdapterTypeGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceConnection.SchemaDef.FdTrunkAdapterTypeGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      /// <summary>
      /// FnTrunkAdapterSerialNumber(true) returns
      /// "NetworkDeviceConnection.Trunk_Adapter_Serial_Number"; with no argument it returns
      /// "Trunk_Adapter_Serial_Number".
      /// </summary>
      public string FnTrunkAdapterSerialNumber(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceConnection.SchemaDef.FdTrunkAdapterSerialNumber;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnAccessPortGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceConnection.SchemaDef.FdAccessPortGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnAccessAdapterTypeGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceConnection.SchemaDef.FdAccessAdapterTypeGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnAccessAdapterSerialNumber(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceConnection.SchemaDef.FdAccessAdapterSerialNumber;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnNetworkDeviceConnectionNote(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceConnection.SchemaDef.FdNetworkDeviceConnectionNote;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

   }
}

namespace Unique.DTO.Table.NetworkDeviceConnection
{
   /// <summary>
   /// With ExplicitColumns, NPoco maps only properties that carry its Column attribute, and a
   /// property lacking one is left out.
   /// </summary>
   [Serializable]
   [TableOrView("NetworkDeviceConnection")]
   [Unique.Lib.NPoco.TableName("NetworkDeviceConnection")]
   [Unique.Lib.NPoco.PrimaryKey("GUID")]
   [Unique.Lib.NPoco.ExplicitColumns]
   public class DTOBasic : IDTOBase, GUIDField
   {
      [PrimaryKey]
      [Column( "GUID" )]
      [Unique.Lib.NPoco.Column("GUID")]
      public System.Guid GUID { get; set; }

      /// <summary>
      /// The port GUIDs are non-nullable, so a new row has Guid.Empty here until it is set, while
      /// the adapter type GUIDs below start as null.
      /// </summary>
      [Column( "TrunkPortGUID" )]
      [Unique.Lib.NPoco.Column("TrunkPortGUID")]
      public System.Guid TrunkPortGUID { get; set; }

      /// <summary>
      /// This is a nullable Guid: null is kept distinct from Guid.Empty, and IsMatch treats two
      /// nulls as equal.
      /// </summary>
      [Column( "TrunkAdapterTypeGUID" )]
      [Unique.Lib.NPoco.Column("TrunkAdapterTypeGUID")]
      public System.Guid? TrunkAdapterTypeGUID { get; set; }

      /// <summary>
      /// Text columns are references and may be null; nothing in this file trims or validates them.
      /// </summary>
      [Column( "Trunk_Adapter_Serial_Number" )]
      [Unique.Lib.NPoco.Column("Trunk_Adapter_Serial_Number")]
      public string TrunkAdapterSerialNumber { get; set; }

      [Column( "AccessPortGUID" )]
      [Unique.Lib.NPoco.Column("AccessPortGUID")]
      public System.Guid AccessPortGUID { get; set; }

      [Column( "AccessAdapterTypeGUID" )]
      [Unique.Lib.NPoco.Column("AccessAdapterTypeGUID")]
      public System.Guid? AccessAdapterTypeGUID { get; set; }

      [Column( "Access_Adapter_Serial_Number" )]
      [Unique.Lib.NPoco.Column("Access_Adapter_Serial_Number")]
      public string AccessAdapterSerialNumber { get; set; }

      [Column( "Network_Device_Connection_Note" )]
      [Unique.Lib.NPoco.Column("Network_Device_Connection_Note")]
      public string NetworkDeviceConnectionNote { get; set; }

      /// <summary>
      /// This is a shallow copy: the three strings are shared, but they are immutable, so editing
      /// the copy never changes the original.
      /// </summary>
      public DTOBasic Copy() => (DTOBasic)this.MemberwiseClone();
   }

   public class Compare
   {
      /// <summary>
      /// True only if all eight properties are equal. Strings compare ordinally and
      /// case-sensitively, so a serial number that differs only in letter case or a trailing space
      /// fails the match. Both arguments are used without a null check.
      /// </summary>
      public static bool IsMatch( DTOBasic first, DTOBasic second )
      {
         if( first.GUID != second.GUID ) return false;
         if( first.TrunkPortGUID != second.TrunkPortGUID ) return false;
         if( first.TrunkAdapterTypeGUID != second.TrunkAdapterTypeGUID ) return false;
         if( first.TrunkAdapterSerialNumber != second.TrunkAdapterSerialNumber ) return false;
         if( first.AccessPortGUID != second.AccessPortGUID ) return false;
         if( first.AccessAdapterTypeGUID != second.AccessAdapterTypeGUID ) return false;
         if( first.AccessAdapterSerialNumber != second.AccessAdapterSerialNumber ) return false;
         if( first.NetworkDeviceConnectionNote != second.NetworkDeviceConnectionNote ) return false;
         return true;
      }
   }

   /// <summary>
   /// Binds CommonTableQuery to this table's DTOBasic.
   /// </summary>
   public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery <Unique.DTO.Table.NetworkDeviceConnection.DTOBasic>
   {
      /// <summary>
      /// Creates a new InstanceTableQuery per call; nothing is cached.
      /// </summary>
      public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
      {
         return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
      }
   }
}
