using System;
using Unique.Utilities;
using TemplateDTO = Unique.DTO.Table.VendorMediaImportTemplate.DTOBasic;
using MediaType = Unique.DTO.Table.VendorMediaImportTemplate.MediaType;

namespace Unique.Framework.Billing.VendorInvoice
{
    /// <summary>
    /// Checks that a vendor media import template holds what an invoice import of its files relies
    /// on, and throws a UniqueException naming the template when it does not.
    /// </summary>
    public static class TemplateValidationHelper
    {
        public static void Validate(TemplateDTO template)
        {
            if (template == null)
            {
                throw new UniqueException("The import template could not be loaded.");
            }
            // Records created for unmatched lines are placed on the template's default site.
            if (template.CreateItemTypeIfMissing.HasValue && !template.DefaultSiteGUID.HasValue)
            {
                throw new UniqueException("The import template creates missing items, but there is no default site selected.  Template name = " + template.TemplateName);
            }
            // Fixed width files are split by the template's width string.
            if (template.MediaType == (byte)MediaType.Fixed_Width && string.IsNullOrWhiteSpace(template.FixedWidthString))
            {
                throw new UniqueException("The import template reads fixed width files, but there are no column widths defined.  Template name = " + template.TemplateName);
            }
        }
    }
}
