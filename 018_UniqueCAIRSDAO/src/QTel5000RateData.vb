' Registers the QTel 5000 imported rate data record type on the DAO base, naming its action set,
' edit display and list display class. Its data comes from the QTel5000Main schema. No operation
' is overridden, so every action runs through the base class.
Imports Unique.CoreBase.Database.Data.DAOCore.DAOBase


Public Class QTel5000RateData
    Inherits DAOBase
#Region " New "
#Region " Actions "

    Private Shared m_actionClass As Common.Actions.QTel5000RateData
#End Region

#Region " New "
    Public Sub New()
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Class Settings "
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.QTel5000RateData()
        Dim l_SBHelper = New DAOBaseHelper(m_actionClass, "QTel 5000 Imported Rate Data") With {
                                                        .SourceSchema = New Common.Schema.QTel5000Main
                                                    }

        ' Displays.
        l_SBHelper.Displays.InsertUpdate = "QTel5000RateData.InsertUpdate"
        l_SBHelper.Displays.ListClass = New Common.Display.Keys.QTel5000RateData.DisplayList

        ' Displays.

        Return l_SBHelper

    End Function
#End Region
#End Region

End Class
