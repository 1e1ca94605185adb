/*
 * Generates auto-numbers for a component type from stored mask settings and a counter shared with
 * peer components. GenerateNumber(component) calls the args overload in a loop and, for some
 * component types, checks each candidate against an existing table column, giving up after 10,000
 * tries. Each args-based call fills in the organization name and loads settings, reusing the last
 * loaded object when the type matches. It then reads the highest increment among the component and
 * its peers, writes that value plus one to the peers, parses the number and saves the settings.
 * The database commands are built in the constructor and released through DoDispose.
 */
using System;
using Unique.Utilities.BaseClass;
using DAO = Unique.CoreBase.Root.DAOCore.DAODataCommand;
using MODEL = Unique.Framework.AutoNumber.Model;
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities;
using Unique.Framework.ClassicBilling.CyclePlan.Model;
using Unique.Framework.ClassicBilling.CyclePlan.Data;
using System.Data;
using Unique.Framework.Organizations.Model;
using Unique.Framework.Organizations.Data;


namespace Unique.Framework.AutoNumber.Data
{
    using DTO = Unique.DTO.Table;
    /// <summary>
    /// One instance owns all its commands and the cached settings, so repeated calls of the same
    /// type share them; dispose it to release the commands.
    /// </summary>
    public class Generator : DisposableBase
    {
        /// <summary>
        /// Holds the settings from the last non-cached GetSettings call; while the requested
        /// AutoNumberType matches, the same object is returned, so SyncIncrements and the parser
        /// change it across loop attempts.
        /// </summary>
        private MODEL.ParseSettings m_loadedSettings;

        private LoadSettingsCommand CmdLoadSettings;
        private DAO.StandardUpdate<MODEL.ParseSettings> CmdUpdateSettings;
        private DAO.StandardInsert<MODEL.ParseSettings> CmdInsertSettings;
        private LoadByAccountType CmdCyclePlanLoader;
        private OrganizationReferenceLoader CmdGetOrgReference;
        private LoadComponentIncrementCommand CmdLoadComponentIncrement;
        private UpdateComponentIncrementCommand CmdUpdateComponentIncrement;

        public Generator()
        {
            this.InitCommands();
        }

        /// <summary>
        /// The easiest way to generate a number, method handles defaults for all arguments
        /// </summary>
        public string GenerateNumber(DTO.AutoNumberSchema.Component autoNumberType)
        {
            // Every attempt runs the full args overload, so a rejected candidate still advances
            // the stored peer increments and saves the settings before the next try.
            int maxAttempts = 10000;
            int attempts = 0;
            while(attempts < maxAttempts)
            {
                string newNumber = GenerateNumber(new MODEL.ParseArgs(autoNumberType));
                bool available = true;
                // The component type picks the table checked for collisions; types with a bare
                // break leave available true, so their first candidate is returned without a
                // check. Trouble_Ticket and Portal_Trouble_Ticket are checked against work order
                // numbers, and Portal_Work_Order against the work project General_Order_Number.
                switch (autoNumberType)
                {
                    case DTO.AutoNumberSchema.Component.Work_Order:
                        available = WorkOrderNumberAvailable(newNumber);
                        break;
                    case DTO.AutoNumberSchema.Component.Trouble_Ticket:
                        available = WorkOrderNumberAvailable(newNumber);
                        break;
                    case DTO.AutoNumberSchema.Component.Official_Account:
                        available = AccountNumberAvailable(newNumber);
                        break;
                    case DTO.AutoNumberSchema.Component.UnOfficial_Account:
                        available = AccountNumberAvailable(newNumber);
                        break;
                    case DTO.AutoNumberSchema.Component.Auth_Code:
                        break;
                    case DTO.AutoNumberSchema.Component.Payment_Deposit_Number:
                        break;
                    case DTO.AutoNumberSchema.Component.Portal_Work_Order:
                        available = PortalNumberAvailable(newNumber);
                        break;
                    case DTO.AutoNumberSchema.Component.Portal_Trouble_Ticket:
                        available = WorkOrderNumberAvailable(newNumber);
                        break;
                    case DTO.AutoNumberSchema.Component.DefaultMask:
                        break;
                    case DTO.AutoNumberSchema.Component.Toll_Ticket_Control_Number:
                        break;
                    case DTO.AutoNumberSchema.Component.VIP_Toll_Ticket_Control_Number:
                        break;
                    case DTO.AutoNumberSchema.Component.Toll_Ticket_IDNumber:
                        break;
                    case DTO.AutoNumberSchema.Component.General_Task:
                        break;
                    case DTO.AutoNumberSchema.Component.Equipment_Service_ID:
                        available = EquipmentItemNumberAvailable(newNumber);
                        break;
                    default:
                        break;
                }

                if (available) { return newNumber; }

                attempts++;
            }
            throw new ApplicationException("Failed to generate a new number after 10,000 attempts.");
        }

