/*
 * Builds column identifiers for the Interface911 table from the constants in SchemaDef. Each Fn
 * method takes the same two steps. It starts from its bare constant, and only when
 * includeTableName is true it puts TableOrViewName() and a dot in front. No state is kept, so one
 * instance can serve any number of callers and the methods can be called in any order. Every
 * result is a plain string the caller places into query text itself.
 */
namespace Unique.DTO.Table.Template911
{
  /// <summary>
  /// Gives each column name, bare or prefixed with "Interface911." when includeTableName is true.
  /// For example, FnRemoveXXPortsfromConfiguredSets(true) gives
  /// "Interface911.Remove_XX_Ports_from_Configured_Sets". No brackets or quotes are added, so
  /// callers that need quoted identifiers must add them.
  /// </summary>
  public class SchemaName
  {
    /// <summary>
    /// Every Fn method below gets its prefix through this method rather than from the constant
    /// directly, so the qualifying table name comes from a single place.
    /// </summary>
    public string TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }

    /// <summary>
    /// FnGUID() gives "GUID" and FnGUID(true) gives "Interface911.GUID"; other tables also have a
    /// GUID column, so the qualified form is the one that tells them apart.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string s = SchemaDef.FdGUID;
      // Only the true case changes s, so a caller that omits the argument gets the unqualified
      // constant unchanged.
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnTemplateName(bool includeTableName = false)
    {
      string s = SchemaDef.FdTemplateName;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    /// <summary>
    /// FnFormat911(true) gives "Interface911.Format_911"; both parts come from SchemaDef exactly as
    /// spelled, digits included.
    /// </summary>
    public string FnFormat911(bool includeTableName = false)
    {
      string s = SchemaDef.FdFormat911;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnPath(bool includeTableName = false)
    {
      string s = SchemaDef.FdPath;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    /// <summary>
    /// FnFileName() gives "File_Name", the stored column name with underscores, which is not the
    /// same as the C# member name.
    /// </summary>
    public string FnFileName(bool includeTableName = false)
    {
      string s = SchemaDef.FdFileName;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnExtensionLength(bool includeTableName = false)
    {
      string s = SchemaDef.FdExtensionLength;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    /// <summary>
    /// FnLastDateTime(true) gives "Interface911.Last_Date_Time". The qualified form is needed
    /// wherever a joined table has a column of the same name.
    /// </summary>
    public string FnLastDateTime(bool includeTableName = false)
    {
      string s = SchemaDef.FdLastDateTime;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnNENAFormat(bool includeTableName = false)
    {
      string s = SchemaDef.FdNENAFormat;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnEmailAddress(bool includeTableName = false)
    {
      string s = SchemaDef.FdEmailAddress;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    /// <summary>
    /// Returns "Initialize_or_Change", or "Interface911.Initialize_or_Change" when includeTableName
    /// is true; the lower-case "or" comes from the constant.
    /// </summary>
    public string FnInitializeorChange(bool includeTableName = false)
    {
      string s = SchemaDef.FdInitializeorChange;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnCompanyName(bool includeTableName = false)
    {
      string s = SchemaDef.FdCompanyName;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnState(bool includeTableName = false)
    {
      string s = SchemaDef.FdState;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnExtractDate(bool includeTableName = false)
    {
      string s = SchemaDef.FdExtractDate;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnCountryID(bool includeTableName = false)
    {
      string s = SchemaDef.FdCountryID;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnCycleCounter(bool includeTableName = false)
    {
      string s = SchemaDef.FdCycleCounter;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnModifyTermination(bool includeTableName = false)
    {
      string s = SchemaDef.FdModifyTermination;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnNoHeaderFooter(bool includeTableName = false)
    {
      string s = SchemaDef.FdNoHeaderFooter;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnIncludeAllNumber(bool includeTableName = false)
    {
      string s = SchemaDef.FdIncludeAllNumber;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    /// <summary>
    /// FnRunOnSchedule(true) gives "Interface911.Run_On_Schedule"; like every method here, it
    /// builds the string again on each call rather than caching it.
    /// </summary>
    public string FnRunOnSchedule(bool includeTableName = false)
    {
      string s = SchemaDef.FdRunOnSchedule;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnRemoveCounterInFileName(bool includeTableName = false)
    {
      string s = SchemaDef.FdRemoveCounterInFileName;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnRemoveXXPortsfromConfiguredSets(bool includeTableName = false)
    {
      string s = SchemaDef.FdRemoveXXPortsfromConfiguredSets;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnInputDataSource(bool includeTableName = false)
    {
      string s = SchemaDef.FdInputDataSource;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnRemoveQuotesOnOutput(bool includeTableName = false)
    {
      string s = SchemaDef.FdRemoveQuotesOnOutput;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    public string FnStandardRecordsOnly(bool includeTableName = false)
    {
      string s = SchemaDef.FdStandardRecordsOnly;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }

    /// <summary>
    /// Adding a column means adding a constant in SchemaDef and a matching method here. Nothing
    /// generates these methods from the constant list, so the two files must be kept in step by
    /// hand.
    /// </summary>
    public string FnAPITemplate(bool includeTableName = false)
    {
      string s = SchemaDef.FdAPITemplate;
      if (includeTableName)
      {
        s = TableOrViewName() + "." + s;
      }
      return s;
    }
  }
}
