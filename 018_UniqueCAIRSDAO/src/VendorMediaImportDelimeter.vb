' Builds the DAOBase settings for vendor media import delimiter records from a new action object,
' a schema and display names.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRSBusiness
Imports Actions = Unique.CAIRS.Common.Actions

''' <summary>
''' Vendor media import delimiter records, edited through
''' VendorMediaImportDelimeter.InsertUpdate and listed through the action class's DisplayList.
''' </summary>
Public Class VendorMediaImportDelimeter
    Inherits DAOBase

    ''' <summary>
    ''' Shared by all instances; each construction replaces it through Settings.
    ''' </summary>
    Private Shared m_actionClass As Actions.VendorMediaImportDelimeter

    Public Sub New()
        ' Settings runs as the argument, before the base constructor.
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.VendorMediaImportDelimeter

        Dim daos As New DAOBaseHelper(m_actionClass, "Vendor Media Import Delimeter")
        daos.SourceSchema = New Common.Schema.VendorMediaImportDelimeter
        daos.Displays.InsertUpdate = "VendorMediaImportDelimeter.InsertUpdate"
        ' Taken from the same action object the helper was given.
        daos.Displays.ListClass = m_actionClass.DisplayList

        Return daos
    End Function
End Class