        private bool EquipmentItemNumberAvailable(string newNumber)
        {
            return this.RecordAvailable<DTO.EquipmentServiceItem.DTOBasic>(newNumber, "Equipment_or_Service_ID");
        }

        private bool WorkOrderNumberAvailable(string newNumber)
        {
            return this.RecordAvailable<DTO.WorkOrderMain.DTOBasic>(newNumber, "Order_Number");
        }

        private bool AccountNumberAvailable(string newNumber)
        {
            return this.RecordAvailable<DTO.BillingAccount.DTOBasic>(newNumber, "Account_Number");
        }

        private bool PortalNumberAvailable(string newNumber)
        {
            return this.RecordAvailable<DTO.WorkProject.DTOBasic>(newNumber, "General_Order_Number");
        }

        /// <summary>
        /// Loads the first record of the given DTO type whose fnLookup column equals newNumber, and
        /// the number counts as free only when nothing is found. The command is created and
        /// disposed on each call.
        /// </summary>
        private bool RecordAvailable<DTO>(string newNumber, string fnLookup) where DTO : Unique.CoreBase.DTO.IDTOBase, new()
        {
            using (DAO.StandardLoadByRelatedString<DTO> CmdLoadRecord = new DAO.StandardLoadByRelatedString<DTO>())
            {
                CmdLoadRecord.SearchStringFieldName = fnLookup;
                DTO recordFound = CmdLoadRecord.TryLoadFirst(newNumber);
                return recordFound == null;
            }
        }

        /// <summary>
        /// An index tuned generator method, if series, index_name, component and index_value are correctly specified, will generate exactly one index_value
        /// </summary>
        public string GenerateNumber(MODEL.ParseArgs args)
        {
            // Order matters: the org name and settings must be in place before the increment is
            // synced, and the parser runs before SaveSettings so the saved object is the one the
            // parse used.
            LookupOrgReference(args);
            MODEL.ParseSettings settings = GetSettings(args);
            settings = SyncIncrements(settings);
            MODEL.Parser p = new MODEL.Parser();
            string generatedNumber = p.Parse(args, settings);
            this.SaveSettings(settings);

            return generatedNumber;
        }

        /// <summary>
        /// Example: if the component's row holds 7 and a peer's holds 9, MAX returns 9, the peer
        /// rows are set to 10 and this parse uses "9". The read and the write are two separate
        /// commands.
        /// </summary>
        private MODEL.ParseSettings SyncIncrements(MODEL.ParseSettings settings)
        {
            int type = settings.Component;

            int x = this.CmdLoadComponentIncrement.TryLoad(type);
            // The update command matches only rows linked to this type through
            // AutoNumberPeerAssociation, not the type's own row unless it is listed as its own
            // peer.
            this.CmdUpdateComponentIncrement.TryUpdate(type, x + 1);
            // CurrentIncrement is a string on the settings object, so the loaded integer is stored
            // as text for the parser.
            settings.CurrentIncrement = x.ToString();
            return settings;
        }

        /// <summary>
        /// Looks up OrgName from the organization reference only when an org GUID is given and no
        /// name was supplied; a name supplied by the caller is kept.
        /// </summary>
        private void LookupOrgReference(MODEL.ParseArgs args)
        {
            if (!args.OrgGUID.HasValue){ return; }
            if (!string.IsNullOrEmpty(args.OrgName)) { return; }
            OrganizationReference orgRef = this.CmdGetOrgReference.Load(args.OrgGUID);
            args.OrgName = orgRef.Value;
            
        }

       
        /// <summary>
        /// Load the preferences for whether and how to use auto-numbering
        /// </summary>
        public MODEL.ParseSettings GetSettings(MODEL.ParseArgs args)
        {
            // The cache is keyed only by AutoNumberType, so a request for another type reloads and
            // replaces it; a cache hit also skips the OfficialBilling reload.
            if (m_loadedSettings != null)
            {
                if (args.AutoNumberType == m_loadedSettings.AutoNumberType)
                {
                    return m_loadedSettings;
                }
            }
            // Fallbacks: with no stored row the type's defaults are used, and a stored row with an
            // empty Mask takes only the default mask while keeping its other values.
            MODEL.ParseSettings settings = CmdLoadSettings.TryLoad(args.AutoNumberType);
            if (settings == null)
            {
                settings = MODEL.ParseSettings.GetDefault(args.AutoNumberType);
            }
            if (string.IsNullOrEmpty(settings.Mask))
            {
                MODEL.ParseSettings defaultSettings = MODEL.ParseSettings.GetDefault(args.AutoNumberType);
                settings.Mask = defaultSettings.Mask;
            }
            // The cycle plan for official accounts is attached to every freshly loaded settings
            // object, whatever the component type.
            settings.OfficialBilling = this.CmdCyclePlanLoader.LoadModel(DTO.BillingAccount.AccountType.Official);
            m_loadedSettings = settings;
            return m_loadedSettings;
        }

