/*
 * Maps the NetworkDeviceConnectionPath table, whose rows link a connection GUID and a path GUID
 * with an integer sequence value. SchemaDef and SchemaName give the table and column names, and
 * DTOBasic holds a row for this library's mapper and for NPoco. Compare, Copy and Query.GetHelper
 * compare rows, clone them and build a query helper. The column strings appear in SchemaDef and
 * again in the attributes, so a rename touches both.
 */
using System;
using Unique;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.NetworkDeviceConnectionPath
{
   public class SchemaDef
   {
      public const string TableOrViewName = "NetworkDeviceConnectionPath";
      public const string FdGUID = "GUID";
      public const string FdNetworkDeviceConnectionGUID = "NetworkDeviceConnectionGUID";
      /// <summary>
      /// This is the only column here with underscores; its property is ConnectionSequence, so SQL
      /// must use this constant.
      /// </summary>
      public const string FdConnectionSequence = "Connection_Sequence";
      public const string FdConnectionPathGUID = "ConnectionPathGUID";
   }
}

namespace Unique.DTO.Table.NetworkDeviceConnectionPath
{
   public class SchemaName
   {
      public string TableOrViewName()
      {
         return Unique.DTO.Table.NetworkDeviceConnectionPath.SchemaDef.TableOrViewName;
      }

      public string FnGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceConnectionPath.SchemaDef.FdGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnNetworkDeviceConnectionGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceConnectionPath.SchemaDef.FdNetworkDeviceConnectionGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      /// <summary>
      /// FnConnectionSequence(true) returns "NetworkDeviceConnectionPath.Connection_Sequence"; the
      /// default returns "Connection_Sequence".
      /// </summary>
      public string FnConnectionSequence(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceConnectionPath.SchemaDef.FdConnectionSequence;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnConnectionPathGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.NetworkDeviceConnectionPath.SchemaDef.FdConnectionPathGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

   }
}

namespace Unique.DTO.Table.NetworkDeviceConnectionPath
{
   /// <summary>
   /// ExplicitColumns limits NPoco to properties that carry its Column attribute.
   /// </summary>
   [Serializable]
   [TableOrView("NetworkDeviceConnectionPath")]
   [Unique.Lib.NPoco.TableName("NetworkDeviceConnectionPath")]
   [Unique.Lib.NPoco.PrimaryKey("GUID")]
   [Unique.Lib.NPoco.ExplicitColumns]
   public class DTOBasic : IDTOBase, GUIDField
   {
      [PrimaryKey]
      [Column( "GUID" )]
      [Unique.Lib.NPoco.Column("GUID")]
      public System.Guid GUID { get; set; }

      [Column( "NetworkDeviceConnectionGUID" )]
      [Unique.Lib.NPoco.Column("NetworkDeviceConnectionGUID")]
      public System.Guid NetworkDeviceConnectionGUID { get; set; }

      /// <summary>
      /// A plain Int32 with no range or uniqueness check in this class; a new row starts at 0 until
      /// it is set.
      /// </summary>
      [Column( "Connection_Sequence" )]
      [Unique.Lib.NPoco.Column("Connection_Sequence")]
      public System.Int32 ConnectionSequence { get; set; }

      [Column( "ConnectionPathGUID" )]
      [Unique.Lib.NPoco.Column("ConnectionPathGUID")]
      public System.Guid ConnectionPathGUID { get; set; }

      /// <summary>
      /// A shallow copy, but every field is a value type, so the copy is fully independent of the
      /// original.
      /// </summary>
      public DTOBasic Copy() => (DTOBasic)this.MemberwiseClone();
   }

   public class Compare
   {
      /// <summary>
      /// True only if all four values match, including ConnectionSequence. A null argument throws
      /// NullReferenceException.
      /// </summary>
      public static bool IsMatch( DTOBasic first, DTOBasic second )
      {
         if( first.GUID != second.GUID ) return false;
         if( first.NetworkDeviceConnectionGUID != second.NetworkDeviceConnectionGUID ) return false;
         if( first.ConnectionSequence != second.ConnectionSequence ) return false;
         if( first.ConnectionPathGUID != second.ConnectionPathGUID ) return false;
         return true;
      }
   }

   public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery <Unique.DTO.Table.NetworkDeviceConnectionPath.DTOBasic>
   {
      public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
      {
         return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
      }
   }
}
