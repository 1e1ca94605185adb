/*
 * Maps one portal work package row, with the table name taken from a constant rather than written
 * as a literal. Each compact property stores its value and reports its column name to the
 * inherited MarkColumnModified. Unlike the other records in these files, this class has no
 * constructor, so GUID keeps its default until a caller assigns it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// A package of a portal work request (table PortalWorkPackage, column names in
    /// Unique.Lib.Model.Constant.PortalWorkPackage): the columns the request e-mails read.
    /// </summary>
    [Serializable]
    [TableName(Unique.Lib.Model.Constant.PortalWorkPackage.TableName)]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PortalWorkPackage : CairsDBRecord<PortalWorkPackage>
    {
        private Guid _GUID;
        [Column("GUID")]
        public Guid GUID { get { return _GUID; } set { _GUID = value; MarkColumnModified("GUID"); } }

        private Guid _PackageGUID;
        [Column("PackageGUID")]
        public Guid PackageGUID { get { return _PackageGUID; } set { _PackageGUID = value; MarkColumnModified("PackageGUID"); } }

        private string _Request_Number;
        [Column("Request_Number")]
        public string Request_Number { get { return _Request_Number; } set { _Request_Number = value; MarkColumnModified("Request_Number"); } }

        private string _Request_Notes;
        [Column("Request_Notes")]
        public string Request_Notes { get { return _Request_Notes; } set { _Request_Notes = value; MarkColumnModified("Request_Notes"); } }

        private string _Approval_Notes;
        [Column("Approval_Notes")]
        public string Approval_Notes { get { return _Approval_Notes; } set { _Approval_Notes = value; MarkColumnModified("Approval_Notes"); } }

        private string _Package_Name;
        [Column("Package_Name")]
        public string Package_Name { get { return _Package_Name; } set { _Package_Name = value; MarkColumnModified("Package_Name"); } }

        private string _Package_Component;
        [Column("Package_Component")]
        public string Package_Component { get { return _Package_Component; } set { _Package_Component = value; MarkColumnModified("Package_Component"); } }

        private DateTime? _Project_Open_Date;
        /// <summary>
        /// Project_Open_Date is DateTime?, so a package may have no date, and assigning null still
        /// marks the column modified.
        /// </summary>
        [Column("Project_Open_Date")]
        public DateTime? Project_Open_Date { get { return _Project_Open_Date; } set { _Project_Open_Date = value; MarkColumnModified("Project_Open_Date"); } }

        private Guid? _SubscriberGUID;
        /// <summary>
        /// SubscriberGUID is Guid?, so a package can exist without a subscriber link.
        /// </summary>
        [Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get { return _SubscriberGUID; } set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); } }
    }
}
