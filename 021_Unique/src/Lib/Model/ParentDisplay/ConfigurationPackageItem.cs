/*
 * Exposes the Display ConfigurationPackageItem model unchanged. The package's item collection
 * holds the Display base type instead.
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
	public class ConfigurationPackageItem : Unique.Lib.Model.Display.ConfigurationPackageItem
	{
	}
}
