using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Bindable;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.Framework.Orders.Data.BoundBO
{
    /// <summary>
    /// Loads an order (or trouble) as one bound object: its Work_Order_Main row, its work centers
    /// (WorkOrderWorkCenterAssoc, by time frame and position), its fields that are not deleted
    /// (WorkOrderField) and its related records (WorkOrderRelatedRecords). The queries share one
    /// connection, released by Dispose.
    /// </summary>
    public class OrderLoader : IDisposable
    {
        private CairsSqlServerDB m_db = new CairsSqlServerDB();

        /// <summary>The order with the GUID given; an order that does not exist raises ExpectedDataNotFoundException.</summary>
        public IBindingMaster Load(Guid recordGuid)
        {
            DTO.Table.WorkOrderMain.DTOBasic main = m_db.SingleOrDefault<DTO.Table.WorkOrderMain.DTOBasic>(
                Sql.Builder.Append("SELECT * FROM Work_Order_Main WHERE GUID = @0", recordGuid));
            if (main == null)
                throw new CoreBase.Exceptions.ExpectedDataNotFoundException("The order " + recordGuid + " was not found.");

            var order = new Order { Main = main };
            order.WorkCenters.AddRange(m_db.Fetch<DTO.Table.WorkOrderWorkCenterAssoc.DTOBasic>(Sql.Builder.Append(
                "SELECT * FROM WorkOrderWorkCenterAssoc WHERE OrderGUID = @0 ORDER BY Time_Frame, PositionInTimeFrame", recordGuid)));
            order.Fields.AddRange(m_db.Fetch<DTO.Table.WorkOrderField.DTOBasic>(Sql.Builder.Append(
                "SELECT * FROM WorkOrderField WHERE OrderGUID = @0 AND ISNULL(Deleted, 0) = 0 ORDER BY Table_Name, Standard_Field_Name", recordGuid))
                .Select(row => new OrderFieldValue(row)));
            order.RelatedRecords.AddRange(m_db.Fetch<DTO.Table.WorkOrderRelatedRecords.DTOBasic>(Sql.Builder.Append(
                "SELECT * FROM WorkOrderRelatedRecords WHERE OrderGUID = @0 ORDER BY ActivityDate", recordGuid)));
            return order;
        }

        public void Dispose()
        {
            if (m_db == null) return;
            m_db.Dispose();
            m_db = null;
        }
    }

    /// <summary>
    /// An order as its screens bind it (OrderLoader.Load). Its fields are shown by their labels,
    /// the standard field names unless a field customization renames them.
    /// </summary>
    [Serializable]
    public class Order : BasePropertyManager, IBindingMaster
    {
        public DTO.Table.WorkOrderMain.DTOBasic Main { get; set; }

        public List<DTO.Table.WorkOrderWorkCenterAssoc.DTOBasic> WorkCenters { get; } = new List<DTO.Table.WorkOrderWorkCenterAssoc.DTOBasic>();

        public List<OrderFieldValue> Fields { get; } = new List<OrderFieldValue>();

        public List<DTO.Table.WorkOrderRelatedRecords.DTOBasic> RelatedRecords { get; } = new List<DTO.Table.WorkOrderRelatedRecords.DTOBasic>();

        /// <summary>
        /// True when every field the order needs (not IsOptional) has a value or an extended value;
        /// otherwise False, or a UniqueException naming the fields when asked to throw.
        /// </summary>
        public bool AllRequiredFieldsHaveValue(bool throwExceptionIfMissingValues)
        {
            List<string> missing = Fields.Where(f => !f.Row.IsOptional && f.IsEmpty).Select(f => f.Label).ToList();
            if (missing.Count == 0)
                return true;
            if (throwExceptionIfMissingValues)
                throw new UniqueException("The order needs a value for: " + string.Join(", ", missing) + ".");
            return false;
        }

        public bool Validate(bool throwExceptionIfNotValid)
        {
            return AllRequiredFieldsHaveValue(throwExceptionIfNotValid);
        }
    }

    /// <summary>
    /// One WorkOrderField of an order: its value, labeled with its standard field name.
    /// </summary>
    [Serializable]
    public class OrderFieldValue : LabeledField
    {
        public OrderFieldValue(DTO.Table.WorkOrderField.DTOBasic row)
        {
            Row = row;
            Label = row.StandardFieldName;
            Value = row.Value;
            HasChanges = false;
        }

        public DTO.Table.WorkOrderField.DTOBasic Row { get; private set; }

        /// <summary>No value and no extended value (a value that is set wins over the extended one).</summary>
        public bool IsEmpty
        {
            get { return string.IsNullOrEmpty(Value) && string.IsNullOrEmpty(Row.ExtendedValue); }
        }
    }
}
