/*
 * Maps the CALTETIXUserAddressAssoc table. SchemaDef fixes the table and column names, and
 * SchemaName hands them out with an optional "table." prefix. DTOBasic holds one row and carries
 * attributes for this library's mapper and for NPoco. Compare.IsMatch tests two rows value by
 * value, Copy clones a row, and Query.GetHelper creates a query helper typed on DTOBasic and
 * SchemaName. Every column string appears both in SchemaDef and on a DTOBasic attribute, so the
 * two must be edited together.
 */
using System;
using Unique;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CALTETIXUserAddressAssoc
{
   /// <summary>
   /// const strings are inlined into calling assemblies at build time, so renaming a column here
   /// takes effect in those callers only after they are rebuilt.
   /// </summary>
   public class SchemaDef
   {
      public const string TableOrViewName = "CALTETIXUserAddressAssoc";
      public const string FdGUID = "GUID";
      public const string FdSwitchGUID = "SwitchGUID";
      public const string FdCALTETIXUserGUID = "CALTETIXUserGUID";
      public const string FdCALTETIXAddressGUID = "CALTETIXAddressGUID";
      /// <summary>
      /// From here the column names carry underscores, such as
      /// CALTETIX_User_Address_Is_Primary_Address, while the matching properties drop them. Queries
      /// must therefore name these columns through the constants.
      /// </summary>
      public const string FdCALTETIXUserAddressIsPrimaryAddress = "CALTETIX_User_Address_Is_Primary_Address";
      public const string FdCALTETIXUserAddressIsPreferredAddress = "CALTETIX_User_Address_Is_Preferred_Address";
      public const string FdCALTETIXUserAddressIncludeInPresence = "CALTETIX_User_Address_Include_In_Presence";
      public const string FdCALTETIXUserAddressOfferCalls = "CALTETIX_User_Address_Offer_Calls";
   }
}

namespace Unique.DTO.Table.CALTETIXUserAddressAssoc
{
   /// <summary>
   /// A stateless wrapper around SchemaDef: any instance returns the same strings, so creating a
   /// new one per use costs nothing beyond the allocation.
   /// </summary>
   public class SchemaName
   {
      public string TableOrViewName()
      {
         return Unique.DTO.Table.CALTETIXUserAddressAssoc.SchemaDef.TableOrViewName;
      }

