using System;
using System.Collections.Generic;
using System.Data;
using Unique.DTO;
using Unique.DTO.Table.Template911;
using Unique.Utilities;
using StateTemplate911 = Unique.CAIRS.Common.StateItems.Template911;

namespace Unique.Framework.SystemSetting.Data.Interface911
{
    /// <summary>
    /// What a 911 file format offers its template windows, the column mapping DAO and the writer.
    /// </summary>
    public interface IFormatManager
    {
        /// <summary>True when the format's fields can be mapped to other tables and fields.</summary>
        bool HasColumnMapping { get; }
        /// <summary>The mapping table's column that names a format field.</summary>
        string CustomFieldName { get; }
        /// <summary>The mapping table's column that holds a field's width; empty when the format has none.</summary>
        string CustomSizeName { get; }
        /// <summary>True when the format writes change files (its last generated list is kept).</summary>
        bool SupportsChangeOption { get; }
        /// <summary>The schema of the format's last generated list; null when there is none.</summary>
        ISchema911LastGenerated SchLastGenerated { get; }
        /// <summary>The extension of the file the format writes.</summary>
        string FileExtension { get; }
        /// <summary>The format's fields, in file order, with their widths (0: no width).</summary>
        IList<KeyValuePair<string, int>> Fields { get; }
        /// <summary>The format's fields with their mapping columns.</summary>
        DataTable GetMappingTable(InputDataSource inputDataSource, bool standardRecordsOnly);
    }

    /// <summary>
    /// How a format shows one template column.
    /// </summary>
    public class UIDefault
    {
        public bool Hidden { get; set; }
        public bool ForceToNull { get; set; }
        public object DefaultValue { get; set; }
    }

    /// <summary>
    /// How each template column is shown for a format, by column name.
    /// </summary>
    public class FormatInterface911Values : Dictionary<string, UIDefault>
    {
        internal void Hide(string column)
        {
            this[column] = new UIDefault { Hidden = true, ForceToNull = true };
        }

        internal void Default(string column, object value)
        {
            this[column] = new UIDefault { DefaultValue = value };
        }
    }

    /// <summary>
    /// The 911 file formats: NENA 2 fixed width records, CSV (CSV_01 to CSV_20) and XML (the NENA 2
    /// fields as elements).
    /// </summary>
    public static class FormatManager
    {
        public static IFormatManager GetFormat(Format911 format)
        {
            switch (format)
            {
                case Format911.NENA: return new Nena2Format();
                case Format911.CSV: return new CsvFormat();
                case Format911.XML: return new XmlFormat();
                default: throw new UniqueException("Unknown 911 interface format: " + ((byte)format).ToString());
            }
        }

        /// <summary>
        /// The template columns a format does not use are hidden and cleared; the NENA format and
        /// the function code get their defaults (NENA 2, initialize).
        /// </summary>
        public static FormatInterface911Values GetInterface911UIProperties(Format911 format)
        {
            var sch = new SchemaName();
            var values = new FormatInterface911Values();
            switch (format)
            {
                case Format911.NENA:
                    values.Hide(sch.FnRemoveQuotesOnOutput());
                    values.Default(sch.FnNENAFormat(), (byte)2);
                    values.Default(sch.FnInitializeorChange(), (byte)NENAStatus.I);
                    break;
                case Format911.CSV:
                    values.Hide(sch.FnNENAFormat());
                    values.Hide(sch.FnModifyTermination());
                    values.Hide(sch.FnNoHeaderFooter());
                    values.Default(sch.FnInitializeorChange(), (byte)NENAStatus.I);
                    break;
                case Format911.XML:
                    values.Hide(sch.FnRemoveQuotesOnOutput());
                    values.Hide(sch.FnNoHeaderFooter());
                    values.Hide(sch.FnModifyTermination());
                    values.Hide(sch.FnInitializeorChange());
                    values.Default(sch.FnNENAFormat(), (byte)2);
                    break;
            }
            return values;
        }

