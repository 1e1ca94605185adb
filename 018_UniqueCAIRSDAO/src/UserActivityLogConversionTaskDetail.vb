' Lists the rows that record each conversion task run, using the conversion task detail schema and
' list display. The parent GUID field name is taken from the user beta feature list display. After
' the base list runs, the process start and end date columns of the returned DataSet are set to
' show the date only.
Imports Unique.CAIRS.Common.Display.Keys.UserActivityLogConversionTaskDetail
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Helpers

Public Class UserActivityLogConversionTaskDetail
    Inherits DAOBase


    Public Sub New()
        MyBase.New(Settings)
    End Sub


#Region "Helper Settings"

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.UserActivityLogConversionTaskDetail()
        Dim helper As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "User Activity Log Conversion Task Detail")
        helper.ParentGuidFieldName = (New Common.Display.Keys.UserBetaFeature.DisplayList()).ParentGUIDFieldName
        helper.SourceSchema = New CAIRS.Common.Schema.UserActivityLogConversionTaskDetail
        helper.Displays.ListClass = New DisplayList()
        Return helper
    End Function

#End Region

#Region "Data Function"

    ''' <summary>
    ''' Depends on the base DoList having stored a DataSet under "DataSet" with the detail table
    ''' first; otherwise the cast or the column lookup fails.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState)

        Dim schUserActivityLogConversionTaskDetail As New CAIRS.Common.Schema.UserActivityLogConversionTaskDetail()
        Dim dt As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
        ' Changes only how the column is displayed. The stored values still carry the time of day,
        ' because the conversion task writes them with DateTime.Now.
        Common.Display.Properties.ColumnDataFormat(dt.Columns(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Process_Start_Date))) = New Nullable(Of CoreBase.Binding.ADONet.Properties.DataFormat)(CoreBase.Binding.ADONet.Properties.DataFormat.DateOnly)
        Common.Display.Properties.ColumnDataFormat(dt.Columns(schUserActivityLogConversionTaskDetail.Fn(CAIRS.Common.Schema.UserActivityLogConversionTaskDetail.Fields.Process_End_Date))) = New Nullable(Of CoreBase.Binding.ADONet.Properties.DataFormat)(CoreBase.Binding.ADONet.Properties.DataFormat.DateOnly)
    End Sub

#End Region


    Private Shared m_actionClass As Common.Actions.UserActivityLogConversionTaskDetail

End Class
