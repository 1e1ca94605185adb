
// 単一表スキーマ定義ファイルを合成した DTO ソースです

namespace Unique.DTO.Table.CiscoGatewayMember
{
     /// <summary>
     /// Column names of the Cisco_Gateway_Member table as compile-time constants, usable where only
     /// constants are allowed, such as attribute arguments or switch labels. Each value equals what
     /// the matching SchemaName method returns when called with false.
     /// </summary>
     public class SchemaDef
     {
        public const string TableOrViewName = "Cisco_Gateway_Member";     
        public const string FdGUID = "GUID";     
        public const string FdCiscoGatewayGuid = "CiscoGatewayGuid";     
        public const string FdSlot = "Slot";     
        public const string FdSubunit = "Subunit";     
        public const string FdPort = "Port";     
        public const string FdCucmMemberId = "CucmMemberId";     

     }

    /// <summary>
    /// Gives the same names as SchemaDef, but through instance methods, so a caller holding a
    /// SchemaName can ask for either the bare or the table-qualified form.
    /// </summary>
    public class SchemaName
    {
      public string TableOrViewName() { return "Cisco_Gateway_Member"; }

      /// <summary>
      /// With true this returns "Cisco_Gateway_Member.GUID". The default false gives "GUID".
      /// </summary>
      public string FnGUID(bool includeTableName = false) 
      {
        var name = "GUID";
        // The table name is written as a separate literal in every method instead of calling
        // TableOrViewName, so renaming the table means editing each method.
        if (includeTableName) name = "Cisco_Gateway_Member" + "." + name;	
        return name;
      }
      public string FnCiscoGatewayGuid(bool includeTableName = false) 
      {
        var name = "CiscoGatewayGuid";
        if (includeTableName) name = "Cisco_Gateway_Member" + "." + name;	
        return name;
      }
      /// <summary>
      /// With true the slot column becomes "Cisco_Gateway_Member.Slot". Subunit and Port follow the
      /// same pattern.
      /// </summary>
      public string FnSlot(bool includeTableName = false) 
      {
        var name = "Slot";
        if (includeTableName) name = "Cisco_Gateway_Member" + "." + name;	
        return name;
      }
      public string FnSubunit(bool includeTableName = false) 
      {
        var name = "Subunit";
        if (includeTableName) name = "Cisco_Gateway_Member" + "." + name;	
        return name;
      }
      public string FnPort(bool includeTableName = false) 
      {
        var name = "Port";
        if (includeTableName) name = "Cisco_Gateway_Member" + "." + name;	
        return name;
      }
      public string FnCucmMemberId(bool includeTableName = false) 
      {
        var name = "CucmMemberId";
        // Example: FnCucmMemberId(true) returns "Cisco_Gateway_Member.CucmMemberId", and
        // FnCucmMemberId() returns "CucmMemberId".
        if (includeTableName) name = "Cisco_Gateway_Member" + "." + name;	
        return name;
      }
    }

} 
