/*
 * Maps rows of the QTelCallDataRateMapping table to DTOBasic, compares two such objects field by
 * field, and exposes a query helper bound to this table's SchemaName. Column names come from
 * SchemaDef constants, so the DTO, the comparer and the helper all agree on one set of names. A
 * caller can load a DTOBasic, take a shallow Copy to edit, and then use Compare.IsMatch to tell
 * whether the edit changed anything.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;
using SchemaName = Unique.DTO.Table.QTelCallDataRateMapping.SchemaName;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.QTelCallDataRateMapping
{
    #region DTO

    [global::System.Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName("QTelCallDataRateMapping")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(SchemaDef.FdQTelRateClassification)]
        [NPoco.Column(SchemaDef.FdQTelRateClassification)]
        public String QTelRateClassification { get; set; }

        [Column(SchemaDef.FdCallType)]
        [NPoco.Column(SchemaDef.FdCallType)]
        public String CallType { get; set; }

        [Column(SchemaDef.FdTrunk)]
        [NPoco.Column(SchemaDef.FdTrunk)]
        public String Trunk { get; set; }

        [Column(SchemaDef.FdQTelClassificationDescription)]
        [NPoco.Column(SchemaDef.FdQTelClassificationDescription)]
        public String QTelClassificationDescription { get; set; }

        [Column(SchemaDef.FdApplyRateModifierforInitialPeriod)]
        [NPoco.Column(SchemaDef.FdApplyRateModifierforInitialPeriod)]
        public Boolean ApplyRateModifierforInitialPeriod { get; set; }

        /// <summary>
        /// The copy shares nothing mutable with the source, because the properties are a Guid,
        /// strings and a Boolean.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    #endregion

    
    #region DataCompare

    public class Compare
    {
        /// <summary>
        /// Stops at the first differing field and returns false. It returns true only when all six
        /// properties agree, GUID included, so two rows with equal data but different keys do not
        /// match. Strings compare by ordinal value, so "Local" and "local" differ while two nulls
        /// are equal. Both arguments must be non-null, because their properties are read directly.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.QTelRateClassification != second.QTelRateClassification) return false;
            if (first.CallType != second.CallType) return false;
            if (first.Trunk != second.Trunk) return false;
            if (first.QTelClassificationDescription != second.QTelClassificationDescription) return false;
            if (first.ApplyRateModifierforInitialPeriod != second.ApplyRateModifierforInitialPeriod) return false;
            return true;
        }

    }
    #endregion

    #region DAO

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a fresh helper on every call; nothing is cached or shared between callers.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion

}
