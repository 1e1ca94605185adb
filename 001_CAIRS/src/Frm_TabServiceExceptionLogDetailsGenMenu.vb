''' <summary>
''' Details form for one logged error. It takes select and update action keys only.
''' </summary>
Public Class Frm_TabServiceExceptionLogDetailsGenMenu
    Inherits FrmGenericEditDetails

    Public Sub New()
        MyBase.New(String.Empty, String.Empty, "ServiceExceptionLog.SELECT", _
                   "ServiceExceptionLog.UPDATE", Nothing, True)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Overrides Function LoadDetails(detailRecordGuid As Guid, parentSearchGuid As Guid) As Boolean

        ' This stays False unless both the transfer and the after-load step succeed, so either
        ' failure returns False.
        m_isLoaded = False
        m_guidDetails = detailRecordGuid
        m_parentSearchGuid = parentSearchGuid

        LoadDetails_BuildModel()

        If WinController.TransferControl(m_modelState, Me, True) Then

            amcDetails.Initialize(m_modelState, 0, Nothing)
            ultraGrid = amcDetails.TheGrid

            'get our new guid when this action is creating a new record
            If m_modelState.ActionKey = m_basicActions.AddBeginActionKey Then
                ' A new record's guid is taken from the loaded fields, so later steps use the real
                ' key.
                m_guidDetails = GuidFieldValue
            End If

            'the rest of the form gets filled by the individual class...especially system, category, keywords
            If Not LoadDetails_AfterLoad(m_guidDetails) Then
                Return False
            End If

            UpdateFormCaptionFromLoadedData()
            m_isLoaded = True

            'customization don't show seconds on form ever
            ultraGrid.DisplayLayout.Bands(0).Columns("Date_Time").Format = "MM/dd/yyyy hh:mm tt"
        End If

        ' Returns False without loading the grid when the transfer fails.
        Return m_isLoaded
    End Function
End Class
