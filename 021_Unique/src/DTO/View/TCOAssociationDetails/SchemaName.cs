/*
 * Names the ten columns of the TCOAssociationDetails view, as compile-time constants in SchemaDef
 * and as SchemaName methods that can qualify a name with the view. The strings are repeated in
 * each class and in the NPoco attributes of DTOBasic, so they must be changed together.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.TCOAssociationDetails
{
    /// <summary>
    /// The constants are fixed at compile time in any assembly that uses them, which is also what
    /// lets them appear in attribute arguments.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "TCOAssociationDetails";
        public const string FdGUID = "GUID";
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdAccountGUID = "AccountGUID";
        public const string FdOrgGUID = "OrgGUID";
        public const string FdTelephoneControlOfficerGroup = "Telephone_Control_Officer_Group";
        public const string FdJobTitle = "Job_Title";
        public const string FdCustomerCode = "Customer_Code";
        public const string FdAccountNumber = "Account_Number";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
    }

    public class SchemaName
    {
        public string TableOrViewName() => "TCOAssociationDetails";

        /// <summary>
        /// Passing true adds the view name and a dot: FnGUID(true) is "TCOAssociationDetails.GUID",
        /// and the default gives "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) => $"{(includeTableName ? "TCOAssociationDetails." : "")}GUID";

        public string FnCustomerCodeGUID(bool includeTableName = false) => $"{(includeTableName ? "TCOAssociationDetails." : "")}CustomerCodeGUID";

        public string FnAccountGUID(bool includeTableName = false) => $"{(includeTableName ? "TCOAssociationDetails." : "")}AccountGUID";

        public string FnOrgGUID(bool includeTableName = false) => $"{(includeTableName ? "TCOAssociationDetails." : "")}OrgGUID";

        /// <summary>
        /// The returned text keeps the column's underscores, "Telephone_Control_Officer_Group",
        /// which differ from the method name.
        /// </summary>
        public string FnTelephoneControlOfficerGroup(bool includeTableName = false) => $"{(includeTableName ? "TCOAssociationDetails." : "")}Telephone_Control_Officer_Group";

        public string FnJobTitle(bool includeTableName = false) => $"{(includeTableName ? "TCOAssociationDetails." : "")}Job_Title";

        public string FnCustomerCode(bool includeTableName = false) => $"{(includeTableName ? "TCOAssociationDetails." : "")}Customer_Code";

        public string FnAccountNumber(bool includeTableName = false) => $"{(includeTableName ? "TCOAssociationDetails." : "")}Account_Number";

        public string FnOrganizationName(bool includeTableName = false) => $"{(includeTableName ? "TCOAssociationDetails." : "")}Organization_Name";

        /// <summary>
        /// FnOrganizationPath(true) gives "TCOAssociationDetails.Organization_Path", with no
        /// brackets or quotes added around either part.
        /// </summary>
        public string FnOrganizationPath(bool includeTableName = false) => $"{(includeTableName ? "TCOAssociationDetails." : "")}Organization_Path";
    }
}
