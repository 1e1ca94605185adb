' Extends BaseDisplayCustomization into a per-profile table of field display settings. It adds a
' ProfileGUID column ahead of the inherited columns and a DisplayCategory column after them.
' DBFields caches the result of the overridden GetFields, and both constraint methods take column
' names from the base default property and from FnAdditional. The interface methods are
' implemented by the Shadows members here. They tie each row to a ProfileDisplayGroup row with the
' same profile and display key, and they allow one row per profile, display key, table and field.
Namespace Schema

    Partial Public Class ProfileDisplayField : Inherits BaseDisplayCustomization : Implements IClsDatabaseSchema

        Public NotOverridable Overrides ReadOnly Property TableName As String
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' This class's default property takes AdditionalFields. For that reason, the constraint
        ''' code casts to BaseDisplayCustomization to reach the inherited default property for the
        ''' base columns.
        ''' </summary>
        Default Public Overloads ReadOnly Property AdditionalDBFieldItem(ByVal WhichField As AdditionalFields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public NotOverridable Overrides ReadOnly Property DBFields() As Utilities.DBFieldCollection
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum name directly without reading DBFields. This matches the names
        ''' GetFields uses when it registers these columns.
        ''' </summary>
        Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        Protected Overrides Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = MyBase.GetFields
            ' Inserting at index 0 puts ProfileGUID ahead of every inherited column, while
            ' DisplayCategory is appended at the end, so the final column order follows from these
            ' two calls.
            m_DbFields.Insert(0, New Utilities.DBField(Me.TableName,
                                              ProfileDisplayField.AdditionalFields.ProfileGUID.ToString,
                                              True,
                                              GetType(Guid),
                                              0,
                                              Utilities.DbFieldDefault.Null,
                                              Nothing,
                                              Nothing,
                                              Utilities.DBField.SqlAggregateType.None,
                                              "The profile associated with this custom display record."))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, ProfileDisplayField.AdditionalFields.DisplayCategory.ToString, False, GetType(String), 100))
            Return m_DbFields
        End Function

        Public NotOverridable Overrides ReadOnly Property HasReadOnlyField As Boolean
            Get
                Return True
            End Get
        End Property

        Public Shadows Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Dim s As New ProfileDisplayGroup
            ' Creates a composite key: the ProfileGUID and DisplayKey pair here must match the
            ' same pair in ProfileDisplayGroup, in that order. Cascade on delete and update
            ' removes or re-keys the field rows along with their group.
            Utilities.ADOMod.CreateForeignKeyMultipleKeys(dsNew, Me.TableName, s.TableName, New String() {Me.FnAdditional(ProfileDisplayField.AdditionalFields.ProfileGUID),
                                                                                                         DirectCast(Me, BaseDisplayCustomization)(Fields.DisplayKey, False)}, New String() {s.Fn(ProfileDisplayGroup.Fields.ProfileGUID),
                                                                                                                                                           s.Fn(ProfileDisplayGroup.Fields.DisplayKey)}, Data.Rule.Cascade, "", Data.Rule.Cascade)
        End Sub

        Public Shadows Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The unique rule spans four columns, so within one display key a profile can hold
            ' only one row per table field. The same field under another profile or display key is
            ' allowed.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName),
                                            New String() {Me.FnAdditional(ProfileDisplayField.AdditionalFields.ProfileGUID),
                                                          DirectCast(Me, BaseDisplayCustomization)(Fields.DisplayKey, False),
                                                          DirectCast(Me, BaseDisplayCustomization)(Fields.Table_Name, False),
                                                          DirectCast(Me, BaseDisplayCustomization)(Fields.Field_Name, False)})
        End Sub

        Public Shadows Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Overloads ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overloads ReadOnly Property Description As String
            Get
                Return "Manages which fields in displayed data are visible and editable based on profile.  Also determines the default column widths and positions of the fields within the displayed data."
            End Get
        End Property

    End Class

End Namespace
