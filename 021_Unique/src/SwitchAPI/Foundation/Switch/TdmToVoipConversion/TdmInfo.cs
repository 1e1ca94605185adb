using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Reflection;
using Unique.CoreBase.DTO.Transfer;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using DTOSetDevice = Unique.DTO.View.ConfiguredSetDevice.DTOBasic;
using DTOSetButton = Unique.DTO.View.ConfiguredSetButton.DTOBasic;
using DTOAssignment = Unique.DTO.Table.Assignment.DTOBasic;
using DTOSwitch = Unique.DTO.Table.Switch.DTOBasic;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// The TDM side of a conversion, read from the set's DataSet: the set device row
    /// (ConfiguredSetDevice), its buttons (ConfiguredSetButton) and the one specialized-fields row
    /// (SpecializedSwitchFields: PrimaryDN, CurrentPort). Tables are found by those names, else by
    /// position 0, 1 and 2, which is how the bulk conversion builds the DataSet.
    /// </summary>
    [Serializable]
    public class TdmInfo
    {
        public TdmInfo()
        {
            ButtonNumberToDnDictionary = new Dictionary<int, string>();
            Buttons = new List<DTOSetButton>();
            SetFieldValues = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        }

        public TdmInfo(DataSet tdmDs) : this()
        {
            LoadFromDataSet(tdmDs);
        }

        /// <summary>The TDM set's device row.</summary>
        public DTOSetDevice ConfiguredSetDevice { get; set; }

        public List<DTOSetButton> Buttons { get; set; }

        /// <summary>The facilities assignment of the TDM set (Assignment.SetGUID = the set's GUID); null when it has none.</summary>
        public DTOAssignment Assignment { get; set; }

        /// <summary>Directory number of each numbered button, by button number.</summary>
        public Dictionary<int, string> ButtonNumberToDnDictionary { get; set; }

        /// <summary>The number the conversion works with; starts as the TDM set's primary number.</summary>
        public string PrimaryNumber { get; set; }

        /// <summary>The TDM set's primary number as read; never changed by the conversion.</summary>
        public string OriginalPrimaryNumber { get; set; }

        public string CurrentPort { get; set; }

        public string SwitchName { get; set; }

        /// <summary>
        /// The TDM set's field values by column name, as the association items name them: the
        /// device row, then the primary number's button row and the specialized-fields row (a name
        /// already taken keeps the first value).
        /// </summary>
        public Dictionary<string, string> SetFieldValues { get; set; }

        [NonSerialized]
        private List<object> m_RelatedRecords;

        /// <summary>
        /// The value of a TDM field named by an association item: from the set's rows, else from
        /// the set's assignment and the primary number's billing (billed assignment, its first
        /// current account and first equipment item), read once on first use. Null when no source
        /// has the field.
        /// </summary>
        public string GetFieldValue(string fieldName)
        {
            if (string.IsNullOrEmpty(fieldName)) return null;
            string value;
            if (SetFieldValues.TryGetValue(fieldName, out value)) return value;
            foreach (object record in GetRelatedRecords())
            {
                if (TryGetColumnValue(record, fieldName, out value)) return value;
            }
            return null;
        }

        private List<object> GetRelatedRecords()
        {
            if (m_RelatedRecords != null) return m_RelatedRecords;
            m_RelatedRecords = new List<object>();
            if (Assignment != null) m_RelatedRecords.Add(Assignment);
            if (!string.IsNullOrEmpty(OriginalPrimaryNumber))
            {
                Unique.Lib.Model.Display.BilledAssignment billed = Unique.Lib.Model.Display.BilledAssignment.FirstOrDefault(
                    "WHERE Item_Number_or_Name = @0 AND Item_Type = @1 AND Delete_Date IS NULL",
                    OriginalPrimaryNumber, (byte)Unique.DTO.Table.BilledAssignment.ItemType.Number);
                if (billed != null)
                {
                    m_RelatedRecords.Add(billed);
                    Unique.Lib.Model.Display.BilledAssignmentAccount account = Unique.Lib.Model.Display.BilledAssignmentAccount.FirstOrDefault(
                        "WHERE BilledAssignmentGUID = @0 AND (Billing_End_Date IS NULL OR Billing_End_Date >= @1)", billed.GUID, DateTime.Today);
                    if (account != null) m_RelatedRecords.Add(account);
                    Unique.Lib.Model.Display.EquipmentServiceAssignedItem item = Unique.Lib.Model.Display.EquipmentServiceAssignedItem.FirstOrDefault(
                        "WHERE BilledAssignmentGUID = @0 AND Delete_Date IS NULL", billed.GUID);
                    if (item != null) m_RelatedRecords.Add(item);
                }
            }
            return m_RelatedRecords;
        }

        /// <summary>
        /// Reads the property mapped to the column (by its Column attribute, else by its name
        /// without underscores) as text.
        /// </summary>
        internal static bool TryGetColumnValue(object record, string columnName, out string value)
        {
            value = null;
            string bareName = columnName.Replace("_", "");
            foreach (PropertyInfo prop in record.GetType().GetProperties())
            {
                bool match = string.Equals(prop.Name, bareName, StringComparison.OrdinalIgnoreCase);
                if (!match)
                {
                    foreach (object attr in prop.GetCustomAttributes(true))
                    {
                        PropertyInfo nameProp = attr.GetType().Name == "ColumnAttribute" ? attr.GetType().GetProperty("Name") : null;
                        if (nameProp != null && string.Equals(nameProp.GetValue(attr) as string, columnName, StringComparison.OrdinalIgnoreCase))
                        {
                            match = true;
                            break;
                        }
                    }
                }
                if (!match) continue;
                object raw = prop.GetValue(record);
                value = raw == null ? null : raw.ToString();
                return true;
            }
            return false;
        }

        private void LoadFromDataSet(DataSet tdmDs)
        {
            if (tdmDs == null) return;

            DataTable deviceTable = GetTable(tdmDs, Unique.DTO.View.ConfiguredSetDevice.SchemaDef.TableOrViewName, 0);
            DataTable buttonTable = GetTable(tdmDs, Unique.DTO.View.ConfiguredSetButton.SchemaDef.TableOrViewName, 1);
            DataTable specialTable = GetTable(tdmDs, Unique.DTO.Table.SpecializedSwitchFields.SchemaDef.TableOrViewName, 2);

            if (deviceTable != null && deviceTable.Rows.Count > 0)
            {
                ConfiguredSetDevice = new TransferFromDataSet<DTOSetDevice>().TransferFromDataRow(deviceTable.Rows[0]);
                AddRowValues(deviceTable.Rows[0]);
            }

            if (buttonTable != null)
            {
                foreach (DataRow row in buttonTable.Rows)
                {
                    if (row.RowState == DataRowState.Deleted) continue;
                    DTOSetButton button = new TransferFromDataSet<DTOSetButton>().TransferFromDataRow(row);
                    Buttons.Add(button);
                    string dn = GetButtonDn(row, button);
                    if (!string.IsNullOrEmpty(dn))
                        ButtonNumberToDnDictionary[button.ButtonNumber] = dn;
                }
            }

            if (buttonTable != null)
            {
                DataRow primaryButtonRow = GetPrimaryButtonRow(buttonTable);
                if (primaryButtonRow != null) AddRowValues(primaryButtonRow);
            }

            if (specialTable != null && specialTable.Rows.Count > 0)
            {
                DataRow spec = specialTable.Rows[0];
                AddRowValues(spec);
                OriginalPrimaryNumber = ColumnText(spec, Unique.DTO.Table.SpecializedSwitchFields.SchemaDef.FdPrimaryDN);
                CurrentPort = ColumnText(spec, Unique.DTO.Table.SpecializedSwitchFields.SchemaDef.FdCurrentPort);
            }

            if (string.IsNullOrEmpty(OriginalPrimaryNumber))
                OriginalPrimaryNumber = GetPrimaryButtonDn();
            PrimaryNumber = OriginalPrimaryNumber;

            if (ConfiguredSetDevice != null)
            {
                Assignment = CommonQuery<DTOAssignment>.TrySingle(ConfiguredSetDevice.GUID, "SetGUID");
                if (ConfiguredSetDevice.SwitchGUID.HasValue)
                {
                    DTOSwitch tdmSwitch = CommonQuery<DTOSwitch>.TrySingle(ConfiguredSetDevice.SwitchGUID);
                    if (tdmSwitch != null) SwitchName = tdmSwitch.SwitchName;
                }
            }
        }

        private void AddRowValues(DataRow row)
        {
            foreach (DataColumn col in row.Table.Columns)
            {
                if (SetFieldValues.ContainsKey(col.ColumnName)) continue;
                SetFieldValues[col.ColumnName] = ColumnText(row, col.ColumnName);
            }
        }

        /// <summary>The button row of the primary number (see GetPrimaryButtonDn).</summary>
        private DataRow GetPrimaryButtonRow(DataTable buttonTable)
        {
            var numbers = new List<int>();
            if (ConfiguredSetDevice != null && ConfiguredSetDevice.PrimaryNumberButton.HasValue)
                numbers.Add(ConfiguredSetDevice.PrimaryNumberButton.Value);
            numbers.Add(0);
            numbers.Add(1);
            string numberColumn = buttonTable.Columns.Contains("Button_Number") ? "Button_Number" : "ButtonNumber";
            if (!buttonTable.Columns.Contains(numberColumn)) return null;
            foreach (int number in numbers)
            {
                if (!ButtonNumberToDnDictionary.ContainsKey(number)) continue;
                DataRow row = buttonTable.Rows.Cast<DataRow>().FirstOrDefault(r => r.RowState != DataRowState.Deleted
                    && r[numberColumn] != DBNull.Value && Convert.ToInt32(r[numberColumn]) == number);
                if (row != null) return row;
            }
            return null;
        }

        /// <summary>
        /// The set's primary number button (PrimaryNumberButton of the device), else button 0, else
        /// button 1.
        /// </summary>
        private string GetPrimaryButtonDn()
        {
            if (ConfiguredSetDevice != null && ConfiguredSetDevice.PrimaryNumberButton.HasValue
                && ButtonNumberToDnDictionary.ContainsKey(ConfiguredSetDevice.PrimaryNumberButton.Value))
                return ButtonNumberToDnDictionary[ConfiguredSetDevice.PrimaryNumberButton.Value];
            if (ButtonNumberToDnDictionary.ContainsKey(0)) return ButtonNumberToDnDictionary[0];
            if (ButtonNumberToDnDictionary.ContainsKey(1)) return ButtonNumberToDnDictionary[1];
            return null;
        }

        /// <summary>
        /// The button's directory number: the Directory_Number column when the table carries one,
        /// else the number of the button's number plan listing.
        /// </summary>
        private static string GetButtonDn(DataRow row, DTOSetButton button)
        {
            string dn = ColumnText(row, "Directory_Number");
            if (!string.IsNullOrEmpty(dn)) return dn;
            if (!button.NumberPlanListingGUID.HasValue) return null;
            Unique.Lib.Model.Display.NumberPlanListing listing =
                Unique.Lib.Model.Display.NumberPlanListing.FirstOrDefault("WHERE GUID = @0", button.NumberPlanListingGUID.Value);
            return listing == null ? null : listing.Directory_Number;
        }

        private static DataTable GetTable(DataSet ds, string name, int position)
        {
            if (ds.Tables.Contains(name)) return ds.Tables[name];
            if (ds.Tables.Count > position) return ds.Tables[position];
            return null;
        }

        private static string ColumnText(DataRow row, string columnName)
        {
            if (!row.Table.Columns.Contains(columnName)) return null;
            object value = row[columnName];
            if (value == null || value == DBNull.Value) return null;
            return value.ToString().Trim();
        }
    }
}
