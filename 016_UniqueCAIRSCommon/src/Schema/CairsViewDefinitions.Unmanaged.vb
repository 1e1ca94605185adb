' Defines two views over number plan listings. DirectoryNumberAvailable keeps the listings that no
' directory line references, exposing the listing table's own columns.
' DirectoryNumberAvailableBySwitch reads that view and keeps the numbers whose switch matches a
' switch associated with their number plan, or that have no switch at all. Each class caches its
' field collection in m_DbFields on first use.
Namespace Schema

    Partial Public Class View
        Partial Public Class DirectoryNumberAvailable
            Implements IClsDatabaseView, Utilities.IClsDataDefinition

            Public Sub New()

            End Sub

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                ' Tags both views with the SetManagement action class.
                MetaSchemaProperties.ActionClass.Add("SetManagement")
                Return MetaSchemaProperties
            End Function

            ''' <summary>
            ''' Performs an anti-join: every listing is left-joined to the directory lines that
            ''' point to it, and only rows where no line matched are kept. The SELECT takes the
            ''' listing's columns only, matching the field list that GetFields reuses.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim _NumberPlanListing As New NumberPlanListing
                    Dim _DirectoryLine As New DirectoryLine
                    Dim sSQL As New System.Text.StringBuilder(1500)

                    sSQL.Append("SELECT ")
                    sSQL.Append(_NumberPlanListing.TableName)
                    sSQL.Append(".*")
                    sSQL.Append(FROM)
                    sSQL.Append(Utilities.ADOMod.SQLLeftOuterJoin(_NumberPlanListing.TableName, _NumberPlanListing.Fn(NumberPlanListing.Fields.GUID), _DirectoryLine.TableName, _DirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID), True))
                    sSQL.Append(WHERE)
                    sSQL.Append(_DirectoryLine.Fn(DirectoryLine.Fields.GUID, IncludeTableInName:=True))
                    ' A listing used by two directory lines matches them both and is dropped. A
                    ' listing with no line gets null line columns and is returned once.
                    sSQL.Append(" IS NULL")

                    Return sSQL.ToString
                End Get
            End Property

            Public ReadOnly Property Fn(ByVal whichField As NumberPlanListing.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    ' Takes NumberPlanListing field names because this view exposes exactly the
                    ' listing's columns.
                    Dim fieldName As String = whichField.ToString()

                    If includeViewName Then
                        'MUST BE THAT THIS STRING AND ONLY THIS STRING.
                        fieldName = "DirectoryNumberAvailable" & "." & fieldName
                    End If

                    Return fieldName
                End Get
            End Property

            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (IsNothing(m_DbFields)) Then
                        m_DbFields = GetFields()
                    End If

                    Return (m_DbFields)
                End Get
            End Property

            Private Function GetFields() As Utilities.DBFieldCollection
                Dim numberPlanListingTable As New NumberPlanListing()

                ' Uses the listing table's DBFields as this view's field collection, matching the
                ' SELECT of the listing's columns.
                Me.m_DbFields = numberPlanListingTable.DBFields

                Return Me.m_DbFields
            End Function

            Public ReadOnly Property ViewFieldItem(ByVal whichField As NumberPlanListing.Fields) As Utilities.DBField
                Get
                    If (IsNothing(Me.m_DbFields)) Then
                        Me.m_DbFields = Me.ViewFields
                    End If

                    ' Looks a column up by the name of the NumberPlanListing enum member.
                    Return (Me.m_DbFields.Item(whichField.ToString))
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return (ViewNameShared)
                End Get
            End Property
        End Class

        Partial Public Class DirectoryNumberAvailableBySwitch
            Implements IClsDatabaseView, Utilities.IClsDataDefinition
            Public Sub New()

            End Sub

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add("SetManagement")
                Return MetaSchemaProperties
            End Function

            ''' <summary>
            ''' Writes its own comma-separated select list from ViewFields and then joins available
            ''' numbers to their plan's switch associations.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim availableNumbersView As New DirectoryNumberAvailable()
                    Dim switchAssociationTable As New NumberPlanSwitchAssociation()
                    Dim sSQL As New System.Text.StringBuilder(1500)

                    sSQL.Append("SELECT ")
                    Dim hasAlreadyBeenSet As Boolean
                    For Each oField As Utilities.DBField In Me.ViewFields
                        ' The flag puts a comma before every field except the first, so an empty
                        ' field list gives an empty select list.
                        If hasAlreadyBeenSet Then
                            sSQL.Append(",")
                        End If
                        sSQL.Append(oField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        hasAlreadyBeenSet = True
                    Next

                    sSQL.Append(FROM)
                    sSQL.Append(Utilities.ADOMod.SQLLeftOuterJoin(availableNumbersView.ViewName, availableNumbersView.Fn(NumberPlanListing.Fields.NumberPlanGUID), switchAssociationTable.TableName, switchAssociationTable.Fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID), True))
                    sSQL.Append(WHERE)
                    ' Suppose plan P is associated with switches A and B. A number whose switch is
                    ' A keeps one row, the A association. A number with no switch keeps both rows.
                    ' A number with no switch whose plan has no associations keeps a single row
                    ' with null association columns.
                    sSQL.Append(switchAssociationTable.Fn(NumberPlanSwitchAssociation.Fields.SwitchGUID, True))
                    sSQL.Append("=")
                    sSQL.Append(availableNumbersView.Fn(NumberPlanListing.Fields.SwitchGUID, True))
                    sSQL.Append([OR])
                    sSQL.Append(availableNumbersView.Fn(NumberPlanListing.Fields.SwitchGUID, True))
                    sSQL.Append(" IS NULL")

                    Return sSQL.ToString
                End Get
            End Property

            Public ReadOnly Property Fn(ByVal whichField As Schema.NumberPlanListing.Fields) As String
                Get
                    ' Returns the bare NumberPlanListing column name and has no option to prefix
                    ' the view name.
                    Return whichField.ToString()
                End Get
            End Property

            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The field collection is built once and kept in m_DbFields for later calls.
                    If (IsNothing(Me.m_DbFields)) Then
                        Me.m_DbFields = Me.GetFields()
                    End If

                    Return (Me.m_DbFields)
                End Get
            End Property
        End Class

    End Class


End Namespace
