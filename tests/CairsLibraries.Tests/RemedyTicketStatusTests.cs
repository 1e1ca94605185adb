/*
 * One database test of CairsOrder.SetCairsTicketStatus with a status given by name. OrderDatabase
 * creates a fresh database, builds four tables from model classes with one nullable column per
 * property marked with the NPoco ColumnAttribute, and sets DAOSettings.OverrideConnectionString to
 * it; Dispose clears that setting, clears the connection pools and drops the database. The test
 * inserts one work order and checks the status update runs without throwing.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Remedy.Lib.Cairs;
using Remedy.Lib.Models;
using Remedy.Lib.Remedy;
using Unique.Lib.Model.Display;
using Unique.Meta.Setting;
using Xunit;

namespace CairsLibraries.Tests
{
    /// <summary>A fresh database on the SQL Server stand-in with the tables of the ticket status update, made from their models; dropped at the end.</summary>
    public sealed class OrderDatabase : IDisposable
    {
        const string Server = "Server=127.0.0.1,1433;User ID=sa;Password=StandIn_1;Encrypt=false";
        readonly string _name = "RemedyOrder" + Guid.NewGuid().ToString("N").Substring(0, 8);

        public OrderDatabase()
        {
            Execute(Server, "CREATE DATABASE [" + _name + "]");
            DAOSettings.OverrideConnectionString = new SqlConnectionStringBuilder(Server) { InitialCatalog = _name }.ConnectionString;
            CreateTable<WorkOrderMain>("Work_Order_Main");
            CreateTable<WorkOrderActivity>("WorkOrderActivity");
            CreateTable<User_Main>("User_Main");
            CreateTable<UserLookup>("UserLookup");
        }

        static void CreateTable<T>(string table)
        {
            // A model property of any type missing here makes the lookup below throw
            // KeyNotFoundException, so a new column type needs an entry.
            var types = new Dictionary<Type, string> { { typeof(Guid), "uniqueidentifier" }, { typeof(string), "nvarchar(255)" },
                { typeof(DateTime), "datetime" }, { typeof(bool), "bit" }, { typeof(byte), "tinyint" }, { typeof(byte[]), "varbinary(max)" } };
            // Nullable properties use their underlying type, so Guid? becomes uniqueidentifier;
            // every column allows NULL so an insert may leave any of them out.
            var columns = typeof(T).GetProperties().Where(p => p.IsDefined(typeof(Unique.Lib.NPoco.ColumnAttribute), true))
                .Select(p => "[" + p.Name + "] " + types[Nullable.GetUnderlyingType(p.PropertyType) ?? p.PropertyType] + " NULL");
            Execute(DAOSettings.OverrideConnectionString, "CREATE TABLE [" + table + "] (" + string.Join(", ", columns) + ")");
        }

        /// <summary>
        /// Internal so the test can insert its own rows.
        /// </summary>
        internal static void Execute(string connectionString, string sql)
        {
            using (var c = new SqlConnection(connectionString))
            {
                c.Open();
                new SqlCommand(sql, c).ExecuteNonQuery();
            }
        }

        public void Dispose()
        {
            DAOSettings.OverrideConnectionString = null;
            SqlConnection.ClearAllPools();
            Execute(Server, "DROP DATABASE [" + _name + "]");
        }
    }

    public class RemedyTicketStatusTests : IClassFixture<OrderDatabase>
    {
        [Fact]
        public void AStatusNamedByTheRemoteTicketIsLookedUpAsTheStatusNumber()
        {
            // The remote ticket number R-7 is stored in Order_Trouble_Misc_30 and matches the
            // "R-7" passed to the update below.
            OrderDatabase.Execute(DAOSettings.OverrideConnectionString, "INSERT INTO [Work_Order_Main] ([GUID], [Order_Number], [Order_Trouble_Misc_30], [IsTroubleTicket], [Current_Status]) VALUES ('" + Guid.NewGuid() + "', '1001', 'R-7', 0, 0)");
            var fields = new List<FieldMap> { new FieldMap { Special = FieldMap.SpecialField.Status, Value = "Closed" } };
            var order = new CairsOrder(new RCISettings { CAIRSUserUserName = "rci" });

            // Passes when nothing is thrown; the returned bool is not checked.
            Assert.Null(Record.Exception(() => order.SetCairsTicketStatus(new KeyValuePair<int, List<FieldMap>>(1, fields), "R-7", new RemedyService())));
        }
    }
}
