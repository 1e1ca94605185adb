using System;
using Bravovo.CoreBase.DTO;
using Bravovo.CoreBase.Root.DAOCore.DAODataCommand;
using Bravovo.Utilities.DTO.Reflection;
using Bravovo.Lib.NPoco;
#pragma warning disable 0169

namespace Bravovo.DTO.Table.BillingFundedProgram
{
#region DTO Class

    /// <summary>
    /// Record for one BillingFundedProgram row. The reflection and NPoco attributes each carry the
    /// column name, so a rename must change both, or one mapper stops seeing the column.
    /// </summary>
    [Serializable ()]
    [TableOrViewAttribute ("BillingFundedProgram")]
    [TableName("BillingFundedProgram")]
    [Bravovo.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Bravovo.Utilities.DTO.Reflection.PrimaryKey]
        [Bravovo.Utilities.DTO.Reflection.Column("GUID")]
        [Bravovo.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Bravovo.Utilities.DTO.Reflection.Column("Funded_Program")]
        [Bravovo.Lib.NPoco.Column("Funded_Program")]
        public String FundedProgram { get; set; }
        [Bravovo.Utilities.DTO.Reflection.Column("Mission_Funded")]
        [Bravovo.Lib.NPoco.Column("Mission_Funded")]
        public Boolean MissionFunded { get; set; }
#region helper method

        /// <summary>
        /// Every property is a value type or an immutable string, so this shallow clone shares no
        /// mutable state with the source.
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
