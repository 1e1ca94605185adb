namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemAppointmentSchedule database table.</summary>
    public static class SystemAppointmentSchedule
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemAppointmentScheduleOld";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "Subject",
            "Description",
            "Original_Start_Date_And_Time",
            "Start_Date_And_Time",
            "End_Date_And_Time",
            "All_Day_Event",
            "Owner_Key",
            "Recurrence",
            "RecurrenceGUID",
            "DataKeyGUID",
            "Reminder_Enabled",
            "Reminder_Interval",
            "Reminder_Units"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string Subject = "Subject";
            /// <summary>Smart key.</summary>
            public const string Description = "Description";
            /// <summary>Smart key.</summary>
            public const string Original_Start_Date_And_Time = "Original_Start_Date_And_Time";
            /// <summary>Smart key.</summary>
            public const string Start_Date_And_Time = "Start_Date_And_Time";
            /// <summary>Smart key.</summary>
            public const string End_Date_And_Time = "End_Date_And_Time";
            /// <summary>Smart key.</summary>
            public const string All_Day_Event = "All_Day_Event";
            /// <summary>Smart key.</summary>
            public const string Owner_Key = "Owner_Key";
            /// <summary>Smart key.</summary>
            public const string Recurrence = "Recurrence";
            /// <summary>Smart key.</summary>
            public const string RecurrenceGUID = "RecurrenceGUID";
            /// <summary>Smart key.</summary>
            public const string DataKeyGUID = "DataKeyGUID";
            /// <summary>Smart key.</summary>
            public const string Reminder_Enabled = "Reminder_Enabled";
            /// <summary>Smart key.</summary>
            public const string Reminder_Interval = "Reminder_Interval";
            /// <summary>Smart key.</summary>
            public const string Reminder_Units = "Reminder_Units";
        }
    }
}
