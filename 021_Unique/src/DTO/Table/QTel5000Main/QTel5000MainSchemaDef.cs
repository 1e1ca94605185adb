/*
 * Holds the QTel5000Main column names as constants and turns each one into a plain or
 * table-qualified column reference. The attributes on this table's DTOBasic read SchemaDef at
 * compile time, and every method of SchemaName reads it at run time, so both routes give the same
 * text for a column. Each Fn method takes one constant and, when includeTableName is true, puts
 * "QTel5000Main." in front of it before returning it.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.QTel5000Main
{
    /// <summary>
    /// Holds twenty-one column constants plus the table name. The property attributes on DTOBasic
    /// read these, so changing a value here renames the column for both mappings and for SchemaName
    /// at once. Constant text is compiled into each caller, so other assemblies need a rebuild to
    /// see a change.
    /// </summary>
    public class SchemaDef
    {
      public const string TableOrViewName = "QTel5000Main";
      
      public const string FdGUID = "GUID";
      public const string FdOriginNPA = "Origin_NPA";
      public const string FdOriginNXX = "Origin_NXX";
      public const string FdOriginNumber = "Origin_Number";
      /// <summary>
      /// Database_Type backs the byte property DatabaseType. GUID backs a Guid, and every other
      /// constant here backs a string property.
      /// </summary>
      public const string FdDatabaseType = "Database_Type";
      /// <summary>
      /// The sixteen Line_Number constants, from here to Line_Number_NPA_Table, keep underscores in
      /// their text while the matching Fd and Fn names drop them. For example, the text
      /// "Line_Number_Credit_Card_or_ATT" belongs to FdLineNumberCreditCardorATT.
      /// </summary>
      public const string FdLineNumberOperatorAssist = "Line_Number_Operator_Assist";
      public const string FdLineNumberPersonPerson = "Line_Number_Person_Person";
      public const string FdLineNumberOverseasIDDD = "Line_Number_Overseas_IDDD";
      public const string FdLineNumberOverseasOA = "Line_Number_Overseas_OA";
      public const string FdLineNumberOverseasPP = "Line_Number_Overseas_PP";
      public const string FdLineNumberCreditCardorATT = "Line_Number_Credit_Card_or_ATT";
      public const string FdLineNumberOtherCommonCarrier1 = "Line_Number_Other_Common_Carrier_1";
      public const string FdLineNumberOtherCommonCarrier2 = "Line_Number_Other_Common_Carrier_2";
      public const string FdLineNumberOtherCommonCarrier3 = "Line_Number_Other_Common_Carrier_3";
      public const string FdLineNumberOtherCommonCarrier4 = "Line_Number_Other_Common_Carrier_4";
      public const string FdLineNumberOtherCommonCarrier5 = "Line_Number_Other_Common_Carrier_5";
      public const string FdLineNumberOtherCommonCarrier6 = "Line_Number_Other_Common_Carrier_6";
      public const string FdLineNumberTimeofDayTable = "Line_Number_Time_of_Day_Table";
      public const string FdLineNumberCalendarTable = "Line_Number_Calendar_Table";
      public const string FdLineNumberDetailedNPANXXTable = "Line_Number_Detailed_NPA_NXX_Table";
      public const string FdLineNumberNPATable = "Line_Number_NPA_Table";
    }

    /// <summary>SchemaHandler 클래스</summary>
    public class SchemaName
    {
      /// <summary>Table Or View Name</summary>
      public string TableOrViewName() {  return SchemaDef.TableOrViewName; }
      
      /// <summary>
      /// With the default false the result is just "GUID"; with true it is "QTel5000Main.GUID".
      /// Every method below repeats this pattern with its own constant.
      /// </summary>
      public string FnGUID(bool includeTableName = false)
	  {
		String s = SchemaDef.FdGUID;
		// Only the flag decides the result. The method keeps no state, so repeated calls with the
		// same argument return equal strings.
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnOriginNPA(bool includeTableName = false)
	  {
		String s = SchemaDef.FdOriginNPA;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnOriginNXX(bool includeTableName = false)
	  {
		String s = SchemaDef.FdOriginNXX;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnOriginNumber(bool includeTableName = false)
	  {
		String s = SchemaDef.FdOriginNumber;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      /// <summary>
      /// FnDatabaseType(true) returns "QTel5000Main.Database_Type". The method only names the
      /// column and carries nothing about its byte type.
      /// </summary>
      public string FnDatabaseType(bool includeTableName = false)
	  {
		String s = SchemaDef.FdDatabaseType;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberOperatorAssist(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberOperatorAssist;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberPersonPerson(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberPersonPerson;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberOverseasIDDD(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberOverseasIDDD;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberOverseasOA(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberOverseasOA;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberOverseasPP(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberOverseasPP;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberCreditCardorATT(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberCreditCardorATT;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      /// <summary>
      /// The six carrier methods differ only in the trailing digit, 1 to 6, which appears in both
      /// the constant and the returned text, as in "Line_Number_Other_Common_Carrier_3".
      /// </summary>
      public string FnLineNumberOtherCommonCarrier1(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberOtherCommonCarrier1;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberOtherCommonCarrier2(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberOtherCommonCarrier2;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberOtherCommonCarrier3(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberOtherCommonCarrier3;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberOtherCommonCarrier4(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberOtherCommonCarrier4;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberOtherCommonCarrier5(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberOtherCommonCarrier5;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberOtherCommonCarrier6(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberOtherCommonCarrier6;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberTimeofDayTable(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberTimeofDayTable;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberCalendarTable(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberCalendarTable;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      public string FnLineNumberDetailedNPANXXTable(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberDetailedNPANXXTable;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
      /// <summary>
      /// Last accessor. Keeping one method per constant is a manual rule, because nothing links a
      /// new SchemaDef entry to a new Fn method here.
      /// </summary>
      public string FnLineNumberNPATable(bool includeTableName = false)
	  {
		String s = SchemaDef.FdLineNumberNPATable;
		if(includeTableName)
		{
		    s = SchemaDef.TableOrViewName + "." + s;
        }
		return s;
      }
    }
}
