/*
 * Runs the create-number-plan-range command in two calls. The first call, with no ResultSet,
 * returns a dialog template for the number plan record, holding four empty columns and a dropdown
 * table of number types, and sets NeedsData. The second call reads the values the dialog sent back
 * from the first row, builds a CreateRangePack and hands it to NumberPlanLibrary. The second call
 * depends on the column order set in the template.
 */
using System;
using Unique.Meta.DBSchema;
using Unique.Meta.Package.Data;
using Unique.DTO.Table.NumberPlanListing;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Meta.Custom;
using Unique.Meta.Custom.NumberPlan;
using Unique.Framework.Security.Model;
using Newtonsoft.Json;
using Unique.Lib.Model.Display;
using Unique.Meta.SQLBuilder;
using Unique.Meta.Common;

namespace Unique.Meta.Custom
{
    public class CreateNumberPlanRange : ExtendedCommand, Unique.Meta.Custom.ICommand
    {
        /// <summary>
        /// Column keys for the two range fields of the dialog.
        /// </summary>
        public const string BeginRange = "Begin Range";
        public const string EndRange = "End Range";
        public const string DialogName = "Create Number Plan Range";

        public static CustomCommand GetMetadata(string actionKey)
        {
            CustomCommand cc = new CustomCommand(CommandConstants.CreateNumberPlanRange, CommandConstants.CnprCaption, actionKey, true, false);
            return cc;
        }

        public CommandArgs RunCommand(CommandArgs args, UserPrivileges userPrivs)
        {
            // A null ResultSet marks the first call; the caller shows the returned template and
            // calls again with the filled set.
            if (args.ResultSet == null)
            {
                //Populate args.ResultSet with the information to be displayed in the dialog
                args.ResultSet = GetCustomData(args.RecordGuid);
                args.Status = CommandStatus.NeedsData;
                return args;
            }
            else
            {
                //args.ResultSet will be filled with the information from the dialog at this point
                Guid numberPlanGuid = GuidHelper.ObjectToGuid(args.ResultSet.Tables[0].Rows[0].Data[0]);
                int beginRange = Convert.ToInt32(args.ResultSet.Tables[0].Rows[0].Data[1]);
                int endRange = Convert.ToInt32(args.ResultSet.Tables[0].Rows[0].Data[2]);
                // Convert.ToByte throws OverflowException for values above 255.
                byte numberType = Convert.ToByte(args.ResultSet.Tables[0].Rows[0].Data[3]);

                CreateRangePack createRangePack = new CreateRangePack(numberPlanGuid, beginRange, endRange, numberType);
                NumberPlanLibrary.CreateNumberPlanRange(createRangePack);

                args.Message = CommandConstants.CnprCaption + " completed.";
                args.Status = CommandStatus.Completed;
                return args;
            }
        }

        /// <summary>
        /// extendedArgs is the record GUID taken from CommandArgs.RecordGuid. Table 0 gets the
        /// dialog key and the four columns but no rows, and table 1 is the number type list.
        /// </summary>
        public override MetaSet GetCustomData(object extendedArgs)
        {
            Guid recordGuid = GuidHelper.ObjectToGuid(extendedArgs);

            MetaSet ms = MetaSet.GetNewMetaSet();

            //This string's value is defined in the dialog.xml file under the schema
            ms.Tables[0].SchemaKey = DialogName;

            AddColumnsToTable(ms.Tables[0], recordGuid);

            MetaTable dropdown = GetNumberTypeDropdownTable();
            ms.Tables.Add(dropdown);
            return ms;
        }

        private void AddColumnsToTable(MetaTable table, Guid recordGuid)
        {
            // One mask, taken from the number plan, formats both range fields.
            string mask = NumberPlanLibrary.GetMask(recordGuid);

            MetaColumn numberPlanGUID = new MetaColumn()
            {
                DBFieldKey = "NumberPlanGUID",
                DataType = typeof(Guid).Name
            };
            MetaColumn beginRangeCol = new MetaColumn()
            {
                DBFieldKey = BeginRange,
                Mask = mask,
                DataType = typeof(int).Name
            };
            MetaColumn endRangeCol = new MetaColumn()
            {
                DBFieldKey = EndRange,
                Mask = mask,
                DataType = typeof(int).Name
            };
            MetaColumn numberType = new MetaColumn()
            {
                DBFieldKey = "Number_Type",
                DataType = typeof(Byte).Name
            };

            table.Columns.Add(numberPlanGUID);
            table.Columns.Add(beginRangeCol);
            table.Columns.Add(endRangeCol);
            table.Columns.Add(numberType);
        }

        /// <summary>
        /// Builds one Number_Type column with one row per NumberType member. The rows hold the enum
        /// values themselves, in the order Enum.GetValues returns them, which is by underlying
        /// value.
        /// </summary>
        private MetaTable GetNumberTypeDropdownTable()
        {
            MetaTable dropdown = MetaTable.GetNewMetaTable();

            //lookup settings on the DBField "Number_Type"
            MetaColumn numType = new MetaColumn
            {
                DBFieldKey = "Number_Type"
            };
            dropdown.Columns.Add(numType);

            NumberType[] values = (NumberType[])Enum.GetValues(typeof(NumberType));
            foreach (NumberType n in values)
            {
                MetaRow row = new MetaRow(false);
                row.Data.Add(n);
                dropdown.Rows.Add(row);
            }
            return dropdown;
        }
    }
}
