' Describes the table that puts a directory line into a hunt group, with the member's position and
' directory number. Both link columns get custom dropdown managers. The hunt group dropdown lists
' all hunt groups. The directory line dropdown lists only lines of one switch, and it looks for
' that switch's GUID in the model state. Both managers also answer for a column with the same name
' plus "_CAIRS", so sync tables that copy these fields under that suffix get the same lists.
' Foreign keys tie rows to a hunt group and to a directory line.
Imports Unique.Utilities
Imports Unique.Utilities.Schema

Namespace Schema


    Partial Public Class SwitchHuntGroupMemberHiPath
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("Switch")
            Return props
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' Required key; new rows get a fresh Guid by default.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid),, DbFieldDefault.NewGuid))
            ' A relationship filter naming the SwitchGUID column is attached to the hunt group
            ' column below.
            Dim tempdef As New Utilities.DBField.SchemaRelationshipFilter(0, {"SwitchGUID"})
            Dim tmp = New DBField(TableName, Fields.SwitchHuntGroupGUID.ToString, True, GetType(Guid),,, SwitchHuntGroupHiPath.GUIDRelationship,, DBField.SqlAggregateType.None, "Identifies the Switch Hunt Group.",, Nothing,, tempdef,)
            ' The dropdown passed to the constructor is Nothing and is replaced here by the custom
            ' manager.
            tmp.DropdownManager = New SwitchHuntGroupMemberHiPath.SwitchHuntGroupDropDownManager
            m_DbFields.Add(tmp)
            Dim tmpLine = New DBField(TableName, Fields.DirectoryLineGUID.ToString, True, GetType(Guid),,, View.DirectoryLineNumber.GUIDRelationship,, DBField.SqlAggregateType.None, "Identifies the Member for the selected Hunt Group Member.",, Nothing, True,,)
            ' The custom manager limits the choices to lines of the current switch.
            tmpLine.DropdownManager = New SwitchHuntGroupMemberHiPath.SwitchDirectoryLineDropDownManager
            m_DbFields.Add(tmpLine)
            ' Optional; a Byte holds positions from 0 to 255.
            m_DbFields.Add(New DBField(TableName, Fields.HuntGroupMemberPosition.ToString, False, GetType(Byte),,,,, DBField.SqlAggregateType.None, "Position of the member in its hunt group (018 HiPath sync keys members by it)."))
            ' Optional text of up to 40 characters.
            m_DbFields.Add(New DBField(TableName, Fields.DirectoryNumber.ToString, False, GetType(String), 40,,,, DBField.SqlAggregateType.None, "Directory number of the member as the switch reports it (018 HiPath sync)."))
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is unique, so nothing here stops a line from appearing twice in the same
            ' group.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' A member row must point at an existing hunt group.
            SwitchHuntGroupHiPath.RelateToHuntGroupGuid(dsNew, TableName, Fn(Fields.SwitchHuntGroupGUID))
            ' The line column is related through DirectoryLine's helper.
            DirectoryLine.RelateToDirectoryMainGuid(dsNew, TableName, Fn(Fields.DirectoryLineGUID))
        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ret As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then ret = TableName & "." & ret
                Return ret
            End Get
        End Property
        ''' <summary>
        ''' Yields e.g. "&lt;table&gt;.SwitchHuntGroupGUID" &amp; Operator &amp; Value. Value is appended as
        ''' given, so it must already be valid SQL text.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Identifies the Switch Hunt Group and the Member."

            End Get
        End Property

        ''' <summary>
        ''' Each name's ToString is both the column name and the key used in the dropdown Select
        ''' Case blocks.
        ''' </summary>
        Enum Fields
            GUID
            SwitchHuntGroupGUID
            DirectoryLineGUID
            HuntGroupMemberPosition
            DirectoryNumber

        End Enum
        ''' <summary>
        ''' Fills the hunt group dropdown with every group's GUID and name, with no filter by
        ''' switch.
        ''' </summary>
        Public Class SwitchHuntGroupDropDownManager
            Inherits Unique.Utilities.DBField.DropdownManagerClass


            Public Sub New()
                ' Marks this manager as supplying its own dropdown table.
                m_hasCustomDropdown = True
            End Sub
            Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable

                Dim fkTableToUse As String
                Dim theKeyColumns As String
                Dim theValueColumns As String

                ' Any column other than the two handled here gets no list (Nothing).
                Select Case dropArgs.DataColumnForDropdown.ColumnName
                    Case Fields.SwitchHuntGroupGUID.ToString
                        ' NameOf gives the class name, so the query works only while the table is
                        ' named like the class.
                        fkTableToUse = NameOf(SwitchHuntGroupHiPath)
                        theValueColumns = SwitchHuntGroupHiPath.Fields.Hunt_Group_Name.ToString
                    Case Fields.SwitchHuntGroupGUID.ToString & "_CAIRS"
                        fkTableToUse = NameOf(SwitchHuntGroupHiPath)
                        theValueColumns = SwitchHuntGroupHiPath.Fields.Hunt_Group_Name.ToString
                    Case Else
                        Return Nothing
                End Select
                theKeyColumns = NameOf(SwitchHuntGroupHiPath.Fields.GUID)

                Dim strSql As String

                ' Gives "SELECT DISTINCT [GUID], [Hunt_Group_Name] FROM SwitchHuntGroupHiPath".
                strSql = String.Format("SELECT DISTINCT [{0}], [{1}] FROM {2}", theKeyColumns, theValueColumns, fkTableToUse)
                Dim args As New DBField.DropdownManagerClass.FillTableArgs With {.SelectFromClause = strSql}
                ' The caller-supplied delegate runs the query and returns the table.
                Dim dt = dropArgs.FillTablePointer.Invoke(args)
                ' Renamed to ValueKEY and DataVALUE, the column names the dropdown reads.
                dt.Columns(NameOf(SwitchHuntGroupHiPath.Fields.GUID)).ColumnName = "ValueKEY"
                dt.Columns(theValueColumns).ColumnName = "DataVALUE"
                Return dt
            End Function
        End Class
        ''' <summary>
        ''' Fills the directory line dropdown with the key and directory number of lines that belong
        ''' to one switch.
        ''' </summary>
        Public Class SwitchDirectoryLineDropDownManager
            Inherits Unique.Utilities.DBField.DropdownManagerClass


            Public Sub New()
                m_hasCustomDropdown = True
            End Sub
            Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable

                Dim fkTableToUse As String
                Dim theKeyColumns As String
                Dim theValueColumns As String

                Select Case dropArgs.DataColumnForDropdown.ColumnName
                    Case Fields.DirectoryLineGUID.ToString
                        ' NameOf gives "DirectoryLineNumber", so the view must have that name in
                        ' the database.
                        fkTableToUse = NameOf(View.DirectoryLineNumber)
                        theValueColumns = View.DirectoryLineNumber.Fields.Directory_Number.ToString
                    Case Fields.DirectoryLineGUID.ToString & "_CAIRS"
                        fkTableToUse = NameOf(View.DirectoryLineNumber)
                        theValueColumns = View.DirectoryLineNumber.Fields.Directory_Number.ToString
                    Case Else
                        Return Nothing
                End Select
                theKeyColumns = NameOf(View.DirectoryLineNumber.Fields.GUID)

                Dim strSql As String
                ' Starts as Guid.Empty; each "= Nothing" test below checks whether a switch is
                ' still unknown.
                Dim theSwitchGuid As Guid
                ' Sources are tried in order: Ambiguous_GUID, then SwitchGUID, then the first row
                ' of a DataTable. A source that holds Guid.Empty counts as not found.
                If dropArgs.ModelState.HashTable.Contains("Ambiguous_GUID") Then
                    theSwitchGuid = CType(dropArgs.ModelState.HashTable("Ambiguous_GUID"), Guid)
                End If
                If dropArgs.ModelState.HashTable.Contains("SwitchGUID") AndAlso theSwitchGuid = Nothing Then
                    theSwitchGuid = CType(dropArgs.ModelState.HashTable("SwitchGUID"), Guid)
                End If

                ' If the table has a SwitchGUID column but no rows, or a null in the first row,
                ' the switch stays Guid.Empty.
                If dropArgs.ModelState.HashTable.Contains("DataTable") AndAlso theSwitchGuid = Nothing Then
                    Dim dtSwitchSet = CType(dropArgs.ModelState.HashTable("DataTable"), DataTable)
                    If dtSwitchSet.Columns.Contains("SwitchGUID") Then
                        If dtSwitchSet.Rows.Count > 0 Then
                            If Not dtSwitchSet.Rows(0).Item(SetMain.Fields.SwitchGUID.ToString) Is DBNull.Value Then
                                theSwitchGuid = CType(dtSwitchSet.Rows(0).Item(SetMain.Fields.SwitchGUID.ToString), Guid)
                            End If
                        End If
                    Else
                        ' Without a SwitchGUID column no switch can be found, so no list is given.
                        Return Nothing
                    End If
                End If
                Dim sg As New Utilities.Search.Group(Utilities.Search.SearchOperator.AND)
                ' Added even when no switch was found, in which case it filters on Guid.Empty.
                sg.AddItemToSearch(New Utilities.Search.Item("SwitchGUID", "=", theSwitchGuid, DbType.Guid))
                ' Gives "SELECT DISTINCT [GUID], [Directory_Number] FROM DirectoryLineNumber",
                ' with the SwitchGUID filter passed on separately.
                strSql = String.Format("SELECT DISTINCT [{0}], [{1}] FROM {2}", theKeyColumns, theValueColumns, fkTableToUse)
                Dim args As New DBField.DropdownManagerClass.FillTableArgs With {.SearchGroup = sg, .SelectFromClause = strSql}
                Dim d = dropArgs.FillTablePointer.Invoke(args)
                ' The same renaming as the hunt group list, so both dropdowns return the same
                ' shape.
                d.Columns(NameOf(View.DirectoryLineNumber.Fields.GUID)).ColumnName = "ValueKEY"
                d.Columns(theValueColumns).ColumnName = "DataVALUE"

                Return d

            End Function
        End Class


    End Class

End Namespace
