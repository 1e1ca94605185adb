/*
 * Loads the source tables for a 911 interface into the shared InterfaceDataParams object, then
 * normalizes their directory numbers. Template settings are checked first, so missing or
 * out-of-range values throw before any data is queried. The input data source decides the path:
 * ERL data alone, or the Cisco, AS5300, CALTETIX and dial-plan-included tables. Directory numbers
 * in those tables are then fitted to the configured extension length using each number plan's
 * prefix, and the results are handed back through Params.UpdateModelInterfaceData. A non-API full
 * load also increments the 911 template row's cycle counter and stamps its last run time in the
 * database.
 */
using Unique.Utilities;
using System;
using System.Collections.Generic;
using System.Data;
using Microsoft.VisualBasic;

using Unique.DTO.Table.Template911;
using Unique.DTO.Table.CiscoDirectory;
using Unique.DTO.Table.AS5300Phone;
using Unique.DTO.Table.CALTETIXAddress;
using Unique.DTO.Table.NumberPlanListing;
using Unique.DTO.Table.NumberPlanMain;
using Unique.DTO.Table.StandardDirectory;

using Unique.Framework.SystemSetting.Data.Interface911;
using Unique.CoreBase.Root.DAOCore;

namespace Unique.Framework.SystemSetting.Data.Interface911
{
  /// <summary>
  /// Holds no data of its own; every loaded table, setting and flag lives in Params, which all
  /// methods read and write.
  /// </summary>
  public class InterfaceDataLoader
  {
    private readonly InterfaceDataParams Params;
    private readonly IFormatManager Format;

    public InterfaceDataLoader(InterfaceDataParams p_params, IFormatManager p_format)
    {
      this.Params = p_params;
      this.Format = p_format;
    }

    /// <summary>
    /// Validation runs before any load, so a bad template stops the whole run. When
    /// StandardRecordsOnly is set, the AS5300 load is skipped and DtAS5300CairsData keeps whatever
    /// value it already had.
    /// </summary>
    public void LoadData(bool isAllAPI)
    {
      if (isAllAPI)
      {
        //Template911 Data
        DataSet dsTemplate = (DataSet)this.Params.ModelState.HashTable["DataSet"];
        // The API path takes the column mapping from the model's DataSet and forces
        // InitializeorChange to I. Other callers are expected to have set both already.
        this.Params.DtColMap = dsTemplate.Tables["Interface911_ColumnMapping"];
        this.Params.Help911.InitializeorChange = Convert.ToByte(NENAStatus.I);
      }

      //Raise Exception if Valid Data Not available
      ValidateData();

      //1. Load Data 
      if (Params.Help911.InputDataSource == InputDataSource.Emergency_Response_Location)
        Params.DtIncludedCairsData = LoadERLDataCommand.LoadData(this.Params);

      else
      {
        Params.DtCiscoCairsData = LoadCiscoDataCommand.LoadData(this.Params);

        if (!Params.Help911.StandardRecordsOnly)
        {
          Params.DtAS5300CairsData = LoadAS5300DataCommand.LoadData(this.Params);
        }
        Params.DtCALTETIXCairsData = LoadCALTETIXDataCommand.LoadData(this.Params);
        Params.DtIncludedCairsData = LoadDialPlanIncludedDataCommand.LoadData(this.Params);

        // Prefix normalization applies only to the non-ERL tables; ERL rows keep their numbers as
        // loaded.
        ModifyNumberLengthWithPrefix();
      }
      Params.DtLastGenerated = LoadLastGeneratedDataCommand.LoadData(this.Params, Format);

      this.Params.UpdateModelInterfaceData();

      if (!isAllAPI)
      {
        // UpdateCycle must be true before UpdateDateCycle runs, otherwise only the timestamp is
        // written and the counter is not incremented.
        this.Params.UpdateCycle = true;
        UpdateDateCycle();
      }
    }

