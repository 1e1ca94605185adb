/*
 * Produces the CALTETIXProfile table name and the names of its 21 columns for building SQL text,
 * and is the SchemaName type argument that Query.GetHelper hands to InstanceTableQuery. Every
 * column method works the same way: it starts from the bare column literal and prepends the table
 * name and a dot only when includeTableName is true. Each column literal follows its DTO property
 * name, with an underscore between words.
 */
using System;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CALTETIXProfile
{
    /// <summary>
    /// Column names for the CALTETIXProfile table, one method per column. Each string must match the
    /// actual database column. A rename made in one place alone leaves queries built from these
    /// names pointing at a column that does not exist.
    /// </summary>
    public class SchemaName 
    {
        public String TableOrViewName() 
        {
            return "CALTETIXProfile";
        }
        
        /// <summary>
        /// With includeTableName the result is qualified by the table: FnGUID(true) returns
        /// "CALTETIXProfile.GUID" and FnGUID() returns "GUID". The prefix is plain text, so it only
        /// matches when the statement refers to the table by this exact name and not by an alias.
        /// </summary>
        public String FnGUID(bool includeTableName = false) 
        {
            var name = "GUID";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// SwitchGUID also exists in CALTETIXPickupGroup and CALTETIXSwitchLineParameter, so a join across
        /// these tables needs the qualified form to avoid an ambiguous column.
        /// </summary>
        public String FnSwitchGUID(bool includeTableName = false) 
        {
            var name = "SwitchGUID";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The column uses underscores while the DTO property is CALTETIXProfileName. SQL text must use
        /// this value, not the property name.
        /// </summary>
        public String FnCALTETIXProfileName(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Name";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// FnCALTETIXProfileType() gives "CALTETIX_Profile_Type" and FnCALTETIXProfileType(true)
        /// gives "CALTETIXProfile.CALTETIX_Profile_Type"; no quoting is added in either form.
        /// </summary>
        public String FnCALTETIXProfileType(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Type";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Pairs with the CALTETIXProfileCallsAllowed field that Compare.IsMatch checks, so a
        /// rename of the column has to reach both.
        /// </summary>
        public String FnCALTETIXProfileCallsAllowed(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Calls_Allowed";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// OutsideCallsAllowed becomes Outside_Calls_Allowed, because each capitalised word of the
        /// property gets its own underscore-separated part.
        /// </summary>
        public String FnCALTETIXProfileOutsideCallsAllowed(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Outside_Calls_Allowed";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// This name differs from the Outside_Calls_Allowed column by one word, and both columns
        /// exist, so picking the wrong method reads or filters the other setting without any error.
        /// </summary>
        public String FnCALTETIXProfileOutsideForwardAllowed(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Outside_Forward_Allowed";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// With true the result is "CALTETIXProfile.CALTETIX_Profile_Max_Number_Active_Calls", the
        /// table and column joined by a single dot.
        /// </summary>
        public String FnCALTETIXProfileMaxNumberActiveCalls(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Max_Number_Active_Calls";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Call_Waiting is a separate column from Enable_CWCID below, and Compare.IsMatch checks
        /// the two separately.
        /// </summary>
        public String FnCALTETIXProfileCallWaiting(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Call_Waiting";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// A run of capitals in the property stays whole in the column: EnableCWCID becomes
        /// Enable_CWCID, with no underscores inside CWCID.
        /// </summary>
        public String FnCALTETIXProfileEnableCWCID(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Enable_CWCID";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// A qualified call builds a new string by concatenation each time; the unqualified form is
        /// the literal itself.
        /// </summary>
        public String FnCALTETIXProfileMaxPrecedence(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Max_Precedence";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Preemptable is a single word, so it adds only one part after the prefix:
        /// CALTETIX_Profile_Preemptable.
        /// </summary>
        public String FnCALTETIXProfilePreemptable(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Preemptable";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// DIDCallerID splits into DID, Caller and ID, giving CALTETIX_Profile_DID_Caller_ID, and
        /// both acronyms keep their capitals.
        /// </summary>
        public String FnCALTETIXProfileDIDCallerID(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_DID_Caller_ID";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The qualified form is "CALTETIXProfile.CALTETIX_Profile_Hold_Preempted_Calls", a column
        /// distinct from CALTETIX_Profile_Preemptable.
        /// </summary>
        public String FnCALTETIXProfileHoldPreemptedCalls(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Hold_Preempted_Calls";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Names the column behind the CALTETIXProfileMonitorCallDetails field, so this string and
        /// that field's mapping change together.
        /// </summary>
        public String FnCALTETIXProfileMonitorCallDetails(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Monitor_Call_Details";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// This column name does not occur in the other tables shown, so the bare form stays
        /// unambiguous even in joins with them.
        /// </summary>
        public String FnCALTETIXProfileVideoAllowed(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Video_Allowed";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// The abbreviation Conf is kept as written in the column:
        /// CALTETIX_Profile_Conf_Control_Allowed.
        /// </summary>
        public String FnCALTETIXProfileConfControlAllowed(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Conf_Control_Allowed";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Three words follow the prefix, each its own part: Receive_Intercom_Calls.
        /// </summary>
        public String FnCALTETIXProfileReceiveIntercomCalls(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Receive_Intercom_Calls";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Record_Allowed and Playback_Allowed are neighbouring columns, and Compare.IsMatch checks
        /// them in the same order as they appear here.
        /// </summary>
        public String FnCALTETIXProfileRecordAllowed(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Record_Allowed";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// Returns "CALTETIXProfile.CALTETIX_Profile_Playback_Allowed" when includeTableName is
        /// true and the bare column otherwise.
        /// </summary>
        public String FnCALTETIXProfilePlaybackAllowed(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Playback_Allowed";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
        /// <summary>
        /// This is the last column in this list and the last field Compare.IsMatch checks before it
        /// returns true.
        /// </summary>
        public String FnCALTETIXProfileProvideRecordingIndication(bool includeTableName = false) 
        {
            var name = "CALTETIX_Profile_Provide_Recording_Indication";
            if (includeTableName)
            {
                name = "CALTETIXProfile." + name;
            }
            return name;
        }
         
    }
}
