' Adapts the shared TDM-to-VoIP form to Cisco Unified Communications Manager switches. The
' constructor sets that switch type and builds a TdmToCisco transferer from the TDM data set. The
' Cisco number list from GetPhoneSetsList is the input that HandleNumberList expects, and
' HandleNumberList branches on whether zero, one or several sets matched.
Imports Unique.SwitchAPI.Foundation.Switch
Imports Unique.DTO.Table.Switch
Imports Unique.Lib.Model.Display.TdmToVoip
Public Class FrmTdmToCisco
    Inherits FrmTdmToVoipBase
    Public Sub New(ByVal tdmDs As DataSet)
        MyBase.New(SwitchType.Unified_Communications_Manager)
        Me.Transferer = New TdmToVoipConversion.TdmToCisco(tdmDs)
    End Sub
    Friend Overrides Function GetPhoneSetsList(ByVal switchName As String, ByVal number As String) As Object
        Return CType(Me.Transferer.GetDnList(switchName, number), List(Of CiscoPhoneNumberList))
    End Function

    Friend Overrides Sub HandleControlNaming()
        Me.lblSwitchList.Text = "Cisco Switch"
        Me.lblVoipNumber.Text = "Cisco Number"
        Me.chxExistingSet.Text = "Convert to Existing Cisco Set"
        Me.Text = "TDM to Cisco"
    End Sub
    Friend Overrides Sub HandleNumberList(ByVal list As Object, ByVal switchName As String, ByVal number As String)
        ' The cast throws if the list is of another type, and a Nothing list fails at Count.
        Dim myList As List(Of CiscoPhoneNumberList) = CType(list, List(Of CiscoPhoneNumberList))
        If myList.Count < 1 Then
            Me.DoNoCountDnList(switchName, number)
        ElseIf myList.Count = 1 Then
                ' With exactly one match, its DirectoryNumber and GUID are stored as the existing
                ' set to convert into.
                Me.Transferer.VoipData.NewVoipNumber = myList(0).DirectoryNumber
                Me.Transferer.VoipData.ExistingMainGuid = Unique.Utilities.GuidHelper.ObjectToGuid(myList(0).CiscoPhoneGUID)
           
        Else
            DoMultipleSameDn(myList)
        End If
    End Sub

End Class
