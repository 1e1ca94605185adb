/*
 * Holds the VendorMediaImportProjectGroupList view name and its eleven column names as const
 * strings matching DTOBasic's Column attributes. Because const values are inlined into callers,
 * editing one here changes other assemblies only after they are recompiled.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.VendorMediaImportProjectGroupList
{


    public class SchemaDef
    {

        public const string TableOrViewName = "VendorMediaImportProjectGroupList";

        public const string FdGUID = "GUID";

        public const string FdProjectGUID = "ProjectGUID";

        public const string FdDisabled = "Disabled";

        public const string FdVendorGUID = "VendorGUID";

        public const string FdTemplateGUID = "TemplateGUID";

        public const string FdTemplateName = "Template_Name";

        public const string FdImportName = "Import_Name";

        public const string FdMonth = "Month";

        public const string FdFiscalYear = "Fiscal_Year";

        public const string FdExchangeGUID = "ExchangeGUID";

        public const string FdDefaultInstallDate = "Default_Install_Date";

    }

}
