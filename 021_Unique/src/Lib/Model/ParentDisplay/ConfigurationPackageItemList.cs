/*
 * Re-declares the Display ConfigurationPackageItemList model under ParentDisplay, with no members
 * or related-record collections of its own.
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
	public class ConfigurationPackageItemList : Unique.Lib.Model.Display.ConfigurationPackageItemList
	{
	}
}
