' Describes the SwitchSpeedDialGroupMember table, whose rows belong to a SwitchSpeedDialGroup row
' through SwitchSpeedDialGroupGUID and carry a byte Position, a Number and a Name. A nested
' dropdown manager is attached to that foreign-key column. When asked for dropdown choices, it
' queries SwitchSpeedDialGroup for each GUID and GroupNumber and returns them under the column
' names ValueKEY and DataVALUE. As in the sibling classes, GetFields fills a shared cache once,
' and Fn, SQLJoin and the indexer read through it. The constraint and the foreign key are applied
' to a DataSet that already holds the table.
Imports Unique.Utilities
Imports System.Data
Imports Unique.Meta
Imports Unique.Utilities.cString

Namespace Schema
    Public Class SwitchSpeedDialGroupMember
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim DBSchemaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties

            DBSchemaProperties.ActionClass.Add("Switch")

            Return DBSchemaProperties
        End Function
        Public Shared ReadOnly Property TblName() As String
            Get
                Return "SwitchSpeedDialGroupMember"
            End Get
        End Property
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return SwitchSpeedDialGroupMember.TblName
            End Get
        End Property

        Private Function GetFields() As Utilities.DBFieldCollection
            Dim m_DbFields As New DBFieldCollection
            '========================================================================================
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))

            ' Built into a variable rather than added inline so the dropdown manager can be
            ' attached before it goes into the collection. It carries
            ' SwitchSpeedDialGroup.GUIDRelationship, called without a custom name, plus a trailing
            ' True argument the other columns do not pass.
            Dim switchSpeedDialGroupGuidField As New DBField(Me.TableName, Fields.SwitchSpeedDialGroupGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.ContextDependant, SwitchSpeedDialGroup.GUIDRelationship,
                                                     , , "", , , True
                                                     )

            ' GetFields runs only from DBFields while the cache is empty, so this manager is
            ' normally the one every instance shares.
            switchSpeedDialGroupGuidField.DropdownManager = New SwitchSpeedDialGroupDropDownManager
            m_DbFields.Add(switchSpeedDialGroupGuidField)
            ' Position is a Byte, limiting it to 0 through 255.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Position.ToString, True, GetType(Byte), , Utilities.DbFieldDefault.ContextDependant, , , , ""))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Number.ToString, True, GetType(System.String), 50, Utilities.DbFieldDefault.ContextDependant, , , , ""))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Name.ToString, Nothing, GetType(System.String), 50, Utilities.DbFieldDefault.ContextDependant, , , , ""))
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is unique; Position, Number and Name carry no constraint here.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))

        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links to SwitchSpeedDialGroup.GUID with the default Rule.None rules and no custom
            ' key name.
            SwitchSpeedDialGroup.RelateToSwitchSpeedDialGroupGuid(dsNew, Me.TableName, Fn(Fields.SwitchSpeedDialGroupGUID))
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            '=============================================================================================================
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Field Name
        ''' </summary>
        Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.Name, True) returns "SwitchSpeedDialGroupMember." plus the
                ' Name field's PermName.
                Dim fld_name As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then
                    Return TableName & "." & fld_name
                Else
                    Return fld_name
                End If
            End Get
        End Property


        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Builds a comparison with Operator, with Value appended as given.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return ""
            End Get
        End Property

        '========================================================================================
        Private Shared m_DbFields As DBFieldCollection
        '========================================================================================
        ''' <summary>
        ''' Technical Description
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchSpeedDialGroupGUID
            Position
            Number
            Name
        End Enum

        ''' <summary>
        ''' The constructor sets the inherited m_hasCustomDropdown flag to True, marking this
        ''' manager as one that supplies a custom dropdown through CustomDropdown.
        ''' </summary>
        Public Class SwitchSpeedDialGroupDropDownManager
            Inherits DBField.DropdownManagerClass
            Public Sub New()
                m_hasCustomDropdown = True

            End Sub
            ''' <summary>
            ''' Receives the column being filled and a callback that runs the SQL; it returns
            ''' Nothing for any column it does not recognise.
            ''' </summary>
            Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable

                Dim schema As New SwitchSpeedDialGroup
                Dim selectedTableName, displayField, selectFromClause As String
                Dim fillTableArgs As DBField.DropdownManagerClass.FillTableArgs
                Dim dt As DataTable

                ' The plain column name and the same name with a _CAIRS suffix map to the same
                ' table and display column, so a column named SwitchSpeedDialGroupGUID_CAIRS gets
                ' the same list as SwitchSpeedDialGroupGUID.
                Select Case dropArgs.DataColumnForDropdown.ColumnName
                    Case SwitchSpeedDialGroupMember.Fields.SwitchSpeedDialGroupGUID.ToString
                        selectedTableName = SwitchSpeedDialGroup.TblName
                        displayField = SwitchSpeedDialGroup.Fields.GroupNumber.ToString
                    Case SwitchSpeedDialGroupMember.Fields.SwitchSpeedDialGroupGUID.ToString & "_CAIRS"
                        selectedTableName = SwitchSpeedDialGroup.TblName
                        displayField = SwitchSpeedDialGroup.Fields.GroupNumber.ToString
                    Case Else
                        Return Nothing
                End Select

                ' With the values chosen above, this yields SELECT DISTINCT [GUID], [GroupNumber]
                ' FROM SwitchSpeedDialGroup; the GUID column name is a literal rather than taken
                ' from the schema's Fn.
                selectFromClause = String.Format("SELECT DISTINCT [{0}], [{1}] FROM {2}", "GUID", displayField, selectedTableName)
                fillTableArgs = New FillTableArgs With {.SelectFromClause = selectFromClause}
                ' The callback must return a table with columns named GUID and the display field.
                ' If it returns Nothing, or lacks either column, the renames below throw a
                ' NullReferenceException.
                dt = dropArgs.FillTablePointer.Invoke(fillTableArgs)

                ' The renames present the GUID as ValueKEY and GroupNumber as DataVALUE, the two
                ' columns this manager hands back.
                dt.Columns("GUID").ColumnName = "ValueKEY"
                dt.Columns(displayField).ColumnName = "DataVALUE"

                Return dt


            End Function
            Private Function CheckDataRowForNullValue(ByVal dataToCompare As Object, ByVal defaultValue As Object) As Object
                If dataToCompare Is DBNull.Value Then Return defaultValue Else Return dataToCompare
            End Function
        End Class
    End Class
End Namespace
