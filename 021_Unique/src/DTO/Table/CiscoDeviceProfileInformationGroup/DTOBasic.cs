/*
 * Maps rows of the CiscoDeviceProfileInformationGroup table to objects. SchemaDef holds the table
 * and column names as constants. SchemaName wraps each name in a method that returns either the
 * bare column or the column qualified by the table. DTOBasic is the row object, and its properties
 * carry column attributes for both NPoco and the reflection layer. Compare checks two rows field
 * by field, and Query.GetHelper returns a query helper typed with DTOBasic and SchemaName, which
 * ties the row type to these name methods.
 */
using System;

using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CiscoDeviceProfileInformationGroup
{
    /// <summary>
    /// CiscoDeviceProfileInformationGroup
    /// 
    /// In order to set Table/View: Get/Save/Delete/Exist, to set proper annotation: [TableOrView("Table/View Name")]
    /// In order to easily use NPoco API against DB, DTO  set explicit column with table column name annotations and [ExplicitColumns]
    ///     Column name: [Column("Column name") ] 
    ///     [ExplicitColumns]
    /// In case of Compare/Exist,GetByFieldName, to set primary key,[Primarykey("primary key")]
    /// To present column and table/view names, set SchemaDef class 
    /// </summary>

    #region SchemaDef
    public class SchemaDef
    {
        /// <summary>
        /// Every qualified name that SchemaName builds uses this value as its table prefix.
        /// </summary>
        public const string TableOrViewName = "CiscoDeviceProfileInformationGroup";

        /// <summary>
        /// GUID is the key column, and DTOBasic marks its GUID property as the primary key for both
        /// mapping layers.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdCiscoPhoneGuid = "CiscoPhoneGuid";
        /// <summary>
        /// The column keeps its underscores, while the matching DTOBasic property is
        /// DeviceProfileName.
        /// </summary>
        public const string FdDeviceProfileName = "Device_Profile_Name";
        public const string FdDescription = "Description";
        public const string FdSoftkeyTemplateGuid = "SoftkeyTemplateGuid";
        public const string FdUserHoldMohAudioSourceGuid = "UserHoldMohAudioSourceGuid";
        public const string FdUserLocaleGuid = "UserLocaleGuid";
        /// <summary>
        /// Privacy, Join_Across_Lines and the two prime-line columns map to byte? properties in
        /// DTOBasic, not bool. Do_Not_Disturb maps to bool?.
        /// </summary>
        public const string FdPrivacy = "Privacy";
        public const string FdSingleButtonBargeGuid = "SingleButtonBargeGuid";
        public const string FdJoinAcrossLines = "Join_Across_Lines";
        public const string FdAlwaysUsePrimeLine = "Always_Use_Prime_Line";
        public const string FdAlwaysUsePrimeLineforVoiceMessage = "Always_Use_Prime_Line_for_Voice_Message";
        public const string FdDoNotDisturb = "Do_Not_Disturb";
        public const string FdDndOptionGuid = "DndOptionGuid";
        public const string FdDndIncomingCallAlertGuid = "DndIncomingCallAlertGuid";
    }
    #endregion

    #region SchemaName
    /// <summary>
    /// SchemaName has no fields, so every instance returns the same answers. Its methods are
    /// instance members, and the class is the second type argument of InstanceTableQuery in
    /// GetHelper.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare table name, with no schema prefix or quoting.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Every Fn method has this shape. With includeTableName false, the default, it returns the
        /// column alone, for example GUID. With true it adds the table and a dot, giving
        /// CiscoDeviceProfileInformationGroup.GUID. Nothing is quoted or bracketed.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdGUID;

            // The bare name is assigned first and is replaced only when the qualified form is
            // requested.
            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID;
            }

            return output;
        }

        public string FnCiscoPhoneGuid(bool includeTableName = false)
        {
            var output = SchemaDef.FdCiscoPhoneGuid;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdCiscoPhoneGuid;
            }

            return output;
        }

        public string FnDeviceProfileName(bool includeTableName = false)
        {
            var output = SchemaDef.FdDeviceProfileName;

            if (includeTableName == true)
            {
                // Example: FnDeviceProfileName(true) returns
                // CiscoDeviceProfileInformationGroup.Device_Profile_Name. The underscores come
                // from the column name, not from the method name.
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdDeviceProfileName;
            }

            return output;
        }

        public string FnDescription(bool includeTableName = false)
        {
            var output = SchemaDef.FdDescription;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdDescription;
            }

            return output;
        }

        public string FnSoftkeyTemplateGuid(bool includeTableName = false)
        {
            var output = SchemaDef.FdSoftkeyTemplateGuid;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdSoftkeyTemplateGuid;
            }

            return output;
        }

        public string FnUserHoldMohAudioSourceGuid(bool includeTableName = false)
        {
            var output = SchemaDef.FdUserHoldMohAudioSourceGuid;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdUserHoldMohAudioSourceGuid;
            }

            return output;
        }

        public string FnUserLocaleGuid(bool includeTableName = false)
        {
            var output = SchemaDef.FdUserLocaleGuid;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdUserLocaleGuid;
            }

            return output;
        }

        public string FnPrivacy(bool includeTableName = false)
        {
            var output = SchemaDef.FdPrivacy;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdPrivacy;
            }

            return output;
        }

        public string FnSingleButtonBargeGuid(bool includeTableName = false)
        {
            var output = SchemaDef.FdSingleButtonBargeGuid;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdSingleButtonBargeGuid;
            }

            return output;
        }

        public string FnJoinAcrossLines(bool includeTableName = false)
        {
            var output = SchemaDef.FdJoinAcrossLines;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdJoinAcrossLines;
            }

            return output;
        }

        public string FnAlwaysUsePrimeLine(bool includeTableName = false)
        {
            var output = SchemaDef.FdAlwaysUsePrimeLine;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdAlwaysUsePrimeLine;
            }

            return output;
        }

        public string FnAlwaysUsePrimeLineforVoiceMessage(bool includeTableName = false)
        {
            var output = SchemaDef.FdAlwaysUsePrimeLineforVoiceMessage;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdAlwaysUsePrimeLineforVoiceMessage;
            }

            return output;
        }

        public string FnDoNotDisturb(bool includeTableName = false)
        {
            var output = SchemaDef.FdDoNotDisturb;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdDoNotDisturb;
            }

            return output;
        }

        public string FnDndOptionGuid(bool includeTableName = false)
        {
            var output = SchemaDef.FdDndOptionGuid;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdDndOptionGuid;
            }

            return output;
        }

        /// <summary>
        /// This is the last name method. Each of the fifteen SchemaDef columns has one, so a new
        /// column needs both a constant and a method here.
        /// </summary>
        public string FnDndIncomingCallAlertGuid(bool includeTableName = false)
        {
            var output = SchemaDef.FdDndIncomingCallAlertGuid;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdDndIncomingCallAlertGuid;
            }

            return output;
        }
    }
    #endregion

    #region DTOBasic
    /// <summary>
    /// This is the row object. The table and key names appear in both the NPoco attributes and
    /// TableOrView, and each property repeats its column name in two Column attributes, so a rename
    /// must change both attributes and SchemaDef. ExplicitColumns limits mapping to properties that
    /// carry attributes. GUID and CiscoPhoneGuid are plain Guid, so an unset value is Guid.Empty
    /// rather than null. The two strings are marked as not allowing null, and the remaining
    /// properties are nullable.
    /// </summary>
    [Serializable]
    [TableOrView("CiscoDeviceProfileInformationGroup")]
    [TableName("CiscoDeviceProfileInformationGroup")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic:IDTOBase,GUIDField
    {
        #region ValueField
        /// <summary>
        /// null is not allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        //------------------------------------------
        /// <summary>
        /// null is not allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CiscoPhoneGuid")]
        [Unique.Lib.NPoco.Column("CiscoPhoneGuid")]
        public Guid CiscoPhoneGuid { get; set; }
        //------------------------------------------
        /// <summary>
        /// null is not allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Device_Profile_Name")]
        [Unique.Lib.NPoco.Column("Device_Profile_Name")]
        public string DeviceProfileName { get; set; }
        //------------------------------------------
        /// <summary>
        /// null is not allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Description")]
        [Unique.Lib.NPoco.Column("Description")]
        public string Description { get; set; }
        //------------------------------------------
        [Unique.Utilities.DTO.Reflection.Column("SoftkeyTemplateGuid")]
        [Unique.Lib.NPoco.Column("SoftkeyTemplateGuid")]
        public Guid? SoftkeyTemplateGuid { get; set; }
        //------------------------------------------
        [Unique.Utilities.DTO.Reflection.Column("UserHoldMohAudioSourceGuid")]
        [Unique.Lib.NPoco.Column("UserHoldMohAudioSourceGuid")]
        public Guid? UserHoldMohAudioSourceGuid { get; set; }
        //------------------------------------------
        [Unique.Utilities.DTO.Reflection.Column("UserLocaleGuid")]
        [Unique.Lib.NPoco.Column("UserLocaleGuid")]
        public Guid? UserLocaleGuid { get; set; }
        //------------------------------------------
        [Unique.Utilities.DTO.Reflection.Column("Privacy")]
        [Unique.Lib.NPoco.Column("Privacy")]
        public byte? Privacy { get; set; }
        //------------------------------------------
        [Unique.Utilities.DTO.Reflection.Column("SingleButtonBargeGuid")]
        [Unique.Lib.NPoco.Column("SingleButtonBargeGuid")]
        public Guid? SingleButtonBargeGuid { get; set; }
        //------------------------------------------
        [Unique.Utilities.DTO.Reflection.Column("Join_Across_Lines")]
        [Unique.Lib.NPoco.Column("Join_Across_Lines")]
        public byte? JoinAcrossLines { get; set; }
        //------------------------------------------
        [Unique.Utilities.DTO.Reflection.Column("Always_Use_Prime_Line")]
        [Unique.Lib.NPoco.Column("Always_Use_Prime_Line")]
        public byte? AlwaysUsePrimeLine { get; set; }
        //------------------------------------------
        [Unique.Utilities.DTO.Reflection.Column("Always_Use_Prime_Line_for_Voice_Message")]
        [Unique.Lib.NPoco.Column("Always_Use_Prime_Line_for_Voice_Message")]
        public byte? AlwaysUsePrimeLineforVoiceMessage { get; set; }
        //------------------------------------------
        [Unique.Utilities.DTO.Reflection.Column("Do_Not_Disturb")]
        [Unique.Lib.NPoco.Column("Do_Not_Disturb")]
        public bool? DoNotDisturb { get; set; }
        //------------------------------------------
        [Unique.Utilities.DTO.Reflection.Column("DndOptionGuid")]
        [Unique.Lib.NPoco.Column("DndOptionGuid")]
        public Guid? DndOptionGuid { get; set; }
        //------------------------------------------
        [Unique.Utilities.DTO.Reflection.Column("DndIncomingCallAlertGuid")]
        [Unique.Lib.NPoco.Column("DndIncomingCallAlertGuid")]
        public Guid? DndIncomingCallAlertGuid { get; set; }

        #endregion

        /// <summary>
        /// Makes a shallow copy with MemberwiseClone. Every property is a value type, a nullable
        /// value type or an immutable string, so setting a property on the copy leaves the source
        /// unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    #endregion

    #region Compare

    public class Compare
    {
        /// <summary>
        /// Returns true only when all fifteen properties are equal, and stops at the first
        /// difference. Strings compare with case-sensitive ordinal equality, so "Desk" and "desk"
        /// differ. Nullable fields use lifted equality: null equals null, but null differs from any
        /// value. Neither argument may be null, because the first property access would fail.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // GUID is checked first, so rows with different keys are rejected before any other
            // field is read.
            if (first.GUID != second.GUID) return false;
            if (first.CiscoPhoneGuid != second.CiscoPhoneGuid) return false;
            if (first.DeviceProfileName != second.DeviceProfileName) return false;
            if (first.Description != second.Description) return false;
            if (first.SoftkeyTemplateGuid != second.SoftkeyTemplateGuid) return false;
            if (first.UserHoldMohAudioSourceGuid != second.UserHoldMohAudioSourceGuid) return false;
            if (first.UserLocaleGuid != second.UserLocaleGuid) return false;
            // Example: a Privacy of 1 on both rows passes, while 1 against null returns false.
            if (first.Privacy != second.Privacy) return false;
            if (first.SingleButtonBargeGuid != second.SingleButtonBargeGuid) return false;
            if (first.JoinAcrossLines != second.JoinAcrossLines) return false;
            if (first.AlwaysUsePrimeLine != second.AlwaysUsePrimeLine) return false;
            if (first.AlwaysUsePrimeLineforVoiceMessage != second.AlwaysUsePrimeLineforVoiceMessage) return false;
            // DoNotDisturb is bool? and so has three states. False and null count as different.
            if (first.DoNotDisturb != second.DoNotDisturb) return false;
            if (first.DndOptionGuid != second.DndOptionGuid) return false;
            if (first.DndIncomingCallAlertGuid != second.DndIncomingCallAlertGuid) return false;


            // This line is reached only when no field differed.
            return true;
        }
    }

    #endregion

    #region Query NO Schema
    /// <summary>
    /// Query derives from CommonTableQuery closed over DTOBasic and adds only GetHelper.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// To support instance Table Query
        /// var Q = Query.GetHelper();
        /// EX) To support instance object field, Query.GetType (commend executor,data command) ,Query.instanceData (instance fields for commad executor)
        /// var Q = Query.GetHelper(), Dim p As Query.GetType=Q.instanceData , e As Query.GetType.instanceData = Q.instanceData.instanceData
        /// </summary>
        /// <returns></returns>
        /// <remarks></remarks>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Each call builds a new InstanceTableQuery typed with the DTOBasic and SchemaName
            // pair defined in this file.
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
