// Namespaces the network device files import that hold nothing (yet): declared empty so the
// using directives resolve (Meta.Attribute.Model.Tabular is declared in Areas/Reporting).
namespace Unique.CAIRS.WPF.Base { }
namespace WelbeNex.Linq { }
namespace Unique.CoreBase.Computation { }
namespace Unique.DTO.Table.Device { }
namespace Unique.Primitive { }
namespace Unique.Primitive.Configuration { }
namespace Unique.Primitive.WPF.Element { }
namespace Unique.Utilities.Function { }
namespace Unique.DTO.Nonpublic { }