      /// <summary>
      /// FnGUID() gives "GUID" and FnGUID(true) gives "CALTETIXUserAddressAssoc.GUID", with the
      /// prefix taken from TableOrViewName().
      /// </summary>
      public string FnGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXUserAddressAssoc.SchemaDef.FdGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnSwitchGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXUserAddressAssoc.SchemaDef.FdSwitchGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnCALTETIXUserGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXUserAddressAssoc.SchemaDef.FdCALTETIXUserGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnCALTETIXAddressGUID(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXUserAddressAssoc.SchemaDef.FdCALTETIXAddressGUID;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      /// <summary>
      /// Example: FnCALTETIXUserAddressIsPrimaryAddress(true) returns
      /// "CALTETIXUserAddressAssoc.CALTETIX_User_Address_Is_Primary_Address". The default false drops the
      /// table prefix, and no quoting is added.
      /// </summary>
      public string FnCALTETIXUserAddressIsPrimaryAddress(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXUserAddressAssoc.SchemaDef.FdCALTETIXUserAddressIsPrimaryAddress;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnCALTETIXUserAddressIsPreferredAddress(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXUserAddressAssoc.SchemaDef.FdCALTETIXUserAddressIsPreferredAddress;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnCALTETIXUserAddressIncludeInPresence(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXUserAddressAssoc.SchemaDef.FdCALTETIXUserAddressIncludeInPresence;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

      public string FnCALTETIXUserAddressOfferCalls(bool includeTableName = false )
      {
         string name = Unique.DTO.Table.CALTETIXUserAddressAssoc.SchemaDef.FdCALTETIXUserAddressOfferCalls;
         if( includeTableName ) name = TableOrViewName() + "." + name;
         return name;
      }

   }
}

namespace Unique.DTO.Table.CALTETIXUserAddressAssoc
{
   /// <summary>
   /// Each instance is one row of the table. NPoco's ExplicitColumns limits its mapping to
   /// properties that carry its Column attribute, so a property without Unique.Lib.NPoco.Column is
   /// not mapped by NPoco.
   /// </summary>
   [Serializable]
   [TableOrView("CALTETIXUserAddressAssoc")]
   [Unique.Lib.NPoco.TableName("CALTETIXUserAddressAssoc")]
   [Unique.Lib.NPoco.PrimaryKey("GUID")]
   [Unique.Lib.NPoco.ExplicitColumns]
   public class DTOBasic : IDTOBase, GUIDField
   {
      /// <summary>
      /// This is the key column; the PrimaryKey attribute here and PrimaryKey("GUID") on the class
      /// name the same column.
      /// </summary>
      [PrimaryKey]
      [Column( "GUID" )]
      [Unique.Lib.NPoco.Column("GUID")]
      public System.Guid GUID { get; set; }

      [Column( "SwitchGUID" )]
      [Unique.Lib.NPoco.Column("SwitchGUID")]
      public System.Guid SwitchGUID { get; set; }

      [Column( "CALTETIXUserGUID" )]
      [Unique.Lib.NPoco.Column("CALTETIXUserGUID")]
      public System.Guid CALTETIXUserGUID { get; set; }

      [Column( "CALTETIXAddressGUID" )]
      [Unique.Lib.NPoco.Column("CALTETIXAddressGUID")]
      public System.Guid CALTETIXAddressGUID { get; set; }

      /// <summary>
      /// All four flag properties are non-nullable bool, so a new DTOBasic starts with every flag
      /// false, and every GUID at Guid.Empty, until they are set.
      /// </summary>
      [Column( "CALTETIX_User_Address_Is_Primary_Address" )]
      [Unique.Lib.NPoco.Column("CALTETIX_User_Address_Is_Primary_Address")]
      public System.Boolean CALTETIXUserAddressIsPrimaryAddress { get; set; }

      [Column( "CALTETIX_User_Address_Is_Preferred_Address" )]
      [Unique.Lib.NPoco.Column("CALTETIX_User_Address_Is_Preferred_Address")]
      public System.Boolean CALTETIXUserAddressIsPreferredAddress { get; set; }

      [Column( "CALTETIX_User_Address_Include_In_Presence" )]
      [Unique.Lib.NPoco.Column("CALTETIX_User_Address_Include_In_Presence")]
      public System.Boolean CALTETIXUserAddressIncludeInPresence { get; set; }

      [Column( "CALTETIX_User_Address_Offer_Calls" )]
      [Unique.Lib.NPoco.Column("CALTETIX_User_Address_Offer_Calls")]
      public System.Boolean CALTETIXUserAddressOfferCalls { get; set; }

      /// <summary>
      /// This is a shallow clone, but with only Guid and bool properties there are no shared
      /// references, so the copy can be changed without touching the original.
      /// </summary>
      public DTOBasic Copy() => (DTOBasic)this.MemberwiseClone();
   }

   public class Compare
   {
      /// <summary>
      /// True only when all eight properties are equal; returns false at the first mismatch. Both
      /// arguments are read without a null check, so passing null throws NullReferenceException.
      /// </summary>
      public static bool IsMatch( DTOBasic first, DTOBasic second )
      {
         if( first.GUID != second.GUID ) return false;
         if( first.SwitchGUID != second.SwitchGUID ) return false;
         if( first.CALTETIXUserGUID != second.CALTETIXUserGUID ) return false;
         if( first.CALTETIXAddressGUID != second.CALTETIXAddressGUID ) return false;
         if( first.CALTETIXUserAddressIsPrimaryAddress != second.CALTETIXUserAddressIsPrimaryAddress ) return false;
         if( first.CALTETIXUserAddressIsPreferredAddress != second.CALTETIXUserAddressIsPreferredAddress ) return false;
         if( first.CALTETIXUserAddressIncludeInPresence != second.CALTETIXUserAddressIncludeInPresence ) return false;
         if( first.CALTETIXUserAddressOfferCalls != second.CALTETIXUserAddressOfferCalls ) return false;
         return true;
      }
   }

   /// <summary>
   /// Ties the inherited CommonTableQuery to this table's DTOBasic.
   /// </summary>
   public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery <Unique.DTO.Table.CALTETIXUserAddressAssoc.DTOBasic>
   {
      /// <summary>
      /// Each call builds a fresh InstanceTableQuery over DTOBasic and SchemaName, so callers never
      /// share an instance.
      /// </summary>
      public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
      {
         return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
      }
   }
}
