using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SubscribersTCOResolved table.
    /// </summary>
    public static class SubscribersTCOResolved
    {
      /// <summary>
      /// The name of the SubscribersTCOResolved table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SubscribersTCOResolved";

      /// <summary>
      /// An array of field names for the SubscribersTCOResolved table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.SiteGUID,
            Field.OrganizationGUID,
            Field.Authorized,
            Field.Disabled,
            Field.Last_Name,
            Field.First_Name,
            Field.Middle_Name,
            Field.Job_Description,
            Field.Alt_Sub_Number,
            Field.Rank,
            Field.Branch,
            Field.Grade,
            Field.Rate,
            Field.Email_Address,
            Field.Subscriber_Id,
            Field.Contact_Phone_Number,
            Field.ProfileGUID,
            Field.User_Name,
            Field.Publishing_Option,
            Field.Key_Word,
            Field.DateAdded,
            Field.AddedFrom,
            Field.ActiveDirEntry,
            Field.CommandingOfficerGUID,
            Field.Account_Type,
            Field.Password,
            Field.Password_Reset,
            Field.Comments,
            Field.Subscriber_Misc_1,
            Field.Subscriber_Misc_2,
            Field.Subscriber_Misc_3,
            Field.Subscriber_Misc_4,
            Field.Subscriber_Misc_5,
            Field.Is_Portal_Administrator,
            Field.Portal_Request,
            Field.Certificate_User_Name,
            Field.Certificate_Serial_Number,
            Field.Certificate_EDIPI,
            Field.CertificateBytes,
            Field.Last_Login_Date,
            Field.Last_Login_Location,
            Field.Subscriber_Date_1,
            Field.Subscriber_Date_2,
            Field.Subscriber_Date_3,
            Field.Subscriber_Date_4,
            Field.Subscriber_Date_5,
            Field.TCOGuidResolved,
         };

      /// <summary>
      /// Contains all the field names for the SubscribersTCOResolved table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SubscribersTCOResolved table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The SiteGUID field of the SubscribersTCOResolved table.
         /// </summary>
         public const String SiteGUID = "SiteGUID";

         /// <summary>
         /// The OrganizationGUID field of the SubscribersTCOResolved table.
         /// </summary>
         public const String OrganizationGUID = "OrganizationGUID";

         /// <summary>
         /// The Authorized field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Authorized = "Authorized";

         /// <summary>
         /// The Disabled field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Disabled = "Disabled";

         /// <summary>
         /// The Last_Name field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Last_Name = "Last_Name";

         /// <summary>
         /// The First_Name field of the SubscribersTCOResolved table.
         /// </summary>
         public const String First_Name = "First_Name";

         /// <summary>
         /// The Middle_Name field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Middle_Name = "Middle_Name";

         /// <summary>
         /// The Job_Description field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Job_Description = "Job_Description";

         /// <summary>
         /// The Alt_Sub_Number field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Alt_Sub_Number = "Alt_Sub_Number";

         /// <summary>
         /// The Rank field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Rank = "Rank";

         /// <summary>
         /// The Branch field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Branch = "Branch";

         /// <summary>
         /// The Grade field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Grade = "Grade";

         /// <summary>
         /// The Rate field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Rate = "Rate";

         /// <summary>
         /// The Email_Address field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Email_Address = "Email_Address";

         /// <summary>
         /// The Subscriber_Id field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Subscriber_Id = "Subscriber_Id";

         /// <summary>
         /// The Contact_Phone_Number field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Contact_Phone_Number = "Contact_Phone_Number";

         /// <summary>
         /// The ProfileGUID field of the SubscribersTCOResolved table.
         /// </summary>
         public const String ProfileGUID = "ProfileGUID";

         /// <summary>
         /// The User_Name field of the SubscribersTCOResolved table.
         /// </summary>
         public const String User_Name = "User_Name";

         /// <summary>
         /// The Publishing_Option field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Publishing_Option = "Publishing_Option";

         /// <summary>
         /// The Key_Word field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Key_Word = "Key_Word";

         /// <summary>
         /// The DateAdded field of the SubscribersTCOResolved table.
         /// </summary>
         public const String DateAdded = "DateAdded";

         /// <summary>
         /// The AddedFrom field of the SubscribersTCOResolved table.
         /// </summary>
         public const String AddedFrom = "AddedFrom";

         /// <summary>
         /// The ActiveDirEntry field of the SubscribersTCOResolved table.
         /// </summary>
         public const String ActiveDirEntry = "ActiveDirEntry";

         /// <summary>
         /// The CommandingOfficerGUID field of the SubscribersTCOResolved table.
         /// </summary>
         public const String CommandingOfficerGUID = "CommandingOfficerGUID";

         /// <summary>
         /// The Account_Type field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Account_Type = "Account_Type";

         /// <summary>
         /// The Password field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Password = "Password";

         /// <summary>
         /// The Password_Reset field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Password_Reset = "Password_Reset";

         /// <summary>
         /// The Comments field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Comments = "Comments";

         /// <summary>
         /// The Subscriber_Misc_1 field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Subscriber_Misc_1 = "Subscriber_Misc_1";

         /// <summary>
         /// The Subscriber_Misc_2 field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Subscriber_Misc_2 = "Subscriber_Misc_2";

         /// <summary>
         /// The Subscriber_Misc_3 field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Subscriber_Misc_3 = "Subscriber_Misc_3";

         /// <summary>
         /// The Subscriber_Misc_4 field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Subscriber_Misc_4 = "Subscriber_Misc_4";

         /// <summary>
         /// The Subscriber_Misc_5 field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Subscriber_Misc_5 = "Subscriber_Misc_5";

         /// <summary>
         /// The Is_Portal_Administrator field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Is_Portal_Administrator = "Is_Portal_Administrator";

         /// <summary>
         /// The Portal_Request field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Portal_Request = "Portal_Request";

         /// <summary>
         /// The Certificate_User_Name field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Certificate_User_Name = "Certificate_User_Name";

         /// <summary>
         /// The Certificate_Serial_Number field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Certificate_Serial_Number = "Certificate_Serial_Number";

         /// <summary>
         /// The Certificate_EDIPI field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Certificate_EDIPI = "Certificate_EDIPI";

         /// <summary>
         /// The CertificateBytes field of the SubscribersTCOResolved table.
         /// </summary>
         public const String CertificateBytes = "CertificateBytes";

         /// <summary>
         /// The Last_Login_Date field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Last_Login_Date = "Last_Login_Date";

         /// <summary>
         /// The Last_Login_Location field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Last_Login_Location = "Last_Login_Location";

         /// <summary>
         /// The Subscriber_Date_1 field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Subscriber_Date_1 = "Subscriber_Date_1";

         /// <summary>
         /// The Subscriber_Date_2 field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Subscriber_Date_2 = "Subscriber_Date_2";

         /// <summary>
         /// The Subscriber_Date_3 field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Subscriber_Date_3 = "Subscriber_Date_3";

         /// <summary>
         /// The Subscriber_Date_4 field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Subscriber_Date_4 = "Subscriber_Date_4";

         /// <summary>
         /// The Subscriber_Date_5 field of the SubscribersTCOResolved table.
         /// </summary>
         public const String Subscriber_Date_5 = "Subscriber_Date_5";

         /// <summary>
         /// The TCOGuidResolved field of the SubscribersTCOResolved table.
         /// </summary>
         public const String TCOGuidResolved = "TCOGuidResolved";
      }
   }
}
