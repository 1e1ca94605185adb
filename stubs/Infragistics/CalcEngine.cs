// Stands in for Infragistics.Win.CalcEngine (Infragistics' formula engine): the reference and
// function types that the product's calc-manager files (part 004) name.
namespace Infragistics.Win.CalcEngine
{
    /// <summary>A reference the calc engine can compute or read.</summary>
    public interface IUltraCalcReference
    {
    }

    /// <summary>A function of the calc engine's function library, filed under a category.</summary>
    public abstract class UltraCalcFunction
    {
        public virtual string Category { get { return string.Empty; } }
    }
}
