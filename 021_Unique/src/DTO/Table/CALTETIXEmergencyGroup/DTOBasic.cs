/*
 * Maps one CALTETIXEmergencyGroup row for two readers, DtoReflection and NPoco, which both take
 * the table, key and column names from SchemaDef constants, so the two mappings agree as long as
 * each property carries both Column attributes.
 */
using System;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;
using DtoReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CALTETIXEmergencyGroup
{
    /// <summary>
    /// Row of CALTETIXEmergencyGroup. Because of ExplicitColumns, NPoco maps only properties marked
    /// NPoco.Column, so new fields need both Column attributes.
    /// </summary>
    [Serializable]
    [DtoReflection.TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField, ISwitchGUIDField
    {
        /// <summary>
        /// GUID is the key for both mappers, marked here by DtoReflection.PrimaryKey and at class
        /// level by NPoco.PrimaryKey naming the same FdGUID constant.
        /// </summary>
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { set; get; }                                     // GUID (Primary Key) /*uniqueidentifier(0)*/
        [DtoReflection.Column(SchemaDef.FdSwitchGUID)]
        [NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID { set; get; }                               // SwitchGUID  /*uniqueidentifier(0)*/
        [DtoReflection.Column(SchemaDef.FdCALTETIXEmergencyGroupName)]
        [NPoco.Column(SchemaDef.FdCALTETIXEmergencyGroupName)]
        public string CALTETIXEmergencyGroupName { set; get; }                  // CALTETIX_Emergency_Group_Name  /*nvarchar(-1)*/
        [DtoReflection.Column(SchemaDef.FdCALTETIXEmergencyGroupNumber)]
        [NPoco.Column(SchemaDef.FdCALTETIXEmergencyGroupNumber)]
        public string CALTETIXEmergencyGroupNumber { set; get; }                // CALTETIX_Emergency_Group_Number  /*nvarchar(255)*/
        [DtoReflection.Column(SchemaDef.FdCALTETIXEmergencyGroupCallerId)]
        [NPoco.Column(SchemaDef.FdCALTETIXEmergencyGroupCallerId)]
        public string CALTETIXEmergencyGroupCallerId { set; get; }              // CALTETIX_Emergency_Group_CallerId  /*nvarchar(255)*/

        /// <summary>
        /// MemberwiseClone duplicates the Guid values and shares the string references; strings are
        /// immutable, so setting any property on the copy leaves the original as it was.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
