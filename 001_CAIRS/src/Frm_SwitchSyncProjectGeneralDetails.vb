Public Class Frm_SwitchSyncProjectGeneralDetails

    ''' <summary>
    ''' Wires the base edit form to the SwitchSyncProject insert, select and update actions before
    ''' the designer controls exist.
    ''' </summary>
    Sub New(ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New( _
        "SwitchSyncProject.INSERT.BEGIN", _
        "SwitchSyncProject.INSERT", _
        "SwitchSyncProject.SELECT", _
        "SwitchSyncProject.UPDATE", deleteFunction, False)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        MyBase.amcDetails = Me.amcSubFormDerived

    End Sub


End Class
