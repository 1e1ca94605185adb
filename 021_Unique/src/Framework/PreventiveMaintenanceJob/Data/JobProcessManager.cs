/*
 * Runs the due preventive maintenance jobs against the database. DoProcess walks every job, takes
 * its first schedule row that IsDue accepts for the given time, and skips the job when HasRunToday
 * or, with Wait_for_Order_to_Close, HasOpenOrder says so. RunJob writes a Started process row
 * first, then calls CreateOrders and SendEmails and records the final status in a finally block.
 * The process row's GUID ties the record log, the e-mail log and the status update to one run. The
 * one now passed to DoProcess is used for every due check, day window and date written.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Net.Mail;
using Unique.CoreBase.DTO.Transfer;
using Unique.CoreBase.Root.DAOCore;
using Unique.Framework.Email.Data;
using Unique.Framework.Orders.Data;
using Unique.Framework.Security.Model;
using Unique.Framework.WorkFlow.Data;
using Unique.Lib.NPoco;
using Unique.Utilities;
using ProcessStatus = Unique.DTO.Table.PreventiveMaintenanceJobProcessMain.PreventiveMaintenanceJobStatus;

namespace Unique.Framework.PreventiveMaintenanceJob.Data
{
    /// <summary>
    /// The preventive maintenance job service process (WindowService.ManagePreventiveMaintenanceJobs): each
    /// job with a schedule row due now that has not run for it today (and, with Wait_for_Order_to_Close,
    /// whose last order is closed) is run once: a process row is started; with Start_Order_or_Trouble_For_Job
    /// an order (or a trouble, when the template's work flow is a trouble work flow) is made from the job's
    /// order template for each record associated with the job (one order when none is), related to the
    /// record, built from its work flow and logged; with Send_Email_For_Job each e-mail address of the job is
    /// sent the job and its orders, and logged. The process row ends Completed, Partially_Completed (an
    /// e-mail failed) or Failed. "ReturnValue" tells how many jobs ran.
    /// </summary>
    public class JobProcessManager : Unique.Utilities.BaseClass.DisposableBase
    {
        /// <summary>
        /// Looked up once per run in CreateOrders to fill WorkOrderRelatedRecords.ActionKeyGUID; if
        /// no definition is found, Guid.Empty is written instead.
        /// </summary>
        private const string ActionKey = "WindowService.ManagePreventiveMaintenanceJobs";
        /// <summary>
        /// Email_Send_Status written to PreventiveMaintenanceJobProcessEmailLog: 1 for a send that
        /// threw nothing, 2 for one that threw.
        /// </summary>
        private const byte EmailSent = 1;
        private const byte EmailFailed = 2;

        /// <summary>The associated-record tables of a job: table, record column, component type (016 woDataComponents.componentType).</summary>
        private static readonly Tuple<string, string, byte>[] AssocTables =
        {
            Tuple.Create("PreventiveMaintenanceJobSetDeviceAssoc", "SetGUID", (byte)0),
            Tuple.Create("PreventiveMaintenanceJobCircuitAssoc", "CircuitGUID", (byte)1),
            Tuple.Create("PreventiveMaintenanceJobSubscriberAssoc", "SubscriberGUID", (byte)2),
            Tuple.Create("PreventiveMaintenanceJobAccountAssoc", "AccountGUID", (byte)3),
            Tuple.Create("PreventiveMaintenanceJobCellPhoneAssoc", "CellPhoneGUID", (byte)4),
            Tuple.Create("PreventiveMaintenanceJobAuthCodeAssoc", "AuthorizationCodeGuid", (byte)5),
            Tuple.Create("PreventiveMaintenanceJobGeneralTaskAssoc", "GeneralTaskGUID", (byte)6),
            Tuple.Create("PreventiveMaintenanceJobLandRadioAssoc", "LandRadioGuid", (byte)7),
            Tuple.Create("PreventiveMaintenanceJobAS5300Assoc", "AS5300Guid", (byte)8),
            Tuple.Create("PreventiveMaintenanceJobCiscoAssoc", "CiscoGuid", (byte)9),
            Tuple.Create("PreventiveMaintenanceJobHardwareAssoc", "HardwareGuid", (byte)10),
            Tuple.Create("PreventiveMaintenanceJobStandardSetDeviceAssoc", "StandardSetDeviceGUID", (byte)11),
            Tuple.Create("PreventiveMaintenanceJobBulkImportProjectAssoc", "BulkImportProjectGUID", (byte)12)
        };

        /// <summary>
        /// An exception from RunJob is rethrown after its status is written, so it leaves this
        /// loop: later jobs are not tried and ReturnValue is not set.
        /// </summary>
        public void DoProcess(ModelState p_modelState, UserPrivileges p_userPrivileges, DateTime now)
        {
            int jobsRun = 0;
            // Every job is read, with no filter; whether a job runs is decided per job below.
            foreach (JobRow job in DatabaseCalls.GenericFetch<JobRow>(Sql.Builder.Append(
                @"SELECT GUID, Preventive_Maintenance_Job_Name, Preventive_Maintenance_Job_Description, Start_Order_or_Trouble_For_Job,
                         Send_Email_For_Job, Wait_for_Order_to_Close FROM PreventiveMaintenanceJobMain"), false))
            {
                // The query has no ORDER BY, so when several rows of a job are due, the one taken
                // follows the database's row order, and the others do not run on this pass.
                ScheduleRow schedule = DatabaseCalls.GenericFetch<ScheduleRow>(Sql.Builder.Append(
                    "SELECT * FROM tblPreventiveMaintenanceJobSchedule WHERE PreventiveMaintenanceJobMainGUID = @0", job.GUID), false)
                    .FirstOrDefault(s => IsDue(s, now));
                // HasRunToday looks only at the chosen schedule row, so a second due row of the
                // same job could still run on a later pass that picks it.
                if (schedule == null || HasRunToday(job, schedule, now) || (job.Wait_for_Order_to_Close && HasOpenOrder(job)))
                    continue;
                RunJob(job, schedule, p_userPrivileges, now);
                jobsRun++;
            }
            // Jobs that ended Partially_Completed count here too, because only an exception keeps
            // jobsRun from growing.
            p_modelState.HashTable["ReturnValue"] = jobsRun;
        }

        /// <summary>
        /// Whether the schedule row runs on now's day at or after its start time (blank: any time): within its
        /// start and end dates, in its month (0: every month), on its day of the month (past the month's end:
        /// the last day) or else on its day of the week (7: every day) in its week of the month (0 or 6: every
        /// week; 5: the last), and not in a recurrence that Recurrence_Skip_Count skips (1: every other day,
        /// week, month or year from the start date).
        /// </summary>
        public static bool IsDue(ScheduleRow s, DateTime now)
        {
            // Only the date part is compared against the schedule's dates, so both
            // Initial_Start_Date and End_By_Date count as whole days and are inclusive.
            DateTime day = now.Date;
            if (day < s.Initial_Start_Date.Date || (s.End_By_Date.HasValue && day > s.End_By_Date.Value.Date))
                return false;
            DateTime startTime;
            // A start time that does not parse is treated like a blank one, so the row is due at
            // any time. NoCurrentDateDefault only sets the parsed date part, and only TimeOfDay is
            // compared: "08:30" with now at 08:00 is not due yet.
            if (!string.IsNullOrWhiteSpace(s.Scheduled_Start_Time)
                && DateTime.TryParse(s.Scheduled_Start_Time, CultureInfo.InvariantCulture, DateTimeStyles.NoCurrentDateDefault, out startTime)
                && now.TimeOfDay < startTime.TimeOfDay)
                return false;
            if (s.Scheduled_Month != 0 && s.Scheduled_Month != day.Month)
                return false;
            // The month's length caps the day of the month and decides which week counts as the
            // last one.
            int daysInMonth = DateTime.DaysInMonth(day.Year, day.Month);
            int period;
            if (s.Scheduled_Day_of_Month.HasValue)
            {
                // Example: Scheduled_Day_of_Month 31 in a 30-day month gives Math.Min = 30, so the
                // row is due on the 30th.
                if (day.Day != Math.Min((int)s.Scheduled_Day_of_Month.Value, daysInMonth))
                    return false;
                // The period counts years since the start when a month is set, else months.
                // Example: starting in January with month 0, April gives period 3; with skip count
                // 1, 3 % 2 = 1, so it is not due.
                period = s.Scheduled_Month != 0 ? day.Year - s.Initial_Start_Date.Year : (day.Year - s.Initial_Start_Date.Year) * 12 + day.Month - s.Initial_Start_Date.Month;
            }
            else
            {
                // DayOfWeek runs from Sunday = 0 to Saturday = 6, so 7 is the only value that
                // matches every day.
                if (s.Scheduled_Day_of_Week != 7 && s.Scheduled_Day_of_Week != (int)day.DayOfWeek)
                    return false;
                int week = s.Scheduled_Week_of_Month;
                // Days 1 to 7 are week 1, days 8 to 14 week 2, and so on: day 15 gives 14 / 7 + 1
                // = 3.
                if (week >= 1 && week <= 4 && (day.Day - 1) / 7 + 1 != week)
                    return false;
                // The last occurrence of a weekday is the one with no same weekday a week later.
                // In a 31-day month, day 25 gives 32 > 31 and is due, while day 24 gives 31 <= 31
                // and is not.
                if (week == 5 && day.Day + 7 <= daysInMonth)
                    return false;
                // Counts whole days from the start date, so days / 7 below counts seven-day blocks
                // from that date, not calendar weeks.
                int days = (int)(day - s.Initial_Start_Date.Date).TotalDays;
                if (s.Scheduled_Month != 0)
                    period = day.Year - s.Initial_Start_Date.Year;
                else if (week >= 1 && week <= 5)
                    period = (day.Year - s.Initial_Start_Date.Year) * 12 + day.Month - s.Initial_Start_Date.Month;
                else
                    period = s.Scheduled_Day_of_Week == 7 ? days : days / 7;
            }
            // A null skip count gives a divisor of 1, so every period is due; skip 2 means every
            // third period. The period cannot be negative because days before the start date are
            // rejected above.
            return period % (s.Recurrence_Skip_Count.GetValueOrDefault() + 1) == 0;
        }

        /// <summary>
        /// Counts this job's runs on this schedule row that started on now's calendar day. Failed
        /// runs are left out so they can be retried on a later pass the same day, while a row still
        /// marked Started counts as a run.
        /// </summary>
        private static bool HasRunToday(JobRow job, ScheduleRow schedule, DateTime now)
        {
            return DatabaseCalls.GenericFetchFirst<int>(Sql.Builder.Append(
                @"SELECT COUNT(*) FROM tblPreventiveMaintenanceJobProcessMain
                  WHERE PreventiveMaintenanceJobMainGUID = @0 AND PreventiveMaintenanceJobScheduleGUID = @1
                    AND Preventive_Maintenance_Job_Start_Date >= @2 AND Preventive_Maintenance_Job_Start_Date < @3
                    AND Preventive_Maintenance_Job_Status <> @4",
                job.GUID, schedule.GUID, now.Date, now.Date.AddDays(1), (byte)ProcessStatus.Failed), false) > 0;
        }

        /// <summary>
        /// Looks at every order logged for the job across all its runs, not only the latest. Any
        /// order whose status is not Closed, Cancelled or Complete holds the job back.
        /// </summary>
        private static bool HasOpenOrder(JobRow job)
        {
            return DatabaseCalls.GenericFetchFirst<int>(Sql.Builder.Append(
                @"SELECT COUNT(*) FROM PreventiveMaintenanceJobProcessRecordLog l
                  JOIN Work_Order_Main o ON o.GUID = l.CreatedRecordGUID
                  WHERE l.PreventiveMaintenanceJobMainGUID = @0 AND o.Current_Status NOT IN (@1, @2, @3)",
                job.GUID, (byte)DTO.Table.WorkOrderMain.CurrentStatus.Closed, (byte)DTO.Table.WorkOrderMain.CurrentStatus.Cancelled,
                (byte)DTO.Table.WorkOrderMain.CurrentStatus.Complete), false) > 0;
        }

        private void RunJob(JobRow job, ScheduleRow schedule, UserPrivileges privileges, DateTime now)
        {
            Guid processGuid = Guid.NewGuid();
            // The Started row is written before any work is done, so a pass that overlaps this run
            // sees it in HasRunToday.
            DatabaseCalls.ExecuteQuery(Sql.Builder.Append(
                @"INSERT INTO tblPreventiveMaintenanceJobProcessMain (GUID, PreventiveMaintenanceJobMainGUID, PreventiveMaintenanceJobScheduleGUID,
                  Preventive_Maintenance_Job_Start_Date, Preventive_Maintenance_Job_Status) VALUES (@0, @1, @2, @3, @4)",
                processGuid, job.GUID, schedule.GUID, now, (byte)ProcessStatus.Started));
            // Stays Completed unless an e-mail fails or an exception occurs.
            ProcessStatus status = ProcessStatus.Completed;
            try
            {
                var orders = new List<string>();
                // Orders are made before the e-mails so the messages can list their numbers; with
                // no orders, the list stays empty and the body names none.
                if (job.Start_Order_or_Trouble_For_Job)
                    orders = CreateOrders(job, processGuid, privileges, now);
                if (job.Send_Email_For_Job && !SendEmails(job, processGuid, orders, now))
                    status = ProcessStatus.Partially_Completed;
            }
            catch (Exception)
            {
                // Orders already made before the exception are kept, because each order's
                // statements are run separately in CreateOrders.
                status = ProcessStatus.Failed;
                throw;
            }
            finally
            {
                // Runs in every case, including on a rethrow, so the process row never ends at
                // Started when this update succeeds.
                DatabaseCalls.ExecuteQuery(Sql.Builder.Append(
                    "UPDATE tblPreventiveMaintenanceJobProcessMain SET Preventive_Maintenance_Job_Status = @0 WHERE GUID = @1", (byte)status, processGuid));
            }
        }

        /// <summary>The orders of one run, by number.</summary>
        private List<string> CreateOrders(JobRow job, Guid processGuid, UserPrivileges privileges, DateTime now)
        {
            // Only the first template row is used; the query has no ORDER BY, so with several rows
            // the choice follows the database's row order.
            DataTable template = LoadTemplate(job.GUID);
            if (template.Rows.Count == 0)
                throw new UniqueException("The preventive maintenance job " + job.Preventive_Maintenance_Job_Name + " has no order template.");
            DataRow templateRow = template.Rows[0];
            Guid workFlowGuid = (Guid)templateRow["WorkFlowGUID"];
            // A work flow with no row or a null IsTroubleWorkFlow counts as an ordinary work
            // order.
            bool isTrouble = DatabaseCalls.GenericFetchFirst<bool?>(Sql.Builder.Append(
                "SELECT IsTroubleWorkFlow FROM WorkFlowMain WHERE GUID = @0", workFlowGuid), false).GetValueOrDefault();

            // Each associated record is paired with its component type from AssocTables for the
            // related-record row.
            var records = new List<Tuple<Guid, byte>>();
            foreach (var assoc in AssocTables)
                records.AddRange(DatabaseCalls.GenericFetch<Guid>(Sql.Builder.Append(
                    "SELECT " + assoc.Item2 + " FROM " + assoc.Item1 + " WHERE PreventiveMaintenanceJobGUID = @0", job.GUID), false)
                    .Select(g => Tuple.Create(g, assoc.Item3)));
            // A null entry makes the loop create one order that is not related to any record.
            if (records.Count == 0)
                records.Add(null);

            Guid actionGuid;
            using (var query = new Unique.Framework.Logging.Data.DAOGetActionKey())
            {
                var definition = query.GetActionGuid(ActionKey);
                actionGuid = definition == null ? Guid.Empty : definition.GUID;
            }

            var numbers = new List<string>();
            foreach (Tuple<Guid, byte> record in records)
            {
                // A new DTO is built from the template row for each record, so changes made to one
                // order are not carried into the next.
                DTO.Table.WorkOrderMain.DTOBasic order = new TransferFromDataSet<DTO.Table.WorkOrderMain.DTOBasic>().TransferFromDataRow(templateRow);
                // The template's key is cleared; the later steps read order.GUID after
                // CreateNewOrder for the work flow and log rows.
                order.GUID = Guid.Empty;
                order.IsTroubleTicket = isTrouble;
                order.CurrentStatus = (byte)DTO.Table.WorkOrderMain.CurrentStatus.Open;
                // With no privileges or an empty user GUID, the order has no creator.
                order.CreatedByUserGUID = privileges == null || privileges.UserGUID == Guid.Empty ? (Guid?)null : privileges.UserGUID;
                order.OpenDate = now;
                order.SystemOpenDate = now;
                order.Description = job.Preventive_Maintenance_Job_Description ?? job.Preventive_Maintenance_Job_Name;
                // Example: 5 days with now at 14:00 gives a due date at midnight five days later.
                short? daysToDue = templateRow["Days_to_Due_Date"] is DBNull ? (short?)null : Convert.ToInt16(templateRow["Days_to_Due_Date"]);
                if (daysToDue.HasValue)
                    order.DueDate = now.Date.AddDays(daysToDue.Value);
                // Trouble tickets and work orders draw their numbers from separate auto-number
                // components.
                using (var generator = new Unique.Framework.AutoNumber.Data.Generator())
                    order.OrderNumber = generator.GenerateNumber(isTrouble ? DTO.Table.AutoNumberSchema.Component.Trouble_Ticket : DTO.Table.AutoNumberSchema.Component.Work_Order);
                using (var create = new CreateEntireOrder())
                    create.CreateNewOrder(order);

                // Comes before the statements below, so the work center update sees the rows that
                // exist at that point.
                using (var build = new WorkFlowRepair())
                    build.repairWorkFlow(order.GUID);
                var statements = new List<Sql>
                {
                    // The order waits on the work centers of its first time frame.
                    Sql.Builder.Append(@"UPDATE WorkOrderWorkCenterAssoc SET Current_Status = @0 WHERE OrderGUID = @1
                        AND Time_Frame = (SELECT MIN(Time_Frame) FROM WorkOrderWorkCenterAssoc WHERE OrderGUID = @1)",
                        (byte)DTO.Table.WorkOrderMain.CurrentStatus.Open, order.GUID),
                    Sql.Builder.Append(@"INSERT INTO PreventiveMaintenanceJobProcessRecordLog (GUID, Record_Type, PreventiveMaintenanceJobMainGUID,
                        PreventiveMaintenanceJobProcessMainGUID, CreatedRecordGUID, Created_Record_Name_or_Number, Creation_Date_and_Time)
                        VALUES (@0, @1, @2, @3, @4, @5, @6)",
                        Guid.NewGuid(), (byte)(isTrouble ? 1 : 0), job.GUID, processGuid, order.GUID, order.OrderNumber, now)
                };
                // Only a real associated record gets a WorkOrderRelatedRecords row.
                if (record != null)
                    statements.Add(Sql.Builder.Append(@"INSERT INTO WorkOrderRelatedRecords (GUID, OrderGUID, RecordGUID, ComponentType, ActionKeyGUID, ActivityDate)
                        VALUES (@0, @1, @2, @3, @4, @5)", Guid.NewGuid(), order.GUID, record.Item1, record.Item2, actionGuid, now));
                // The number is added only after these statements run, so an exception here leaves
                // that order out of the list.
                DatabaseCalls.ExecuteQueries(statements);
                numbers.Add(order.OrderNumber);
            }
            return numbers;
        }

        /// <summary>Sends the job to each of its addresses and logs each; false when any failed.</summary>
        private static bool SendEmails(JobRow job, Guid processGuid, List<string> orders, DateTime now)
        {
            // EmailManager is created on the first address only, so a job with no addresses never
            // creates one.
            bool allSent = true;
            EmailManager mail = null;
            foreach (EmailRow address in DatabaseCalls.GenericFetch<EmailRow>(Sql.Builder.Append(
                "SELECT Email_Address, Contact_Name FROM tblPreventiveMaintenanceJobEmail WHERE PreventiveMaintenanceJobMainGUID = @0", job.GUID), false))
            {
                // A null error marks the send as successful in the log row below.
                string error = null, detail = null;
                try
                {
                    if (mail == null)
                        mail = new EmailManager();
                    using (var message = new MailMessage())
                    {
                        // An address that MailAddress cannot parse throws here and is logged as
                        // failed, like a failed send.
                        message.To.Add(new MailAddress(address.Email_Address, address.Contact_Name));
                        message.Subject = "Preventive maintenance job: " + job.Preventive_Maintenance_Job_Name;
                        message.Body = (job.Preventive_Maintenance_Job_Description ?? string.Empty)
                            + (orders.Count > 0 ? Environment.NewLine + Environment.NewLine + "Orders created: " + string.Join(", ", orders) : string.Empty);
                        mail.SendEmail(message);
                    }
                }
                catch (Exception ex)
                {
                    allSent = false;
                    error = ex.Message;
                    detail = ex.ToString();
                }
                // Every address is logged, whether it failed or not, under the same run.
                DatabaseCalls.ExecuteQuery(Sql.Builder.Append(
                    @"INSERT INTO PreventiveMaintenanceJobProcessEmailLog (GUID, PreventiveMaintenanceJobProcessMainGUID, Email_Address, Send_Date_and_Time,
                      Email_Send_Status, Error_Message, Error_Detail) VALUES (@0, @1, @2, @3, @4, @5, @6)",
                    Guid.NewGuid(), processGuid, address.Email_Address, now, error == null ? EmailSent : EmailFailed, error, detail));
            }
            return allSent;
        }

        /// <summary>
        /// The job GUID is passed as a typed Guid parameter, not joined into the SQL text.
        /// </summary>
        private static DataTable LoadTemplate(Guid jobGuid)
        {
            IDAOManager daoManager = DAOFactory.CreateGeneralDAOManager(null);
            ICommandBuilder cmd = daoManager.CreateCommandBuilder();
            cmd.AddRawSQLText("SELECT * FROM PreventiveMaintenanceOrderTemplate");
            cmd.AddWhereClause();
            cmd.AddSQLExpression("PreventiveMaintenanceJobMainGUID", "=", jobGuid, DbType.Guid);
            using (var dbCmd = cmd.BuildDbCommand())
                return daoManager.FillManager.FillDataTable(dbCmd, "PreventiveMaintenanceOrderTemplate");
        }

        /// <summary>
        /// The manager holds no resources of its own to release.
        /// </summary>
        protected override void DoDispose()
        {
        }

        /// <summary>
        /// The property names match the columns selected in DoProcess, which the fetch maps to by
        /// name.
        /// </summary>
        public class JobRow
        {
            public Guid GUID { get; set; }
            public string Preventive_Maintenance_Job_Name { get; set; }
            public string Preventive_Maintenance_Job_Description { get; set; }
            public bool Start_Order_or_Trouble_For_Job { get; set; }
            public bool Send_Email_For_Job { get; set; }
            public bool Wait_for_Order_to_Close { get; set; }
        }

        /// <summary>
        /// Filled by name from SELECT *. The codes are read by IsDue: month 0 means every month;
        /// day of week 7 means every day; week of month 0 or 6 means every week and 5 the last; a
        /// null day of month means the weekday rules apply.
        /// </summary>
        public class ScheduleRow
        {
            public Guid GUID { get; set; }
            public string Scheduled_Start_Time { get; set; }
            public int Scheduled_Month { get; set; }
            public int? Scheduled_Day_of_Month { get; set; }
            public int Scheduled_Day_of_Week { get; set; }
            public int Scheduled_Week_of_Month { get; set; }
            public int? Recurrence_Skip_Count { get; set; }
            public DateTime Initial_Start_Date { get; set; }
            public DateTime? End_By_Date { get; set; }
        }

        /// <summary>
        /// One recipient of a job, read in SendEmails; Contact_Name becomes the address's display
        /// name.
        /// </summary>
        public class EmailRow
        {
            public string Email_Address { get; set; }
            public string Contact_Name { get; set; }
        }
    }
}
