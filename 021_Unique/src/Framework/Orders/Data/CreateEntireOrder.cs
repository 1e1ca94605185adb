using System;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.Framework.Orders.Data
{
    /// <summary>
    /// Creates a new order (or trouble) with its billed assignment in one transaction. The order
    /// gets a GUID when it has none, and its billed assignment takes the same GUID, as a set's
    /// billed assignment takes the set's.
    /// </summary>
    public class CreateEntireOrder : IDisposable
    {
        private IConnectionManager _cnx;

        private IConnectionManager Connection
        {
            get
            {
                if (_cnx == null)
                    _cnx = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.BeginTransaction, null);
                return _cnx;
            }
        }

        public DTO.Table.BilledAssignment.DTOBasic CreateNewOrder(DTO.Table.WorkOrderMain.DTOBasic order)
        {
            if (order.GUID == Guid.Empty)
                order.GUID = Guid.NewGuid();
            if (order.SystemOpenDate == default(DateTime))
                order.SystemOpenDate = DateTime.Now;

            using (var insert = new StandardInsert<DTO.Table.WorkOrderMain.DTOBasic>(Connection))
                insert.Insert(order);
            DTO.Table.BilledAssignment.DTOBasic billed = Insert(order);

            Connection.CommitTransaction();
            return billed;
        }

        /// <summary>Adds the billed assignment of an order that exists already.</summary>
        public DTO.Table.BilledAssignment.DTOBasic InsertBilledAssignment(DTO.Table.WorkOrderMain.DTOBasic order)
        {
            DTO.Table.BilledAssignment.DTOBasic billed = Insert(order);
            Connection.CommitTransaction();
            return billed;
        }

        private DTO.Table.BilledAssignment.DTOBasic Insert(DTO.Table.WorkOrderMain.DTOBasic order)
        {
            var billed = new DTO.Table.BilledAssignment.DTOBasic
            {
                GUID = order.GUID,
                ItemNumberorName = order.OrderNumber,
                ItemType = (byte)DTO.Table.BilledAssignment.ItemType.Order_or_Trouble,
                BuildingGUID = order.BuildingGUID,
                SiteGUID = order.SiteGUID,
                CustomerCodeGUID = order.CustomerCodeGUID,
                InstallDate = DateTime.Now
            };
            using (var insert = new StandardInsert<DTO.Table.BilledAssignment.DTOBasic>(Connection))
                insert.Insert(billed);
            return billed;
        }

        public void Dispose()
        {
            if (_cnx == null) return;
            _cnx.Dispose();
            _cnx = null;
        }
    }
}
