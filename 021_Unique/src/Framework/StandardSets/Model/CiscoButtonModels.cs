/*
 * Tracks and validates the row behind one Cisco button. At construction the base class snapshots
 * the row's public readable properties, and ShouldSave compares a fresh snapshot against that one.
 * GetValidationError applies one set of rules (a required number and ASCII-only labels) through
 * abstract hooks. The four subclasses fill those hooks from their own row types: speed dial, BLF
 * speed dial, BLF directed call park and intercom.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Unique.Framework.StandardDirectory.Model
{
    /// <summary>
    /// The row behind one Cisco button of a standard set, as its edit panel shows it. The values
    /// read at load are kept, so ShouldSave tells whether the panel changed anything.
    /// </summary>
    [Serializable]
    public abstract class CiscoButtonModel<TData> where TData : class
    {
        /// <summary>
        /// Maps each property name to its value at load. Both snapshots are read from the same
        /// typeof(TData), so every key ShouldSave looks up is present.
        /// </summary>
        private readonly Dictionary<string, object> m_loadedValues;

        protected CiscoButtonModel(TData data)
        {
            Data = data;
            // Value types are boxed copies; other values are held as the same references, so they
            // later compare through their own Equals.
            m_loadedValues = ReadValues(data);
        }

        public TData Data { get; private set; }

        /// <summary>
        /// True when any column of Data differs from the value it had at load.
        /// </summary>
        public bool ShouldSave()
        {
            Dictionary<string, object> current = ReadValues(Data);
            // The static Equals treats two nulls as equal. For example, an ASCII label that was
            // "Lobby" at load and is "Desk" now makes this true.
            return current.Any(pair => !Equals(pair.Value, m_loadedValues[pair.Key]));
        }

        /// <summary>
        /// Empty when the row can be saved; otherwise the message for the user. An unassigned
        /// button needs no number.
        /// </summary>
        public string GetValidationError()
        {
            // An unassigned button passes with an empty number. An assigned BLF speed dial whose
            // number is "  " returns "Directory Number is required.".
            if (!IsUnassigned && string.IsNullOrWhiteSpace(Number))
                return NumberCaption + " is required.";

            // Returns only the first failure, and the number check runs before any label check.
            foreach (KeyValuePair<string, string> ascii in AsciiFields)
            {
                // Any character above code 127 fails, so "Café" is rejected while null or empty
                // labels pass.
                if (!string.IsNullOrEmpty(ascii.Value) && ascii.Value.Any(c => c > 127))
                    return ascii.Key + " may hold only ASCII characters.";
            }

            return string.Empty;
        }

        protected abstract bool IsUnassigned { get; }
        protected abstract string Number { get; }
        protected abstract string NumberCaption { get; }
        protected abstract IEnumerable<KeyValuePair<string, string>> AsciiFields { get; }

        /// <summary>
        /// Reads the properties of the declared type TData, not the runtime type. Indexers are
        /// skipped because GetValue would need index arguments.
        /// </summary>
        private static Dictionary<string, object> ReadValues(TData data)
        {
            return typeof(TData).GetProperties(BindingFlags.Public | BindingFlags.Instance)
                .Where(p => p.CanRead && p.GetIndexParameters().Length == 0)
                .ToDictionary(p => p.Name, p => p.GetValue(data));
        }
    }

    [Serializable]
    public class CiscoSpeedDialModel : CiscoButtonModel<Unique.Lib.Model.Display.CiscoSpeedDial>
    {
        public CiscoSpeedDialModel(Unique.Lib.Model.Display.CiscoSpeedDial data) : base(data) { }

        protected override bool IsUnassigned => Data.Unassigned;
        protected override string Number => Data.Speed_Dial_Number;
        protected override string NumberCaption => "Speed Dial Number";
        protected override IEnumerable<KeyValuePair<string, string>> AsciiFields
        {
            get { yield return new KeyValuePair<string, string>("ASCII Label", Data.ASCII_Label); }
        }
    }

    [Serializable]
    public class CiscoBLFSpeedDialModel : CiscoButtonModel<Unique.DTO.Table.CiscoSpeedDialBlf.DTOBasic>
    {
        public CiscoBLFSpeedDialModel(Unique.DTO.Table.CiscoSpeedDialBlf.DTOBasic data) : base(data) { }

        protected override bool IsUnassigned => Data.Unassigned;
        protected override string Number => Data.DirectoryNumber;
        protected override string NumberCaption => "Directory Number";
        protected override IEnumerable<KeyValuePair<string, string>> AsciiFields
        {
            get { yield return new KeyValuePair<string, string>("ASCII Label", Data.ASCIILabel); }
        }
    }

    [Serializable]
    public class CiscoBLFDirectedCallParkModel : CiscoButtonModel<Unique.DTO.Table.CiscoBlfDirectedCallPark.DTOBasic>
    {
        public CiscoBLFDirectedCallParkModel(Unique.DTO.Table.CiscoBlfDirectedCallPark.DTOBasic data) : base(data) { }

        protected override bool IsUnassigned => Data.Unassigned;
        /// <summary>
        /// For directed call park, the required check runs on the combined directory number and
        /// partition text.
        /// </summary>
        protected override string Number => Data.DirectoryNumberPartitionLabel;
        protected override string NumberCaption => "Directory Number and Partition";
        protected override IEnumerable<KeyValuePair<string, string>> AsciiFields
        {
            get { yield return new KeyValuePair<string, string>("ASCII Label", Data.ASCIILabel); }
        }
    }

    [Serializable]
    public class CiscoIntercomModel : CiscoButtonModel<Unique.DTO.Table.CiscoIntercom.DTOBasic>
    {
        public CiscoIntercomModel(Unique.DTO.Table.CiscoIntercom.DTOBasic data) : base(data) { }

        protected override bool IsUnassigned => Data.Unassigned;
        protected override string Number => Data.IntercomNumber;
        protected override string NumberCaption => "Intercom Number";
        protected override IEnumerable<KeyValuePair<string, string>> AsciiFields
        {
            get { yield return new KeyValuePair<string, string>("ASCII Alerting Name", Data.ASCIIAlertingName); }
        }
    }
}
