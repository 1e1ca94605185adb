/*
 * Gives the VendorMediaImportProjectFileList view name and its three column names as inlined const
 * strings matching DTOBasic's attributes.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.VendorMediaImportProjectFileList
{


    public class SchemaDef
    {

        public const string TableOrViewName = "VendorMediaImportProjectFileList";

        public const string FdProjectGUID = "ProjectGUID";

        public const string FdGroupGUID = "GroupGUID";

        public const string FdFileGUID = "FileGUID";

    }

}
