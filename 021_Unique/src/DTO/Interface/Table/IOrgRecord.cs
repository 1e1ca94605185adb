using System;

namespace Unique.DTO.Interface.Table
{
    /// <summary>
    /// An organization as a record carries it. Records that hold only the organization name it
    /// Guid, Path, Name and Abbreviation; records that hold it beside other data name the same
    /// values OrganizationGUID, OrganizationPath, OrganizationName and OrganizationAbbreviation.
    /// Each pair is one value, so an implementer backs both names with one property.
    /// </summary>
    public interface IOrgRecord
    {
        Guid Guid { get; set; }
        string Path { get; set; }
        string Name { get; set; }
        string Abbreviation { get; set; }

        Guid OrganizationGUID { get; set; }
        string OrganizationPath { get; set; }
        string OrganizationName { get; set; }
        string OrganizationAbbreviation { get; set; }
    }
}
