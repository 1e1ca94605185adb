' Builds display schemas for call record archives: FillDisplaySchema sets the source schema, then
' routes on the display key, listing every schema field for InsertUpdate and handing List to its
' own fill method. Any other key raises the base class's not-found exception.
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Display.Interfaces
Namespace Display
    Partial Public Class Keys
        Partial Public Class CallRecordArchive
            Inherits DisplayClassBase

            Friend Const ClassName As String = "CallRecordArchive"

            ''' <summary>
            ''' Keys are the class name plus a suffix, such as "CallRecordArchive.InsertUpdate", and
            ''' Fill_CallRecordArchive matches these exact strings.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
            Public Const List As String = ClassName & ".List"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Fill_CallRecordArchive(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Private Sub Fill_CallRecordArchive(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                ' SourceSchema is assigned before the key is checked, so it is set even when an
                ' unknown key throws.
                displaySchema.SourceSchema = New Schema.CallRecordArchive
                Select Case displayKey
                    Case InsertUpdate
                        Fill_CallRecordArchive_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_CallRecordArchive_List(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            Private Sub Fill_CallRecordArchive_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Dim _cd As New Schema.CallRecordArchive
                For Each dbf As Unique.Utilities.DBField In _cd.DBFields
                    ' Only the field whose PermName is "GUID" gets True for the read-only flag and
                    ' False for the visible flag; every other field gets the reverse.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, FillReadOnlyBooleanToEnum(dbf.PermName = "GUID"), _cd.TableName, FillVisibleBooleanToEnum(dbf.PermName <> "GUID"))
                Next
                ' The display table takes the schema's table name once every field is added.
                displaySchema.DisplayTable.TableName = _cd.TableName

            End Sub

        End Class
    End Class
End Namespace
