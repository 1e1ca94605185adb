/*
 * Names and maps the Interface911FormatList view, whose rows combine directory line and number
 * plan keys with area code, number, building, floor, room, user names and a change type.
 * SchemaName returns each of the thirteen column names, either bare or with the view name in
 * front. DTOBasic is the matching row type, read through Reflection and NPoco attributes, and
 * Query specialises the shared CommonQuery for DTOBasic. Each column's text appears in its
 * SchemaName method and twice on its property, so all three must change together.
 */
namespace Unique.DTO.View.Interface911FormatList
{
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "Interface911FormatList";
    }

    /// <summary>
    /// FnDirectoryLineGUID(true) returns "Interface911FormatList.DirectoryLineGUID"; with the
    /// default false the prefix is left off.
    /// </summary>
    public string FnDirectoryLineGUID(bool includeTableName = false)
    {
      string fieldName = "DirectoryLineGUID";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

    public string FnNumberPlanGUID(bool includeTableName = false)
    {
      string fieldName = "NumberPlanGUID";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

    public string FnNumberPlanListingGUID(bool includeTableName = false)
    {
      string fieldName = "NumberPlanListingGUID";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

    public string FnAreaCode(bool includeTableName = false)
    {
      string fieldName = "Area_Code";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

    public string FnDirectoryNumber(bool includeTableName = false)
    {
      string fieldName = "Directory_Number";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

    /// <summary>
    /// Directory_Building_Name and Building_Name are separate columns with separate methods. Pick
    /// the one the query means, because nothing here relates the two.
    /// </summary>
    public string FnDirectoryBuildingName(bool includeTableName = false)
    {
      string fieldName = "Directory_Building_Name";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

    public string FnBuildingName(bool includeTableName = false)
    {
      string fieldName = "Building_Name";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

    public string FnFloor(bool includeTableName = false)
    {
      string fieldName = "Floor";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

    public string FnRoom(bool includeTableName = false)
    {
      string fieldName = "Room";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

    public string FnUserName(bool includeTableName = false)
    {
      string fieldName = "User_Name";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

    /// <summary>
    /// User_Name, First_Name and Last_Name are separate columns; nothing here builds one from the
    /// others.
    /// </summary>
    public string FnFirstName(bool includeTableName = false)
    {
      string fieldName = "First_Name";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

    public string FnLastName(bool includeTableName = false)
    {
      string fieldName = "Last_Name";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

    public string FnChangeType(bool includeTableName = false)
    {
      string fieldName = "Change_Type";
      if (includeTableName)
        fieldName = "Interface911FormatList." + fieldName;
      return fieldName;
    }

  }

  /// <summary>
  /// Under ExplicitColumns, NPoco maps only properties marked with Column, and each of those
  /// properties carries the same name in its Reflection ColumnAttribute.
  /// </summary>
  [System.Serializable]
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("Interface911FormatList")]
  [Unique.Lib.NPoco.TableName("Interface911FormatList")]
  [Unique.Lib.NPoco.ExplicitColumns]
  public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
  {
    /// <summary>
    /// The three key Guids are non-nullable. Among the properties that are not strings, only
    /// Change_Type can be null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLineGUID")]
    [Unique.Lib.NPoco.Column("DirectoryLineGUID")]
    public System.Guid DirectoryLineGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("NumberPlanGUID")]
    [Unique.Lib.NPoco.Column("NumberPlanGUID")]
    public System.Guid NumberPlanGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("NumberPlanListingGUID")]
    [Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
    public System.Guid NumberPlanListingGUID { get; set; }

    /// <summary>
    /// Area code and directory number are stored as strings, so leading zeros and formatting
    /// characters are kept as they are.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Area_Code")]
    [Unique.Lib.NPoco.Column("Area_Code")]
    public string AreaCode { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Number")]
    [Unique.Lib.NPoco.Column("Directory_Number")]
    public string DirectoryNumber { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Building_Name")]
    [Unique.Lib.NPoco.Column("Directory_Building_Name")]
    public string DirectoryBuildingName { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Building_Name")]
    [Unique.Lib.NPoco.Column("Building_Name")]
    public string BuildingName { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Floor")]
    [Unique.Lib.NPoco.Column("Floor")]
    public string Floor { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Room")]
    [Unique.Lib.NPoco.Column("Room")]
    public string Room { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("User_Name")]
    [Unique.Lib.NPoco.Column("User_Name")]
    public string UserName { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("First_Name")]
    [Unique.Lib.NPoco.Column("First_Name")]
    public string FirstName { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Name")]
    [Unique.Lib.NPoco.Column("Last_Name")]
    public string LastName { get; set; }

    /// <summary>
    /// This is a nullable int, and the code gives its values no meaning, so test HasValue before
    /// comparing it.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Change_Type")]
    [Unique.Lib.NPoco.Column("Change_Type")]
    public int? ChangeType { get; set; }

    /// <summary>
    /// Makes a shallow copy with MemberwiseClone. The Guids and the int? are values and the strings
    /// are immutable, so the copy can be changed without touching the original.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

  /// <summary>
  /// Adds no members; it only fixes CommonQuery's row type to this namespace's DTOBasic.
  /// </summary>
  public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
  {
    public Query() : base()
    {
    }
  }
}
