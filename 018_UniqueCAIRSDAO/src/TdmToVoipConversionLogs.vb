' Configures data access for conversion log records at two levels: sessions, which sit under a
' project through ProjectGuid, and log items, which sit under a session through SessionGuid. Each
' class builds a DAOBaseHelper in its shared Settings and passes it to the DAOBase constructor.
' That helper names the action set, the insert/update and list displays, the parent key and the
' sort order. Only the session class adds behaviour of its own, after listing.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Binding.ADONet.Properties

Public Class TdmToVoipConversionLogSession
    Inherits DAOBase

#Region "Ctor.  Settings"

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim settingsVal As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.TdmToVoipConversionLogSession(), _
                                                             "TdmToVoipConversionLogSession")
        settingsVal.Displays.InsertUpdate = "TdmToVoipProjectConversionLogSession.InsertUpdate"
        settingsVal.Displays.List = "TdmToVoipProjectConversionLogSession.List"
        settingsVal.ParentGuidFieldName = TDMToVoipProjectLogSession.Fields.ProjectGuid.ToString()
        ' Session_Date is sorted descending and DoList formats it as a date-time, so the latest
        ' session comes first.
        settingsVal.PrimarySortField = TDMToVoipProjectLogSession.Fields.Session_Date.ToString() & " DESC"
        settingsVal.SourceSchema = New TDMToVoipProjectLogSession()
        Return settingsVal
    End Function

#End Region
    ''' <summary>
    ''' Lets the base class fill ms with its DataSet first, because the column format can only be
    ''' set on the table that call produced.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal ms As ModelState)
        MyBase.DoList(ms)
        Dim dt As DataTable = CType(ms.HashTable("DataSet"), DataSet).Tables(0)
        Dim sessionSchema = New TDMToVoipProjectLogSession()
        ' Only the first table of the DataSet is touched, and only its Session_Date column is
        ' reformatted.
        Common.Display.Properties.ColumnDataFormat(dt.Columns(sessionSchema.Fn(TDMToVoipProjectLogSession.Fields.Session_Date, False))) = DataFormat.DateAndTime
    End Sub

End Class

Public Class TdmToVoipConversionLogItems
    Inherits DAOBase
#Region "Ctor.  Settings"

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim settingsVal As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.TdmToVoipConversionLogItems(), _
                                                             "TdmToVoipConversionLogItems")
        settingsVal.Displays.InsertUpdate = "TdmToVoipProjectConversionLogItems.InsertUpdate"
        settingsVal.Displays.List = "TdmToVoipProjectConversionLogItems.List"
        ' Items are keyed to their parent session, not to the project, and they list in ascending
        ' New_Number order.
        settingsVal.ParentGuidFieldName = TDMToVoipProjectLogItems.Fields.SessionGuid.ToString()
        settingsVal.PrimarySortField = TDMToVoipProjectLogItems.Fields.New_Number.ToString()
        settingsVal.SourceSchema = New TDMToVoipProjectLogItems()
        Return settingsVal
    End Function

#End Region

End Class
