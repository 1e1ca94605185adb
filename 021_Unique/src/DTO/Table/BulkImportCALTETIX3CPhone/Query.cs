using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Utilities.BaseClass;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BulkImportCALTETIX3CPhone
{
	/// <summary>
	/// 
	/// Query Object for this model
	/// 
	/// </summary>
	// WARNING: Your modifications to this file may be overwritten at some point, especially if this file is generated via 
	// a script.  If this file is hand-modified, consider changing to a partial class and adding your code to a non-generated file.
	public class Query : CommonTableQuery<DTOBasic>
    {
		#region methods 
        /// <summary>
        /// 
        /// Gets a query helper for explicit tables referenced by query
        /// 
        /// </summary>
        /// <returns></returns>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // A new helper is built on every call and nothing is cached, so callers share no
            // state. The SchemaName type argument ties the helper to this table's column-name
            // class.
            return new InstanceTableQuery<DTOBasic, SchemaName> ( );
        }
        #endregion
    }
}
