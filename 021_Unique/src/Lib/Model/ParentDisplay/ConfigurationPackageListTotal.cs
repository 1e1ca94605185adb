/*
 * Carries the Display ConfigurationPackageListTotal model into ParentDisplay as an empty subclass
 * with no extra members.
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
	public class ConfigurationPackageListTotal : Unique.Lib.Model.Display.ConfigurationPackageListTotal
	{
	}
}
