' Builds the SELECT text for a view over the ConfiguredSetDataSync table. The view pairs each
' row's directory number and port name with a second copy read through the columns of the same
' name ending in "_CAIRS". ViewFields supplies the column list and caches it in a Shared
' collection on first use. CreateViewSelectQueryText walks that list and sends the number and port
' columns to their own table aliases. It then appends four LEFT OUTER JOINs that connect those
' aliases.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.ComponentModel
Imports Unique.Meta.Attributes


Namespace Schema

    Partial Public Class View

        <Serializable(),
      TypeConverter(GetType(TypeConverterGeneric(Of ConfiguredSetDataSyncView))),
      DataObject(True)>
        Partial Public Class ConfiguredSetDataSyncView
            Implements IClsDatabaseView

            ''' <summary>
            ''' DISTINCT drops duplicate rows that the four joins could otherwise repeat. Because of
            ''' the LEFT OUTER JOINs, a row whose GUID column has no match still appears, with nulls
            ''' in that alias's columns.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    'This is the view for the sets that have teh datasync varbinary
                    Dim m = New ConfiguredSetDataSync
                    ' These instances serve only as sources of table names and Fn column names for
                    ' the text below.
                    Dim nPL = New NumberPlanListing
                    Dim dL = New DirectoryLine
                    Dim pD = New PortDetail
                    Dim s = New SetMain

                    ' 1024 is only a starting capacity; the builder grows as needed.
                    Dim query As New Text.StringBuilder(1024)
                    query.Append("SELECT DISTINCT ")
                    ' This stays False until the first column is written, so commas go between
                    ' columns and never before the first.
                    Dim hasFields As Boolean
                    For Each dbf In ViewFields
                        If hasFields Then query.Append(",")

                        ' NumberPlanListing is joined twice under the same column names, so each
                        ' directory number column must be qualified by its alias: nl1 for the
                        ' plain column, nl2 for the one whose view name ends in "_CAIRS".
                        If dbf.NameInView = nPL.Fn(NumberPlanListing.Fields.Directory_Number) Then
                            'we're going to use nl1 to represent the 6-digit CISCO number for teh datasync process
                            query.Append("nl1." & nPL.Fn(NumberPlanListing.Fields.Directory_Number) & [AS] & nPL.Fn(NumberPlanListing.Fields.Directory_Number))
                        ElseIf dbf.NameInView = nPL.Fn(NumberPlanListing.Fields.Directory_Number) & "_CAIRS" Then
                            'we're NEVER going to use nl1 to represent the CAIRS 10-digit number
                            query.Append("nl2." & nPL.Fn(NumberPlanListing.Fields.Directory_Number) & [AS] & nPL.Fn(NumberPlanListing.Fields.Directory_Number) & "_CAIRS")
                        ElseIf dbf.NameInView = pD.Fn(PortDetail.Fields.Port_Name) Then
                            ' Port names use the same pattern as directory numbers: pd1 for the
                            ' plain column, pd2 for the "_CAIRS" one.
                            query.Append("pd1." & pD.Fn(PortDetail.Fields.Port_Name) & [AS] & pD.Fn(PortDetail.Fields.Port_Name))
                        ElseIf dbf.NameInView = pD.Fn(PortDetail.Fields.Port_Name) & "_CAIRS" Then
                            query.Append("pd2." & pD.Fn(PortDetail.Fields.Port_Name) & [AS] & pD.Fn(PortDetail.Fields.Port_Name) & "_CAIRS")
                        Else
                            ' Any other view field is written by its own DBField, unchanged.
                            query.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If
                        hasFields = True
                    Next

                    query.Append(FROM)
                    ' The join column is named with DirectoryLine's field name but qualified by
                    ' this table's name, so the ConfiguredSetDataSync table must have a column of
                    ' that name.
                    query.Append(m.TableName & " LEFT OUTER JOIN " & nPL.TableName & " nl1 " & " ON " & m.TableName & "." & dL.Fn(DirectoryLine.Fields.NumberPlanListingGUID))
                    query.Append(" = nl1." & nPL.Fn(NumberPlanListing.Fields.GUID) & " LEFT OUTER JOIN " & nPL.TableName & " nl2 " & " ON ")
                    ' The second join uses the same column name plus "_CAIRS". For example, if
                    ' that GUID is null, nl2 matches nothing and the _CAIRS directory number comes
                    ' back null.
                    query.Append(m.TableName & "." & dL.Fn(DirectoryLine.Fields.NumberPlanListingGUID) & "_CAIRS")
                    query.Append(" = nl2." & nPL.Fn(NumberPlanListing.Fields.GUID) & " LEFT OUTER JOIN ")
                    ' The port joins mirror the number joins, using SetMain's PortGUID name on
                    ' this table, plain for pd1 and with "_CAIRS" for pd2.
                    query.Append(pD.TableName & " pd1 " & " ON " & m.TableName & "." & s.Fn(SetMain.Fields.PortGUID))
                    query.Append(" = pd1." & pD.Fn(PortDetail.Fields.GUID) & " LEFT OUTER JOIN " & pD.TableName & " pd2 " & " ON ")
                    query.Append(m.TableName & "." & s.Fn(SetMain.Fields.PortGUID) & "_CAIRS" & " = pd2." & pD.Fn(PortDetail.Fields.GUID))

                    Return query.ToString


                End Get
            End Property

            'ERROR! this needs to be consistent or the metadata will break
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Build fields as below, otherwise if called by the dbview collection's LoadViewFields it gets shared fields only
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' m_DbFields is Shared, so the first call on any instance builds the
                    ' collection and every later instance reuses it.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Private Shared m_DbFields As DBFieldCollection

        End Class

    End Class
End Namespace