        public static ExecutionManager GetExecutionManager(Interface911FieldHelper helper)
        {
            return new ExecutionManager(GetFormat(helper.Format911), helper);
        }

        /// <summary>
        /// Server side of "Interface911.UPDATE.CREATEINTERFACE": loads the records of the template in
        /// the state (made by ExecutionManager.Create911Interface_CreateModelState) into it, and counts
        /// the run on the template.
        /// </summary>
        public static void LoadInterfaceData(ModelState modelState)
        {
            var help = new Interface911FieldHelper((DataSet)modelState.HashTable["DataSet"]);
            if (!help.SetCurrentRowToFirstRow())
                throw new UniqueException("No 911 interface template to load the data for.");
            object initOrChange = modelState.HashTable[ExecutionManager.InitializeOrChangeKey];
            if (initOrChange != null) help.InitializeorChange = Convert.ToByte(initOrChange);
            var loader = new InterfaceDataLoader(new InterfaceDataParams(modelState, help), GetFormat(help.Format911));
            loader.LoadData(false);
        }
    }

    /// <summary>
    /// Shared by the formats: the mapping table of their fields.
    /// </summary>
    public abstract class FormatBase : IFormatManager
    {
        public abstract string CustomFieldName { get; }
        public virtual string CustomSizeName { get { return ""; } }
        public virtual bool HasColumnMapping { get { return true; } }
        public bool SupportsChangeOption { get { return SchLastGenerated != null; } }
        public abstract ISchema911LastGenerated SchLastGenerated { get; }
        public abstract string FileExtension { get; }
        public abstract IList<KeyValuePair<string, int>> Fields { get; }

        /// <summary>The field's value when no mapping is given (a template value), or null.</summary>
        public virtual string DefaultMapping(string field) { return null; }

        public DataTable GetMappingTable(InputDataSource inputDataSource, bool standardRecordsOnly)
        {
            var dt = new DataTable(StateTemplate911.Interface_911_Mapping_Table);
            dt.Columns.Add(CustomFieldName, typeof(string));
            if (CustomSizeName != "") dt.Columns.Add(CustomSizeName, typeof(int));
            dt.Columns.Add(StateTemplate911.Default_Mapping, typeof(string));
            foreach (string col in new[] { StateTemplate911.Custom_Mapping_Table, StateTemplate911.Custom_Mapping_Field,
                StateTemplate911.Cisco_Custom_Mapping_Source, StateTemplate911.Cisco_Custom_Mapping_Field,
                StateTemplate911.AS5300_Custom_Mapping_Source, StateTemplate911.AS5300_Custom_Mapping_Field,
                StateTemplate911.CALTETIX_Custom_Mapping_Source, StateTemplate911.CALTETIX_Custom_Mapping_Field,
                StateTemplate911.Custom_Value })
                dt.Columns.Add(col, typeof(string));

            foreach (var field in Fields)
            {
                if (field.Key == FunctionCodeField) continue;
                DataRow dr = dt.NewRow();
                dr[CustomFieldName] = field.Key;
                if (CustomSizeName != "") dr[CustomSizeName] = field.Value;
                dr[StateTemplate911.Default_Mapping] = DefaultMapping(field.Key) ?? "";
                dt.Rows.Add(dr);
            }
            dt.AcceptChanges();
            return dt;
        }

        internal const string FunctionCodeField = "Function_Code";
    }

    /// <summary>NENA 2: fixed width records of 511 characters (the widths of Interface911NENA2LastGeneratedList).</summary>
    public class Nena2Format : FormatBase
    {
        private static readonly KeyValuePair<string, int>[] m_fields = NenaFields();

