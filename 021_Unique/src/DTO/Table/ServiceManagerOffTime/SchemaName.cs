using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ServiceManagerOffTime
{
  /// <summary>
  /// Returns ServiceManagerOffTime SQL names, with the table prefix only on request. It holds no
  /// state.
  /// </summary>
  public class SchemaName
  {
    /// <summary>
    /// The SQL name of this structure.
    /// </summary>
    public string TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnGUID(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdGUID;
      // Joined with a single dot and no brackets; true gives "ServiceManagerOffTime.GUID".
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnServiceGUID(bool includeTableName=false)
    {
      // Returns "ServiceGUID". FnServiceManagerGUID exists only on the helpers of the other
      // service tables.
      string fieldName = SchemaDef.FdServiceGUID;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnDayOfWeek(bool includeTableName=false)
    {
      // Returns "Day_Of_Week"; the column holds an int, and no range is set here.
      string fieldName = SchemaDef.FdDayOfWeek;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnOffStartHour(bool includeTableName=false)
    {
      // Start time is split into hour and minute columns: "Off_Start_Hour" and "Off_Start_Minute"
      // hold 22 and 30 for 22:30.
      string fieldName = SchemaDef.FdOffStartHour;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnOffStartMinute(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdOffStartMinute;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnOffEndHour(bool includeTableName=false)
    {
      // End time pairs the same way: "Off_End_Hour" with "Off_End_Minute".
      string fieldName = SchemaDef.FdOffEndHour;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
    /// <summary>
    /// Gets the SQL field name as a string for a specific field in this object.<br></br>
    /// Can be optionally provided with the table name.
    /// </summary>
    public string FnOffEndMinute(bool includeTableName=false)
    {
      string fieldName = SchemaDef.FdOffEndMinute;
      if (includeTableName) fieldName = SchemaDef.TableOrViewName+"."+fieldName;
      return fieldName;
    }
  }
}
