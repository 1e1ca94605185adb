/*
 * Supplies value comparison and a query helper for the DTOBasic row type of the QTel5000NPA
 * namespace. Compare.IsMatch walks the row's columns one by one, and Query.GetHelper pairs
 * DTOBasic with that namespace's SchemaName. Neither class holds state, and both can be used
 * without creating an instance.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.QTel5000NPA 
{
      /// <summary>DTO 비교 클래스</summary>
      public class Compare
      {
        /// <summary>
        /// 값 비교 메서드
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
  
          // Checks the key first, then the header columns, then TableEntry01 through TableEntry36
          // in numeric order, then EffectiveDate. It returns false at the first difference and
          // true only after all 43 columns agree. Both arguments must be non-null, because the
          // first comparison reads a property of each. Columns missing from this list do not
          // affect the result, so a column added to DTOBasic has to be added here to count.
          if (first.GUID != second.GUID) return false;
          else if (first.TableTypeIdentifier != second.TableTypeIdentifier) return false;
          else if (first.QTel5000MainGUID != second.QTel5000MainGUID) return false;
          else if (first.ClientFileIdentification != second.ClientFileIdentification) return false;
          else if (first.EndOfTableFlag != second.EndOfTableFlag) return false;
          else if (first.RecordSequenceNumber != second.RecordSequenceNumber) return false;
          else if (first.TableEntry01 != second.TableEntry01) return false;
          else if (first.TableEntry02 != second.TableEntry02) return false;
          else if (first.TableEntry03 != second.TableEntry03) return false;
          else if (first.TableEntry04 != second.TableEntry04) return false;
          else if (first.TableEntry05 != second.TableEntry05) return false;
          else if (first.TableEntry06 != second.TableEntry06) return false;
          else if (first.TableEntry07 != second.TableEntry07) return false;
          else if (first.TableEntry08 != second.TableEntry08) return false;
          else if (first.TableEntry09 != second.TableEntry09) return false;
          else if (first.TableEntry10 != second.TableEntry10) return false;
          else if (first.TableEntry11 != second.TableEntry11) return false;
          else if (first.TableEntry12 != second.TableEntry12) return false;
          else if (first.TableEntry13 != second.TableEntry13) return false;
          else if (first.TableEntry14 != second.TableEntry14) return false;
          else if (first.TableEntry15 != second.TableEntry15) return false;
          else if (first.TableEntry16 != second.TableEntry16) return false;
          else if (first.TableEntry17 != second.TableEntry17) return false;
          else if (first.TableEntry18 != second.TableEntry18) return false;
          else if (first.TableEntry19 != second.TableEntry19) return false;
          else if (first.TableEntry20 != second.TableEntry20) return false;
          else if (first.TableEntry21 != second.TableEntry21) return false;
          else if (first.TableEntry22 != second.TableEntry22) return false;
          else if (first.TableEntry23 != second.TableEntry23) return false;
          else if (first.TableEntry24 != second.TableEntry24) return false;
          else if (first.TableEntry25 != second.TableEntry25) return false;
          else if (first.TableEntry26 != second.TableEntry26) return false;
          else if (first.TableEntry27 != second.TableEntry27) return false;
          else if (first.TableEntry28 != second.TableEntry28) return false;
          else if (first.TableEntry29 != second.TableEntry29) return false;
          else if (first.TableEntry30 != second.TableEntry30) return false;
          else if (first.TableEntry31 != second.TableEntry31) return false;
          else if (first.TableEntry32 != second.TableEntry32) return false;
          else if (first.TableEntry33 != second.TableEntry33) return false;
          else if (first.TableEntry34 != second.TableEntry34) return false;
          else if (first.TableEntry35 != second.TableEntry35) return false;
          else if (first.TableEntry36 != second.TableEntry36) return false;
          else if (first.EffectiveDate != second.EffectiveDate) return false;
          else return true;
        }
      }
  
      /// <summary>Query 클래스</summary>
      public class Query : CommonTableQuery<DTOBasic>
      {
        /// <summary>GetHelper 메서드</summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
          // Returns a fresh helper on each call. Its type arguments are the DTOBasic and
          // SchemaName of this namespace, so it is tied to QTel5000NPA rather than to the
          // same-named classes of QTel5000Main.
          return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
      }
  }
