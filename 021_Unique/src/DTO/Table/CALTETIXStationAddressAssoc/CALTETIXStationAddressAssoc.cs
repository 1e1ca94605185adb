/*
 * Describes one row of the CALTETIXStationAddressAssoc table for data access. SchemaDef holds the
 * table and column names as constants, and SchemaName returns those names at run time, with an
 * optional table prefix. DTOBasic carries one row's values and has mapping attributes for both
 * this library and NPoco. Compare.IsMatch checks two rows field by field, Copy makes a shallow
 * clone, and Query.GetHelper builds a helper typed on DTOBasic and SchemaName. Each column string
 * is written once in SchemaDef and again in DTOBasic's attributes, so renaming a column means
 * editing both places.
 */
using System;
using Unique;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CALTETIXStationAddressAssoc
{
   /// <summary>
   /// C# inlines const values into any code that reads them, so a change here reaches other
   /// assemblies only after they are rebuilt. Each value matches the Column attributes on the
   /// DTOBasic property of the same field.
   /// </summary>
   public class SchemaDef
   {
      public const string TableOrViewName = "CALTETIXStationAddressAssoc";
      public const string FdGUID = "GUID";
      public const string FdSwitchGUID = "SwitchGUID";
      public const string FdCALTETIXStationGUID = "CALTETIXStationGUID";
      public const string FdCALTETIXAddressGUID = "CALTETIXAddressGUID";
      /// <summary>
      /// From here on the column names use underscores and no longer match the property names, for
      /// example CALTETIX_Station_Address_Is_Primary_Address against
      /// CALTETIXStationAddressIsPrimaryAddress. SQL must therefore name these columns through the
      /// constants, not the property names.
      /// </summary>
      public const string FdCALTETIXStationAddressIsPrimaryAddress = "CALTETIX_Station_Address_Is_Primary_Address";
      public const string FdCALTETIXStationAddressIsOwner = "CALTETIX_Station_Address_Is_Owner";
      public const string FdCALTETIXStationAddressDoNotDisturb = "CALTETIX_Station_Address_Do_Not_Disturb";
      public const string FdCALTETIXStationAddressMessageWaiting = "CALTETIX_Station_Address_Message_Waiting";
      public const string FdCALTETIXStationAddressGroupPriority = "CALTETIX_Station_Address_Group_Priority";
   }
}

namespace Unique.DTO.Table.CALTETIXStationAddressAssoc
{
   /// <summary>
   /// Holds no state: each method reads one SchemaDef constant and can put the table name in front
   /// of it. As an instance type it can be passed as a type argument, as Query.GetHelper does with
   /// InstanceTableQuery&lt;DTOBasic, SchemaName&gt;.
   /// </summary>
   public class SchemaName
   {
      public string TableOrViewName()
      {
         return Unique.DTO.Table.CALTETIXStationAddressAssoc.SchemaDef.TableOrViewName;
      }

