/*
 * Maps the SetMainScriptHistory view. SchemaDef exposes its thirteen column names as constants.
 * SchemaName returns the same names, optionally prefixed with the view name, for building query
 * conditions. DTOBasic holds one row, with each property tied to its column by matching Column
 * attributes. Unlike SetFeaturesByButton, this DTOBasic has no GUID property and does not list
 * GUIDField among its interfaces. Query binds CommonQuery to this DTOBasic so rows of the view
 * come back as these objects.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.SetMainScriptHistory
{
    /// <summary>
    /// A class to make the schema information of a view fields avaliable to conditions
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The constant text must match the Column attributes on DTOBasic letter for letter,
        /// underscores included. Otherwise a condition built from it refers to a column the mapping
        /// does not know.
        /// </summary>
        public const string TableOrViewName = "SetMainScriptHistory";

        public const string FdSetGUID = "SetGUID";
        public const string FdRequestGUID = "RequestGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdOrderNumber = "Order_Number";
        public const string FdUserName = "User_Name";
        public const string FdScriptName = "Script_Name";
        /// <summary>
        /// Request_Date and Start_Date are separate columns. In DTOBasic only Start_Date is
        /// nullable.
        /// </summary>
        public const string FdRequestDate = "Request_Date";
        public const string FdStatus = "Status";
        public const string FdStartDate = "Start_Date";
        public const string FdReturnValue = "Return_Value";
        public const string FdNotificationMessage = "Notification_Message";
        public const string FdWarningMessage = "Warning_Message";
        public const string FdErrorMessage = "Error_Message";
    }

    /// <summary>
    /// A class to make the schema information of a view fields avaliable to conditions
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare view name. The Fn methods below build their prefixed form from their
        /// own literal text rather than calling this method, so renaming the view means editing
        /// each of them as well.
        /// </summary>
        public string TableOrViewName()
        {
            return "SetMainScriptHistory";
        }

        /// <summary>
        /// With includeTableName true the result is "SetMainScriptHistory.SetGUID". With the
        /// default false it is "SetGUID".
        /// </summary>
        public string FnSetGUID(bool includeTableName = false)
        {
            if (!includeTableName)
                return "SetGUID";
            else
                return "SetMainScriptHistory.SetGUID";
        }



        public string FnRequestGUID(bool includeTableName = false)
        {
            if (!includeTableName)
                return "RequestGUID";
            else
                return "SetMainScriptHistory.RequestGUID";
        }



        public string FnSwitchGUID(bool includeTableName = false)
        {
            if (!includeTableName)
                return "SwitchGUID";
            else
                return "SetMainScriptHistory.SwitchGUID";
        }



        public string FnOrderNumber(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Order_Number";
            else
                return "SetMainScriptHistory.Order_Number";
        }



        public string FnUserName(bool includeTableName = false)
        {
            if (!includeTableName)
                return "User_Name";
            else
                return "SetMainScriptHistory.User_Name";
        }



        public string FnScriptName(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Script_Name";
            else
                return "SetMainScriptHistory.Script_Name";
        }



        /// <summary>
        /// Returns "Request_Date", the database column with its underscore, rather than the
        /// RequestDate property name.
        /// </summary>
        public string FnRequestDate(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Request_Date";
            else
                return "SetMainScriptHistory.Request_Date";
        }



        /// <summary>
        /// Status has no underscore, so the two forms differ only by the prefix: "Status" or
        /// "SetMainScriptHistory.Status".
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Status";
            else
                return "SetMainScriptHistory.Status";
        }



        public string FnStartDate(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Start_Date";
            else
                return "SetMainScriptHistory.Start_Date";
        }



        public string FnReturnValue(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Return_Value";
            else
                return "SetMainScriptHistory.Return_Value";
        }



        public string FnNotificationMessage(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Notification_Message";
            else
                return "SetMainScriptHistory.Notification_Message";
        }



        public string FnWarningMessage(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Warning_Message";
            else
                return "SetMainScriptHistory.Warning_Message";
        }



        public string FnErrorMessage(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Error_Message";
            else
                return "SetMainScriptHistory.Error_Message";
        }



    }

    /// <summary>
    /// The DTOBasic object is DTO(data transfer object) it just carrier data only
    /// Nobody goes into the object body, it only carrier data not containing any business logic
    /// </summary>
    [Serializable]

    [Unique.Utilities.DTO.Reflection.TableOrView("SetMainScriptHistory")]
    [Unique.Lib.NPoco.TableName("SetMainScriptHistory")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {


        #region Table property "SetGUID" -guid- AllowNull = False

        /// <summary>
        /// Guid columns marked AllowNull = False are plain System.Guid here. A newly constructed
        /// instance holds the type's default until it is set or loaded.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SetGUID")]
        [Column("SetGUID")]
        public System.Guid SetGUID { get; set; }


        #endregion

        #region Table property "RequestGUID" -guid- AllowNull = False

        [Unique.Utilities.DTO.Reflection.Column("RequestGUID")]
        [Column("RequestGUID")]
        public System.Guid RequestGUID { get; set; }


        #endregion

        #region Table property "SwitchGUID" -guid- AllowNull = False

        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID { get; set; }


        #endregion

        #region Table property "Order_Number" -nvarchar(255)- AllowNull = True

        /// <summary>
        /// nvarchar(255) columns map to string, and a string property accepts null whatever the
        /// column allows. The type alone therefore does not carry the AllowNull rule: Script_Name,
        /// marked AllowNull = False, is a string just like these nullable columns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Order_Number")]
        [Column("Order_Number")]
        public string OrderNumber { get; set; }


        #endregion

        #region Table property "User_Name" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("User_Name")]
        [Column("User_Name")]
        public string UserName { get; set; }


        #endregion

        #region Table property "Script_Name" -nvarchar(255)- AllowNull = False

        [Unique.Utilities.DTO.Reflection.Column("Script_Name")]
        [Column("Script_Name")]
        public string ScriptName { get; set; }


        #endregion

        #region Table property "Request_Date" -datetime- AllowNull = False

        /// <summary>
        /// Request_Date is required and uses plain DateTime. A new DTO holds DateTime.MinValue here
        /// until it is set or loaded.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Request_Date")]
        [Column("Request_Date")]
        public DateTime RequestDate { get; set; }


        #endregion

        #region Table property "Status" -tinyint- AllowNull = False

        /// <summary>
        /// Status is tinyint and held as a byte, so it ranges from 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Status")]
        [Column("Status")]
        public byte Status { get; set; }


        #endregion

        #region Table property "Start_Date" -datetime- AllowNull = True

        /// <summary>
        /// Start_Date allows null, so it uses DateTime?. Null stands for a row whose Start_Date
        /// column is empty, which HasValue detects.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Start_Date")]
        [Column("Start_Date")]
        public DateTime? StartDate { get; set; }


        #endregion

        #region Table property "Return_Value" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Return_Value")]
        [Column("Return_Value")]
        public string ReturnValue { get; set; }


        #endregion

        #region Table property "Notification_Message" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Notification_Message")]
        [Column("Notification_Message")]
        public string NotificationMessage { get; set; }


        #endregion

        #region Table property "Warning_Message" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Warning_Message")]
        [Column("Warning_Message")]
        public string WarningMessage { get; set; }


        #endregion

        #region Table property "Error_Message" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Error_Message")]
        [Column("Error_Message")]
        public string ErrorMessage { get; set; }


        #endregion


        #region IDTOBase Members

        /// <summary>
        /// A shallow copy made with MemberwiseClone. Guid, byte and DateTime values are duplicated,
        /// while the string properties share references with the original. Strings are immutable,
        /// so assigning a new string on either object leaves the other unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    /// <summary>
    /// Query for the SetMainScriptHistory view
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }
}
