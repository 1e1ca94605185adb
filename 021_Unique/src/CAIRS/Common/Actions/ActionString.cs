namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// The standard action names that follow the class name in an action key, e.g.
    /// "Profiles" + DTOBase.Separator + ActionString.ListAll gives "Profiles.LIST.ALL".
    /// </summary>
    public static class ActionString
    {
        public const string Insert = "INSERT";
        public const string InsertBegin = Insert + DTOBase.Separator + "BEGIN";
        public const string Update = "UPDATE";
        public const string Delete = "DELETE";
        public const string List = "LIST";
        public const string ListAll = List + DTOBase.Separator + "ALL";
        public const string Select = "SELECT";
    }
}
