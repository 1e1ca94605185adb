' Routes one custom action key to the shared API select-query runner and passes every other key to
' the base class. The base is configured with only an action class and a name, so no schema, sort
' fields or displays are set here.
Imports System.Data.Common
Imports System.Data.OleDb


Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Utilities.Connections

Imports Unique.CoreBase.DataObjectBase

Imports Unique.CAIRS.Common


Public Class SQLCommandWindow
    Inherits DAOBase


#Region "  Construction  "

    Public Sub New()

        MyBase.New(Settings)

    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim p As DAOBaseHelper
        p = New DAOBaseHelper(New Common.Actions.SQLCommandWindow, "SQLCommandWindow")
        Return (p)
    End Function

#End Region

#Region "  Manage Custom Action "


    ''' <summary>
    ''' Any key other than "SQLCommandWindow.SELECT.API.RunQuery" falls through to the base class,
    ''' so the standard actions still work.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "SQLCommandWindow.SELECT.API.RunQuery"
                DoRunApiSelectQuery(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
#End Region

#Region "  Do Run Api Select Query (SELECT)  "

    Private Sub DoRunApiSelectQuery(ByVal p_modelstate As ModelState)
        Framework.SQLQuery.StandardActions.RunApiSelectQuery(p_modelstate)
    End Sub

#End Region

End Class
