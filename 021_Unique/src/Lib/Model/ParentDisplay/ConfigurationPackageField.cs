/*
 * Exposes the Display ConfigurationPackageField model unchanged. ConfigurationPackage's field
 * collection uses the Display base type.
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
	public class ConfigurationPackageField : Unique.Lib.Model.Display.ConfigurationPackageField
	{
	}
}
