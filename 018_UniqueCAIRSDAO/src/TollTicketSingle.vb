' Data access for single-call toll ticket detail rows, stored as children of a main toll ticket
' through TTMainGUID. DAOBase does the standard work, and this class adds date-and-time formatting
' of the connection timestamp for insert-begin and select. TollTicketMain deletes these rows
' through DoDelete_FromOtherDAOClass during its cascade.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Data.OracleClient

Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.Table

Public Class TollTicketSingle
    Inherits DAOBase

    ''' <summary>
    ''' Shared and replaced by Settings each time an instance is constructed; DoList reads its
    ''' display list.
    ''' </summary>
    Private Shared m_actionClass As Actions.TollTicketSingle

#Region "Defaults"

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Actions.TollTicketSingle

        Dim DAOBaseHelper As New DAOBaseHelper(m_actionClass, "Handles Toll Ticket Single Database processes")
        DAOBaseHelper.SourceSchema = New Schema.TollTicketDetail
        ' Tells DAOBase which column links a detail row to its parent main ticket.
        DAOBaseHelper.ParentGuidFieldName = Schema.TollTicketDetail.Fields.TTMainGUID.ToString
        DAOBaseHelper.Displays.InsertUpdate = "TollTicketSingle.InsertUpdate"
        DAOBaseHelper.Displays.ListClass = m_actionClass.DisplayList
        DAOBaseHelper.UpdateActionAllowsAllChanges = True

        Return DAOBaseHelper
    End Function

#End Region

#Region "Delete"

    ''' <summary>
    ''' Friend entry point that lets TollTicketMain reach the protected base delete; the caller
    ''' supplies a ModelState whose "GUID" entry is the detail row key.
    ''' </summary>
    Friend Sub DoDelete_FromOtherDAOClass(p_ModelState As ModelState)

        MyBase.DoDelete(p_ModelState)

    End Sub

#End Region

#Region "Insert"

    Protected Overrides Sub DoInsertBegin(p_modelState As ModelState)

        MyBase.DoInsertBegin(p_modelState)
        SetPropertiesOnColumns(p_modelState)

    End Sub

    Protected Overrides Sub DoInsert(p_modelState As ModelState)
        MyBase.DoInsert(p_modelState)
    End Sub

#End Region

#Region "Update"

    Protected Overrides Sub DoUpdate(p_modelState As ModelState)
        MyBase.DoUpdate(p_modelState)
    End Sub

#End Region


#Region "ColumnProperties"

    ''' <summary>
    ''' Expects DAOBase to have left a DataSet in the HashTable and formats the connection timestamp
    ''' column of its first table.
    ''' </summary>
    Private Sub SetPropertiesOnColumns(p_modelState As ModelState)

        Dim sch As New Schema.TollTicketDetail
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim tblDetail As DataTable = ds.Tables(0)
        Common.Display.Properties.SetColumnToDateAndTime(sch.Fn(Schema.TollTicketDetail.Fields.Connection_Made_TimeStamp, False), tblDetail)

    End Sub

#End Region

#Region "List"

    Protected Overrides Sub DoList(p_modelState As ModelState)
        MyBase.DoList(p_modelState)
    End Sub

#End Region

#Region "Select"

    Protected Overrides Sub DoSelect(p_modelState As ModelState)

        ' Select goes through DoList with the insert/update display key instead of the base
        ' select, then formats the timestamp column of the loaded table.
        DoList(p_modelState, New Keys.TollTicketSingle.DisplayInsertUpdate, True)
        SetPropertiesOnColumns(p_modelState)

    End Sub
#End Region


End Class
