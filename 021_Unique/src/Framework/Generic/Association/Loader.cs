using System;
using System.Data;
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities;

namespace Unique.Framework.Generic.Association
{
    /// <summary>
    /// Lists the association rows of one record: the model state's "GUID" names the record, and
    /// the rows (all columns of the association table) go into a new DataSet stored under
    /// "DataSet". With ShouldLoadDropDown the items of the drop table follow as the dropdown table
    /// of the associated-item column (ValueKEY = GUID, DataVALUE = name, ordered by name).
    /// </summary>
    public static class Loader
    {
        public static void DoLoad(ModelState modelState, AssociationParams p)
        {
            Guid recordGuid = GuidHelper.ObjectToGuid(modelState.HashTable["GUID"]);
            IDAOManager daoManager = DAOFactory.CreateGeneralDAOManager(null);

            ICommandBuilder cmd = daoManager.CreateCommandBuilder();
            cmd.AddSelectClause();
            cmd.AddRawSQLText(p.AssociationTableName + ".*");
            cmd.AddFromClause(p.AssociationTableName);
            cmd.AddWhereClause();
            cmd.AddSQLExpression(p.AssociationTableName + "." + p.RecordGuidFieldName, "=", recordGuid, DbType.Guid);

            DataTable dtAssoc;
            using (var dbCmd = cmd.BuildDbCommand())
            {
                dtAssoc = daoManager.FillManager.FillDataTable(dbCmd, p.AssociationTableName);
            }

            var ds = new DataSet();
            ds.Tables.Add(dtAssoc);
            modelState.HashTable["DataSet"] = ds;

            if (!p.ShouldLoadDropDown || string.IsNullOrEmpty(p.DropTableName))
                return;

            string dropdownTableName = Unique.CoreBase.Binding.ADONet.Properties.DropDownTableName(p.AssociatedGuidFieldName);
            if (ds.Tables.Contains(dropdownTableName))
                return;

            string dropNameField = p.ExcludeTableNameInDropdown ? p.DropNameFieldName : p.DropTableName + "." + p.DropNameFieldName;
            ICommandBuilder cmdDrop = daoManager.CreateCommandBuilder();
            cmdDrop.AddRawSQLText("SELECT " + p.DropGuidFieldName + " AS ValueKEY, " + dropNameField + " AS DataVALUE");
            cmdDrop.AddFromClause(p.DropTableName);
            cmdDrop.AddOrderByClause();
            cmdDrop.AddRawSQLText(dropNameField);

            using (var dbCmd = cmdDrop.BuildDbCommand())
            {
                DataTable dtDrop = daoManager.FillManager.FillDataTable(dbCmd, dropdownTableName);
                dtDrop.TableName = dropdownTableName;
                ds.Tables.Add(dtDrop);
            }

            DataColumn assocColumn = dtAssoc.Columns[p.AssociatedGuidFieldName];
            if (assocColumn != null)
            {
                Unique.CoreBase.Binding.ADONet.Properties.set_ColumnDropdownIsPreloaded(assocColumn, true);
                Unique.CoreBase.Binding.ADONet.Properties.set_ColumnIsDropdown(assocColumn, true);
                if (!string.IsNullOrEmpty(p.DropDown.OverrideCaption))
                    assocColumn.Caption = p.DropDown.OverrideCaption;
            }
        }
    }
}