        public void SaveSettings(MODEL.ParseSettings settings)
        {
            // IsMissing decides between inserting a new settings record and updating the existing
            // one.
            if (settings.IsMissing) {
                this.CmdInsertSettings.Insert(settings);
            }else{
                this.CmdUpdateSettings.Update(settings);
            }
        }

        private void InitCommands()
        {
            this.CmdLoadSettings = new LoadSettingsCommand();
            this.CmdUpdateSettings = new DAO.StandardUpdate<MODEL.ParseSettings>();
            this.CmdInsertSettings = new DAO.StandardInsert<MODEL.ParseSettings>();
            this.CmdCyclePlanLoader = new LoadByAccountType();
            CmdGetOrgReference = new OrganizationReferenceLoader();
            CmdLoadComponentIncrement = new LoadComponentIncrementCommand();
            CmdUpdateComponentIncrement = new UpdateComponentIncrementCommand();
        }

        /// <summary>
        /// Disposes each command and nulls its field; only DoDispose calls this.
        /// </summary>
        private void DisposeCommands()
        {
            ObjectHelper.DisposeExistingObject(this.CmdLoadSettings);
            CmdLoadSettings = null;

            ObjectHelper.DisposeExistingObject(this.CmdUpdateSettings);
            CmdUpdateSettings = null;

            ObjectHelper.DisposeExistingObject(this.CmdInsertSettings);
            CmdInsertSettings = null;

            ObjectHelper.DisposeExistingObject(this.CmdCyclePlanLoader);
            CmdCyclePlanLoader = null;

            Unique.Utilities.ObjectHelper.DisposeExistingObject(CmdGetOrgReference);
            CmdGetOrgReference = null;

            Unique.Utilities.ObjectHelper.DisposeExistingObject(CmdLoadComponentIncrement);
            CmdLoadComponentIncrement = null;

            Unique.Utilities.ObjectHelper.DisposeExistingObject(CmdUpdateComponentIncrement);
            CmdUpdateComponentIncrement = null;
        }
        #region " IDisposable Support "
        
        /// <summary>
        /// Runs the command cleanup when the DisposableBase disposal path calls it.
        /// </summary>
        protected override void DoDispose()
        {
            DisposeCommands();
        }

        #endregion
    }

    /// <summary>
    /// Loads the first settings row whose Component equals the requested type, from the table or
    /// view that the query base class names.
    /// </summary>
    public class LoadSettingsCommand : Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseManagedQuery<MODEL.ParseSettings> {

        /// <summary>
        /// Index of the Component parameter in m_dbCommand.Parameters, recorded when
        /// ConfigureBuilder adds the WHERE expression and reused by every TryLoad.
        /// </summary>
        private int m_posComponent;

        public LoadSettingsCommand() : base() { }
        protected override void InitProperties()
        {
            base.InitProperties();
            InitCommand();
        }

        protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
        {
            sqlBuilder.AddSelectClauseWithFieldList(QueryInfo.SelectClauseDefaultList,false);
            sqlBuilder.AddFromClause();
            sqlBuilder.AddRawSQLText(TableOrViewName());
            sqlBuilder.AddWhereClause();
            m_posComponent = sqlBuilder.AddSQLExpression("Component", "=", 0, DbType.Byte).Value;
        }

        public MODEL.ParseSettings TryLoad(DTO.AutoNumberSchema.Component component)
        {
            // The component is sent as a byte to match the DbType.Byte parameter, so enum values
            // must fit in a byte.
            m_dbCommand.Parameters[m_posComponent].Value = (byte)component;
            return TryLoadFirst();
        }

    }

    /// <summary>
    /// Reads the highest increment shared by a component and its peers; all three parameters
    /// receive the same component value.
    /// </summary>
    public class LoadComponentIncrementCommand : Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseManagedQuery<MODEL.ParseSettings>
    {

        /// <summary>
        /// Parameter indexes for the direct Component match and the two peer subqueries, recorded
        /// in the order the builder adds them.
        /// </summary>
        private int m_posComponentOriginal;
        private int m_posComponent1;
        private int m_posComponent2;