        internal static KeyValuePair<string, int>[] NenaFields()
        {
            var l = new List<KeyValuePair<string, int>>();
            Action<string, int> a = (n, w) => l.Add(new KeyValuePair<string, int>(n, w));
            a("Function_Code", 1); a("NPA", 3); a("Calling_Number", 7); a("House_Number", 10); a("House_Suffix", 4);
            a("Prefix_Directional", 2); a("Street_Name", 60); a("Street_Suffix", 4); a("Post_Directional", 2);
            a("Community_Name", 32); a("State", 2); a("Location", 60); a("Customer_Name", 32); a("Class_Of_Service", 1);
            a("Type_Of_Service", 1); a("Exchange", 4); a("ESN", 5); a("Main_NPA", 3); a("Main_Number", 7);
            a("Order_Number", 10); a("Extract_Date", 6); a("County_ID", 4); a("Company_ID", 5); a("Source_ID", 1);
            a("Zip_Code", 5); a("Zip_4", 4); a("General_Use", 11); a("Customer_Code", 3); a("Comments", 30);
            a("X_Coord", 9); a("Y_Coord", 9); a("Z_Coord", 5); a("Cell_ID", 6); a("Sector_ID", 1); a("Tar_CODE", 6);
            a("Reserved", 156);
            return l.ToArray();
        }

        public override string CustomFieldName { get { return StateTemplate911.NENA_Field; } }
        public override string CustomSizeName { get { return StateTemplate911.NENA_Size; } }
        public override ISchema911LastGenerated SchLastGenerated { get { return new Unique.DTO.Table.Interface911NENA2LastGeneratedList.SchemaName(); } }
        public override string FileExtension { get { return ".txt"; } }
        public override IList<KeyValuePair<string, int>> Fields { get { return m_fields; } }

        public override string DefaultMapping(string field)
        {
            return NenaDefaultMapping(field);
        }

        /// <summary>The number and the template's own values fill these NENA fields when nothing is mapped.</summary>
        internal static string NenaDefaultMapping(string field)
        {
            switch (field)
            {
                case "NPA": return "Directory Number (area code)";
                case "Calling_Number": return "Directory Number";
                case "Customer_Name": return "Template: Company_Name";
                case "State": return "Template: State";
                case "Extract_Date": return "Template: Extract_Date";
                case "County_ID": return "Template: Country_ID";
                default: return null;
            }
        }
    }

    /// <summary>CSV: the twenty columns CSV_01 to CSV_20, each filled from its mapping.</summary>
    public class CsvFormat : FormatBase
    {
        private static readonly KeyValuePair<string, int>[] m_fields = CsvFields();

        private static KeyValuePair<string, int>[] CsvFields()
        {
            var l = new List<KeyValuePair<string, int>> { new KeyValuePair<string, int>(FunctionCodeField, 1) };
            for (int i = 1; i <= 20; i++) l.Add(new KeyValuePair<string, int>("CSV_" + i.ToString("00"), 0));
            return l.ToArray();
        }

        public override string CustomFieldName { get { return StateTemplate911.CSV_Field; } }
        public override ISchema911LastGenerated SchLastGenerated { get { return new Unique.DTO.Table.Interface911CSVLastGenerated.SchemaName(); } }
        public override string FileExtension { get { return ".csv"; } }
        public override IList<KeyValuePair<string, int>> Fields { get { return m_fields; } }
    }

    /// <summary>XML: the NENA 2 fields of each record as elements; no last generated list, no column mapping.</summary>
    public class XmlFormat : FormatBase
    {
        private static readonly KeyValuePair<string, int>[] m_fields = Nena2Format.NenaFields();

        public override string CustomFieldName { get { return StateTemplate911.NENA_Field; } }
        public override bool HasColumnMapping { get { return false; } }
        public override ISchema911LastGenerated SchLastGenerated { get { return null; } }
        public override string FileExtension { get { return ".xml"; } }
        public override IList<KeyValuePair<string, int>> Fields { get { return m_fields; } }

        public override string DefaultMapping(string field)
        {
            return Nena2Format.NenaDefaultMapping(field);
        }
    }
}
