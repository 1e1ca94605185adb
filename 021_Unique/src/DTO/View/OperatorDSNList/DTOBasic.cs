/*
 * Holds one row of OperatorDSNList, each property mapped to its column by both the project's
 * Column attribute and NPoco's, with NPoco limited to explicitly tagged properties. Property names
 * drop the underscores of the column names; for example, DSNOperatorNumber maps to
 * DSN_Operator_Number.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.OperatorDSNList
{
    /// <summary>
    /// DC to match the table OperatorDSNList
    /// </summary>
    [Serializable]
    [TableOrView("OperatorDSNList"), NPoco.TableName("OperatorDSNList")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Column("DSN_Listing")]
        [NPoco.Column("DSN_Listing")]
        public string DSNListing { get; set; }

        [Column("Keyword")]
        [NPoco.Column("Keyword")]
        public string Keyword { get; set; }

        [Column("City")]
        [NPoco.Column("City")]
        public string City { get; set; }

        [Column("State")]
        [NPoco.Column("State")]
        public string State { get; set; }

        [Column("Commercial_Exchange")]
        [NPoco.Column("Commercial_Exchange")]
        public string CommercialExchange { get; set; }

        [Column("DSN_Telephone")]
        [NPoco.Column("DSN_Telephone")]
        public string DSNTelephone { get; set; }

        [Column("DSN_Operator_Number")]
        [NPoco.Column("DSN_Operator_Number")]
        public string DSNOperatorNumber { get; set; }

        [Column("Country")]
        [NPoco.Column("Country")]
        public string Country { get; set; }

        /// <summary>
        /// The three flags are non-nullable bool, so a new instance reads false for each until set.
        /// </summary>
        [Column("Is_4_Wire")]
        [NPoco.Column("Is_4_Wire")]
        public bool Is4Wire { get; set; }

        [Column("Publish_Listing")]
        [NPoco.Column("Publish_Listing")]
        public bool PublishListing { get; set; }

        [Column("Protected_Record")]
        [NPoco.Column("Protected_Record")]
        public bool ProtectedRecord { get; set; }

        /// <summary>
        /// PerMinuteRate is the only nullable value type here, letting a null value stay distinct
        /// from a rate of 0.
        /// </summary>
        [Column("Per_Minute_Rate")]
        [NPoco.Column("Per_Minute_Rate")]
        public Decimal? PerMinuteRate { get; set; }

        [Column("Region")]
        [NPoco.Column("Region")]
        public string Region { get; set; }

        [Column("Notes")]
        [NPoco.Column("Notes")]
        public string Notes { get; set; }

        /// <summary>
        /// A shallow MemberwiseClone is enough to detach the copy, because strings are immutable
        /// and the bool, Guid and decimal fields are values.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
