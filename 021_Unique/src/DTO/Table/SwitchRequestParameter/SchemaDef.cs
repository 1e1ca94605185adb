/*
 * Table and column names for SwitchRequestParameter. The C# names drop the underscore that the
 * column strings carry: FdParameterName holds "Parameter_Name".
 */
using Unique.Lib.NPoco;
 

namespace Unique.DTO.Table.SwitchRequestParameter
{
	public class SchemaDef
	{   

        public const string TableOrViewName = "SwitchRequestParameter";
        
        #region automatically generated coding        
        public const string FdRequestGUID = "RequestGUID";        
        public const string FdParameterName = "Parameter_Name";        
        public const string FdParameterValue = "Parameter_Value";        
        #endregion
	}
}
