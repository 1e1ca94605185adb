' Builds the PathUsage list layout. Fill_PathUsage stores a new PathUsage schema as the source,
' then dispatches on the key, and only List is handled, so any other key throws after the source
' schema is already set. The list layout adds two rows by field, a hidden GUID and a visible
' Path_Usage, and names the display table after the schema's TableName.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Defaults


Namespace Display
Partial Public Class Keys
    Public Class PathUsage
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase
        Friend Const ClassName As String = "PathUsage"
        Public Const List As String = ClassName & ".List"

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_PathUsage(displaySchema, displayKey)
        End Sub


        Private Sub Fill_PathUsage(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Dim customerSchema As New Schema.PathUsage
            displaySchema.SourceSchema = customerSchema
            Select Case displayKey
                Case List
                    Fill_PathUsage_List(displaySchema, displayKey)
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub
        ''' <summary>
        ''' Rows are taken from a second PathUsage instance rather than the one stored as
        ''' SourceSchema, and only these two fields are added, whatever else the schema holds.
        ''' </summary>
        Private Sub Fill_PathUsage_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Dim pathUsageSchema As New Schema.PathUsage
            Dim dbFields As Unique.Utilities.DBFieldCollection = pathUsageSchema.DBFields
            ' GUID is hidden and read-only for existing records, which leaves Path_Usage as the
            ' only visible, editable column.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, pathUsageSchema(Schema.PathUsage.Fields.GUID), IsReadonly.ForExistingRecords, pathUsageSchema.TableName, Visibility.FalseValue)
            Fill__SingleField(displaySchema.DisplayTable, displayKey, pathUsageSchema(Schema.PathUsage.Fields.Path_Usage), IsReadonly.Editable, pathUsageSchema.TableName, Visibility.TrueValue)
            displaySchema.DisplayTable.TableName = pathUsageSchema.TableName
        End Sub

    End Class
End Class
End Namespace
