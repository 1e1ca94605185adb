using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the Switch table.
    /// </summary>
    public static class Switch
    {
      /// <summary>
      /// The name of the Switch table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "Switch";

      /// <summary>
      /// An array of field names for the Switch table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.Switch_Name,
            Field.SoftwareLoadGUID,
            Field.Manufacturer,
            Field.Switch_Type,
            Field.Use_Routing,
            Field.DSN_Trunk_Route,
            Field.Commercial_Trunk_Route,
            Field.Message_Trunk_Route,
            Field.Allow_Duplicate_Directory_Line,
            Field.Description,
            Field.Install_Date,
            Field.ResourceManagerGUID,
            Field.Port_HASU_Summary_Prefix_Length,
            Field.Port_HASU_Summary_Detail_Prefix_Length,
            Field.Cache_Behavior_for_API,
            Field.API_Query_Result_Limit,
            Field.Linked_Association_Set,
            Field.Standard_Set_Preference,
            Field.Standard_Directory_Prefix,
            Field.Switch_Misc_Info_1,
            Field.Switch_Misc_Info_2,
            Field.Switch_Misc_Info_3,
            Field.Switch_Misc_Info_4,
            Field.Switch_Misc_Info_5,
            Field.Switch_Misc_Info_6,
            Field.Switch_Misc_Info_7,
            Field.Switch_Misc_Info_8,
            Field.Switch_Misc_Info_9,
            Field.Switch_Misc_Info_10,
            Field.Switch_Misc_Date_1,
            Field.Switch_Misc_Date_2,
            Field.Switch_Misc_Date_3,
            Field.Switch_Misc_Date_4,
            Field.Switch_Misc_Date_5,
         };

      /// <summary>
      /// Contains all the field names for the Switch table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the Switch table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The Switch_Name field of the Switch table.
         /// </summary>
         public const String Switch_Name = "Switch_Name";

         /// <summary>
         /// The SoftwareLoadGUID field of the Switch table.
         /// </summary>
         public const String SoftwareLoadGUID = "SoftwareLoadGUID";

         /// <summary>
         /// The Manufacturer field of the Switch table.
         /// </summary>
         public const String Manufacturer = "Manufacturer";

         /// <summary>
         /// The Switch_Type field of the Switch table.
         /// </summary>
         public const String Switch_Type = "Switch_Type";

         /// <summary>
         /// The Use_Routing field of the Switch table.
         /// </summary>
         public const String Use_Routing = "Use_Routing";

         /// <summary>
         /// The DSN_Trunk_Route field of the Switch table.
         /// </summary>
         public const String DSN_Trunk_Route = "DSN_Trunk_Route";

         /// <summary>
         /// The Commercial_Trunk_Route field of the Switch table.
         /// </summary>
         public const String Commercial_Trunk_Route = "Commercial_Trunk_Route";

         /// <summary>
         /// The Message_Trunk_Route field of the Switch table.
         /// </summary>
         public const String Message_Trunk_Route = "Message_Trunk_Route";

         /// <summary>
         /// The Allow_Duplicate_Directory_Line field of the Switch table.
         /// </summary>
         public const String Allow_Duplicate_Directory_Line = "Allow_Duplicate_Directory_Line";

         /// <summary>
         /// The Description field of the Switch table.
         /// </summary>
         public const String Description = "Description";

         /// <summary>
         /// The Install_Date field of the Switch table.
         /// </summary>
         public const String Install_Date = "Install_Date";

         /// <summary>
         /// The ResourceManagerGUID field of the Switch table.
         /// </summary>
         public const String ResourceManagerGUID = "ResourceManagerGUID";

         /// <summary>
         /// The Port_HASU_Summary_Prefix_Length field of the Switch table.
         /// </summary>
         public const String Port_HASU_Summary_Prefix_Length = "Port_HASU_Summary_Prefix_Length";

         /// <summary>
         /// The Port_HASU_Summary_Detail_Prefix_Length field of the Switch table.
         /// </summary>
         public const String Port_HASU_Summary_Detail_Prefix_Length = "Port_HASU_Summary_Detail_Prefix_Length";

         /// <summary>
         /// The Cache_Behavior_for_API field of the Switch table.
         /// </summary>
         public const String Cache_Behavior_for_API = "Cache_Behavior_for_API";

         /// <summary>
         /// The API_Query_Result_Limit field of the Switch table.
         /// </summary>
         public const String API_Query_Result_Limit = "API_Query_Result_Limit";

         /// <summary>
         /// The Linked_Association_Set field of the Switch table.
         /// </summary>
         public const String Linked_Association_Set = "Linked_Association_Set";

         /// <summary>
         /// The Standard_Set_Preference field of the Switch table.
         /// </summary>
         public const String Standard_Set_Preference = "Standard_Set_Preference";

         /// <summary>
         /// The Standard_Directory_Prefix field of the Switch table.
         /// </summary>
         public const String Standard_Directory_Prefix = "Standard_Directory_Prefix";

         /// <summary>
         /// The Switch_Misc_Info_1 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Info_1 = "Switch_Misc_Info_1";

         /// <summary>
         /// The Switch_Misc_Info_2 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Info_2 = "Switch_Misc_Info_2";

         /// <summary>
         /// The Switch_Misc_Info_3 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Info_3 = "Switch_Misc_Info_3";

         /// <summary>
         /// The Switch_Misc_Info_4 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Info_4 = "Switch_Misc_Info_4";

         /// <summary>
         /// The Switch_Misc_Info_5 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Info_5 = "Switch_Misc_Info_5";

         /// <summary>
         /// The Switch_Misc_Info_6 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Info_6 = "Switch_Misc_Info_6";

         /// <summary>
         /// The Switch_Misc_Info_7 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Info_7 = "Switch_Misc_Info_7";

         /// <summary>
         /// The Switch_Misc_Info_8 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Info_8 = "Switch_Misc_Info_8";

         /// <summary>
         /// The Switch_Misc_Info_9 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Info_9 = "Switch_Misc_Info_9";

         /// <summary>
         /// The Switch_Misc_Info_10 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Info_10 = "Switch_Misc_Info_10";

         /// <summary>
         /// The Switch_Misc_Date_1 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Date_1 = "Switch_Misc_Date_1";

         /// <summary>
         /// The Switch_Misc_Date_2 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Date_2 = "Switch_Misc_Date_2";

         /// <summary>
         /// The Switch_Misc_Date_3 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Date_3 = "Switch_Misc_Date_3";

         /// <summary>
         /// The Switch_Misc_Date_4 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Date_4 = "Switch_Misc_Date_4";

         /// <summary>
         /// The Switch_Misc_Date_5 field of the Switch table.
         /// </summary>
         public const String Switch_Misc_Date_5 = "Switch_Misc_Date_5";
      }
   }
}
