using Unique.Lib.Model.Display;
using Unique.Utilities;
using OrgPathSchema = Unique.DTO.View.OrganizationPath.SchemaDef;
using SettingSchema = Unique.DTO.Table.SystemSettings.SchemaDef;

namespace Unique.Framework.Organizations
{
    /// <summary>
    /// Organization actions that work on the whole organization tree.
    /// </summary>
    public static class StandardActions
    {
        /// <summary>
        /// The system setting that says whether the stored full paths follow the tree.
        /// </summary>
        public const string AutoUpdatePathSettingName = "Auto Update Organization Full Path";

        private const string OrgTableName = "OrgData";
        private const string OrgGuidColumn = "GUID";
        private const string OrgPathColumn = "Organization_Path";

        /// <summary>
        /// Writes into OrgData.Organization_Path of every organization the full path the
        /// OrganizationPath view builds from the tree, where the two differ. With
        /// onlyWhenAutoUpdateSet the paths are left alone unless the "Auto Update Organization
        /// Full Path" setting is true (a missing setting counts as true, its default). Works on the
        /// database of connectionString, else on the current one. Returns the rows updated.
        /// </summary>
        public static int SyncOrganizationPathWithView(bool onlyWhenAutoUpdateSet, string connectionString = null)
        {
            using (Unique.Lib.NPoco.Database db = string.IsNullOrEmpty(connectionString)
                       ? (Unique.Lib.NPoco.Database)new CairsSqlServerDB()
                       : new Unique.Lib.NPoco.Database(connectionString, Unique.Lib.NPoco.DatabaseType.SqlServer2012))
            {
                if (onlyWhenAutoUpdateSet)
                {
                    string value = db.ExecuteScalar<string>(
                        "SELECT " + SettingSchema.FdSettingValue + " FROM " + SettingSchema.TableOrViewName + " WHERE " + SettingSchema.FdSettingName + " = @0",
                        AutoUpdatePathSettingName);
                    if (!ConvHelper.TryStringToBoolean(value, true))
                        return 0;
                }

                return db.Execute(
                    "UPDATE o SET o." + OrgPathColumn + " = p." + OrgPathSchema.FdOrganizationGetPath +
                    " FROM " + OrgTableName + " o INNER JOIN " + OrgPathSchema.TableOrViewName + " p ON p." + OrgPathSchema.FdGUID + " = o." + OrgGuidColumn +
                    " WHERE ISNULL(o." + OrgPathColumn + ", '') <> ISNULL(p." + OrgPathSchema.FdOrganizationGetPath + ", '')");
            }
        }
    }
}
