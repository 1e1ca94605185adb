/*
 * Holds the vw_UK_CrossConnect_AssignmentGUID name and its single column, AssignmentGUID, as an
 * array and a Field constant.
 */
namespace Unique.Lib.Model.Constant
{
    public static class vw_UK_CrossConnect_AssignmentGUID
    {
        public const string TableName = "vw_UK_CrossConnect_AssignmentGUID";

        public static readonly string[] Fields = new string[] { "AssignmentGUID" };

        public static class Field
        {
            public const string AssignmentGUID = "AssignmentGUID";
        }
    }
}
