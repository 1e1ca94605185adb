using System;

namespace Unique.DTO.Interface.Table
{
    /// <summary>
    /// A site as a record carries it. The site's GUID comes through IBase. Records that hold the
    /// site beside other data name the same values SiteGUID, SiteName and SiteCode; each pair is
    /// one value, so an implementer backs both names with one property.
    /// </summary>
    public interface ISiteRecord : IBase
    {
        string Name { get; set; }
        string Code { get; set; }

        Guid SiteGUID { get; set; }
        string SiteName { get; set; }
        string SiteCode { get; set; }
    }
}
