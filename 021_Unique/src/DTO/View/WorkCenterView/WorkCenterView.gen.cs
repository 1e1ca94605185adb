/*
 * Supplies the column names of the WorkCenterView view as strings, in two forms. SchemaDef holds
 * them as compile-time constants, usable in attribute arguments and switch labels. SchemaName
 * returns them from instance methods that can optionally qualify a name with the view name. No row
 * class is declared here, so both types serve only code that builds queries or looks columns up by
 * name. The two types repeat the same literals independently, so a renamed column must be changed
 * in both.
 */
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.WorkCenterView
{
    /// <summary>
    /// These are const fields, so code in other assemblies that uses them keeps the old value until
    /// it is rebuilt after a change.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkCenterView";
        public const string FdGUID = "GUID";
        public const string FdOrderGUID = "OrderGUID";
        public const string FdWorkCenterName = "WorkCenterName";
        public const string FdPositionInTimeFrame = "PositionInTimeFrame";
        /// <summary>
        /// Several column names contain underscores (Time_Frame, Current_Status, User_Name and
        /// others) while the constant identifiers do not; the string, not the identifier, is what
        /// must match the view.
        /// </summary>
        public const string FdTimeFrame = "Time_Frame";
        public const string FdCurrentStatus = "Current_Status";
        public const string FdIsOptional = "IsOptional";
        public const string FdNotes = "Notes";
        public const string FdSentToUserGUID = "SentToUserGUID";
        public const string FdWorkCenterGUID = "WorkCenterGUID";
        public const string FdUserName = "User_Name";
        public const string FdLastName = "Last_Name";
        public const string FdFirstName = "First_Name";
        public const string FdUserJobTitle = "User_Job_Title";
        public const string FdAttnMsg = "AttnMsg";
        public const string FdIsRequiredInWorkFlow = "IsRequiredInWorkFlow";

    }

    /// <summary>
    /// Holds no fields; each method builds its string on every call, so one instance can be shared
    /// or a new one created per use.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, but through an instance method.
        /// </summary>
        public string TableOrViewName()
        {
            return "WorkCenterView";
        }

        /// <summary>
        /// Qualifies the column only on request: FnGUID() gives "GUID" and FnGUID(true) gives
        /// "WorkCenterView.GUID". The prefix is plain concatenation with a dot; no brackets or
        /// quotes are added.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var fd = "GUID";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnOrderGUID(bool includeTableName = false)
        {
            var fd = "OrderGUID";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnWorkCenterName(bool includeTableName = false)
        {
            var fd = "WorkCenterName";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnPositionInTimeFrame(bool includeTableName = false)
        {
            var fd = "PositionInTimeFrame";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnTimeFrame(bool includeTableName = false)
        {
            var fd = "Time_Frame";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnCurrentStatus(bool includeTableName = false)
        {
            var fd = "Current_Status";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnIsOptional(bool includeTableName = false)
        {
            var fd = "IsOptional";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnNotes(bool includeTableName = false)
        {
            var fd = "Notes";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        /// <summary>
        /// The bare names such as SentToUserGUID or WorkCenterGUID can match a same-named column of
        /// another table in a join; passing true yields the view-qualified form that tells them
        /// apart.
        /// </summary>
        public string FnSentToUserGUID(bool includeTableName = false)
        {
            var fd = "SentToUserGUID";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnWorkCenterGUID(bool includeTableName = false)
        {
            var fd = "WorkCenterGUID";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnUserName(bool includeTableName = false)
        {
            var fd = "User_Name";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnLastName(bool includeTableName = false)
        {
            var fd = "Last_Name";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnFirstName(bool includeTableName = false)
        {
            var fd = "First_Name";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnUserJobTitle(bool includeTableName = false)
        {
            var fd = "User_Job_Title";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnAttnMsg(bool includeTableName = false)
        {
            var fd = "AttnMsg";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }

        public string FnIsRequiredInWorkFlow(bool includeTableName = false)
        {
            var fd = "IsRequiredInWorkFlow";
            if (includeTableName) fd = "WorkCenterView." + fd;
            return fd;
        }
    }

}
