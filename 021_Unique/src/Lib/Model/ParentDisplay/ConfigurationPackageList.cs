/*
 * Re-declares the Display ConfigurationPackageList model under ParentDisplay without adding any
 * properties or child collections.
 */
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Lib.Model.ParentDisplay;
using Unique.Lib.Model.Display;
using Unique.Lib.Model;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ConfigurationPackageList : Unique.Lib.Model.Display.ConfigurationPackageList
	{
	}
}
