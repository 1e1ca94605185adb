''' <summary>
''' Handles displaying system settings in a grid
''' </summary>
Public Class Frm_TabSystemSettingsDetailsGenMenu
    Inherits FrmGenericEditDetails

    Public Sub New()
        MyBase.New(String.Empty, String.Empty, "SystemSettings.SELECT", "SystemSettings.UPDATE", Nothing, True)
        InitializeComponent()
    End Sub

#Region "Components"

    Private m_settingName As String
    Private m_Category As String

#End Region

#Region "Form steps"

    ''' <summary>
    ''' Loads the model and transfers control from model to section controls
    ''' </summary>
    Public Overloads Function LoadDetails(ByVal settingName As String, ByVal category As String) As Boolean
        ' This is reset first so that a failed transfer returns False even if an earlier load
        ' succeeded.
        MyBase.m_isLoaded = False
        ' These are stored before the model is built because LoadDetails_BuildModel takes no
        ' parameters and reads these fields.
        m_settingName = settingName
        m_Category = category

        'Step 1: Build the model
        LoadDetails_BuildModel()

        'Step 2: Transfer Control
        Dim goodTransfer As Boolean = WinController.TransferControl(m_modelState, Me, True)
        If goodTransfer Then
            ' The details control is initialised only after a successful transfer, so a failed
            ' load leaves it untouched.
            amcDetails.Initialize(m_modelState, 0, Nothing)
            m_isLoaded = True
        End If

        'Return
        Return m_isLoaded
    End Function

    Protected Overrides Sub LoadDetails_BuildModel()
        m_modelState = Unique.CAIRS.Common.ModelBuilder.SystemSettings.BuildModelByNameAndCategory(m_basicActions.SelectActionKey, m_settingName, m_Category)
    End Sub

    ''' <summary>
    ''' Performs tasks after the save of data has taken place
    ''' </summary>
    ''' <returns>False if an error occurs, True otherwise</returns>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' Reload the Client Settings Hashtable
        StartupManager.LoadAllSystemSettings()
        ' Settings are reloaded before the base after-save step, whatever its result, so the saved
        ' value is picked up at once.
        Return MyBase.SaveDetails_AfterSave()
    End Function

#End Region

#Region "Save actions"

    Public Overrides Function SaveDetails(Optional ByVal manageErrorsInternally As Boolean = True, Optional ByVal validateData As Boolean = True) As Boolean
        Dim SettingCategory As String = CStr(m_modelState.HashTable.Item("Category"))

        If SettingCategory = "Billing" Then
            Dim dsSettings As DataSet = DirectCast(m_modelState.HashTable.Item("DataSet"), DataSet)
            Dim dtSettings As DataTable = dsSettings.Tables("SystemSettings")

            If dtSettings.Rows.Count > 0 Then
                Dim settingRow As DataRow = dtSettings.Rows(0)
                Dim settingName As String = CStr(settingRow(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Setting_Name.ToString))
            End If
        End If

        Return MyBase.SaveDetails(manageErrorsInternally, validateData)
    End Function

#End Region

End Class
