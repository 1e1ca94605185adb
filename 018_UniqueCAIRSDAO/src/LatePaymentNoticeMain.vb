' Handles late payment notice templates, where each main record has rows in the
' LatePaymentNoticeBody table. Every override runs its base step first and then handles the body
' table. Insert-begin adds the body schema to the model's DataSet, insert and update write the
' body table, and select loads body rows matched on NoticeTemplateGUID.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Actions = Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema.StoredProcedure

Public Class LatePaymentNoticeMain
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim daos As New DAOBaseHelper(New Actions.LatePaymentNoticeMain, "Late Payment Notice Templates")
        ' Lists are sorted on the notice name.
        daos.PrimarySortField = Common.Schema.LatePaymentNoticeMain.Fields.Notice_Name.ToString
        daos.SourceSchema = New Common.Schema.LatePaymentNoticeMain
        daos.Displays.InsertUpdate = "LatePaymentNoticeMain.List"
        daos.Displays.List = "LatePaymentNoticeMain.List"
        Return daos
    End Function


    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoInsertBegin(p_modelState)

        ' Runs a "*" command on the body table and takes only its schema through FillSchema,
        ' giving an empty table with the body columns. It relies on the base step having placed a
        ' DataSet under "DataSet"; if none is there, ds is Nothing and the Add fails.
        Dim obj As New LatePaymentNoticeBody
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand = Me.BuildCommandWithoutDisplay(helper, obj.TableName, Nothing, 0, "*", Nothing, False)
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        ds.Tables.Add(helper.FillSchema(cmd, obj.TableName))
    End Sub

    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoInsert(p_modelState)
        ' The body rows are written after the main record, using the table name
        ' "LatePaymentNoticeBody", which must match the table added in DoInsertBegin.
        Me.DoUpdateWithoutDisplay(p_modelState, "LatePaymentNoticeBody", True, Nothing)
    End Sub

    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoSelect(p_modelState)
        Dim itmLatePayNoticeMain As LatePaymentNoticeBody = New LatePaymentNoticeBody
        ' Loads the body rows whose NoticeTemplateGUID matches, after the base select has loaded
        ' the main record.
        MyBase.DoSelectWithoutDisplay(p_modelState, itmLatePayNoticeMain, itmLatePayNoticeMain.Fn(LatePaymentNoticeBody.Fields.NoticeTemplateGUID))
    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoUpdate(p_modelState)
        Me.DoUpdateWithoutDisplay(p_modelState, "LatePaymentNoticeBody", True, Nothing)
    End Sub
End Class
