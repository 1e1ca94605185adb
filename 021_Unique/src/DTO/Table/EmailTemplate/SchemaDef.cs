/*
 * Holds the EmailTemplate table name and column names as string constants, matching the attribute
 * literals in DTOBasic.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.BaseClass;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.EmailTemplate {
public class SchemaDef {
  #region Names of columns in table or view
/// <summary>
/// Const values are inlined into callers at compile time, so callers need rebuilding after a
/// change.
/// </summary>
public const string TableOrViewName = "EmailTemplate";
public const string FdGUID = "GUID";
public const string FdEvent = "Event";
public const string FdSubject = "Subject";
public const string FdBody = "Body";
public const string FdVariables = "Variables";
public const string FdEnabled = "Enabled";

  #endregion
}
}
