/*
 * Maps the NetworkDevicePortType table, a GUID key and one text column. SchemaDef and SchemaName
 * supply the names, DTOBasic holds a row under both attribute sets, and Compare, Copy and
 * Query.GetHelper handle matching, cloning and building a query helper.
 */
using System;
using Unique;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.NetworkDevicePortType
{
   public class SchemaDef
   {
      public const string TableOrViewName = "NetworkDevicePortType";
      public const string FdGUID = "GUID";
      public const string FdNetworkDevicePortType = "Network_Device_Port_Type";
   }
}

namespace Unique.DTO.Table.NetworkDevicePortType
{
   public class SchemaName
   {
      public string TableOrViewName()
      {
         return Unique.DTO.Table.NetworkDevicePortType.SchemaDef.TableOrViewName;
      }

      public string FnGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDevicePortType.SchemaDef.FdGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      /// <summary>
      /// FnNetworkDevicePortType(true) gives "NetworkDevicePortType.Network_Device_Port_Type";
      /// otherwise it gives the bare column name.
      /// </summary>
      public string FnNetworkDevicePortType(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDevicePortType.SchemaDef.FdNetworkDevicePortType;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

   }
}

namespace Unique.DTO.Table.NetworkDevicePortType
{
   [Serializable]
   [TableOrView("NetworkDevicePortType")]
   [Unique.Lib.NPoco.TableName("NetworkDevicePortType")]
   [Unique.Lib.NPoco.PrimaryKey("GUID")]
   [Unique.Lib.NPoco.ExplicitColumns]
   public class DTOBasic : IDTOBase, GUIDField
   {
      [PrimaryKey]
      [Column( "GUID" )]
      [Unique.Lib.NPoco.Column("GUID")]
      public System.Guid GUID { get; set; }

      /// <summary>
      /// May be null, and Compare treats null and "" as different values.
      /// </summary>
      [Column( "Network_Device_Port_Type" )]
      [Unique.Lib.NPoco.Column("Network_Device_Port_Type")]
      public string NetworkDevicePortType { get; set; }

      /// <summary>
      /// A shallow copy; the shared string is immutable, so the two objects stay independent.
      /// </summary>
      public DTOBasic Copy() => (DTOBasic)this.MemberwiseClone();
   }

   public class Compare
   {
      /// <summary>
      /// Checks the GUID, then the type text with an ordinal, case-sensitive comparison. Both
      /// arguments must be non-null.
      /// </summary>
      public static bool IsMatch( DTOBasic first, DTOBasic second )
      {
         if( first.GUID != second.GUID ) return false;
         if( first.NetworkDevicePortType != second.NetworkDevicePortType ) return false;
         return true;
      }
   }

   public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery <Unique.DTO.Table.NetworkDevicePortType.DTOBasic>
   {
      /// <summary>
      /// Returns a fresh helper on every call.
      /// </summary>
      public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
      {
         return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
      }
   }
}