      /// <summary>
      /// FnGUID() returns "GUID" and FnGUID(true) returns "CALTETIXStationAddressAssoc.GUID". The
      /// prefix comes from TableOrViewName(), so it follows SchemaDef if the table name changes.
      /// </summary>
      public string FnGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXStationAddressAssoc.SchemaDef.FdGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnSwitchGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXStationAddressAssoc.SchemaDef.FdSwitchGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnCALTETIXStationGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXStationAddressAssoc.SchemaDef.FdCALTETIXStationGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnCALTETIXAddressGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXStationAddressAssoc.SchemaDef.FdCALTETIXAddressGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnCALTETIXStationAddressIsPrimaryAddress(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXStationAddressAssoc.SchemaDef.FdCALTETIXStationAddressIsPrimaryAddress;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnCALTETIXStationAddressIsOwner(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXStationAddressAssoc.SchemaDef.FdCALTETIXStationAddressIsOwner;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnCALTETIXStationAddressDoNotDisturb(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXStationAddressAssoc.SchemaDef.FdCALTETIXStationAddressDoNotDisturb;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnCALTETIXStationAddressMessageWaiting(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXStationAddressAssoc.SchemaDef.FdCALTETIXStationAddressMessageWaiting;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      /// <summary>
      /// FnCALTETIXStationAddressGroupPriority(true) returns
      /// "CALTETIXStationAddressAssoc.CALTETIX_Station_Address_Group_Priority". Without the flag it returns
      /// just the column name.
      /// </summary>
      public string FnCALTETIXStationAddressGroupPriority(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXStationAddressAssoc.SchemaDef.FdCALTETIXStationAddressGroupPriority;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

   }
}

namespace Unique.DTO.Table.CALTETIXStationAddressAssoc
{
   /// <summary>
   /// Each instance is one row of the table. With ExplicitColumns, NPoco maps only properties that
   /// carry its Column attribute, so a property added without Unique.Lib.NPoco.Column is left out
   /// of NPoco's mapping.
   /// </summary>
   [Serializable]
   [TableOrView("CALTETIXStationAddressAssoc")]
   [Unique.Lib.NPoco.TableName("CALTETIXStationAddressAssoc")]
   [Unique.Lib.NPoco.PrimaryKey("GUID")]
   [Unique.Lib.NPoco.ExplicitColumns]
   public class DTOBasic : IDTOBase, GUIDField
   {
      /// <summary>
      /// GUID is the key under both attribute sets: the PrimaryKey attribute here and
      /// PrimaryKey("GUID") on the class name the same column.
      /// </summary>
      [PrimaryKey]
      [Column( "GUID" )]
      [Unique.Lib.NPoco.Column("GUID")]
      public System.Guid GUID { get; set; }

      [Column( "SwitchGUID" )]
      [Unique.Lib.NPoco.Column("SwitchGUID")]
      public System.Guid SwitchGUID { get; set; }

      [Column( "CALTETIXStationGUID" )]
      [Unique.Lib.NPoco.Column("CALTETIXStationGUID")]
      public System.Guid CALTETIXStationGUID { get; set; }

      [Column( "CALTETIXAddressGUID" )]
      [Unique.Lib.NPoco.Column("CALTETIXAddressGUID")]
      public System.Guid CALTETIXAddressGUID { get; set; }

      [Column( "CALTETIX_Station_Address_Is_Primary_Address" )]
      [Unique.Lib.NPoco.Column("CALTETIX_Station_Address_Is_Primary_Address")]
      public System.Boolean CALTETIXStationAddressIsPrimaryAddress { get; set; }

      [Column( "CALTETIX_Station_Address_Is_Owner" )]
      [Unique.Lib.NPoco.Column("CALTETIX_Station_Address_Is_Owner")]
      public System.Boolean CALTETIXStationAddressIsOwner { get; set; }

      [Column( "CALTETIX_Station_Address_Do_Not_Disturb" )]
      [Unique.Lib.NPoco.Column("CALTETIX_Station_Address_Do_Not_Disturb")]
      public System.Boolean CALTETIXStationAddressDoNotDisturb { get; set; }

      [Column( "CALTETIX_Station_Address_Message_Waiting" )]
      [Unique.Lib.NPoco.Column("CALTETIX_Station_Address_Message_Waiting")]
      public System.Boolean CALTETIXStationAddressMessageWaiting { get; set; }

      /// <summary>
      /// This is the only nullable property in the row, so a missing priority (null) stays distinct
      /// from priority 0.
      /// </summary>
      [Column( "CALTETIX_Station_Address_Group_Priority" )]
      [Unique.Lib.NPoco.Column("CALTETIX_Station_Address_Group_Priority")]
      public System.Nullable<System.Int32> CALTETIXStationAddressGroupPriority { get; set; }

      /// <summary>
      /// MemberwiseClone makes a shallow copy. Every property here is a Guid, bool or int?, so the
      /// copy shares no references, and editing it leaves the original unchanged.
      /// </summary>
      public DTOBasic Copy() => (DTOBasic)this.MemberwiseClone();
   }

   public class Compare
   {
      /// <summary>
      /// Returns true only if all nine properties are equal, and returns false at the first
      /// difference. Neither argument is checked for null, so passing null throws
      /// NullReferenceException at the GUID comparison.
      /// </summary>
      public static bool IsMatch( DTOBasic first, DTOBasic second )
      {
         if( first.GUID != second.GUID ) return false;
         if( first.SwitchGUID != second.SwitchGUID ) return false;
         if( first.CALTETIXStationGUID != second.CALTETIXStationGUID ) return false;
         if( first.CALTETIXAddressGUID != second.CALTETIXAddressGUID ) return false;
         if( first.CALTETIXStationAddressIsPrimaryAddress != second.CALTETIXStationAddressIsPrimaryAddress ) return false;
         if( first.CALTETIXStationAddressIsOwner != second.CALTETIXStationAddressIsOwner ) return false;
         if( first.CALTETIXStationAddressDoNotDisturb != second.CALTETIXStationAddressDoNotDisturb ) return false;
         if( first.CALTETIXStationAddressMessageWaiting != second.CALTETIXStationAddressMessageWaiting ) return false;
         // This is lifted != on int?: two nulls count as equal, while null and 0 differ, so an
         // unset priority never matches priority 0.
         if( first.CALTETIXStationAddressGroupPriority != second.CALTETIXStationAddressGroupPriority ) return false;
         return true;
      }
   }

   /// <summary>
   /// Binds the inherited CommonTableQuery to this table's DTOBasic.
   /// </summary>
   public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery <Unique.DTO.Table.CALTETIXStationAddressAssoc.DTOBasic>
   {
      /// <summary>
      /// Builds a new InstanceTableQuery on each call, pairing the row type with SchemaName for
      /// column names; nothing is cached between calls.
      /// </summary>
      public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
      {
         return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
      }
   }
}