    /// <summary>
    /// Single-number lookup for one site and switch. It skips validation and the last-generated
    /// load that LoadData performs.
    /// </summary>
    public void LoadData_LoadSingle(string LookupNumber, string lookUpSite, string lookUpSwitch)
    {
      //Template911 Data
      DataSet dsTemplate = (DataSet)this.Params.ModelState.HashTable["DataSet"];
      this.Params.DtColMap = dsTemplate.Tables["Interface911_ColumnMapping"];

      // All four tables are reset to empty rather than null. The Rows.Count checks below and the
      // prefix pass then work even when an earlier source already found the number.
      Params.DtIncludedCairsData = new DataTable();
      Params.DtCiscoCairsData = new DataTable();
      Params.DtAS5300CairsData = new DataTable();
      Params.DtCALTETIXCairsData = new DataTable();

      //1. Load Data 
      if (Params.Help911.InputDataSource == InputDataSource.Emergency_Response_Location)
        Params.DtIncludedCairsData = LoadERLDataCommand.LoadData_LoadSingle(this.Params, LookupNumber);

      else
      {
        Params.DtCiscoCairsData = LoadCiscoDataCommand.LoadData_LoadSingle(this.Params, LookupNumber, lookUpSite, lookUpSwitch);
        // The sources form a cascade: each later source is queried only when the previous one
        // returned no rows. An empty LookupNumber loads every source.
        if (Params.DtCiscoCairsData.Rows.Count == 0 || LookupNumber == "")
        {
          if (!Params.Help911.StandardRecordsOnly)
          {
            Params.DtAS5300CairsData = LoadAS5300DataCommand.LoadData_LoadSingle(this.Params, LookupNumber, lookUpSite, lookUpSwitch);
          }
          // With StandardRecordsOnly, the AS5300 table is still the empty one from the reset, so
          // its Count is 0 and CALTETIX is queried next.
          if (Params.DtAS5300CairsData.Rows.Count == 0 || LookupNumber == "")
          {
            Params.DtCALTETIXCairsData = LoadCALTETIXDataCommand.LoadData_LoadSingle(this.Params, LookupNumber, lookUpSite, lookUpSwitch);
            if (Params.DtCALTETIXCairsData.Rows.Count == 0 || LookupNumber == "")
            {
              Params.DtIncludedCairsData = LoadDialPlanIncludedDataCommand.LoadData_LoadSingle(this.Params, LookupNumber, lookUpSite, lookUpSwitch);
            }
          }
        }
        ModifyNumberLengthWithPrefix();
      }
      this.Params.UpdateModelInterfaceData();
    }

