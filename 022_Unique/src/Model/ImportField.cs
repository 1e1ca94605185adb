/*
 * Holds the models for mapping imported columns onto system fields. SystemField describes a target
 * field, ImportField describes a source column by heading and 1-based index, and
 * AssociationMatchModel keeps the mapping from external captions to internal field names.
 */
using System;
using System.Collections.Generic;

namespace Unique.Model
{
    public class SystemField
    {
        public SystemField() { }

        public SystemField(string p_fieldName, string p_caption)
        {
            this.FieldName = p_fieldName;
            this.Caption = p_caption;
        }

        public string FieldName { get; set; }
        public string Caption { get; set; }
        public Type DataType { get; set; }
        public int? MaxLength { get; set; }

        public override string ToString()
        {
            return Caption ?? "";
        }
    }

    public class ImportField
    {
        /// <summary>
        /// The last index converted and its label, so ToString recomputes only when ColumnIndex
        /// changes.
        /// </summary>
        private int? p_lastColumnIndex;
        private string p_lastTitle;

        public ImportField() { }

        public ImportField(string p_heading, int p_columnIndex)
        {
            this.Heading = p_heading;
            this.ColumnIndex = p_columnIndex;
        }

        public string Heading { get; set; }
        public int? ColumnIndex { get; set; }

        public override string ToString()
        {
            return this.Heading + " " + this.GetDefaultColumnId();
        }

        private string GetDefaultColumnId()
        {
            // A null or 0 index gives an empty label, so ToString then ends with the heading and a
            // trailing space.
            if (!ColumnIndex.HasValue) return string.Empty;
            if (ColumnIndex.Value == 0) return string.Empty;

            string results = "";
            int index = ColumnIndex.Value;
            if (this.p_lastColumnIndex.HasValue && this.p_lastColumnIndex.Value == ColumnIndex.Value) return this.p_lastTitle;

            // Converts to spreadsheet-style letters with 1 as A. For 28, the first pass takes 27 %
            // 26 = 1, which is B, leaving (28 - 1) / 26 = 1; the second pass takes 0, which is A,
            // giving (AB).
            while (index > 0)
            {
                var dividend = (index - 1) % 26;
                results = System.Convert.ToChar(65 + dividend) + results;
                index = (index - dividend) / 26;
            }

            this.p_lastTitle = "(" + results + ")";
            this.p_lastColumnIndex = this.ColumnIndex;

            return this.p_lastTitle;
        }
    }

    public class AssociationMatchModel
    {
        public AssociationMatchModel()
        {
            this.Association = new Dictionary<string, string>();
        }
        public Dictionary<string, string> Association { get; set; }

        public string TryGetCairsFieldAssociation(Dictionary<string, int> dictCairsField, string externalImportFieldCaption)
        {
            if (string.IsNullOrEmpty(externalImportFieldCaption)) return string.Empty;

            string cairsFieldName;
            // An explicit association wins. Otherwise a caption that is itself a key in
            // dictCairsField maps to the same name, and anything else gives an empty string.
            if (Association.TryGetValue(externalImportFieldCaption, out cairsFieldName))
            {
                return cairsFieldName;
            }
            else
            {
                int foundIndex;
                if (dictCairsField.TryGetValue(externalImportFieldCaption, out foundIndex))
                {
                    return externalImportFieldCaption;
                }
                return string.Empty;
            }
        }

        public void UpdateReference(string externalFieldName, string cairsFieldName)
        {
            // Adds or replaces the mapping for that caption; removing a caption that is not
            // present does nothing.
            this.Association[externalFieldName] = cairsFieldName;
        }

        public void RemoveColumnReference(string externalFieldName)
        {
            this.Association.Remove(externalFieldName);
        }
    }

}
