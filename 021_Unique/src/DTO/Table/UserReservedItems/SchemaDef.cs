/*
 * Holds the UserReservedItems table name and seven column names as compile-time string constants,
 * so query code can refer to them without repeating the literals.
 */
using System;
namespace Unique.DTO.Table.UserReservedItems
{
    public partial class SchemaDef
    {
        public const string TableOrViewName = "UserReservedItems";
        public const string FdGUID = "GUID";
        public const string FdAssignmentGUID = "AssignmentGUID";
        public const string FdTableName = "TableName";
        public const string FdButtonNumber = "ButtonNumber";
        public const string FdItemGUID = "ItemGUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdDateTime = "DateTime";
    }
}
