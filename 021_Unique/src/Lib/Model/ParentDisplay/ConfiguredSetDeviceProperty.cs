/*
 * Re-declares the Display ConfiguredSetDeviceProperty model in the ParentDisplay namespace with no
 * members or child collections.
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
	public class ConfiguredSetDeviceProperty : Unique.Lib.Model.Display.ConfiguredSetDeviceProperty
	{
	}
}
