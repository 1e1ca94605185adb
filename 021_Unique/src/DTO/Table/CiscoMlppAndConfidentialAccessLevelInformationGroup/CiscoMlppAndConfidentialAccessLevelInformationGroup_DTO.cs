/*
 * Maps one row of Cisco_Mlpp_and_Confidential_Access_Level_Information_Group to DTOBasic and names
 * its columns through SchemaName methods that can prefix the table name. A row holds a GUID key, a
 * required CiscoPhoneGuid, four nullable Guid columns and a nullable byte
 * Confidential_Access_Mode. The table name contains underscores and differs from the namespace, so
 * SQL and the attributes use the underscored form that TableOrViewName returns. That literal is
 * repeated in every method and in both table attributes, so a rename has to change each copy.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;

// 単一表取得機能を合成したテーブル(UniqueTable) DTO ソースです

namespace Unique.DTO.Table.CiscoMlppAndConfidentialAccessLevelInformationGroup
{

    public class SchemaName
    {
      public string TableOrViewName() { return "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group"; }

      /// <summary>
      /// Passing true gives "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group.GUID", which
      /// qualifies the column in joined queries. The default gives "GUID".
      /// </summary>
      public string FnGUID(bool includeTableName = false) 
      {
        var name = "GUID";
        if (includeTableName) name = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group" + "." + name;	
        return name;
      }
      public string FnCiscoPhoneGuid(bool includeTableName = false) 
      {
        var name = "CiscoPhoneGuid";
        if (includeTableName) name = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group" + "." + name;	
        return name;
      }
      public string FnMlppDomainGuid(bool includeTableName = false) 
      {
        var name = "MlppDomainGuid";
        if (includeTableName) name = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group" + "." + name;	
        return name;
      }
      public string FnMlppIndicationGuid(bool includeTableName = false) 
      {
        var name = "MlppIndicationGuid";
        if (includeTableName) name = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group" + "." + name;	
        return name;
      }
      public string FnMlppPreemptionGuid(bool includeTableName = false) 
      {
        var name = "MlppPreemptionGuid";
        if (includeTableName) name = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group" + "." + name;	
        return name;
      }
      public string FnConfidentialAccessMode(bool includeTableName = false) 
      {
        // The column is Confidential_Access_Mode, while the property is ConfidentialAccessMode.
        var name = "Confidential_Access_Mode";
        if (includeTableName) name = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group" + "." + name;	
        return name;
      }
      public string FnConfidentialAccessLevelGuid(bool includeTableName = false) 
      {
        var name = "ConfidentialAccessLevelGuid";
        if (includeTableName) name = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group" + "." + name;	
        return name;
      }
    }

    /// <summary>
    /// ExplicitColumns makes NPoco map only properties that carry Lib.NPoco.Column. The key column
    /// is GUID.
    /// </summary>
    [Serializable()]
    [TableOrView("Cisco_Mlpp_and_Confidential_Access_Level_Information_Group")]
    [Lib.NPoco.TableName("Cisco_Mlpp_and_Confidential_Access_Level_Information_Group")]
    [Lib.NPoco.PrimaryKey("GUID")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase,GUIDField
    {
    
		[PrimaryKey]
		[Column("GUID")]
		[Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }



		/// <summary>
		/// Not nullable, unlike the other Guid columns, so a new DTOBasic holds Guid.Empty here
		/// until it is set.
		/// </summary>
		[Column("CiscoPhoneGuid")]
		[Lib.NPoco.Column("CiscoPhoneGuid")]
		public Guid CiscoPhoneGuid { get; set; }



		/// <summary>
		/// A nullable Guid, so null is a separate state from Guid.Empty. The same holds for the
		/// other Guid? properties below.
		/// </summary>
		[Column("MlppDomainGuid")]
		[Lib.NPoco.Column("MlppDomainGuid")]
		public Guid? MlppDomainGuid { get; set; }



		[Column("MlppIndicationGuid")]
		[Lib.NPoco.Column("MlppIndicationGuid")]
		public Guid? MlppIndicationGuid { get; set; }



		[Column("MlppPreemptionGuid")]
		[Lib.NPoco.Column("MlppPreemptionGuid")]
		public Guid? MlppPreemptionGuid { get; set; }



		/// <summary>
		/// A nullable byte, so the value is either null or a number from 0 to 255, and null stays
		/// distinct from 0.
		/// </summary>
		[Column("Confidential_Access_Mode")]
		[Lib.NPoco.Column("Confidential_Access_Mode")]
		public byte? ConfidentialAccessMode { get; set; }



		[Column("ConfidentialAccessLevelGuid")]
		[Lib.NPoco.Column("ConfidentialAccessLevelGuid")]
		public Guid? ConfidentialAccessLevelGuid { get; set; }



        

        

        // <summary>Copy the object into a new DTOBasic object</summary>
        public DTOBasic Copy()
        {   
            // Every property is a Guid, Guid? or byte?, so the shallow copy holds its own values.
            return (DTOBasic)this.MemberwiseClone();
       	}

    } // end of DTOBasic
} 
