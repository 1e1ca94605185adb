/*
 * Declares an empty subclass of Display.WorkPackageSelectionList that adds only the
 * ExplicitColumns and DisplayModel attributes.
 */
using System.Diagnostics.CodeAnalysis;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
    [ExplicitColumns]
    [DisplayModel()]
    public class WorkPackageSelectionList : Unique.Lib.Model.Display.WorkPackageSelectionList {
    }
}
