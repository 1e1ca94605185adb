' Data access for office hunt group members on DAOBase, with members tied to their group by
' OfficeHuntGroupGUID and sorted by Number. Insert goes through the base class but turns a
' violation of the group-and-number unique key into a readable message. Two custom action keys add
' a select that reads GUIDs from the first table of a supplied DataSet and returns a single table.
' They also add a delete that runs SQL inside the caller's transaction.
Imports Unique.Cairs
Imports Unique.Utilities
Imports Unique.Utilities.DAO

Public Class OfficeHuntGroupMember : Inherits Unique.CAIRS.DAO.DAOBase

#Region "Constructors..."

    Public Sub New()
        MyBase.New(Settings)
    End Sub


#End Region

#Region "Settings..."

    Private Shared Function Settings() As DAOBaseHelper
        Dim result As New DAOBaseHelper("Office Hunt Group Member", DAOBaseHelper.Options.None)
        result.PrimarySortField = Common.Schema.OfficeHuntGroupMember.Fields.Number.ToString
        result.ParentGuidFieldName = Common.Schema.OfficeHuntGroupMember.Fields.OfficeHuntGroupGUID.ToString
        result.PrimaryKeyName = Common.Schema.OfficeHuntGroupMember.Fields.GUID.ToString
        result.SourceSchema = New Common.Schema.OfficeHuntGroupMember
        With result.Actions
            .SelectKey = "OfficeHuntGroupMember.SELECT"
            .InsertKey = "OfficeHuntGroupMember.INSERT"
            .DeleteKey = "OfficeHuntGroupMember.DELETE"
            .UpdateKey = "OfficeHuntGroupMember.UPDATE"
            .ListKey = "OfficeHuntGroupMember.LIST"
            .InsertBeginKey = "OfficeHuntGroupMember.INSERT.BEGIN"
        End With
        With result.Displays
            .InsertUpdate = "OfficeHuntGroupMember.InsertUpdate"
            .List = "OfficeHuntGroupMember.List"
        End With
        Return result
    End Function

#End Region

#Region "Insert"

    ''' <summary>
    ''' Only an inner exception whose message names the
    ''' UK_OfficeHuntGroupMember_OfficeHuntGroupGUID_Number key is replaced; anything else,
    ''' including a failure with no inner exception, is rethrown.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As Unique.Utilities.ModelState)
        Try
            MyBase.DoInsert(p_modelState)
        Catch ex As Exception
            Dim errorMsg As String
            If ex.InnerException IsNot Nothing Then


                If ex.InnerException.Message.Contains("UK_OfficeHuntGroupMember_OfficeHuntGroupGUID_Number") Then


                    errorMsg = "Unable to add this member. The value in the number field already exist in this group and would overwrite the existing data."
                    Dim e As New Exception(errorMsg)


                    Throw e
                End If
            End If
            Throw ex
        End Try
    End Sub
#End Region

#Region "Base Class Overrides..."

    ''' <summary>
    ''' Two custom keys are handled here and all others fall through to the base; each handler reads
    ''' its inputs from the model state's HashTable.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        With p_modelState
            Select Case .ActionKey
                Case "OfficeHuntGroupMember.SELECT.ByNumber"
                    Do_SelectByNumber(p_modelState)
                Case "OfficeHuntGroupMember.DELETE.ByNumber"
                    Do_DeleteByNumber(p_modelState)
                Case Else
                    MyBase.ManageCustomActionKey(p_modelState)
            End Select
        End With
    End Sub
#End Region

#Region "Support..."

    ''' <summary>
    ''' Single-item filter on the hunt group's SwitchGUID field.
    ''' </summary>
    Private Function BuildDropDownSearchGroup(ByVal switchGUID As Guid) As Search.Group

        Dim formSG As New Search.Group()
        Dim switchGuidSI As New Search.Item(Common.Schema.OfficeHuntGroup.Fields.SwitchGUID.ToString, "=", switchGUID, DbType.Guid)
        formSG.Items.Add(switchGuidSI)
        Return formSG

    End Function

    ''' <summary>
    ''' Each row of the first table adds two OR'd tests built from the row's GUID column, one
    ''' against OfficeHuntGroupGUID and one against Number, both typed as Guid; two input rows
    ''' therefore give four tests, and a member matching any one of them is returned.
    ''' </summary>
    Private Sub Do_SelectByNumber(ByVal modState As ModelState)
        If Not (modState.HashTable.Contains("DataSet")) Then Throw New ArgumentNullException("DataTable is a required field")
        Dim workingDs As DataSet = DirectCast(modState.HashTable("DataSet"), DataSet)

        Dim oTable As DataTable
        oTable = (DirectCast(workingDs.Tables(0), DataTable))


        Dim aGroup As New Search.Group(Search.SearchOperator.[OR])
        Dim itemguid As Search.Item
        For Each row As DataRow In oTable.Rows

            itemguid = New Search.Item(Common.Schema.OfficeHuntGroupMember.Fields.OfficeHuntGroupGUID.ToString, "=", row(Common.Schema.DirectoryLine.Fields.GUID.ToString), DbType.Guid)
            aGroup.AddItemToSearch(itemguid)

            itemguid = New Search.Item(Common.Schema.OfficeHuntGroupMember.Fields.Number.ToString, "=", row(Common.Schema.DirectoryLine.Fields.GUID.ToString), DbType.Guid)
            aGroup.AddItemToSearch(itemguid)

        Next


        Dim aBuilder = New DisplayBuilderHelper

        modState.HashTable("CustomDropDown") = True  'Flag for the JS to let me know to not initialize 2 important things 
        Dim newDs As DataSet = aBuilder.BuildDisplayDataByUserPrivileges("OfficeHuntGroupMember.SelectByNumber", Me.m_UserPrivs, aGroup, Nothing, Nothing, Nothing, modState, Nothing, Nothing)

        'have to return as a single table for now
        modState.HashTable("ReturnValue") = newDs.Tables(0)

    End Sub

    ''' <summary>
    ''' GUID is converted with CType, so the entry must already hold a Guid; the statement removes
    ''' every member whose OfficeHuntGroupGUID or Number equals that value.
    ''' </summary>
    Private Sub Do_DeleteByNumber(ByVal p_modelState As ModelState)

        If Not (p_modelState.HashTable.Contains("GUID")) Then Throw New ArgumentNullException("GUID is a required field")
        Dim paramGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim memberSchema As New Common.Schema.OfficeHuntGroupMember
        ' The helper gets the caller's transaction and connection from the model state, so the
        ' delete commits or rolls back with the rest of that work.
        Dim helper As New DAOHelper(Nothing, p_modelState.HashTable("DBTransaction"), p_modelState.HashTable("DBConnection"))
        Dim builder As New DAOHelper.DAOCommandBuilder(helper)
        builder.AddRawSQLText("DELETE FROM " & memberSchema.TableName & " WHERE ")
        builder.AddSQLExpression(memberSchema.Fn(Common.Schema.OfficeHuntGroupMember.Fields.OfficeHuntGroupGUID, False), "=", paramGuid, DbType.Guid)
        builder.AddRawSQLText(" OR ")
        builder.AddSQLExpression(memberSchema.Fn(Common.Schema.OfficeHuntGroupMember.Fields.Number, False), "=", paramGuid, DbType.Guid)
        Dim cmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        helper.DB.ExecuteNonQuery(cmd)

    End Sub

#End Region

End Class
