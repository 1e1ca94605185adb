''' <summary>
''' Maps report names to numeric codes starting at 1000, and finds a code by an exact match against
''' each member's name. If no member matches, the function ends without a Return, so the caller gets
''' the enum's default, zero, which no member uses.
''' </summary>
Public Class SwitchReports

Public Enum SwitchReportNames
EWSD_EQN = 1000
EWSD_Feature_Key_Map = 1001
EWSD_Full_Switch_Dump = 1002
EWSD_MultiLine_Hunt_Group = 1003
CS2100_LEN = 1004
        Avaya_TN = 1005
        EWSD_Parsed_RemoteDN = 1006
        EWSD_Parsed_SetDevice = 1007
        Unified_Communications_Manager_Phone_List = 1008
        Unified_Communications_Manager_Unfiltered_Phone_List = 1009
    End Enum


    Public Shared Function GetReportNameEnum(ByVal reportName As String) As SwitchReportNames
Dim iter As System.Collections.IEnumerator = System.Enum.GetValues(GetType(SwitchReportNames)).GetEnumerator
        While iter.MoveNext
            Dim Var As SwitchReportNames = CType(iter.Current, SwitchReportNames)
            If Var.ToString = reportName Then Return Var
        End While

    End Function

End Class
