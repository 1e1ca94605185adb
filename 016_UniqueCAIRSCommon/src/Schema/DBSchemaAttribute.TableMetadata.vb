' The schema metadata attribute that Schema\PartnerTableSchema.vb puts on its tables and
' their Fields members as Meta.DBSchema(kind, values...): ("Tables", group, table name),
' ("Description", text) and ("Link", linked table name). Inside namespace Unique.CAIRS.Common.Schema
' the name Meta finds the namespace Unique.Meta before that file's import alias, so the attribute
' is declared where that name resolves.

Namespace Global.Unique.Meta

    ''' <summary>
    ''' Schema metadata for a table class or one of its fields: the kind of entry and its values.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class Or AttributeTargets.Field, AllowMultiple:=True)>
    Public NotInheritable Class DBSchemaAttribute
        Inherits Attribute

        Public Sub New(ByVal kind As String, ByVal ParamArray values As String())
            Me.Kind = kind
            Me.Values = values
        End Sub

        ''' <summary>"Tables", "Description" or "Link".</summary>
        Public ReadOnly Property Kind As String

        ''' <summary>The entry's values in the order given.</summary>
        Public ReadOnly Property Values As String()
    End Class

End Namespace