        public LoadComponentIncrementCommand() : base() { }

        protected override void InitProperties()
        {
            base.InitProperties();
            InitCommand();
        }

        protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
        {
            sqlBuilder.AddSelectClause();
            sqlBuilder.AddRawSQLText(" MAX (CAST(ISNULL(Current_Increment,1) AS INT)) ");
            sqlBuilder.AddFromClause();
            sqlBuilder.AddRawSQLText("AutoNumberSchema");
            sqlBuilder.AddWhereClause();
            m_posComponentOriginal = sqlBuilder.AddSQLExpression("Component", "=", 0, DbType.Int32).Value;
            sqlBuilder.AddOrClause();
            sqlBuilder.AddRawSQLText("Component IN (");
            sqlBuilder.AddSelectClause();
            sqlBuilder.AddRawSQLText("From_Component");
            sqlBuilder.AddFromClause();
            sqlBuilder.AddRawSQLText("AutoNumberPeerAssociation");
            sqlBuilder.AddWhereClause();
            m_posComponent1 = sqlBuilder.AddSQLExpression("To_Component", "=", 0, DbType.Int32).Value;
            sqlBuilder.AddRawSQLText(") ");
            sqlBuilder.AddOrClause();
            sqlBuilder.AddRawSQLText("Component IN (");
            sqlBuilder.AddSelectClause();
            sqlBuilder.AddRawSQLText("To_Component");
            sqlBuilder.AddFromClause();
            sqlBuilder.AddRawSQLText("AutoNumberPeerAssociation");
            sqlBuilder.AddWhereClause();
            m_posComponent2 = sqlBuilder.AddSQLExpression("From_Component", "=", 0, DbType.Int32).Value;
            sqlBuilder.AddRawSQLText(")");
        }

        public int TryLoad(int componentType)
        {
            m_dbCommand.Parameters[m_posComponentOriginal].Value = componentType;
            m_dbCommand.Parameters[m_posComponent1].Value = componentType;
            m_dbCommand.Parameters[m_posComponent2].Value = componentType;
            // With no row for the component or a peer MAX gives NULL, which counts as 1 like a
            // null increment.
            object value = DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand);
            return value == null || value is DBNull ? 1 : Convert.ToInt32(value);
        }

    }

    /// <summary>
    /// Writes one increment value to every component linked to the given one in
    /// AutoNumberPeerAssociation, in either direction.
    /// </summary>
    public class UpdateComponentIncrementCommand : Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseManagedQuery<MODEL.ParseSettings>
    {

        private int m_posIncrement;
        private int m_posComponent1;
        private int m_posComponent2;

        public UpdateComponentIncrementCommand() : base() { }

        protected override void InitProperties()
        {
            base.InitProperties();
            InitCommand();
        }

        protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
        {
            sqlBuilder.AddUpdateClause();
            sqlBuilder.AddRawSQLText("AutoNumberSchema");
            sqlBuilder.AddSetClause();
            m_posIncrement = sqlBuilder.AddSQLExpression("Current_Increment", "=", 0, DbType.Int32).Value;
            sqlBuilder.AddWhereClause();
            sqlBuilder.AddRawSQLText("Component IN (");
            sqlBuilder.AddSelectClause();
            sqlBuilder.AddRawSQLText("From_Component");
            sqlBuilder.AddFromClause();
            sqlBuilder.AddRawSQLText("AutoNumberPeerAssociation");
            sqlBuilder.AddWhereClause();
            m_posComponent1 = sqlBuilder.AddSQLExpression("To_Component", "=", 0, DbType.Int32).Value;
            sqlBuilder.AddRawSQLText(") ");
            sqlBuilder.AddOrClause();
            sqlBuilder.AddRawSQLText("Component IN (");
            sqlBuilder.AddSelectClause();
            sqlBuilder.AddRawSQLText("To_Component");
            sqlBuilder.AddFromClause();
            sqlBuilder.AddRawSQLText("AutoNumberPeerAssociation");
            sqlBuilder.AddWhereClause();
            m_posComponent2 = sqlBuilder.AddSQLExpression("From_Component", "=", 0, DbType.Int32).Value;
            sqlBuilder.AddRawSQLText(")");
        }

        public void TryUpdate(int componentType, int increment)
        {
            // All three parameters are set before execution, and the two component parameters take
            // the same value.
            m_dbCommand.Parameters[m_posIncrement].Value = increment;
            m_dbCommand.Parameters[m_posComponent1].Value = componentType;
            m_dbCommand.Parameters[m_posComponent2].Value = componentType;

            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand);
        }

    }

    
}
