/*
 * Maps one row of the CiscoGatewayUnitData table to a DTOBasic object and names its columns in two
 * ways: SchemaDef holds them as constants, and SchemaName returns them from methods that can
 * prefix the table name. Each column name is written as a literal in SchemaDef, in SchemaName and
 * in both Column attributes on its property, and nothing in code keeps these copies in step.
 * Several column names differ from their property names, for example Unit_Product_Name and
 * UnitProductName, so hand-written SQL needs the column strings, not the property names.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;

// 単一表取得機能を合成したテーブル(UniqueTable) DTO ソースです

namespace Unique.DTO.Table.CiscoGatewayUnitData
{
     public class SchemaDef
     {
        public const string TableOrViewName = "CiscoGatewayUnitData";     
        public const string FdGUID = "GUID";     
        public const string FdCiscoGatewayGuid = "CiscoGatewayGuid";     
        public const string FdUnitIndex = "UnitIndex";     
        /// <summary>
        /// Holds the database column name, with underscores, not the property name UnitProductName.
        /// </summary>
        public const string FdUnitProductName = "Unit_Product_Name";     
        public const string FdSubUnitIndex = "SubUnitIndex";     
        public const string FdSubunitProductName = "Subunit_Product_Name";     
        public const string FdSubunitBeginningPort = "SubunitBeginningPort";     
     }

    public class SchemaName
    {
      public string TableOrViewName() { return "CiscoGatewayUnitData"; }

      public string FnGUID(bool includeTableName = false) 
      {
        var name = "GUID";
        if (includeTableName) name = "CiscoGatewayUnitData" + "." + name;	
        return name;
      }
      public string FnCiscoGatewayGuid(bool includeTableName = false) 
      {
        var name = "CiscoGatewayGuid";
        if (includeTableName) name = "CiscoGatewayUnitData" + "." + name;	
        return name;
      }
      public string FnUnitIndex(bool includeTableName = false) 
      {
        var name = "UnitIndex";
        if (includeTableName) name = "CiscoGatewayUnitData" + "." + name;	
        return name;
      }
      public string FnUnitProductName(bool includeTableName = false) 
      {
        var name = "Unit_Product_Name";
        if (includeTableName) name = "CiscoGatewayUnitData" + "." + name;	
        return name;
      }
      public string FnSubUnitIndex(bool includeTableName = false) 
      {
        var name = "SubUnitIndex";
        if (includeTableName) name = "CiscoGatewayUnitData" + "." + name;	
        return name;
      }
      public string FnSubunitProductName(bool includeTableName = false) 
      {
        var name = "Subunit_Product_Name";
        if (includeTableName) name = "CiscoGatewayUnitData" + "." + name;	
        return name;
      }
      public string FnSubunitBeginningPort(bool includeTableName = false) 
      {
        var name = "SubunitBeginningPort";
        if (includeTableName) name = "CiscoGatewayUnitData" + "." + name;	
        return name;
      }
    }

    /// <summary>
    /// Because of Lib.NPoco.ExplicitColumns, NPoco maps only properties that carry a
    /// Lib.NPoco.Column attribute, so a new property stays unmapped until it gets one. The key
    /// column is GUID.
    /// </summary>
    [Serializable()]
    [TableOrView("CiscoGatewayUnitData")]
    [Lib.NPoco.TableName("CiscoGatewayUnitData")]
    [Lib.NPoco.PrimaryKey("GUID")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase,GUIDField
    {
    
		[PrimaryKey]
		[Column("GUID")]
		[Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }



		[Column("CiscoGatewayGuid")]
		[Lib.NPoco.Column("CiscoGatewayGuid")]
		public Guid CiscoGatewayGuid { get; set; }



		/// <summary>
		/// A byte, so the value lies between 0 and 255 and can never be null.
		/// </summary>
		[Column("UnitIndex")]
		[Lib.NPoco.Column("UnitIndex")]
		public byte UnitIndex { get; set; }



		[Column("Unit_Product_Name")]
		[Lib.NPoco.Column("Unit_Product_Name")]
		public string UnitProductName { get; set; }



		/// <summary>
		/// Nullable, unlike UnitIndex, so a row may hold no value here, and null stays distinct
		/// from 0.
		/// </summary>
		[Column("SubUnitIndex")]
		[Lib.NPoco.Column("SubUnitIndex")]
		public byte? SubUnitIndex { get; set; }



		[Column("Subunit_Product_Name")]
		[Lib.NPoco.Column("Subunit_Product_Name")]
		public string SubunitProductName { get; set; }



		/// <summary>
		/// Not nullable, so a new DTOBasic starts with 0 here until the property is set.
		/// </summary>
		[Column("SubunitBeginningPort")]
		[Lib.NPoco.Column("SubunitBeginningPort")]
		public byte SubunitBeginningPort { get; set; }



        

        

        // <summary>Copy the object into a new DTOBasic object</summary>
        public DTOBasic Copy()
        {   
            // Shallow copy: every property is a value type or an immutable string, so changing the
            // copy never changes the original.
            return (DTOBasic)this.MemberwiseClone();
       	}

    } // end of DTOBasic
} 
