' Collects an access code twice, checks that the two entries match, encrypts it and hands the
' encrypted bytes back through the caller's delegate. The constructor only stores the callback,
' dataset, action key, field name and password type. InitForm then clears the boxes, builds
' captions from the field name and password type with underscores shown as spaces, and loads any
' stored code from the first row of the dataset. ShowFormOnCellActivation reads that loaded code
' to decide whether the popup opens on its own. Save validates, encrypts, calls back and hides,
' while Cancel only hides.
Option Explicit On

Imports Unique.CAIRS.Common
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Public Class AccessCodePopupForm
    Inherits CAIRSPopupForm
    ''' <summary>
    ''' Key bytes passed to EncryptData when the entered code is saved.
    ''' </summary>
    Private m_encKey() As Byte = {1, 2, 3, 4, 5, 6, _
                                  7, 8, 9, 10, 11, 12, _
                                  13, 14, 15, 16, 17, 18, _
                                  19, 20, 21, 22, 23, 24}
    Private m_callback As AccessCodeCallback
    Private m_dataset As DataSet
    ''' <summary>
    ''' Encrypted code, loaded from the dataset in InitForm and replaced on save; it is Nothing
    ''' until either happens.
    ''' </summary>
    Private m_accessCode() As Byte
    Private m_showImageSelector As Boolean
    Private m_AccessCodeFieldName As String

    Private m_passwordType As Unique.CAIRS.Common.StateItems.EncryptedPassword.EncryptedType

    'callback function definition
    Public Delegate Sub AccessCodeCallback(ByVal accessCode As Byte())

    Public Sub New(ByVal p_callback As AccessCodeCallback, _
                   ByVal p_dataset As DataSet, _
                   ByVal p_actionKey As String, _
                   ByVal p_ShowImageSelector As Boolean, _
                   ByVal p_AccessCodeFieldName As String, _
                   ByVal p_passwordType As Unique.CAIRS.Common.StateItems.EncryptedPassword.EncryptedType)

        MyBase.new()

        Me.InitializeComponent()
        Me.m_callback = p_callback
        Me.m_dataset = p_dataset
        Me.m_actionKey = p_actionKey
        Me.m_showImageSelector = p_ShowImageSelector
        Me.m_AccessCodeFieldName = p_AccessCodeFieldName
        Me.m_passwordType = p_passwordType
    End Sub

    Protected Overrides Sub InitForm()
        ResetFields()
        Dim switchConn As New Schema.SwitchConnection

        Me.Text = String.Format("{0} {1}", Replace(m_passwordType.ToString, "_", " "), _
                                Replace(m_AccessCodeFieldName, "_", " "))

        AccessCodeLabel.Text = Replace(m_AccessCodeFieldName, "_", " ")
        ReenterAccessLabel.Text = "Reenter " & Replace(m_AccessCodeFieldName, "_", " ")

        ' Needs at least one table with at least one row, and the code is read from that first row
        ' only.
        Dim rowData As DataRow = Me.m_dataset.Tables(0).Rows(0)

        ' A DBNull column leaves m_accessCode as it was, so a new record keeps it Nothing and the
        ' popup shows on insert.
        If Not rowData.Item(m_AccessCodeFieldName).GetType.Equals(GetType(DBNull)) Then
            Me.m_accessCode = rowData.Item(m_AccessCodeFieldName)
        End If

        Me.AccessCodeTextBox.Focus()

    End Sub

    ''' <summary>
    ''' Rejects a blank or whitespace-only entry first, then requires an exact, case-sensitive match
    ''' of the untrimmed texts, so "abc" and "abc " fail.
    ''' </summary>
    Protected Function CanFormBeSaved() As Boolean
        Dim formOK As Boolean = False
        Dim accessCode As String = Me.AccessCodeTextBox.Text.ToString
        Dim reenterAccess As String = Me.ReenterAccessCodeTextBox.Text.ToString

        If accessCode.Trim.Length = 0 Then
            DisplayMessage.Show(String.Format("Enter an {0}.", Replace(m_AccessCodeFieldName, "_", " ")), _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            Return False
        End If

        If accessCode.Equals(reenterAccess) Then
            formOK = True
        Else
            DisplayMessage.Show(String.Format("The {0} does not match", Replace(m_AccessCodeFieldName, "_", " ")), _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
        End If

        Return formOK

    End Function

    Private Sub ResetFields()
        AccessCodeTextBox.Text = ""
        ReenterAccessCodeTextBox.Text = ""
    End Sub

    Public Overrides Function ShowFormOnCellActivation() As Boolean
        Dim show As Boolean = False

        ' For example, an insert with no stored code or a zero-length one shows the popup, an
        ' insert with stored bytes does not, and an update or any other action key returns False.
        If Me.m_actionKey.Equals(INSERT_ACTION) Then
            'If the accesscode hasn't been set
            If Not Me.m_accessCode Is Nothing Then
                If Me.m_accessCode.Length = 0 Then
                    show = True
                End If
            Else
                show = True
            End If

        ElseIf Me.m_actionKey.Equals(UPDATE_ACTION) Then
            show = False
        End If

        Return show
    End Function

    Public Overrides ReadOnly Property ShowImageSelectorForm() As Boolean
        Get
            Return Me.m_showImageSelector
        End Get
    End Property

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If CanFormBeSaved() Then
            Dim cairsEncryption As New CAIRSEncryption

            ' The untrimmed text is encrypted, and once m_accessCode is set and non-empty, later
            ' insert activations no longer open the popup automatically.
            m_accessCode = cairsEncryption.EncryptData(AccessCodeTextBox.Text.ToString(), m_encKey)

            'pass the values back to the grid
            m_callback(m_accessCode)

            Me.Hide()
        End If
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        ' Hides without calling back, so the caller receives no code.
        Me.Hide()
    End Sub

End Class
