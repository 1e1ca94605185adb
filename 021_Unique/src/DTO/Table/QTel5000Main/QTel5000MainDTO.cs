/*
 * Maps one row of the QTel5000Main table to an object and supplies value comparison and a query
 * helper for it. DTOBasic has one property per column, and each property is tagged twice: once
 * with the project's own Column attribute and once with the NPoco-style Column attribute. Both
 * attributes take their names from SchemaDef, so the two mappings always use the same text.
 * Compare.IsMatch checks two rows field by field, Copy makes a field-for-field duplicate, and
 * Query.GetHelper pairs DTOBasic with SchemaName. A copy made by Copy matches its source under
 * IsMatch until one of the two is changed.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.QTel5000Main 
{
      /// <summary>
      /// The table, key and column names all come from SchemaDef constants, since attribute
      /// arguments must be compile-time values. GUID is marked as the key twice: at class level for
      /// the NPoco-style mapping and on the property through PrimaryKey. Under ExplicitColumns,
      /// NPoco maps only properties that carry its Column attribute, so a new property without that
      /// attribute would be left out of that mapping.
      /// </summary>
      [Serializable]
      [TableOrView(SchemaDef.TableOrViewName)]
      [global::Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
      [global::Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
      [global::Unique.Lib.NPoco.ExplicitColumns]
      public class DTOBasic : IDTOBase, GUIDField
      {
        //
        //Source Table : QTel5000Main
        //
        #region [QTel5000Main]  
  
        /// <summary>Column : GUID</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        [PrimaryKey]
        public System.Guid GUID{ set;  get;  }
  
        /// <summary>Column : Origin_NPA</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdOriginNPA)]
        [Column(SchemaDef.FdOriginNPA)]        
        public string OriginNPA{ set;  get;  }
  
        /// <summary>Column : Origin_NXX</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdOriginNXX)]
        [Column(SchemaDef.FdOriginNXX)]        
        public string OriginNXX{ set;  get;  }
  
        /// <summary>Column : Origin_Number</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdOriginNumber)]
        [Column(SchemaDef.FdOriginNumber)]        
        public string OriginNumber{ set;  get;  }
  
        /// <summary>Column : Database_Type</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdDatabaseType)]
        [Column(SchemaDef.FdDatabaseType)]        
        public byte DatabaseType{ set;  get;  }
  
        /// <summary>Column : Line_Number_Operator_Assist</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberOperatorAssist)]
        [Column(SchemaDef.FdLineNumberOperatorAssist)]        
        public string LineNumberOperatorAssist{ set;  get;  }
  
        /// <summary>Column : Line_Number_Person_Person</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberPersonPerson)]
        [Column(SchemaDef.FdLineNumberPersonPerson)]        
        public string LineNumberPersonPerson{ set;  get;  }
  
        /// <summary>Column : Line_Number_Overseas_IDDD</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberOverseasIDDD)]
        [Column(SchemaDef.FdLineNumberOverseasIDDD)]        
        public string LineNumberOverseasIDDD{ set;  get;  }
  
        /// <summary>Column : Line_Number_Overseas_OA</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberOverseasOA)]
        [Column(SchemaDef.FdLineNumberOverseasOA)]        
        public string LineNumberOverseasOA{ set;  get;  }
  
        /// <summary>Column : Line_Number_Overseas_PP</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberOverseasPP)]
        [Column(SchemaDef.FdLineNumberOverseasPP)]        
        public string LineNumberOverseasPP{ set;  get;  }
  
        /// <summary>Column : Line_Number_Credit_Card_or_ATT</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberCreditCardorATT)]
        [Column(SchemaDef.FdLineNumberCreditCardorATT)]        
        public string LineNumberCreditCardorATT{ set;  get;  }
  
        /// <summary>Column : Line_Number_Other_Common_Carrier_1</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberOtherCommonCarrier1)]
        [Column(SchemaDef.FdLineNumberOtherCommonCarrier1)]        
        public string LineNumberOtherCommonCarrier1{ set;  get;  }
  
        /// <summary>Column : Line_Number_Other_Common_Carrier_2</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberOtherCommonCarrier2)]
        [Column(SchemaDef.FdLineNumberOtherCommonCarrier2)]        
        public string LineNumberOtherCommonCarrier2{ set;  get;  }
  
        /// <summary>Column : Line_Number_Other_Common_Carrier_3</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberOtherCommonCarrier3)]
        [Column(SchemaDef.FdLineNumberOtherCommonCarrier3)]        
        public string LineNumberOtherCommonCarrier3{ set;  get;  }
  
        /// <summary>Column : Line_Number_Other_Common_Carrier_4</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberOtherCommonCarrier4)]
        [Column(SchemaDef.FdLineNumberOtherCommonCarrier4)]        
        public string LineNumberOtherCommonCarrier4{ set;  get;  }
  
        /// <summary>Column : Line_Number_Other_Common_Carrier_5</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberOtherCommonCarrier5)]
        [Column(SchemaDef.FdLineNumberOtherCommonCarrier5)]        
        public string LineNumberOtherCommonCarrier5{ set;  get;  }
  
        /// <summary>Column : Line_Number_Other_Common_Carrier_6</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberOtherCommonCarrier6)]
        [Column(SchemaDef.FdLineNumberOtherCommonCarrier6)]        
        public string LineNumberOtherCommonCarrier6{ set;  get;  }
  
        /// <summary>Column : Line_Number_Time_of_Day_Table</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberTimeofDayTable)]
        [Column(SchemaDef.FdLineNumberTimeofDayTable)]        
        public string LineNumberTimeofDayTable{ set;  get;  }
  
        /// <summary>Column : Line_Number_Calendar_Table</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberCalendarTable)]
        [Column(SchemaDef.FdLineNumberCalendarTable)]        
        public string LineNumberCalendarTable{ set;  get;  }
  
        /// <summary>Column : Line_Number_Detailed_NPA_NXX_Table</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberDetailedNPANXXTable)]
        [Column(SchemaDef.FdLineNumberDetailedNPANXXTable)]        
        public string LineNumberDetailedNPANXXTable{ set;  get;  }
  
        /// <summary>Column : Line_Number_NPA_Table</summary>
        [global::Unique.Lib.NPoco.Column(SchemaDef.FdLineNumberNPATable)]
        [Column(SchemaDef.FdLineNumberNPATable)]        
        public string LineNumberNPATable{ set;  get;  }
  
  
  
        #endregion
  
      /// <summary>DTOClone 메서드</summary>
      public DTOBasic Copy()
      {
        // MemberwiseClone copies each property value into a new object. Every property here is a
        // Guid, a byte or a string, and strings cannot change in place, so editing the copy never
        // alters the source. A property of a mutable reference type would be shared between the
        // two objects instead. The cast is needed because MemberwiseClone returns object.
        return (DTOBasic)this.MemberwiseClone(); 
      }
      }
  
      /// <summary>DTO 비교 클래스</summary>
      public class Compare
      {
        /// <summary>
        /// 값 비교 메서드
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
  
          // Checks GUID first, then the other columns in the order the properties are declared,
          // and returns false at the first difference. It returns true only when all 21 columns
          // are equal. String columns compare by ordinal value, so "A" and "a" differ, and null
          // equals null but not "". Neither argument may be null, since reading a property of a
          // null argument throws NullReferenceException. A property added to DTOBasic but not
          // listed here is ignored by the comparison.
          if (first.GUID != second.GUID) return false;
          else if (first.OriginNPA != second.OriginNPA) return false;
          else if (first.OriginNXX != second.OriginNXX) return false;
          else if (first.OriginNumber != second.OriginNumber) return false;
          else if (first.DatabaseType != second.DatabaseType) return false;
          else if (first.LineNumberOperatorAssist != second.LineNumberOperatorAssist) return false;
          else if (first.LineNumberPersonPerson != second.LineNumberPersonPerson) return false;
          else if (first.LineNumberOverseasIDDD != second.LineNumberOverseasIDDD) return false;
          else if (first.LineNumberOverseasOA != second.LineNumberOverseasOA) return false;
          else if (first.LineNumberOverseasPP != second.LineNumberOverseasPP) return false;
          else if (first.LineNumberCreditCardorATT != second.LineNumberCreditCardorATT) return false;
          else if (first.LineNumberOtherCommonCarrier1 != second.LineNumberOtherCommonCarrier1) return false;
          else if (first.LineNumberOtherCommonCarrier2 != second.LineNumberOtherCommonCarrier2) return false;
          else if (first.LineNumberOtherCommonCarrier3 != second.LineNumberOtherCommonCarrier3) return false;
          else if (first.LineNumberOtherCommonCarrier4 != second.LineNumberOtherCommonCarrier4) return false;
          else if (first.LineNumberOtherCommonCarrier5 != second.LineNumberOtherCommonCarrier5) return false;
          else if (first.LineNumberOtherCommonCarrier6 != second.LineNumberOtherCommonCarrier6) return false;
          else if (first.LineNumberTimeofDayTable != second.LineNumberTimeofDayTable) return false;
          else if (first.LineNumberCalendarTable != second.LineNumberCalendarTable) return false;
          else if (first.LineNumberDetailedNPANXXTable != second.LineNumberDetailedNPANXXTable) return false;
          else if (first.LineNumberNPATable != second.LineNumberNPATable) return false;
          else return true;
        }
      }
  
      /// <summary>Query 클래스</summary>
      public class Query : CommonTableQuery<DTOBasic>
      {
        /// <summary>GetHelper 메서드</summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
          // Creates a new helper on every call, with no caching. Its type arguments are DTOBasic
          // and the SchemaName of this namespace, which ties the helper to QTel5000Main rather
          // than to the same-named SchemaName classes of other tables.
          return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
      }
  }
