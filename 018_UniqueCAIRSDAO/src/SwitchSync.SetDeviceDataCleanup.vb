' Reshapes switch-sync set-device rows into the table shown for one button number, and works out
' which CAIRS numbers the switch does not report. Do_PerformSetDeviceSync_CleanDataForUI calls
' Do_PerformSetDeviceSync_CompareTables_CleanCairsData, then keeps only rows whose Button_Number
' equals the requested number. The clean-up collapses adjacent input rows that share number, port
' and button into one row with a comma-joined CairsPort, and adds intercom group text. It then
' appends one row per configured button of the last collected set device.
' Do_EWSD_PerformSetDeviceSync_CompareTables_FilterCairsNumberAndPort gathers the distinct
' numbers, drops those listed for the switch, and merges the port-filtered rows with the
' no-port-set rows.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Ops
Imports Unique.CorporateDirectory
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Unique.Rmd.Poller.UsrBusObj.DAO
Imports Unique.CAP
Imports Unique.CAIRS.Core.Business
Imports Unique.Utilities.StringManip

Partial Public Class SwitchSync
    Implements IDAOHandler

#Region " PerformSetDeviceSync "

    ''' <summary>
    ''' Returns a table shaped like GetSwitchSyncNSetDeviceList_Blank. With buttonNumber 1 it holds
    ''' one row per distinct number, port and button run, followed by the button rows of the last
    ''' set device. With a larger buttonNumber it holds the first collected device row, plus only
    ''' the button rows whose number matches. Any failure is recorded in p_modelState and rethrown,
    ''' wrapped.
    ''' </summary>
    Private Function Do_PerformSetDeviceSync_CompareTables_CleanCairsData(ByVal p_modelState As Unique.Utilities.ModelState, ByVal dtSwitchSyncNSetDeviceList As Data.DataTable, Optional ByVal buttonNumber As Byte = 1) As Data.DataTable
        Try
            ' The blank table is returned as is when the input has no rows, so callers always get
            ' the expected columns.
            Dim dtReturn As Data.DataTable = Me.GetSwitchSyncNSetDeviceList_Blank()

            If dtSwitchSyncNSetDeviceList.Rows.Count > 0 Then
                ' Initialize working variables
                Dim rowIndex As Integer
                Dim row As Data.DataRow
                Dim newRow As Data.DataRow
                Dim cairsNumber As String
                Dim cairsPort As String = ""
                Dim cairsPortString As String
                Dim cairsPortSet As String
                Dim dvc As New View.SwitchSyncNSetDeviceList
                Dim strIntercomString As String = ""
                Dim strCairsPort As String = ""

                'PhysicalIntercomGroupList
                Dim strCairsIntercomGroup As String = ""
                Dim dtIntercomGroupsBySet As Data.DataTable

                Dim dvc_intercomgroupsbyset As New View.IntercomGroupsBySet
                Dim cairs_group As String = ""
                Dim cairs_subgroup As String = ""
                Dim cairs_page As String = ""

                'prior values
                Dim setDevice As Guid
                ' True when the current input row starts a new output row, and False when its
                ' CairsPort text is appended to the row at rowIndex.
                Dim bln_Insert As Boolean
                ' The prior values hold the number, port, button and set of the last row that
                ' opened an output row. Only adjacent rows are compared, so duplicates must arrive
                ' next to each other to be merged.
                Dim cairsNumberPrior As String = ""
                Dim cairsPortPrior As String = ""
                Dim cairsSetPrior As Byte
                Dim cairsSetDevicePrior As Guid
                ' Button number of the current input row, compared with cairsSetPrior to split
                ' rows that share number and port.
                Dim cairsSetFromSWITCH As Byte

                '******************************************************************
                '   ButtonsSet
                '******************************************************************
                Dim dtButtonsSet As Data.DataTable
                ' Its field names are also used to read Button_Number and SetGUID from rows of
                ' dtReturn, so those column names must match in both views.
                Dim dvcButtonsSet As New View.SwitchSyncSetDeviceButtonList
                ' new button values
                Dim setDeviceButtonSetting As Guid
                Dim setDeviceOfButton As Guid
                Dim setButtonLayout As Guid
                Dim setAssignmentDescription As String
                Dim setGUID As Guid
                Dim setDeviceButtonNumber As Byte
                Dim setPageVariant As Byte
                Dim siteText As String
                Dim setComment As String
                ' Starts True for each button row and is cleared when a specific buttonNumber is
                ' requested and this button differs.
                Dim addButtonSet As Boolean

                'Cairs/Hardware values
                Dim hardwareGUID As Guid
                Dim hardwareTypeGUID As Guid
                Dim cairsSetGUID As Guid
                Dim cairsPortSetGUID As Guid
                Dim cairsCabinetGUID As Guid
                Dim cairs_Number As String = ""
                Dim cairs_Quantity As Byte
                Dim cairs_PortAssignment As String = ""
                Dim cairs_PortCount As Byte
                ' cairsSetTemplate is declared here and not read anywhere in this method.
                Dim cairsSetTemplate As New SetTemplate

                ' The values copied in the insert branch stay in these variables after the loop
                ' ends. The button rows added below reuse them, so they describe the last device
                ' row that was inserted.
                For Each row In dtSwitchSyncNSetDeviceList.Rows

                    '******************************************************************
                    '    CAIRS
                    '******************************************************************
                    'NUMBER
                    If row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Number)) Is DBNull.Value Then
                        cairsNumber = ""
                    Else
                        cairsNumber = CType(row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Number)), String)
                    End If
                    'PORT
                    cairsPort = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Port))
                    ' Assigning the cell straight to a Byte, unlike Number, has no DBNull check,
                    ' so a null Button_Number fails the conversion.
                    cairsSetFromSWITCH = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Button_Number))
                    'SetGUID
                    Dim cSetDevice = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SetGUID))
                    ' setDevice feeds both the duplicate tracking below and the intercom group
                    ' lookup for this row.
                    setDevice = CType(cSetDevice, Guid)
                    'bln_Insert
                    If cairsPort = "" Then
                        cairsNumberPrior = cairsNumber
                        cairsPortPrior = cairsPort
                        cairsSetPrior = cairsSetFromSWITCH
                        cairsSetDevicePrior = setDevice
                        bln_Insert = True
                    Else
                        ' Example: input rows (100, port 5, button 1), (100, 5, 1) and (100, 5, 2)
                        ' give one output row for the first two and a new row for the third,
                        ' because the button changed.
                        If cairsNumberPrior = cairsNumber AndAlso cairsPortPrior = cairsPort Then
                            If cairsSetPrior <> cairsSetFromSWITCH Then
                                cairsNumberPrior = cairsNumber
                                cairsPortPrior = cairsPort
                                cairsSetPrior = cairsSetFromSWITCH
                                cairsSetDevicePrior = setDevice
                                bln_Insert = True
                            Else
                                ' Only this branch leaves bln_Insert False; the current row's
                                ' CairsPort is then appended to the row at rowIndex.
                                bln_Insert = False
                            End If
                        Else
                            cairsNumberPrior = cairsNumber
                            cairsPortPrior = cairsPort
                            cairsSetPrior = cairsSetFromSWITCH
                            cairsSetDevicePrior = setDevice
                            bln_Insert = True
                        End If
                    End If

                    'BuildCairsIntercomGroupString
                    strCairsIntercomGroup = ""
                    'get the related IntercomGroupsBySet
                    dtIntercomGroupsBySet = GetViewIntercomGroupsBySet_GUID(setDevice)
                    ' The group string is rebuilt for every input row, but it is only stored on
                    ' rows that open a new output row.
                    If dtIntercomGroupsBySet.Rows.Count > 0 Then
                        For Each row_intercomgroupsbyset As DataRow In dtIntercomGroupsBySet.Rows
                            'branch
                            cairs_group = Trim(row_intercomgroupsbyset.Item(dvc_intercomgroupsbyset.Fn(View.IntercomGroupsBySet.Fields.Branch)))
                            'src
                            cairs_subgroup = Trim(row_intercomgroupsbyset.Item(dvc_intercomgroupsbyset.Fn(View.IntercomGroupsBySet.Fields.Src)))
                            If strCairsIntercomGroup = "" Then
                                ' Each group is written as branch-src, and groups are separated by
                                ' commas.
                                strCairsIntercomGroup = cairs_group & "-" & cairs_subgroup
                            Else
                                strCairsIntercomGroup = strCairsIntercomGroup & "," & cairs_group & "-" & cairs_subgroup
                            End If
                            'page
                            If Not row_intercomgroupsbyset.Item(dvc_intercomgroupsbyset.Fn(View.IntercomGroupsBySet.Fields.Page)) Is DBNull.Value Then
                                cairs_page = CType(row_intercomgroupsbyset.Item(dvc_intercomgroupsbyset.Fn(View.IntercomGroupsBySet.Fields.Page)), String)
                                ' A non-null page adds a third part. Example: branch A, src 1,
                                ' page 3, then branch B, src 2 with a null page gives "A-1-3,B-2".
                                strCairsIntercomGroup = strCairsIntercomGroup & "-" & cairs_page
                            End If
                        Next
                    End If
                    If bln_Insert Then
                        newRow = dtReturn.NewRow()

                        '****************************************************
                        '       Cairs/Hardware
                        '****************************************************
                        'HardwareGUID
                        Dim cHardwareGUID = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.HardwareGUID))
                        ' CType to Guid throws on DBNull, so HardwareGUID, HardwareTypeGUID,
                        ' SetGUID and PortSetGUID must be present. CabinetGUID goes through
                        ' GuidHelper.ObjectToGuid instead.
                        hardwareGUID = CType(cHardwareGUID, Guid)
                        'HardwareTypeGUID
                        Dim cHardwareTypeGUID = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.HardwareTypeGUID))
                        hardwareTypeGUID = CType(cHardwareTypeGUID, Guid)
                        'SetGUID
                        Dim cSetGUID = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SetGUID))
                        cairsSetGUID = CType(cSetGUID, Guid)
                        'PortSetGUID
                        Dim cPortSetGUID = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PortSetGUID))
                        cairsPortSetGUID = CType(cPortSetGUID, Guid)
                        'CabinetGUID
                        cairsCabinetGUID = GuidHelper.ObjectToGuid(row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CabinetGUID)))
                        'Assignment
                        cairs_PortAssignment = Trim(ObjectToCStr(row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PortAssignment))))
                        'Number
                        cairs_Number = Trim(ObjectToCStr(row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Number))))
                        'PortCount
                        cairs_PortCount = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PortCount))
                        'quantity
                        cairs_Quantity = ConvHelper.TryByte(row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Quantity)), cairs_PortCount)

                        ' Most switch and CAIRS columns are copied unchanged from the input row.
                        ' Number, PortAssignment and CairsPort are stored trimmed, and
                        ' CairsAssignment is blanked.
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SetDeviceButtonSetting)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SetDeviceButtonSetting))
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SetDevice)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SetDevice))
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.HardwareGUID)) = hardwareGUID
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.HardwareTypeGUID)) = hardwareTypeGUID
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SetGUID)) = cairsSetGUID
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PortSetGUID)) = cairsPortSetGUID
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CabinetGUID)) = cairsCabinetGUID
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PortAssignment)) = cairs_PortAssignment
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Port)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Port))
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.ButtonLayout)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.ButtonLayout))
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Number)) = cairs_Number
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PortCount)) = cairs_PortCount
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Button_Number)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Button_Number))
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PageVariant)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PageVariant))
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CairsAssignment)) = ""

                        '****************************************************
                        '   CairsPort
                        '****************************************************
                        cairsPortString = Trim(ObjectToCStr(row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CairsPort))))
                        cairsPortSet = Trim(ObjectToCStr(row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CairsPortSet))))
                        ' CairsPort and CairsPortSet are joined with a hyphen only when the set
                        ' part is non-empty. Example: "A12" with set "3" gives "A12-3", and with
                        ' an empty set stays "A12".
                        If cairsPortSet <> "" Then
                            cairsPortString = cairsPortString & "-" & cairsPortSet
                        End If
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CairsPort)) = cairsPortString

                        'Quantity
                        If cairs_Number <> "" Then
                            ' Quantity is stored only when the row has a number; otherwise the
                            ' column keeps its default.
                            newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Quantity)) = cairs_Quantity
                        End If

                        '****************************************************
                        '   CairsSiteView
                        '****************************************************
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Site)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Site))
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.ComponentPath)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.ComponentPath))

                        '****************************************************
                        '       Switch
                        '****************************************************
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.ControlReportingUnitNumber)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.ControlReportingUnitNumber))
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.ControlReportingUnitName)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.ControlReportingUnitName))
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.ControlReportingUnitType)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.ControlReportingUnitType))
                        'FnPortSet
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PortSetTypeSwitch)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PortSetTypeSwitch))
                        'Attributes
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Attributes)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Attributes))
                        'SiteText
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SiteText)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SiteText))

                        '****************************************************
                        '   CairsEnterpriseGroupList
                        '****************************************************
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.EnterpriseGroupList)) = strCairsIntercomGroup

                        'RSTModeCode
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.RSTModeCode)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.RSTModeCode))
                        'CardType
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CardType)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CardType))
                        'EnterpriseDevComment
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.EnterpriseDevComment)) = row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.EnterpriseDevComment))

                        ' add the new row
                        dtReturn.Rows.Add(newRow)
                        ' For a specific button only the first collected device row is kept. It
                        ' gives the button rows below their hardware values, and the caller's
                        ' filter removes it unless its own button matches.
                        If buttonNumber > 1 Then
                            Exit For
                        End If
                        ' Remembers the row just added so that following duplicates append their
                        ' CairsPort to it.
                        rowIndex = dtReturn.Rows.Count - 1
                    Else
                        ' rowIndex always points at a row here, because the first input row can
                        ' never match the initial empty prior port unless its own port is empty,
                        ' and that case inserts.
                        newRow = dtReturn.Rows(rowIndex)
                        cairsPortString = Trim(ObjectToCStr(row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CairsPort))))
                        cairsPortSet = Trim(ObjectToCStr(row.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CairsPortSet))))
                        If cairsPortSet <> "" Then
                            cairsPortString = cairsPortString & "-" & cairsPortSet
                        End If

                        'Cairs Port
                        strCairsPort = newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CairsPort))
                        ' Example: an existing CairsPort of "A1" and a duplicate row with "A2-1"
                        ' give "A1,A2-1".
                        strCairsPort = strCairsPort & "," & cairsPortString
                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CairsPort)) = strCairsPort

                    End If

                Next

                ' Button rows are added only for the last output row, and only when that row is on
                ' button 0 or 1.
                If dtReturn.Rows.Count > 0 Then
                    newRow = dtReturn.Rows(dtReturn.Rows.Count - 1)
                    setDeviceButtonNumber = newRow.Item(dvcButtonsSet.Fn(View.SwitchSyncSetDeviceButtonList.Fields.Button_Number))
                    If setDeviceButtonNumber < 2 Then

                        Dim cSetGUI = newRow.Item(dvcButtonsSet.Fn(View.SwitchSyncSetDeviceButtonList.Fields.SetGUID))
                        setGUID = CType(cSetGUI, Guid)

                        ' Loads every configured button of the set identified by the last output
                        ' row's SetGUID.
                        dtButtonsSet = Me.GetSwitchSyncSetDeviceButtonList_SetGUID(setGUID)
                        If dtButtonsSet.Rows.Count > 0 Then
                            For Each newRowButton As DataRow In dtButtonsSet.Rows
                                'SetDeviceButtonSetting
                                Dim cSetDeviceButtonSetting = newRowButton.Item(dvcButtonsSet.Fn(View.SwitchSyncSetDeviceButtonList.Fields.SetDeviceButtonSetting))
                                ' Cells read with CType, apart from ButtonLayout and Comment, have
                                ' no DBNull handling, so missing values throw and end up in the
                                ' Catch blocks below.
                                setDeviceButtonSetting = CType(cSetDeviceButtonSetting, Guid)
                                'SetDevice
                                Dim cSetDevice = newRowButton.Item(dvcButtonsSet.Fn(View.SwitchSyncSetDeviceButtonList.Fields.SetDevice))
                                setDeviceOfButton = CType(cSetDevice, Guid)
                                'ButtonLayout
                                setButtonLayout = GuidHelper.ObjectToGuid(newRowButton.Item(dvcButtonsSet.Fn(View.SwitchSyncSetDeviceButtonList.Fields.ButtonLayout)))
                                'AssignmentDescription
                                setAssignmentDescription = Trim(CType(newRowButton.Item(dvcButtonsSet.Fn(View.SwitchSyncSetDeviceButtonList.Fields.AssignmentDescription)), String))

                                Dim cSetGUID = newRowButton.Item(dvcButtonsSet.Fn(View.SwitchSyncSetDeviceButtonList.Fields.SetGUID))
                                setGUID = CType(cSetGUID, Guid)

                                'SetButtonNumber
                                setDeviceButtonNumber = newRowButton.Item(dvcButtonsSet.Fn(View.SwitchSyncSetDeviceButtonList.Fields.Button_Number))
                                'PageVariant
                                setPageVariant = CType(newRowButton.Item(dvcButtonsSet.Fn(View.SwitchSyncSetDeviceButtonList.Fields.PageVariant)), Byte)
                                'Comment
                                setComment = ObjectToCStr(newRowButton.Item(dvcButtonsSet.Fn(View.SwitchSyncSetDeviceButtonList.Fields.Comment)))
                                addButtonSet = True

                                ' Example: with buttonNumber 3, a button row numbered 3 is kept
                                ' and rows numbered 1, 2 or 4 are skipped. With buttonNumber 0 or
                                ' 1, every button row is added.
                                If buttonNumber > 1 Then
                                    If setDeviceButtonNumber <> buttonNumber Then
                                        addButtonSet = False
                                    End If
                                End If

                                If addButtonSet Then
                                    'set site text
                                    siteText = Trim(ObjectToCStr(newRowButton.Item(dvcButtonsSet.Fn(View.SwitchSyncSetDeviceButtonList.Fields.SiteText))))

                                    ' Each button row combines the hardware, set, cabinet, number
                                    ' and quantity values of the last inserted device row with
                                    ' this button's own values. AssignmentDescription fills the
                                    ' Port column.
                                    newRow = dtReturn.NewRow()
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SetDeviceButtonSetting)) = setDeviceButtonSetting
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SetDevice)) = setDeviceOfButton
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.HardwareGUID)) = hardwareGUID
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.HardwareTypeGUID)) = hardwareTypeGUID
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SetGUID)) = cairsSetGUID
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PortSetGUID)) = cairsPortSetGUID
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CabinetGUID)) = cairsCabinetGUID
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PortAssignment)) = cairs_PortAssignment
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Port)) = setAssignmentDescription
                                    ' ButtonLayout is written only when a layout is present,
                                    ' otherwise the column keeps its default. Clearing the
                                    ' variable afterwards stops one button's layout from carrying
                                    ' over to the next.
                                    If setButtonLayout <> Guid.Empty Then
                                        newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.ButtonLayout)) = setButtonLayout
                                        setButtonLayout = Guid.Empty
                                    End If
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Number)) = cairs_Number
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PortCount)) = cairs_PortCount
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Button_Number)) = setDeviceButtonNumber
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.PageVariant)) = setPageVariant

                                    ' CAIRS-only columns such as CairsPort, Attributes,
                                    ' EnterpriseGroupList and RSTModeCode are blanked on button
                                    ' rows.
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CairsAssignment)) = ""
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.CairsPort)) = ""
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Quantity)) = cairs_Quantity
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Attributes)) = ""
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.SiteText)) = siteText
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.EnterpriseGroupList)) = ""
                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.RSTModeCode)) = ""

                                    newRow.Item(dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.EnterpriseDevComment)) = setComment

                                    dtReturn.Rows.Add(newRow)
                                End If

                            Next
                        End If
                    End If

                End If
            End If
            'Return the shorter list
            Return dtReturn
        Catch uEx As Utilities.UniqueException
            ' The message is stored in the model state before rethrowing. Catching UniqueException
            ' first keeps its type when it is wrapped.
            p_modelState.HashTable("ErrorMsg") = uEx.Message
            Throw New Utilities.UniqueException("Error in Do_PerformSetDeviceSync_CompareTables_CleanCairsData, throwing error to WinServiceController", uEx)
        Catch ex As Exception
            p_modelState.HashTable("ErrorMsg") = ex.Message
            ' Other exceptions are rewrapped as a plain Exception, with the original kept as the
            ' inner exception.
            Throw New Exception("Error in Do_PerformSetDeviceSync_CompareTables_CleanCairsData, throwing error to WinServiceController", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows chosen by number for CAIRS numbers that portsOnNumberRangeFromSWITCH does
    ''' not list, merged with the rows from the no-port-set filter.
    ''' </summary>
    Private Function Do_EWSD_PerformSetDeviceSync_CompareTables_FilterCairsNumberAndPort(ByVal dtSwitchSyncNSetDeviceList As Data.DataTable, ByVal optionalParameters As String, ByVal portsOnNumberRangeFromSWITCH As List(Of String)) As Data.DataTable
        ' Only the numbers in this table are read, and the table is cleared once they have been
        ' collected.
        Dim dtReturn_Numbers As Data.DataTable = Me.Do_PerformSetDeviceSync_CompareTables_FilterNumbers(dtSwitchSyncNSetDeviceList, optionalParameters, View.SwitchSyncNSetDeviceList.Fields.Port.ToString, "")

        Dim dtReturn_Ports As Data.DataTable
        Dim rMain As Data.DataRow
        Dim cairsNumber As String = ""
        Dim cairsNumberPrevious As String = ""

        Dim cairsSet As Byte

        ' Despite its name, portArray holds distinct CAIRS numbers, not ports.
        Dim portArray As New List(Of String)
        Dim loop_array_index As Int32


        'Loop through the Cairs Number Table and extract the Cairs numbers in an array
        For Each rMain In dtReturn_Numbers.Rows
            ' Reading by field name string assumes the filtered table keeps the view's column
            ' names.
            cairsNumber = Trim(ObjectToCStr(rMain.Item(View.SwitchSyncNSetDeviceList.Fields.Number.ToString)))
            cairsSet = rMain.Item(View.SwitchSyncNSetDeviceList.Fields.Button_Number.ToString)
            ' Rows on button 2 or higher are ignored entirely and do not update
            ' cairsNumberPrevious, so only button 0 and 1 rows count toward the list.
            If cairsSet < 2 Then

                If cairsNumber <> "" Then
                    ' The adjacent-row check skips runs of the same number cheaply, and the
                    ' IndexOf check still keeps out numbers that reappear later.
                    If cairsNumber <> cairsNumberPrevious Then
                        If portArray.IndexOf(cairsNumber) = -1 Then
                            portArray.Add(cairsNumber)
                        End If
                    End If
                End If
                cairsNumberPrevious = cairsNumber
            End If
        Next


        'clear the number table in memory
        dtReturn_Numbers.Clear()

        'take out the switch numbers from the array not being used on the switch for the number range
        'This will leave all of the ports not in current switch for the number range
        For loop_array_index = 0 To portsOnNumberRangeFromSWITCH.Count - 1
            ' Each number reported for the switch range is taken out of the list. The list has no
            ' duplicates, so a single Remove clears a number completely.
            cairsNumber = portsOnNumberRangeFromSWITCH(loop_array_index)
            If portArray.IndexOf(cairsNumber) >= 0 Then

                ' After this loop portArray holds only numbers known in CAIRS and absent from the
                ' switch list. Example: CAIRS 100, 101, 102 and switch 101 leave 100 and 102.
                portArray.Remove(cairsNumber)

            End If
        Next


        'get the port ranges that are non-standard in SWITCH (1-2 or 3-5)
        Dim dtPortNumbers As Data.DataTable = Me.Do_PerformSetDeviceSync_CompareTables_FilterNumbersNOPortSets(dtSwitchSyncNSetDeviceList, optionalParameters, View.SwitchSyncNSetDeviceList.Fields.Port.ToString _
                                                                                                                    , View.SwitchSyncNSetDeviceList.Fields.Button_Number.ToString _
                                                                                                                    , View.SwitchSyncNSetDeviceList.Fields.Number.ToString _
                                                                                                                    )

        ' The remaining numbers select rows from the full input table through the Number column.
        dtReturn_Ports = Me.Do_PerformSetDeviceSync_CompareTables_FilterPorts(dtSwitchSyncNSetDeviceList, portArray, View.SwitchSyncNSetDeviceList.Fields.Number.ToString)

        ' DataTable.Merge appends the no-port-set rows to the port-filtered rows, and updates
        ' matching rows instead when a primary key is defined.
        dtReturn_Ports.Merge(dtPortNumbers)

        Return dtReturn_Ports
    End Function


    ''' <summary>
    ''' Produces the table shown for one button by cleaning the set-device list and then keeping
    ''' only rows whose Button_Number equals buttonNumber.
    ''' </summary>
    Private Function Do_PerformSetDeviceSync_CleanDataForUI(ByVal p_modelState As Unique.Utilities.ModelState, ByVal dtSwitchSyncNSetDeviceList As Data.DataTable, ByVal buttonNumber As Byte) As Data.DataTable
        Dim dvc As New View.SwitchSyncNSetDeviceList
        Dim dtclean As Data.DataTable = Do_PerformSetDeviceSync_CompareTables_CleanCairsData(p_modelState, dtSwitchSyncNSetDeviceList, buttonNumber)
        Dim dvClean As DataView = New DataView(dtclean)
        ' Example: buttonNumber 2 builds the filter "Button_Number='2'" using the view's column
        ' name.
        Dim filter As String = dvc.Fn(View.SwitchSyncNSetDeviceList.Fields.Button_Number) & "='" & CStr(buttonNumber) & "'"
        dvClean.RowFilter = filter
        ' ToTable copies the filtered rows into a new table, leaving the cleaned table unchanged.
        Return dvClean.ToTable()
    End Function

#End Region

End Class
