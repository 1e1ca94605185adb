' Adapts the shared TDM-to-VoIP form to AS5300 switches. The constructor passes the AS5300 switch
' type to the base form and builds a TdmToAs5300 transferer from the TDM data set.
' GetPhoneSetsList returns the AS5300 number list for a switch and number, and HandleNumberList
' decides by that list's size whether no set, one set or several sets matched.
Imports Unique.SwitchAPI.Foundation.Switch
Imports Unique.DTO.Table.Switch
Imports Unique.Lib.Model.Display.TdmToVoip
Public Class FrmTdmToAs5300
    Inherits FrmTdmToVoipBase

    Public Sub New(ByVal tdmDs As DataSet)
        MyBase.New(SwitchType.As5300)
        Me.Transferer = New TdmToVoipConversion.TdmToAs5300(tdmDs)
    End Sub

    Friend Overrides Sub HandleControlNaming()
        Me.lblSwitchList.Text = "AS5300 Switch"
        Me.lblVoipNumber.Text = "AS5300 Number"
        Me.chxExistingSet.Text = "Convert to Existing AS5300 Set"
        Me.Text = "TDM to AS5300"
    End Sub

    Friend Overrides Function GetPhoneSetsList(ByVal switchName As String, ByVal number As String) As Object
        Return CType(Me.Transferer.GetDnList(switchName, number), List(Of As5300PhoneNumberList))
    End Function

    Friend Overrides Sub HandleNumberList(ByVal list As Object, ByVal switchName As String, ByVal number As String)
        ' The cast throws if the list is of another type, for example a Cisco list, and a Nothing
        ' list fails at Count.
        Dim myList As List(Of As5300PhoneNumberList) = CType(list, List(Of As5300PhoneNumberList))
        If myList.Count < 1 Then
            Me.DoNoCountDnList(switchName, number)
        ElseIf myList.Count = 1 Then
            ' Exactly one match: its number and GUID become the existing set the conversion
            ' targets.
            Me.Transferer.VoipData.NewVoipNumber = myList(0).UserDirectoryNumber
            Me.Transferer.VoipData.ExistingMainGuid = Unique.Utilities.GuidHelper.ObjectToGuid(myList(0).As5300PhoneGUID)
        Else
            Me.DoMultipleSameDn(myList)
        End If
    End Sub
End Class
