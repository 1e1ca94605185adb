' Property detail acting as a key/value, converted by IKeyValueConverter, listing choices.
Imports System.ComponentModel
Imports Unique.Base.Core

<TypeConverter(GetType(IKeyValueConverter))> _
Public Interface IEnumTranslatedPropertyDetail
	Inherits IPropertyDetail, IKeyValue, IConvertible

	Function GetList() As IEnumerable(Of IKeyValue)

End Interface
