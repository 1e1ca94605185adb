using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SupervisingManagerDirectAccountAssoc
{
public partial class SchemaDef
{
	/// <summary>
	/// Must equal the TableName attribute and SchemaName.TableOrViewName(). Each Fd constant must
	/// equal the matching Column attribute on DTOBasic.
	/// </summary>
	public const string TableOrViewName = "SupervisingManagerDirectAccountAssoc";
	
	/// <summary>
	/// Unique identifying ID for every record created.
	/// </summary>
	public const string FdGUID = "GUID";

	/// <summary>
	/// Contains the GUID pointing to the supervising manager account creating this association
	/// </summary>
	public const string FdSupervisingManagerGUID = "SupervisingManagerGUID";

	/// <summary>
	/// The associated direct account which will be included with the Supervising Manager assigned
	/// </summary>
	public const string FdAccountGUID = "AccountGUID";
}
}
