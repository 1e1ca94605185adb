' Registers the QTel 5000 call data rate mapping record type with the DAO base, supplying its
' action set, schema, edit display and list display class. No operation is overridden, so lists,
' selects and saves all run through the base class.
Imports Unique.CoreBase.Database.Data.DAOCore.DAOBase


Public Class QTelCallDataRateMapping
    Inherits DAOBase
#Region " New "
#Region " Actions "

    Private Shared m_actionClass As Common.Actions.QTelCallDataRateMapping
#End Region

#Region " New "
    Public Sub New()
        ' Settings is called on each construction, replacing the shared action field.
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Class Settings "
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.QTelCallDataRateMapping()
        Dim l_SBHelper = New DAOBaseHelper(m_actionClass, "QTel 5000 Call Data Rate Mapping") With {
                                                        .SourceSchema = New Common.Schema.QTelCallDataRateMapping
                                                    }

        ' Displays.
        l_SBHelper.Displays.InsertUpdate = "QTelCallDataRateMapping.InsertUpdate"
        l_SBHelper.Displays.ListClass = New Common.Display.Keys.QTelCallDataRateMapping.DisplayList


        ' Displays.

        Return l_SBHelper

    End Function
#End Region
#End Region

End Class
