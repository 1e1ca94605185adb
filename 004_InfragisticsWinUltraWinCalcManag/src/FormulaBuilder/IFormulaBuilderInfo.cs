using Infragistics.Win.CalcEngine;
namespace Infragistics.Win.UltraWinCalcManager.FormulaBuilder
{
	/// <summary>
	/// Interface providing an exchange whereby the <see cref="FormulaBuilderForm"/> can query the <see cref="UltraCalcManager"/> for detailed information about its internal structure.
	/// </summary>
	public interface IFormulaBuilderInfo
	{
		/// <summary>
		/// Returns an array of <see cref="ReferenceNode"/> objects based on the <see cref="CalcReferenceCollection"/> objects referenced hierarchically.
		/// </summary>
		ReferenceNode[] GetReferenceTree();
		/// <summary>
		/// Returns the <see cref="IUltraCalcReference"/> object associated with the given <see cref="NamedReference"/> object.
		/// </summary>
		/// <param name="namedReference">The <see cref="NamedReference"/> object to return.</param>
		/// <returns>The associated <see cref="IUltraCalcReference"/> object.</returns>
		IUltraCalcReference GetUltraCalcReference(NamedReference namedReference);
		/// <summary>
		/// Returns the <see cref="IUltraCalcReference"/> object associated with the given <see cref="CalcSettings"/> object.
		/// </summary>
		/// <param name="calcSettings">The <see cref="CalcSettings"/> object to return.</param>
		/// <returns>The associated <see cref="IUltraCalcReference"/> object.</returns>
		IUltraCalcReference GetUltraCalcReference(CalcSettings calcSettings);
		/// <summary>
		/// Returns a string array with all the unique Categories defined in the <see cref="UltraCalcManager.FunctionLibrary"/>.
		/// </summary>
		/// <returns>A string array with all the unique Categories defined in the <see cref="UltraCalcManager.FunctionLibrary"/>.</returns>
		string[] GetUniqueFunctionCategories();
		/// <summary>
		/// Returns ALL of the <see cref="UltraCalcFunction"/> objects defined in the <see cref="UltraCalcManager.FunctionLibrary"/>.
		/// </summary>
		/// <returns>ALL of the <see cref="UltraCalcFunction"/> objects defined in the <see cref="UltraCalcManager.FunctionLibrary"/>.</returns>
		UltraCalcFunction[] GetAllFunctions();
		/// <summary>
		/// Returns an array of <see cref="UltraCalcFunction"/> objects defined in the 'Unassigned' category.
		/// </summary>
		/// <returns>An array of <see cref="UltraCalcFunction"/> objects defined in the 'Unassigned' category</returns>
		UltraCalcFunction[] GetUnassignedFunctions();
		/// <summary>
		/// Returns an array of <see cref="UltraCalcFunction"/> objects defined in the <see cref="UltraCalcManager.FunctionLibrary"/> associated with the given 'Category'.
		/// </summary>
		/// <param name="category">The function category to search on.</param>
		/// <returns>An array of <see cref="UltraCalcFunction"/> objects defined in the <see cref="UltraCalcManager.FunctionLibrary"/> associated with the given 'Category'.</returns>
		UltraCalcFunction[] GetFunctions(string category);
	}
}
