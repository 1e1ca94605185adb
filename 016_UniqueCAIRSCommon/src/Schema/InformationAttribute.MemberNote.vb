' The Information attribute that View.GlobalSearchSubscriberAndWorkOrder.vb puts on a member: a note on what the member
' does, who wrote it and when, kept with the member for readers of its metadata.

Namespace Schema
    <AttributeUsage(AttributeTargets.All, AllowMultiple:=True)>
    Public Class InformationAttribute
        Inherits Attribute

        Public Sub New(description As String, author As String, writtenOn As String)
            Me.Description = description
            Me.Author = author
            Me.WrittenOn = writtenOn
        End Sub

        Public ReadOnly Property Description As String
        Public ReadOnly Property Author As String
        Public ReadOnly Property WrittenOn As String
    End Class
End Namespace
