/*
 * Defines the BillingFundedProgram row class DTOBasic, keyed by GUID, with a Funded_Program name
 * and a Mission_Funded flag. Compare.IsMatch checks field-by-field equality, and Query.GetHelper
 * builds an InstanceTableQuery over DTOBasic and the namespace's SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
#pragma warning disable 0169

namespace Unique.DTO.Table.BillingFundedProgram
{
#region DTO Class

    [Serializable ()]
    [TableOrViewAttribute ("BillingFundedProgram")]
    [TableName("BillingFundedProgram")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Funded_Program")]
        [Unique.Lib.NPoco.Column("Funded_Program")]
        public String FundedProgram { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Mission_Funded")]
        [Unique.Lib.NPoco.Column("Mission_Funded")]
        public Boolean MissionFunded { get; set; }
#region helper method

        /// <summary>
        /// Shallow copy of a Guid, a string that cannot change in place and a bool, so the copy
        /// shares nothing that can change.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
#endregion
        
    }

#endregion

    
    public class Compare
    {
        /// <summary>
        /// FundedProgram uses ordinal, case-sensitive string equality. The first difference returns
        /// false, and a null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            
            if(first.GUID != second.GUID)
                return false;
            if(first.FundedProgram != second.FundedProgram)
                return false;
            if(first.MissionFunded != second.MissionFunded)
                return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        // BillingFundedProgram instance helper
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
