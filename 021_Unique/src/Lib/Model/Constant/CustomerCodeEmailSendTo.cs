/*
 * Holds the CustomerCodeEmailSendTo name and five field-name constants, with Fields listing them
 * in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomerCodeEmailSendTo
    {
        public const string TableName = "CustomerCodeEmailSendTo";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.CustomerCodeGUID
            ,Field.Email_Type
            ,Field.Send_To_Type
            ,Field.Email_Address
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            /// <summary>
            /// Email_Type and Send_To_Type are separate entries, and Email_Address matches the
            /// spelling used in the customer code account classes.
            /// </summary>
            public const string Email_Type = "Email_Type";
            public const string Send_To_Type = "Send_To_Type";
            public const string Email_Address = "Email_Address";
        }
        
    }
}
