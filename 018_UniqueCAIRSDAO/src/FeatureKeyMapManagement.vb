' Provides data access for feature key maps, relying entirely on the base class behaviour, with an
' action class and a display title.
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema

Public Class FeatureKeyMapManagement
    Inherits DAOBase
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        Dim ret As New DAOBaseHelper(New Common.Actions.FeatureKeyMap, "Feature Key Map")


        Return ret
    End Function
End Class
