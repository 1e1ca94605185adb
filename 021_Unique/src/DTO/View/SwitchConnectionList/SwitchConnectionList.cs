/*
 * Maps the view named "SwitchConnectionView" to C# types; note that the namespace is called
 * SwitchConnectionList. SchemaDef names the view and its columns. SchemaName builds bare or
 * qualified name strings from them. DTOBasic is the row object bound to those columns by two sets
 * of attributes, and Query supplies CommonQuery over DTOBasic. Both attribute sets take the view
 * name from SchemaDef.TableOrViewName, while SchemaName repeats the same text as a literal.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.SwitchConnectionList
{
    public class SchemaDef
    {
      /// <summary>
      /// The DTOBasic attributes reference this constant, and every qualified Fn result uses it as
      /// its prefix.
      /// </summary>
      public const string TableOrViewName = "SwitchConnectionView";
      public const string FdSwitchGUID = "SwitchGUID";
      public const string FdConnectionKeyGUID = "ConnectionKeyGUID";
      public const string FdSwitchComputerName = "Switch_Computer_Name";
      public const string FdConnectionType = "Connection_Type";
      public const string FdUserName = "User_Name";
      public const string FdIPAddress = "IP_Address";
      public const string FdIPPort = "IP_Port";
   }
   
   /// <summary>
   /// Fn methods give the bare column name, or the view-qualified name when includeTableName is
   /// true. For example, FnIPPort(true) gives "SwitchConnectionView.IP_Port".
   /// </summary>
   public class SchemaName
   {
      /// <summary>
      /// Must return the same text as SchemaDef.TableOrViewName, because the Fn methods read that
      /// constant, not this method, for their prefixes.
      /// </summary>
      public string TableOrViewName()
      {
         return "SwitchConnectionView";
      }
      public string FnSwitchGUID(bool includeTableName = false)
      {
         string f = SchemaDef.FdSwitchGUID;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnConnectionKeyGUID(bool includeTableName = false)
      {
         string f = SchemaDef.FdConnectionKeyGUID;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnSwitchComputerName(bool includeTableName = false)
      {
         string f = SchemaDef.FdSwitchComputerName;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnConnectionType(bool includeTableName = false)
      {
         string f = SchemaDef.FdConnectionType;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnUserName(bool includeTableName = false)
      {
         string f = SchemaDef.FdUserName;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnIPAddress(bool includeTableName = false)
      {
         string f = SchemaDef.FdIPAddress;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
      public string FnIPPort(bool includeTableName = false)
      {
         string f = SchemaDef.FdIPPort;
         if (includeTableName)
         {
            f = SchemaDef.TableOrViewName + "." + f;
         }
         return f;
      }
   }

   /// <summary>
   /// ExplicitColumns means that only properties carrying a Column attribute are mapped. Both
   /// Column attributes on each property point at the same SchemaDef constant, so the two
   /// mechanisms agree on column names; for example, SwitchComputerName maps to
   /// "Switch_Computer_Name".
   /// </summary>
   [Serializable]
   [TableOrViewAttribute(SchemaDef.TableOrViewName)]
   [TableName(SchemaDef.TableOrViewName)]
   [ExplicitColumns]
   public class DTOBasic : IDTOBase
   {
      #region Field properties
      /// <summary>
      /// SwitchGUID and ConnectionKeyGUID are non-nullable Guids, so a new instance holds
      /// Guid.Empty in both until they are set.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
      public System.Guid SwitchGUID { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConnectionKeyGUID)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdConnectionKeyGUID)]
      public System.Guid ConnectionKeyGUID { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchComputerName)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchComputerName)]
      public string SwitchComputerName { get; set; }	
      /// <summary>
      /// ConnectionType is a byte: it holds 0 through 255 and is 0 on a new instance.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConnectionType)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdConnectionType)]
      public byte ConnectionType { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserName)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdUserName)]
      public string UserName { get; set; }	
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIPAddress)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdIPAddress)]
      public string IPAddress { get; set; }	
      /// <summary>
      /// IPPort is typed as a string, not a number, so a caller that needs a numeric port has to
      /// parse it.
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIPPort)]
      [Unique.Lib.NPoco.Column(SchemaDef.FdIPPort)]
      public string IPPort { get; set; }	
      #endregion Field properties
      

      #region Convenience methods

      /// <summary>
      /// MemberwiseClone makes a shallow copy. Every property is a string, Guid or byte, so the
      /// copy shares no mutable object with the original.
      /// </summary>
      public DTOBasic Copy()
      {
        return (DTOBasic)this.MemberwiseClone();
      }

      #endregion Convenience methods
   }

   /// <summary>
   /// Adds nothing to CommonQuery&lt;DTOBasic&gt;; both composite regions are empty.
   /// </summary>
   public class Query : CommonQuery<DTOBasic>
   {
      #region Composite fields

      #endregion Composite fields
 
      #region Composite queries

      #endregion Composite queries
   }
}
