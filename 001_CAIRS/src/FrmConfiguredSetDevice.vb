' Edit screen for a set device, built on FrmGenericEditMain, which adds one group of custom
' toolbar tools and sends their clicks to handlers. The constructor passes the select and update
' action keys and the optional delete delegate to the base form. It passes empty strings for both
' insert keys. The toolbar always comes from GetSettings(displayOption). When a tool is clicked,
' ManageCustomActions compares the tool's key with the keys registered in GetSettings and hands
' any other key to the base class.
Imports CAIRS.ControlUtilities.UltraToolbar
Imports System.Windows.Forms
Imports Unique

Partial Public Class FrmConfiguredSetDevice
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' The ToString names of these members are the toolbar tool keys. Renaming a member changes
    ''' both the key that GetSettings registers and the key that ManageCustomActions matches.
    ''' </summary>
    Private Enum CustomKeys
        SetModification
        FKMModification
    End Enum

#Region " Public Interface "
    ''' <summary>
    ''' Base constructor for Set Device Maintenance Screen
    ''' </summary>
    Public Sub New(ByVal p_callBack As Callback, _
                   ByVal displayOption As CAIRSMenuForm.CommonFormDisplayOptions, _
                   ByVal actionKeyInsertBegin As String, _
                   ByVal actionKeyInsert As String, _
                   ByVal actionKeySelect As String, _
                   ByVal actionKeyUpdate As String, _
                   Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing, _
                   Optional ByVal settings As ToolHelper = Nothing)

        MyBase.New(p_callBack, String.Empty, String.Empty, actionKeySelect, actionKeyUpdate, deleteFunction, GetSettings(displayOption))


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Sets up settings
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ToolHelper
        Dim result As New ToolHelper("Configured Set Device", displayOption)
        ' All four tool additions sit between BeginNewGroup and FinishNewGroup, which closes the
        ' group with the "Set Device" captions.
        result.BeginNewGroup()

        result.AddStateButtonTool(CustomKeys.SetModification.ToString, _
                      "Set Device")

        result.AddStateButtonTool(CustomKeys.FKMModification.ToString, _
              "AddStateButtonTool")

        ' ManageCustomActions matches the literal key "AddButtonTool", so the two strings must
        ' stay identical.
        result.AddButtonTool("AddButtonTool", _
                              "AddButtonTool")

        ' No case in ManageCustomActions handles "AddPopupMenuTool", so clicks on that key fall
        ' through to the base implementation.
        result.AddPopupMenuTool("AddPopupMenuTool", _
                                "AddPopupMenuTool")

        result.FinishNewGroup("Set Device", "Set Device")

        Return result
    End Function
#End Region


#Region " Custom toolbar Region "

    Private Sub UpdateCompleted()
        ' close screen
        Me.Close()
    End Sub


    ''' <summary>
    ''' Manages Custom Actions
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' determine action

        Select Case e.Tool.Key

            Case CustomKeys.SetModification.ToString
                DisplaySetPropsForm()
            ' Both the FKMModification state button and the "AddButtonTool" button lead to the
            ' same DisplayFkmForm call.
            Case CustomKeys.FKMModification.ToString
                DisplayFkmForm()
            Case "AddButtonTool"
                DisplayFkmForm()
            Case Else
                MyBase.ManageCustomActions(sender, e)

        End Select

    End Sub

    Private Sub DisplaySetPropsForm()

    End Sub

    Private Sub DisplayFkmForm()

    End Sub

#End Region

End Class
