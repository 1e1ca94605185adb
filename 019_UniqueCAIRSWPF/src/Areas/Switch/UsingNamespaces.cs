// Namespaces that using directives of the standard set files name and that nothing in the
// solution declares; the files use no type of them, so an empty declaration lets each directive
// stand. (No file names "Data." or "Def." bare inside Unique.CAIRS.Common or
// Unique.Framework.StandardDirectory.Model, so neither hides another name.)
// SetFeatureControl.xaml.cs:
namespace Unique.CAIRS.Common.Data { }
// SetImageControl.xaml.cs and StandardDirectoryActionControl.xaml.cs:
namespace Unique.Framework.StandardDirectory.Model.Def { }