    private void ModifyNumberLengthWithPrefix()
    {
      #region set directory length
      QuerySchema sch = new QuerySchema();
      // The view keeps only number-plan rows with a non-empty 911 prefix and sorts them by GUID,
      // so Find can look a plan up by GUID. A plan without a prefix is not found, and its short
      // numbers stay unchanged.
      DataView dvNumberPlanBySiteAndSwitchTemp = new System.Data.DataView(Params.DtNumberPlanBySiteAndSwitchTemp, sch.NumberPlanMain.FnInterface911Prefix(false) + " <> ''",
          sch.NumberPlanMain.FnGUID(false), DataViewRowState.CurrentRows);
      #region Included Cairs
      if (Params.DtIncludedCairsData != null)
      {
        foreach (System.Data.DataRow inclDataRow in Params.DtIncludedCairsData.Rows)
        {
          // The included directory-number column is rewritten without a Contains check; the
          // standard-directory column below is rewritten only if it exists.
          inclDataRow[sch.NumberPlanListing.FnDirectoryNumber(false)] = ModifyNumberLengthWithPrefix_ModifyNumber(inclDataRow, dvNumberPlanBySiteAndSwitchTemp, sch, sch.NumberPlanListing.FnDirectoryNumber(false));
        }
        if (Params.DtIncludedCairsData.Columns.Contains(sch.StandardDirectory.FnStandardDirectoryNumber(false)))
        {
          foreach (System.Data.DataRow inclDataRow in Params.DtIncludedCairsData.Rows)
          {
            inclDataRow[sch.StandardDirectory.FnStandardDirectoryNumber(false)] = ModifyNumberLengthWithPrefix_ModifyNumber(inclDataRow, dvNumberPlanBySiteAndSwitchTemp, sch, sch.StandardDirectory.FnStandardDirectoryNumber(false));
          }
        }
      }
      #endregion

      #region Cisco
      if (Params.DtCiscoCairsData != null && Params.DtCiscoCairsData.Columns.Contains(sch.CiscoDirectory.FnDirectoryNumber(false)))
      {
        foreach (System.Data.DataRow ciscoDataRow in Params.DtCiscoCairsData.Rows)
        {
          ciscoDataRow[sch.CiscoDirectory.FnDirectoryNumber(false)] = ModifyNumberLengthWithPrefix_ModifyNumber(ciscoDataRow, dvNumberPlanBySiteAndSwitchTemp, sch, sch.CiscoDirectory.FnDirectoryNumber(false));
        }
      }
      #endregion

      #region AS5300
      if (Params.DtAS5300CairsData != null && Params.DtAS5300CairsData.Columns.Contains(sch.AS5300Phone.FnUserDirectoryNumber(false)))
      {
        foreach (System.Data.DataRow as5300DataRow in Params.DtAS5300CairsData.Rows)
        {
          as5300DataRow[sch.AS5300Phone.FnUserDirectoryNumber(false)] = ModifyNumberLengthWithPrefix_ModifyNumber(as5300DataRow, dvNumberPlanBySiteAndSwitchTemp, sch, sch.AS5300Phone.FnUserDirectoryNumber(false));
        }
      }
      #endregion

      #region CALTETIX
      if (Params.DtCALTETIXCairsData != null && Params.DtCALTETIXCairsData.Columns.Contains(sch.CALTETIXAddress.FnCALTETIXAddressNumber(false)))
      {
        foreach (System.Data.DataRow caltetixDataRow in Params.DtCALTETIXCairsData.Rows)
        {
          caltetixDataRow[sch.CALTETIXAddress.FnCALTETIXAddressNumber(false)] = ModifyNumberLengthWithPrefix_ModifyNumber(caltetixDataRow, dvNumberPlanBySiteAndSwitchTemp, sch, sch.CALTETIXAddress.FnCALTETIXAddressNumber(false));
        }
      }
      #endregion
      #endregion
    }
    /// <summary>
    /// Returns the number fitted to ExtensionLength. With length 5 and "123": prefix "98" gives
    /// "98123"; prefix "4400" gives "4400123", then Right keeps "00123". "1234567" is trimmed to
    /// "34567". A number of exactly 5 digits, or non-numeric text, comes back unchanged.
    /// </summary>
    private string ModifyNumberLengthWithPrefix_ModifyNumber(System.Data.DataRow drNumbers, System.Data.DataView dvNumberPlanBySiteAndSwitchTemp, QuerySchema sch, string numFld)
    {
      {
        string Num = Convert.ToString(drNumbers[numFld]);
        // The number-plan GUID is read through the NumberPlanListing column name for every table,
        // so each source table must expose that column.
        Guid numberPlanGUID = GuidHelper.ObjectToGuid(drNumbers[sch.NumberPlanListing.FnNumberPlanGUID(false)]);

        // Apply 'Prefix' for 'All Other Directory Numbers' to Included, Cisco, and AS5300 records if the Directory Number length is less than the entered 'Extension Length'
        int outValue;
        // Int32.TryParse fails for digit strings beyond the int range, such as eleven digits, so
        // those numbers are returned untouched rather than trimmed.
        bool parsed = Int32.TryParse(Num, out outValue);
        if (parsed)
        {
          if (Strings.Len(Num) < Params.Help911.ExtensionLength)
          {
            int found = dvNumberPlanBySiteAndSwitchTemp.Find(numberPlanGUID);
            if (found != -1)
            {
              string prefixNum = Convert.ToString(dvNumberPlanBySiteAndSwitchTemp[found][sch.NumberPlanMain.FnInterface911Prefix(false)]);
              //"Prefix" is same for all records belonging to the same NumberPlan 
              Num = prefixNum + Num;
              return Strings.Right(Num, Params.Help911.ExtensionLength);
            }
          }
          else if (Strings.Len(Num) > Params.Help911.ExtensionLength)
          {
            return Strings.Right(Num, Params.Help911.ExtensionLength);
          }
        }
        return Num;
      }
    }
    /// <summary>
    /// Builds UPDATE ... SET CycleCounter = ISNULL(CycleCounter,0)+1, LastDateTime = '&lt;now&gt;'
    /// WHERE GUID = parameter. A null counter counts as 0, so its first run stores 1.
    /// </summary>
    private void UpdateDateCycle()
    {
      QuerySchema sch = new QuerySchema();
      IDAOManager daoManager = DAOFactory.CreateGeneralDAOManager(null);
      var cb = daoManager.CreateCommandBuilder();

      cb.AddRawSQLText("UPDATE " + sch.Interface911.TableOrViewName());
      cb.AddRawSQLText(" SET ");
      if (this.Params.UpdateCycle)
      {
        cb.AddRawSQLText(sch.Interface911.FnCycleCounter(false));
        cb.AddRawSQLText(" = ISNULL(" + sch.Interface911.FnCycleCounter(false));
        cb.AddRawSQLText(",0)+1");

        // The comma is emitted only with the counter clause, so the SQL stays valid when
        // UpdateCycle is false.
        cb.AddRawSQLText(", ");
      }

      cb.AddRawSQLText(sch.Interface911.FnLastDateTime(false));
      // Uses the local time in the sortable "s" format (yyyy-MM-ddTHH:mm:ss) with invariant
      // culture, so the literal does not depend on the thread's culture.
      cb.AddRawSQLText(" = '" + DateTime.Now.ToString("s", System.Globalization.CultureInfo.InvariantCulture));

      cb.AddRawSQLText("' WHERE ");

      cb.AddSQLExpression(sch.Interface911.FnGUID(false), "=", this.Params.Interface911GUID, DbType.Guid);

      using (var cmd = cb.BuildDbCommand(true))
      {
        daoManager.ExecutionManager.ExecuteNonQuery(cmd);
      }
    }

