' The attributes VIEW_Port.vb puts on its port views and their members: Index names the
' key field a member looks up by, MetaProperties the meta-properties context a view belongs to, and
' UndocumentedView marks a helper view that is left out of the data dictionary (see the remarks in
' VIEW_Port.vb). They hold what they are given for readers of the views' metadata.

Namespace Schema

    Partial Public Class View
        ''' <summary>The meta-properties contexts a view can be marked with.</summary>
        Public Enum Context
            ForView_Port
        End Enum
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Method, AllowMultiple:=False)>
    Public Class IndexAttribute
        Inherits Attribute

        Public Sub New(ByVal keyField As Object)
            Me.KeyField = keyField
        End Sub

        Public ReadOnly Property KeyField As Object
    End Class

    <AttributeUsage(AttributeTargets.Class, AllowMultiple:=False)>
    Public Class MetaPropertiesAttribute
        Inherits Attribute

        Public Sub New(ByVal context As View.Context)
            Me.Context = context
        End Sub

        Public ReadOnly Property Context As View.Context
    End Class

    <AttributeUsage(AttributeTargets.Class, AllowMultiple:=False)>
    Public Class UndocumentedViewAttribute
        Inherits Attribute
    End Class

End Namespace
