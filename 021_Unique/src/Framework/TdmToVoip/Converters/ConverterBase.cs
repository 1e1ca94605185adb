using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Unique.Framework.Security.Model;
using Unique.Framework.TdmToVoipDAO;
using Unique.Lib.Model.Display;
using Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion;

namespace Unique.Framework.TdmToVoip.Converters
{
    /// <summary>
    /// Converts one TDM set of a bulk project (TdmToVoipBulkLoader) to a set on the VoIP switch, the
    /// way the single conversion's detail forms do it: the TDM number's billing is read first, the
    /// switch type's converter builds the VoIP set on its switch from the association set, and the
    /// facilities and billing then follow the new set.
    /// </summary>
    public abstract class ConverterBase
    {
        protected ConverterBase(UserPrivileges privs)
        {
            Privileges = privs;
        }

        protected UserPrivileges Privileges { get; }

        public ConversionLog ConversionLogger { get; set; }

        public TdmToVoipBase Transferer { get; set; }

        /// <summary>Reads what the VoIP number takes over of the TDM number's billing (as the single conversion does before its preview).</summary>
        public void PreConversionActions()
        {
            Transferer.BuildVoipBillingDataFromTdmRecord();
        }

        /// <summary>
        /// Builds the VoIP set on its switch (a new set, or onto VoipData.ExistingMainGuid) from the
        /// association set, and leaves the VoIP set's GUID in VoipData.ExistingMainGuid.
        /// </summary>
        public abstract void Convert();

        /// <summary>
        /// The TDM number's accounts and, when chosen, equipment go to the VoIP number (the TDM
        /// accounts stay open, as in the single conversion's save); with "copy facilities" the TDM
        /// set's assignment is pointed at the VoIP set and replaces the assignment the VoIP set had.
        /// </summary>
        public void PostConversionActions()
        {
            Transferer.SaveVoipAccounting(false);
            if (!Transferer.UpdateAssignmentRecord || Transferer.TdmData.Assignment == null) return;

            Guid voipSetGuid = Transferer.VoipData.ExistingMainGuid;
            Assignment voipAssignment = Assignment.FirstOrDefault("WHERE " + AssignmentVoipSetColumn + " = @0", voipSetGuid);
            Assignment tdmAssignment = Assignment.FirstOrDefault("WHERE GUID = @0", Transferer.TdmData.Assignment.GUID);
            PointAssignmentAtVoipSet(tdmAssignment, voipSetGuid);
            BuildActions.DoAssignmentSwapAndDelete(tdmAssignment, voipAssignment == null ? Guid.Empty : voipAssignment.GUID);
        }

        /// <summary>The Assignment column that holds a set of this switch type.</summary>
        protected abstract string AssignmentVoipSetColumn { get; }

        protected abstract void PointAssignmentAtVoipSet(Assignment assignment, Guid voipSetGuid);

        /// <summary>
        /// An existing set's CAIRS record takes the association set's Main_ values as the detail
        /// forms merge them: a field the associations leave null keeps its value; otherwise
        /// AssociatedListBase.GetValue chooses (the mapped value when the record's is empty or the
        /// field is marked to overwrite). The skipped fields keep theirs.
        /// </summary>
        protected static void MergeIntoExistingRecord(object record, object mapped, AssociatedListBase associations, IEnumerable<string> fields, params string[] skipped)
        {
            List<string> overwriteFields = associations.GetOverwriteFieldsByFieldGroupName("Main_");
            foreach (string field in fields.Where(f => !skipped.Contains(f)))
            {
                PropertyInfo property = record.GetType().GetProperty(field.Replace("_", ""));
                object value = property == null ? null : property.GetValue(mapped);
                if (value == null) continue;
                object existing = property.GetValue(record);
                if (associations.GetValue(existing == null ? string.Empty : existing.ToString(), field, value.ToString(), overwriteFields) == value.ToString())
                    property.SetValue(record, value);
            }
        }

        /// <summary>
        /// The fields of the association set that failed to convert become warnings of the item;
        /// the set is built without them.
        /// </summary>
        protected void AddFieldWarnings(Dictionary<string, string> fieldErrors)
        {
            if (fieldErrors == null) return;
            foreach (KeyValuePair<string, string> fieldError in fieldErrors)
            {
                Transferer.ErrorsAndWarnings.Add(new ProjectError
                {
                    WarningOnly = true,
                    SessionGuid = ConversionLogger.GetSessionGuid,
                    TransfererWithError = Transferer,
                    ErrorMsg = fieldError.Key + ": " + fieldError.Value
                });
            }
        }
    }
}
