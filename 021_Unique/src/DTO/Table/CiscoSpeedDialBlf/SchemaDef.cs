/*
 * Holds the table name and column names as string constants. The same literals appear in the
 * DTOBasic column attributes and in SchemaName, so renaming a column means changing all three.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.BaseClass;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.CiscoSpeedDialBlf {
public class SchemaDef {
  #region Names of columns in table or view
/// <summary>
/// Being const, these values are copied into calling assemblies at compile time, so a changed name
/// needs those callers rebuilt.
/// </summary>
public const string TableOrViewName = "CiscoSpeedDialBlf";
public const string FdGUID = "GUID";
public const string FdStandardButtonGUID = "StandardButtonGUID";
public const string FdDirectoryNumber = "Directory_Number";
public const string FdLabel = "Label";
public const string FdASCIILabel = "ASCII_Label";
public const string FdDestination = "Destination";
public const string FdSwitchIndex = "SwitchIndex";
public const string FdUnassigned = "Unassigned";

  #endregion
}
}
