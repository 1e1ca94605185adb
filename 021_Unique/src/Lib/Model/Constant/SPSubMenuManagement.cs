/*
 * Holds the name and eight columns of a submenu table whose rows carry a portal menu name, a
 * visibility column, a parent MainMenuKey and a SortPosition.
 */
namespace Unique.Lib.Model.Constant;

public static class SPSubMenuManagement {
    #region Constants

    public const string TableName = "SPSubMenuManagement";

    public static class Field {
        public const string GUID = "GUID";
        public const string PortalMenuName = "PortalMenuName";
        public const string GlobalReportKey = "GlobalReportKey";
        public const string PackageType = "PackageType";
        public const string VisibleOnPortal = "VisibleOnPortal";
        public const string MainMenuKey = "MainMenuKey";
        public const string ExternalIntegrationKey = "ExternalIntegrationKey";
        public const string SortPosition = "SortPosition";
    }

    /// <summary>
    /// Eight entries in declared order, from GUID to SortPosition; Fields.Length grows only when an
    /// entry is added here, not when one is added to Field.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.PortalMenuName,
        Field.GlobalReportKey,
        Field.PackageType,
        Field.VisibleOnPortal,
        Field.MainMenuKey,
        Field.ExternalIntegrationKey,
        Field.SortPosition
    };

    #endregion
}
