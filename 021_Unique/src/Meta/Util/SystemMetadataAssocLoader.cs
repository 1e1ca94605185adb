using System.Collections.Generic;
using System.Text;
using Unique.Lib.Model.Display;
using AssociationDTOBasic = Unique.DTO.Table.SystemMetadataAssociation.DTOBasic;

namespace Unique.Meta.Util
{
    /// <summary>
    /// Loads the stored metadata links (SystemMetadataAssociation) that match a criteria link
    /// (SystemMetadataMain.SELECT with a "SystemMetadataAssociation" entry).
    /// </summary>
    public static class SystemMetadataAssocLoader
    {
        /// <summary>
        /// The links that match each part the criteria sets: a category above 0, a key that is
        /// not empty. A criteria with no part set matches every link.
        /// </summary>
        public static List<AssociationDTOBasic> LoadByCriteria(AssociationDTOBasic criteria)
        {
            var sql = new StringBuilder("SELECT ParentCategory, ParentKey, ChildCategory, ChildKey FROM SystemMetadataAssociation WHERE 1 = 1");
            var args = new List<object>();
            if (criteria.ParentCategory > 0) Add(sql, args, "ParentCategory", criteria.ParentCategory);
            if (!string.IsNullOrEmpty(criteria.ParentKey)) Add(sql, args, "ParentKey", criteria.ParentKey);
            if (criteria.ChildCategory > 0) Add(sql, args, "ChildCategory", criteria.ChildCategory);
            if (!string.IsNullOrEmpty(criteria.ChildKey)) Add(sql, args, "ChildKey", criteria.ChildKey);

            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                return db.Fetch<AssociationDTOBasic>(sql.ToString(), args.ToArray());
            }
        }

        private static void Add(StringBuilder sql, List<object> args, string column, object value)
        {
            sql.Append(" AND ").Append(column).Append(" = @").Append(args.Count);
            args.Add(value);
        }
    }
}
