/*
 * Six parent-display record classes. Each is an empty subclass of the same-named class in
 * Unique.Lib.Model.Display, so all columns and behavior come from the base, and the subclass only
 * repeats ExplicitColumns and DisplayModel.
 */
using Unique.Lib;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// The base is written as Display.X because the bare name would resolve to this class itself,
	/// and a class cannot be its own base.
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class StandardSetTemplateCiscoPhoneCertificationAuthorityProxy : Display.StandardSetTemplateCiscoPhoneCertificationAuthorityProxy
	{
	}
	[ExplicitColumns]
	[DisplayModel]
	public class StandardSetTemplateCiscoPhoneDeviceInformationGroup : Display.StandardSetTemplateCiscoPhoneDeviceInformationGroup
	{
	}
	[ExplicitColumns]
	[DisplayModel]
	public class StandardSetTemplateCiscoPhoneDoNotDisturbGroup : Display.StandardSetTemplateCiscoPhoneDoNotDisturbGroup
	{
	}
	[ExplicitColumns]
	[DisplayModel]
	public class StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel : Display.StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel
	{
	}
	[ExplicitColumns]
	[DisplayModel]
	public class StandardSetTemplateCiscoPhoneProductSpecificConfiguration : Display.StandardSetTemplateCiscoPhoneProductSpecificConfiguration
	{
	}
	[ExplicitColumns]
	[DisplayModel]
	public class StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup : Display.StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup
	{
	}
}
