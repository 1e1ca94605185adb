' Configures Digits to Add Details records as children of a Digits to Add record, linked through
' DigitsToAddGUID and sorted by Starting_With. Edit and list displays are given by name. Every
' operation runs through the base class, since nothing is overridden.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Columns
Imports Unique.CoreBase.Database.Data
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Database.Utilities.Filters
Imports Unique.CAIRS.Core.Business
Imports Unique.CoreBase.Database.Data.DAOBase.DAOBaseHelper

Public Class UCE_DigitsToAddDetails
    Inherits DAOBase

#Region " New "

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        Dim l_sbHelper = New DAOBaseHelper(New Common.Actions.UCE_DigitsToAddDetails, "Digits to Add Details") With {
                .SourceSchema = New Common.Schema.UCE_DigitsToAddDetails,
                .PrimarySortField = Common.Schema.UCE_DigitsToAddDetails.Fields.Starting_With.ToString,
                .ParentGuidFieldName = Common.Schema.UCE_DigitsToAddDetails.Fields.DigitsToAddGUID.ToString
        }

        l_sbHelper.Displays.InsertUpdate = "UCE_DigitsToAddDetails.InsertUpdate"
        l_sbHelper.Displays.List = "UCE_DigitsToAddDetails.List"

        Return l_sbHelper
    End Function
#End Region

#Region " Custom Special Field Requests "
#End Region

End Class
