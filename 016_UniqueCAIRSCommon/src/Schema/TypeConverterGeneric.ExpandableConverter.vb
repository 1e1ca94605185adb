Imports System.ComponentModel

' TypeConverterGeneric(Of T), the TypeConverter that the schema classes
' ConfiguredSetDataSyncView, ConfiguredSetSwitchHuntGroup, MinAndMaxBtnNumberPerSetPerSwitch and
' PendingScriptsSets name in their TypeConverter attribute: it shows an instance of T as an
' expandable object (its public properties, as ExpandableObjectConverter lists them) where a
' designer or property grid displays one.

Namespace Schema
    Public Class TypeConverterGeneric(Of T)
        Inherits ExpandableObjectConverter
    End Class
End Namespace
