/*
 * Holds the CircuitAlternateNameList view name and its five column names as compile-time
 * constants, each equal to the unqualified string the matching SchemaName method returns.
 */
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using GUNL=Unique.DTO.View.CircuitAlternateNameList;

namespace Unique.DTO.View.CircuitAlternateNameList{
   public class SchemaDef{
       public const string TableOrViewName = "CircuitAlternateNameList";
	   public const string FdGUID="GUID";
	   public const string FdAlternateName="Alternate_Name";
	   public const string FdCircuitName="Circuit_Name";
	   public const string FdCircuitType="Circuit_Type";
	   public const string FdSiteGUID="SiteGUID";
    }
}
