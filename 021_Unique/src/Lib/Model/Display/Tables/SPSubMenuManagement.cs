/*
 * Maps one portal sub menu item: its display name, the main menu it belongs to by MainMenuKey, a
 * package type, visibility and sort position, plus optional report and integration keys. Besides
 * the row mapping, the static MakeDefaultMenuItems seeds this table from SPMenuManagementGlobal in
 * one SQL statement.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SPSubMenuManagement")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SPSubMenuManagement : CairsDBRecord<SPSubMenuManagement>
    {
        /// <summary>
        /// Each new instance gets its own GUID because the key is not generated by the database.
        /// </summary>
        public SPSubMenuManagement()
        {
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// Gives each portal menu (SPMenuManagementGlobal) that has no sub menu yet its default sub
        /// menu item: named as the menu, shown on the portal when the menu is visible by default,
        /// package type 0, first in the sort order. Menus that have sub menus are left alone, so a
        /// database already holding its defaults is not changed. Returns the items added.
        /// </summary>
        public static int MakeDefaultMenuItems(Unique.Lib.NPoco.Database db)
        {
            // The table names come from constants, so the SQL text is fixed at compile time and
            // only the two numeric values travel as parameters.
            const string sub = Unique.Lib.Model.Constant.SPSubMenuManagement.TableName;
            const string menu = Unique.Lib.Model.Constant.SPMenuManagementGlobal.TableName;
            // The INSERT...SELECT runs as one statement and returns the affected row count.
            // Example: global menus A, B and C, where B already has a sub menu row, give new rows
            // for A and C and a result of 2; a second call finds all three covered and returns 0.
            // NEWID() creates each key in the database, so the constructor's GUID is not used, and
            // GlobalReportKey and ExternalIntegrationKey are not written.
            return db.Execute(
                "INSERT INTO " + sub + " (GUID, PortalMenuName, PackageType, VisibleOnPortal, MainMenuKey, SortPosition)" +
                " SELECT NEWID(), m.CustomMenuName, @0, m.DefaultVisible, m.MenuKey, @1 FROM " + menu + " m" +
                " WHERE NOT EXISTS (SELECT 1 FROM " + sub + " s WHERE s.MainMenuKey = m.MenuKey)",
                new object[] { 0, 0 });
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _PortalMenuName;
        [Column("PortalMenuName")]
        public string PortalMenuName
        {
            get { return _PortalMenuName; }
            set { _PortalMenuName = value; MarkColumnModified("PortalMenuName"); }
        }

        private string _GlobalReportKey;
        [Column("GlobalReportKey")]
        public string GlobalReportKey
        {
            get { return _GlobalReportKey; }
            set { _GlobalReportKey = value; MarkColumnModified("GlobalReportKey"); }
        }

        private int _PackageType;
        [Column("PackageType")]
        public int PackageType
        {
            get { return _PackageType; }
            set { _PackageType = value; MarkColumnModified("PackageType"); }
        }

        private bool _VisibleOnPortal;
        [Column("VisibleOnPortal")]
        public bool VisibleOnPortal
        {
            get { return _VisibleOnPortal; }
            set { _VisibleOnPortal = value; MarkColumnModified("VisibleOnPortal"); }
        }

        private string _MainMenuKey;
        [Column("MainMenuKey")]
        public string MainMenuKey
        {
            get { return _MainMenuKey; }
            set { _MainMenuKey = value; MarkColumnModified("MainMenuKey"); }
        }

        private string _ExternalIntegrationKey;
        [Column("ExternalIntegrationKey")]
        public string ExternalIntegrationKey
        {
            get { return _ExternalIntegrationKey; }
            set { _ExternalIntegrationKey = value; MarkColumnModified("ExternalIntegrationKey"); }
        }

        private int _SortPosition;
        [Column("SortPosition")]
        public int SortPosition
        {
            get { return _SortPosition; }
            set { _SortPosition = value; MarkColumnModified("SortPosition"); }
        }
    }
}
