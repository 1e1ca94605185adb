/*
 * Exposes the Display ClassicMenusByUser model under ParentDisplay with no further members or
 * related collections.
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
	public class ClassicMenusByUser : Unique.Lib.Model.Display.ClassicMenusByUser
	{
	}
}
