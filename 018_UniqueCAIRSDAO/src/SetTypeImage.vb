' Serves data access for set type images, addressing each row by its set type's guid rather than
' by a separate key column. The export action takes a DataTable of set type rows from the
' HashTable and ORs one SetTypeGUID equality per row into a single search. DoDelete replaces the
' base delete with its own command on its own connection.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities.Search
Imports Unique.Utilities

Public Class SetTypeImage : Inherits DAOBase

#Region "Setup / Config"


    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper

        Settings = New DAOBaseHelper(New Common.Actions.SetTypeImage, "Set Type Image")

        With Settings

            .SourceSchema = New Common.Schema.SetTypeImage

            ' The primary key is SetTypeGUID, so base operations locate an image through the set
            ' type it belongs to.
            .PrimaryKeyName = Common.Schema.SetTypeImage.Fields.SetTypeGUID.ToString
            .UpdateActionAllowsAllChanges = True
            .Displays.InsertUpdate = "SetTypeImage.InsertUpdate"
            .Displays.List = "SetTypeImage.InsertUpdate"

        End With

    End Function

#End Region


#Region "Main Select Methods"

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey

            Case "SetTypeImage.LIST.ExportData"
                Do_ExportData(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select
    End Sub

    Private Sub Do_ExportData(ByVal p_modelState As Unique.Utilities.ModelState)

        ' The caller supplies a "DataTable" of set type rows; each row's GUID column is read
        ' below.
        Dim l_datatable As DataTable = CType(p_modelState.HashTable("DataTable"), DataTable)

        ' OR group: three rows with guids g1, g2 and g3 give SetTypeGUID = g1 OR = g2 OR = g3.
        Dim search_group As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.Or)
        Dim l_dataset As DataSet

        For Each l_row As DataRow In l_datatable.Rows

            search_group.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.SetTypeImage.Fields.SetTypeGUID.ToString, _
                                                                          "=", _
                                                                          l_row.Item(Schema.SetType.Fields.GUID.ToString), _
                                                                          DbType.Guid))

        Next

        l_dataset = MyBase.DoList_WithSearch(p_modelState, search_group)

        p_modelState.HashTable.Add("DataSet", l_dataset)
    End Sub


#End Region

    ''' <summary>
    ''' Opens its own connection, attaches the built command to it, and closes it when the Using
    ''' block ends.
    ''' </summary>
    Protected Overrides Sub DoDelete(ByVal p_ModelState As Unique.Utilities.ModelState)
        Dim db As New DAOHelper
        Dim cmd As Data.Common.DbCommand = Nothing
        Dim l_schema As New Schema.SetTypeImage
        Dim b As New DAOHelper.DAOCommandBuilder(db)

        Using l_conn As Data.Common.DbConnection = db.DB.CreateConnection()
            l_conn.Open()

            Dim l_datatable As DataTable = CType(p_ModelState.HashTable("DataTable"), DataTable)

            b.AddRawSQLText("DELETE FROM ")
            b.AddRawSQLText(l_schema.TableName)
            b.AddRawSQLText(" WHERE ")
            b.AddSQLExpression(l_schema.Fn(Schema.SetTypeImage.Fields.SetTypeGUID), "=", Guid.Empty, DbType.Guid)

            ' Any exception from building or executing the command is swallowed, so the caller
            ' receives no failure signal.
            Try

                cmd = b.BuildDbCommand()
                cmd.Connection = l_conn
                Dim result As Integer
                result = cmd.ExecuteNonQuery()

            Catch ex As Exception
                'We do not throw an error when we try to delete a row that doesnt exist...
            End Try
        End Using
    End Sub


End Class