    /// <summary>
    /// Required fields are checked first; only then is the extension length range checked.
    /// </summary>
    private void ValidateData()
    {
      ValidateTemplateData();
      Verify911TemplateData(Params.Help911);
    }

    /// <summary>
    /// Each failed check overwrites errmsg, so the exception reports only the last failure found in
    /// check order.
    /// </summary>
    private void ValidateTemplateData()
    {
      bool includeonly = false;
      string errmsg = "";
      bool RaiseException = false;

      QuerySchema sch = new QuerySchema();

      Interface911FieldHelper help = Params.Help911;
      if (help.InputDataSource != InputDataSource.Emergency_Response_Location)
      {

        // At least one number-plan row must have Include true. A value that cannot be read as a
        // boolean counts as false.
        foreach (DataRow dr in Params.DtNumberPlanBySiteAndSwitchTemp.Rows)
        {
          includeonly = ConvHelper.TryBoolean(dr["Include"], false);
          if (includeonly)
            break;
        }
        if (!includeonly) { errmsg = "At least one " + sch.NumberPlanMain.FnNumberPlanName(false) + " must be selected"; RaiseException = true; }

        // Zero is treated as "not entered". Non-zero values are range-checked later by
        // Verify911TemplateData.
        if (help.ExtensionLength == 0) { errmsg = sch.Interface911.FnExtensionLength(false); RaiseException = true; }

      }
      // The NENA format needs both the NENA format choice and the initialize-or-change flag.
      if (help.Format911 == Format911.NENA)
      {
        if (!help.NENAFormat.HasValue) { errmsg = "NENA Format"; RaiseException = true; }
        if (!help.InitializeorChange.HasValue) { errmsg = sch.Interface911.FnInitializeorChange(false); RaiseException = true; }
      }

      if (RaiseException)
        throw new UniqueException("Data missing for creating 911 interface:  " + errmsg);
    }

    /// <summary>
    /// Allows 3 to 10 inclusive. This check also runs for ERL input, where ValidateTemplateData
    /// skipped the extension-length check.
    /// </summary>
    public static void Verify911TemplateData(Interface911FieldHelper help911)
    {
      Byte extLen = help911.ExtensionLength;
      if (extLen < 3 || extLen > 10)
        throw new UniqueException("Extension Length: " + extLen.ToString() + " not valid. Enter a number between 3 and 10.");
    }
    /// <summary>
    /// Matches by substring, not equality: field "txtDirectoryNumber" matches str
    /// "DirectoryNumber". An empty set returns false; an empty str matches any field.
    /// </summary>
    public static bool containsSubString(HashSet<string> hsFields, string str)
    {
      //loop through the html field name list, to see if there is a field name contains the column name
      foreach (string field in hsFields)
      {
        if (field.Contains(str))
        {
          return true;
        }
      }
      return false;
    }

    /// <summary>
    /// Groups the schema-name helpers used to build column and table names. Each method creates its
    /// own instance.
    /// </summary>
    private class QuerySchema
    {
      public readonly Unique.DTO.Table.NumberPlanListing.SchemaName NumberPlanListing = new Unique.DTO.Table.NumberPlanListing.SchemaName();
      public readonly Unique.DTO.Table.NumberPlanMain.SchemaName NumberPlanMain = new Unique.DTO.Table.NumberPlanMain.SchemaName();
      public readonly Unique.DTO.Table.Template911.SchemaName Interface911 = new Unique.DTO.Table.Template911.SchemaName();

      public readonly Unique.DTO.Table.CiscoDirectory.SchemaName CiscoDirectory = new Unique.DTO.Table.CiscoDirectory.SchemaName();
      public readonly Unique.DTO.Table.AS5300Phone.SchemaName AS5300Phone = new Unique.DTO.Table.AS5300Phone.SchemaName();
      public readonly Unique.DTO.Table.CALTETIXAddress.SchemaName CALTETIXAddress = new Unique.DTO.Table.CALTETIXAddress.SchemaName();
      public readonly Unique.DTO.Table.StandardDirectory.SchemaName StandardDirectory = new Unique.DTO.Table.StandardDirectory.SchemaName();
    }
  }
}
