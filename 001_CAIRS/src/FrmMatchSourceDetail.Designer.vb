Imports Infragistics.Win
Imports Unique.CAIRS.WPF
Imports Unique.Framework.Collect
Imports Unique.CAIRS.WPF.Areas.Collect
Imports Unique.CAIRS.WPF.Areas.DataMask

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmMatchSourceDetail
    Inherits FrmGenericEditDetails

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DockAreaPane1 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedLeft, New System.Guid("c1d36190-8254-4f41-bc17-b4f02e19a9f7"))
        Dim DockableControlPane1 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("e4e15237-9498-4c33-8a57-8ed9d2d09d2d"), New System.Guid("91c93362-a364-4d84-bf8e-22e1c1ae37ce"), 0, New System.Guid("c1d36190-8254-4f41-bc17-b4f02e19a9f7"), 0)
        Dim DockableControlPane2 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("7535482c-cc12-48ba-8472-8882d5e533cf"), New System.Guid("702f9892-8bdb-48e4-9b38-3900ab65cdfb"), -1, New System.Guid("c1d36190-8254-4f41-bc17-b4f02e19a9f7"), 1)
        Dim DockableControlPane3 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("597c581f-5ddf-422f-9c53-953a24027731"), New System.Guid("73ae9c94-18ed-4cb1-814f-022a530f062a"), 0, New System.Guid("c1d36190-8254-4f41-bc17-b4f02e19a9f7"), 0)
        Dim DockableGroupPane1 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("d479b147-0dae-4fdf-939e-c741b3a5a56f"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("c1d36190-8254-4f41-bc17-b4f02e19a9f7"), -1)
        Dim DockableGroupPane2 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("af55ccc1-8191-438f-8f48-02bab01f2dd7"), New System.Guid("00000000-0000-0000-0000-000000000000"), -1, New System.Guid("d479b147-0dae-4fdf-939e-c741b3a5a56f"), -1)
        Dim DockableControlPane17 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f5acfdbb-f452-40d1-9506-ca0edbb50463"), New System.Guid("695b1921-e3fe-44e8-81e3-5eb311a3d494"), 0, New System.Guid("af55ccc1-8191-438f-8f48-02bab01f2dd7"), 0)
        Dim DockableControlPane18 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f10ab3fb-5015-4325-9678-a933236f0672"), New System.Guid("a6789312-4527-4e7e-bb7b-47044ddc9fdb"), 0, New System.Guid("af55ccc1-8191-438f-8f48-02bab01f2dd7"), 1)
        Dim DockAreaPane2 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedTop, New System.Guid("0e0ef327-13db-48f3-bfd3-90056a623b07"))
        Dim DockableControlPane19 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("30f85a30-7b53-455e-863a-7e61c63dba05"), New System.Guid("e2fbb952-8270-48f0-89ec-ce427b9c5fd9"), 0, New System.Guid("0e0ef327-13db-48f3-bfd3-90056a623b07"), 1)
        Dim DockAreaPane3 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.DockedRight, New System.Guid("5e4bddc4-02b4-4029-aff1-616b40ed47b9"))
        Dim DockableGroupPane3 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("98a4dfa8-9780-4e66-a146-5d1d4bda3246"), New System.Guid("5dac51e6-a726-44fd-94e6-4ba57cb189cb"), -1, New System.Guid("5e4bddc4-02b4-4029-aff1-616b40ed47b9"), -1)
        Dim DockableControlPane14 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("5016a9a5-4836-47d2-b67a-44b0c77d5d19"), New System.Guid("329d9545-4383-419c-b55c-3337df901cbf"), -1, New System.Guid("98a4dfa8-9780-4e66-a146-5d1d4bda3246"), -1)
        Dim DockableControlPane15 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("5b25bda3-5b53-4768-a300-4b630069e245"), New System.Guid("c50aa137-521b-4673-81d1-6480e03cd585"), -1, New System.Guid("98a4dfa8-9780-4e66-a146-5d1d4bda3246"), -1)
        Dim DockableControlPane16 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("8815acec-27df-44fe-9464-00d89427dd7f"), New System.Guid("5dac51e6-a726-44fd-94e6-4ba57cb189cb"), -1, New System.Guid("98a4dfa8-9780-4e66-a146-5d1d4bda3246"), -1)
        Dim DockableGroupPane4 As Infragistics.Win.UltraWinDock.DockableGroupPane = New Infragistics.Win.UltraWinDock.DockableGroupPane(New System.Guid("d7ad09e0-113e-49a3-a499-4b6e63e09a56"), New System.Guid("938a2310-7970-496f-8652-d589bac75d21"), -1, New System.Guid("5e4bddc4-02b4-4029-aff1-616b40ed47b9"), -1)
        Dim DockableControlPane4 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("c3090e0c-ce74-41c0-8245-5238ecf78164"), New System.Guid("e2c2408d-6503-4208-85af-83c34d67ca4d"), 0, New System.Guid("d7ad09e0-113e-49a3-a499-4b6e63e09a56"), 0)
        Dim DockableControlPane5 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("19c26585-96a0-468f-a5ae-90f421961dee"), New System.Guid("741227cd-0983-48c7-89f6-73e86386fc5b"), -1, New System.Guid("d7ad09e0-113e-49a3-a499-4b6e63e09a56"), -1)
        Dim DockableControlPane6 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("39f3b0bd-1ed2-4c93-917a-b31de812e20e"), New System.Guid("d10271a9-9a64-4389-bfaa-efbdb929493f"), -1, New System.Guid("d7ad09e0-113e-49a3-a499-4b6e63e09a56"), -1)
        Dim DockableControlPane7 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("f82b2248-068c-4f5a-85f3-57b912c51cc6"), New System.Guid("e2c2408d-6503-4208-85af-83c34d67ca4d"), 1, New System.Guid("d7ad09e0-113e-49a3-a499-4b6e63e09a56"), 1)
        Dim DockableControlPane8 As Infragistics.Win.UltraWinDock.DockableControlPane = New Infragistics.Win.UltraWinDock.DockableControlPane(New System.Guid("d3db5179-7859-44ed-a7bf-6a40a437a3ba"), New System.Guid("938a2310-7970-496f-8652-d589bac75d21"), -1, New System.Guid("d7ad09e0-113e-49a3-a499-4b6e63e09a56"), 0)
        Dim DockAreaPane4 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("e2c2408d-6503-4208-85af-83c34d67ca4d"))
        Dim DockAreaPane5 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("73ae9c94-18ed-4cb1-814f-022a530f062a"))
        Dim DockAreaPane6 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("695b1921-e3fe-44e8-81e3-5eb311a3d494"))
        Dim DockAreaPane7 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("91c93362-a364-4d84-bf8e-22e1c1ae37ce"))
        Dim DockAreaPane8 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("702f9892-8bdb-48e4-9b38-3900ab65cdfb"))
        Dim DockAreaPane9 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("a6789312-4527-4e7e-bb7b-47044ddc9fdb"))
        Dim DockAreaPane10 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("329d9545-4383-419c-b55c-3337df901cbf"))
        Dim DockAreaPane11 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("c50aa137-521b-4673-81d1-6480e03cd585"))
        Dim DockAreaPane12 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("d10271a9-9a64-4389-bfaa-efbdb929493f"))
        Dim DockAreaPane13 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("5dac51e6-a726-44fd-94e6-4ba57cb189cb"))
        Dim DockAreaPane14 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("741227cd-0983-48c7-89f6-73e86386fc5b"))
        Dim DockAreaPane15 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("e2fbb952-8270-48f0-89ec-ce427b9c5fd9"))
        Dim DockAreaPane16 As Infragistics.Win.UltraWinDock.DockAreaPane = New Infragistics.Win.UltraWinDock.DockAreaPane(Infragistics.Win.UltraWinDock.DockedLocation.Floating, New System.Guid("938a2310-7970-496f-8652-d589bac75d21"))
        Me.grpAMC = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost7 = New System.Windows.Forms.Integration.ElementHost()
        Me.MatchSourceControl1 = New Unique.CAIRS.WPF.Areas.Collect.MatchSourceControl()
        Me.amcMatchSource = New CAIRS.AddModifyDisplayControl()
        Me.grpCollectSource = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost8 = New System.Windows.Forms.Integration.ElementHost()
        Me.MatchCollectSource1 = New Unique.CAIRS.WPF.Areas.Collect.MatchCollectAssocControl()
        Me.grpPattern = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost2 = New System.Windows.Forms.Integration.ElementHost()
        Me.MatchPatternControl1 = New Unique.CAIRS.WPF.Areas.Collect.MatchPatternControl()
        Me.grpLine = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost3 = New System.Windows.Forms.Integration.ElementHost()
        Me.MatchLineControl1 = New Unique.CAIRS.WPF.Areas.Collect.MatchLineControl()
        Me.grpCriteria = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost4 = New System.Windows.Forms.Integration.ElementHost()
        Me.MatchCriteriaControl1 = New Unique.CAIRS.WPF.Areas.Collect.MatchCriteriaControl()
        Me.grpMatchRawData = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.MatchRawDataControl1 = New Unique.CAIRS.WPF.Areas.Collect.MatchRawDataControl()
        Me.grpProcessedData = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost9 = New System.Windows.Forms.Integration.ElementHost()
        Me.MatchProcessedDataControl1 = New Unique.CAIRS.WPF.Areas.Collect.MatchProcessedDataControl()
        Me.grpUnmatchedData = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost10 = New System.Windows.Forms.Integration.ElementHost()
        Me.MatchUnmatchedDataControl1 = New Unique.CAIRS.WPF.Areas.Collect.MatchUnmatchedDataControl()
        Me.grpRawErrorData = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost12 = New System.Windows.Forms.Integration.ElementHost()
        Me.MatchRawErrorDataControl1 = New Unique.CAIRS.WPF.Areas.Collect.MatchRawErrorDataControl()
        Me.grpFieldAssociation = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost5 = New System.Windows.Forms.Integration.ElementHost()
        Me.MatchFieldControl1 = New Unique.CAIRS.WPF.Areas.Collect.MatchFieldControl()
        Me.grpAdvancedFieldAssociation = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost13 = New System.Windows.Forms.Integration.ElementHost()
        Me.MatchIndirectFieldControl1 = New Unique.CAIRS.WPF.Areas.Collect.MatchIndirectFieldControl()
        Me.grpDisjointed = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost11 = New System.Windows.Forms.Integration.ElementHost()
        Me.MatchDisjointedRecordControl1 = New Unique.CAIRS.WPF.Areas.Collect.MatchDisjointedRecordControl()
        Me.grpMaskHelp = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ElementHost6 = New System.Windows.Forms.Integration.ElementHost()
        Me.MaskHelpInfoControl1 = New Unique.CAIRS.WPF.Areas.DataMask.MaskHelpInfoControl()
        Me.grpSearchRawData = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cntReportRawData = New CAIRS.GlobalReportControl()
        Me.UltraDockManager1 = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom = New Infragistics.Win.UltraWinDock.UnpinnedTabArea()
        Me._FrmGenericEditDetailsAutoHideControl = New Infragistics.Win.UltraWinDock.AutoHideControl()
        Me.WindowDockingArea17 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow2 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow3 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow4 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow5 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea16 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow6 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow14 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea15 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow7 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow8 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow9 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow10 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow11 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow12 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.DockableWindow13 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.WindowDockingArea14 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea11 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea9 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea8 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea7 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea2 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea4 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea3 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea6 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea10 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea13 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.WindowDockingArea5 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        CType(Me.grpAMC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAMC.SuspendLayout()
        CType(Me.grpCollectSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCollectSource.SuspendLayout()
        CType(Me.grpPattern, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPattern.SuspendLayout()
        CType(Me.grpLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLine.SuspendLayout()
        CType(Me.grpCriteria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCriteria.SuspendLayout()
        CType(Me.grpMatchRawData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMatchRawData.SuspendLayout()
        CType(Me.grpProcessedData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpProcessedData.SuspendLayout()
        CType(Me.grpUnmatchedData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUnmatchedData.SuspendLayout()
        CType(Me.grpRawErrorData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRawErrorData.SuspendLayout()
        CType(Me.grpFieldAssociation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFieldAssociation.SuspendLayout()
        CType(Me.grpAdvancedFieldAssociation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAdvancedFieldAssociation.SuspendLayout()
        CType(Me.grpDisjointed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDisjointed.SuspendLayout()
        CType(Me.grpMaskHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMaskHelp.SuspendLayout()
        CType(Me.grpSearchRawData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSearchRawData.SuspendLayout()
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WindowDockingArea17.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.DockableWindow2.SuspendLayout()
        Me.DockableWindow3.SuspendLayout()
        Me.DockableWindow4.SuspendLayout()
        Me.DockableWindow5.SuspendLayout()
        Me.WindowDockingArea16.SuspendLayout()
        Me.DockableWindow6.SuspendLayout()
        Me.DockableWindow14.SuspendLayout()
        Me.WindowDockingArea15.SuspendLayout()
        Me.DockableWindow7.SuspendLayout()
        Me.DockableWindow8.SuspendLayout()
        Me.DockableWindow9.SuspendLayout()
        Me.DockableWindow10.SuspendLayout()
        Me.DockableWindow11.SuspendLayout()
        Me.DockableWindow12.SuspendLayout()
        Me.DockableWindow13.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAMC
        '
        Me.grpAMC.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpAMC.Controls.Add(Me.ElementHost7)
        Me.grpAMC.Controls.Add(Me.amcMatchSource)
        Me.grpAMC.Location = New System.Drawing.Point(0, 19)
        Me.grpAMC.Name = "grpAMC"
        Me.grpAMC.Size = New System.Drawing.Size(525, 138)
        Me.grpAMC.TabIndex = 26
        Me.grpAMC.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost7
        '
        Me.ElementHost7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost7.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost7.Name = "ElementHost7"
        Me.ElementHost7.Size = New System.Drawing.Size(521, 133)
        Me.ElementHost7.TabIndex = 1
        Me.ElementHost7.Text = "ElementHost7"
        Me.ElementHost7.Child = Me.MatchSourceControl1
        '
        'amcMatchSource
        '
        Me.amcMatchSource.BackColor = System.Drawing.Color.White
        Me.amcMatchSource.BannerImage = Nothing
        Me.amcMatchSource.BannerLabelText = Nothing
        Me.amcMatchSource.BannerVisible = False
        Me.amcMatchSource.Caption = Nothing
        Me.amcMatchSource.DefaultCustomDisplayDataset = Nothing
        Me.amcMatchSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcMatchSource.DontRetrieveDropDown = Nothing
        Me.amcMatchSource.IsValidateParticularFields = False
        Me.amcMatchSource.Location = New System.Drawing.Point(2, 3)
        Me.amcMatchSource.LstLimitFieldVisibility = Nothing
        Me.amcMatchSource.MetaEditManager = Nothing
        Me.amcMatchSource.ModelState = Nothing
        Me.amcMatchSource.Name = "amcMatchSource"
        Me.amcMatchSource.ShowBannerCaption = False
        Me.amcMatchSource.ShowCaption = False
        Me.amcMatchSource.ShowCardView = True
        Me.amcMatchSource.ShowImageSelectorOnByteField = True
        Me.amcMatchSource.Size = New System.Drawing.Size(521, 133)
        Me.amcMatchSource.SkipLoadIndicator = False
        Me.amcMatchSource.SuspendDisplayCustomizationChangeSaving = False
        Me.amcMatchSource.TabIndex = 0
        Me.amcMatchSource.Visible = False
        '
        'grpCollectSource
        '
        Me.grpCollectSource.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpCollectSource.Controls.Add(Me.ElementHost8)
        Me.grpCollectSource.Location = New System.Drawing.Point(0, 19)
        Me.grpCollectSource.Name = "grpCollectSource"
        Me.grpCollectSource.Size = New System.Drawing.Size(525, 46)
        Me.grpCollectSource.TabIndex = 35
        Me.grpCollectSource.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost8
        '
        Me.ElementHost8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost8.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost8.Name = "ElementHost8"
        Me.ElementHost8.Size = New System.Drawing.Size(521, 41)
        Me.ElementHost8.TabIndex = 0
        Me.ElementHost8.Text = "ElementHost8"
        Me.ElementHost8.Child = Me.MatchCollectSource1
        '
        'grpPattern
        '
        Me.grpPattern.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpPattern.Controls.Add(Me.ElementHost2)
        Me.grpPattern.Location = New System.Drawing.Point(0, 19)
        Me.grpPattern.Name = "grpPattern"
        Me.grpPattern.Size = New System.Drawing.Size(525, 249)
        Me.grpPattern.TabIndex = 28
        Me.grpPattern.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost2
        '
        Me.ElementHost2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost2.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost2.Name = "ElementHost2"
        Me.ElementHost2.Size = New System.Drawing.Size(521, 244)
        Me.ElementHost2.TabIndex = 0
        Me.ElementHost2.Text = "ElementHost2"
        Me.ElementHost2.Child = Me.MatchPatternControl1
        '
        'grpLine
        '
        Me.grpLine.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpLine.Controls.Add(Me.ElementHost3)
        Me.grpLine.Location = New System.Drawing.Point(0, 19)
        Me.grpLine.Name = "grpLine"
        Me.grpLine.Size = New System.Drawing.Size(525, 73)
        Me.grpLine.TabIndex = 29
        Me.grpLine.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost3
        '
        Me.ElementHost3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost3.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost3.Name = "ElementHost3"
        Me.ElementHost3.Size = New System.Drawing.Size(521, 68)
        Me.ElementHost3.TabIndex = 0
        Me.ElementHost3.Text = "ElementHost3"
        Me.ElementHost3.Child = Me.MatchLineControl1
        '
        'grpCriteria
        '
        Me.grpCriteria.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpCriteria.Controls.Add(Me.ElementHost4)
        Me.grpCriteria.Location = New System.Drawing.Point(0, 19)
        Me.grpCriteria.Name = "grpCriteria"
        Me.grpCriteria.Size = New System.Drawing.Size(525, 67)
        Me.grpCriteria.TabIndex = 30
        Me.grpCriteria.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost4
        '
        Me.ElementHost4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost4.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost4.Name = "ElementHost4"
        Me.ElementHost4.Size = New System.Drawing.Size(521, 62)
        Me.ElementHost4.TabIndex = 0
        Me.ElementHost4.Text = "ElementHost4"
        Me.ElementHost4.Child = Me.MatchCriteriaControl1
        '
        'grpMatchRawData
        '
        Me.grpMatchRawData.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpMatchRawData.Controls.Add(Me.ElementHost1)
        Me.grpMatchRawData.Location = New System.Drawing.Point(0, 19)
        Me.grpMatchRawData.Name = "grpMatchRawData"
        Me.grpMatchRawData.Size = New System.Drawing.Size(697, 176)
        Me.grpMatchRawData.TabIndex = 27
        Me.grpMatchRawData.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(693, 171)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.MatchRawDataControl1
        '
        'grpProcessedData
        '
        Me.grpProcessedData.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpProcessedData.Controls.Add(Me.ElementHost9)
        Me.grpProcessedData.Location = New System.Drawing.Point(0, 19)
        Me.grpProcessedData.Name = "grpProcessedData"
        Me.grpProcessedData.Size = New System.Drawing.Size(697, 108)
        Me.grpProcessedData.TabIndex = 32
        Me.grpProcessedData.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost9
        '
        Me.ElementHost9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost9.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost9.Name = "ElementHost9"
        Me.ElementHost9.Size = New System.Drawing.Size(693, 103)
        Me.ElementHost9.TabIndex = 0
        Me.ElementHost9.Text = "ElementHost9"
        Me.ElementHost9.Child = Me.MatchProcessedDataControl1
        '
        'grpUnmatchedData
        '
        Me.grpUnmatchedData.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpUnmatchedData.Controls.Add(Me.ElementHost10)
        Me.grpUnmatchedData.Location = New System.Drawing.Point(0, 19)
        Me.grpUnmatchedData.Name = "grpUnmatchedData"
        Me.grpUnmatchedData.Size = New System.Drawing.Size(697, 108)
        Me.grpUnmatchedData.TabIndex = 27
        Me.grpUnmatchedData.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost10
        '
        Me.ElementHost10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost10.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost10.Name = "ElementHost10"
        Me.ElementHost10.Size = New System.Drawing.Size(693, 103)
        Me.ElementHost10.TabIndex = 0
        Me.ElementHost10.Text = "ElementHost10"
        Me.ElementHost10.Child = Me.MatchUnmatchedDataControl1
        '
        'grpRawErrorData
        '
        Me.grpRawErrorData.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpRawErrorData.Controls.Add(Me.ElementHost12)
        Me.grpRawErrorData.Location = New System.Drawing.Point(0, 19)
        Me.grpRawErrorData.Name = "grpRawErrorData"
        Me.grpRawErrorData.Size = New System.Drawing.Size(689, 108)
        Me.grpRawErrorData.TabIndex = 28
        Me.grpRawErrorData.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost12
        '
        Me.ElementHost12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost12.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost12.Name = "ElementHost12"
        Me.ElementHost12.Size = New System.Drawing.Size(685, 103)
        Me.ElementHost12.TabIndex = 0
        Me.ElementHost12.Text = "ElementHost12"
        Me.ElementHost12.Child = Me.MatchRawErrorDataControl1
        '
        'grpFieldAssociation
        '
        Me.grpFieldAssociation.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpFieldAssociation.Controls.Add(Me.ElementHost5)
        Me.grpFieldAssociation.Location = New System.Drawing.Point(0, 19)
        Me.grpFieldAssociation.Name = "grpFieldAssociation"
        Me.grpFieldAssociation.Size = New System.Drawing.Size(697, 287)
        Me.grpFieldAssociation.TabIndex = 31
        Me.grpFieldAssociation.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost5
        '
        Me.ElementHost5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost5.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost5.Name = "ElementHost5"
        Me.ElementHost5.Size = New System.Drawing.Size(693, 282)
        Me.ElementHost5.TabIndex = 0
        Me.ElementHost5.Text = "ElementHost5"
        Me.ElementHost5.Child = Me.MatchFieldControl1
        '
        'grpAdvancedFieldAssociation
        '
        Me.grpAdvancedFieldAssociation.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpAdvancedFieldAssociation.Controls.Add(Me.ElementHost13)
        Me.grpAdvancedFieldAssociation.Location = New System.Drawing.Point(0, 19)
        Me.grpAdvancedFieldAssociation.Name = "grpAdvancedFieldAssociation"
        Me.grpAdvancedFieldAssociation.Size = New System.Drawing.Size(697, 287)
        Me.grpAdvancedFieldAssociation.TabIndex = 32
        Me.grpAdvancedFieldAssociation.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost13
        '
        Me.ElementHost13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost13.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost13.Name = "ElementHost13"
        Me.ElementHost13.Size = New System.Drawing.Size(693, 282)
        Me.ElementHost13.TabIndex = 0
        Me.ElementHost13.Text = "ElementHost13"
        Me.ElementHost13.Child = Me.MatchIndirectFieldControl1
        '
        'grpDisjointed
        '
        Me.grpDisjointed.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpDisjointed.Controls.Add(Me.ElementHost11)
        Me.grpDisjointed.Location = New System.Drawing.Point(0, 19)
        Me.grpDisjointed.Name = "grpDisjointed"
        Me.grpDisjointed.Size = New System.Drawing.Size(689, 108)
        Me.grpDisjointed.TabIndex = 32
        Me.grpDisjointed.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost11
        '
        Me.ElementHost11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost11.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost11.Name = "ElementHost11"
        Me.ElementHost11.Size = New System.Drawing.Size(685, 103)
        Me.ElementHost11.TabIndex = 0
        Me.ElementHost11.Text = "ElementHost11"
        Me.ElementHost11.Child = Me.MatchDisjointedRecordControl1
        '
        'grpMaskHelp
        '
        Me.grpMaskHelp.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpMaskHelp.Controls.Add(Me.ElementHost6)
        Me.grpMaskHelp.Location = New System.Drawing.Point(0, 19)
        Me.grpMaskHelp.Name = "grpMaskHelp"
        Me.grpMaskHelp.Size = New System.Drawing.Size(689, 287)
        Me.grpMaskHelp.TabIndex = 31
        Me.grpMaskHelp.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'ElementHost6
        '
        Me.ElementHost6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost6.Location = New System.Drawing.Point(2, 3)
        Me.ElementHost6.Name = "ElementHost6"
        Me.ElementHost6.Size = New System.Drawing.Size(685, 282)
        Me.ElementHost6.TabIndex = 0
        Me.ElementHost6.Text = "ElementHost6"
        Me.ElementHost6.Child = Me.MaskHelpInfoControl1
        '
        'grpSearchRawData
        '
        Me.grpSearchRawData.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSquare
        Me.grpSearchRawData.Controls.Add(Me.cntReportRawData)
        Me.grpSearchRawData.Location = New System.Drawing.Point(0, 19)
        Me.grpSearchRawData.Name = "grpSearchRawData"
        Me.grpSearchRawData.Size = New System.Drawing.Size(697, 287)
        Me.grpSearchRawData.TabIndex = 28
        Me.grpSearchRawData.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'cntReportRawData
        '
        Me.cntReportRawData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntReportRawData.Location = New System.Drawing.Point(2, 3)
        Me.cntReportRawData.Name = "cntReportRawData"
        Me.cntReportRawData.Size = New System.Drawing.Size(693, 282)
        Me.cntReportRawData.TabIndex = 0
        '
        'UltraDockManager1
        '
        Me.UltraDockManager1.AnimationSpeed = Infragistics.Win.UltraWinDock.AnimationSpeed.VeryFast
        Me.UltraDockManager1.CaptionStyle = Infragistics.Win.UltraWinDock.CaptionStyle.SmallText
        Me.UltraDockManager1.CompressUnpinnedTabs = False
        DockAreaPane1.DockedBefore = New System.Guid("0e0ef327-13db-48f3-bfd3-90056a623b07")
        DockAreaPane1.FloatingLocation = New System.Drawing.Point(1676, 420)
        DockableControlPane1.Control = Me.grpAMC
        DockableControlPane1.OriginalControlBounds = New System.Drawing.Rectangle(12, 12, 364, 170)
        DockableControlPane1.Size = New System.Drawing.Size(38, 70)
        DockableControlPane1.Text = "Match Source"
        DockableControlPane2.Control = Me.grpCollectSource
        DockableControlPane2.OriginalControlBounds = New System.Drawing.Rectangle(166, 88, 317, 534)
        DockableControlPane2.Size = New System.Drawing.Size(100, 29)
        DockableControlPane2.Text = "Related Collection Sources"
        DockableControlPane3.Control = Me.grpPattern
        DockableControlPane3.OriginalControlBounds = New System.Drawing.Rectangle(12, 188, 393, 170)
        DockableControlPane3.Size = New System.Drawing.Size(100, 120)
        DockableControlPane3.Text = "Match Pattern"
        DockableGroupPane1.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockableControlPane17.Control = Me.grpLine
        DockableControlPane17.OriginalControlBounds = New System.Drawing.Rectangle(459, 405, 364, 170)
        DockableControlPane17.Size = New System.Drawing.Size(100, 60)
        DockableControlPane17.Text = "Pattern Line Definition"
        DockableControlPane18.Control = Me.grpCriteria
        DockableControlPane18.OriginalControlBounds = New System.Drawing.Rectangle(8, 536, 364, 146)
        DockableControlPane18.Size = New System.Drawing.Size(95, 57)
        DockableControlPane18.Text = "Line Criteria"
        DockableGroupPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane17, DockableControlPane18})
        DockableGroupPane2.SelectedTabIndex = 1
        DockableGroupPane2.Size = New System.Drawing.Size(100, 60)
        DockableGroupPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane2})
        DockableGroupPane1.Size = New System.Drawing.Size(100, 82)
        DockAreaPane1.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane1, DockableControlPane2, DockableControlPane3, DockableGroupPane1})
        DockAreaPane1.SelectedTabIndex = 3
        DockAreaPane1.Size = New System.Drawing.Size(525, 688)
        DockAreaPane2.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane2.DockedBefore = New System.Guid("5e4bddc4-02b4-4029-aff1-616b40ed47b9")
        DockAreaPane2.FloatingLocation = New System.Drawing.Point(2045, 113)
        DockableControlPane19.Control = Me.grpMatchRawData
        DockableControlPane19.OriginalControlBounds = New System.Drawing.Rectangle(392, 15, 769, 97)
        DockableControlPane19.Size = New System.Drawing.Size(100, 100)
        DockableControlPane19.Text = "Raw Data"
        DockAreaPane2.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane19})
        DockAreaPane2.Size = New System.Drawing.Size(697, 195)
        DockAreaPane3.DockedBefore = New System.Guid("e2c2408d-6503-4208-85af-83c34d67ca4d")
        DockAreaPane3.FloatingLocation = New System.Drawing.Point(2585, 443)
        DockableGroupPane3.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockableControlPane14.Control = Me.grpProcessedData
        DockableControlPane14.OriginalControlBounds = New System.Drawing.Rectangle(269, 133, 689, 444)
        DockableControlPane14.Size = New System.Drawing.Size(100, 185)
        DockableControlPane14.Text = "Processed Data"
        DockableControlPane15.Control = Me.grpUnmatchedData
        DockableControlPane15.OriginalControlBounds = New System.Drawing.Rectangle(347, 286, 533, 138)
        DockableControlPane15.Size = New System.Drawing.Size(100, 100)
        DockableControlPane15.Text = "Unmatched Data"
        DockableControlPane16.Control = Me.grpRawErrorData
        DockableControlPane16.OriginalControlBounds = New System.Drawing.Rectangle(269, 301, 689, 108)
        DockableControlPane16.Size = New System.Drawing.Size(100, 100)
        DockableControlPane16.Text = "Error Data"
        DockableGroupPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane14, DockableControlPane15, DockableControlPane16})
        DockableGroupPane3.Size = New System.Drawing.Size(100, 185)
        DockableGroupPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockableControlPane4.Control = Me.grpFieldAssociation
        DockableControlPane4.OriginalControlBounds = New System.Drawing.Rectangle(797, 134, 364, 170)
        DockableControlPane4.Size = New System.Drawing.Size(100, 100)
        DockableControlPane4.Text = "Field Association"
        DockableControlPane5.Control = Me.grpAdvancedFieldAssociation
        DockableControlPane5.OriginalControlBounds = New System.Drawing.Rectangle(269, 212, 689, 287)
        DockableControlPane5.Size = New System.Drawing.Size(100, 100)
        DockableControlPane5.Text = "Indirect Field Association"
        DockableControlPane6.Control = Me.grpDisjointed
        DockableControlPane6.OriginalControlBounds = New System.Drawing.Rectangle(269, 212, 689, 287)
        DockableControlPane6.Size = New System.Drawing.Size(100, 100)
        DockableControlPane6.Text = "Disjointed Records"
        DockableControlPane7.Control = Me.grpMaskHelp
        DockableControlPane7.OriginalControlBounds = New System.Drawing.Rectangle(430, 288, 325, 134)
        DockableControlPane7.Size = New System.Drawing.Size(100, 100)
        DockableControlPane7.Text = "Mask Help"
        DockableControlPane8.Control = Me.grpSearchRawData
        DockableControlPane8.OriginalControlBounds = New System.Drawing.Rectangle(269, 267, 783, 251)
        DockableControlPane8.Size = New System.Drawing.Size(100, 100)
        DockableControlPane8.Text = "Search Raw Data"
        DockableGroupPane4.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableControlPane4, DockableControlPane5, DockableControlPane6, DockableControlPane7, DockableControlPane8})
        DockableGroupPane4.Size = New System.Drawing.Size(135, 403)
        DockAreaPane3.Panes.AddRange(New Infragistics.Win.UltraWinDock.DockablePaneBase() {DockableGroupPane3, DockableGroupPane4})
        DockAreaPane3.Size = New System.Drawing.Size(697, 488)
        DockAreaPane3.UnfilledSize = New System.Drawing.Size(554, 488)
        DockAreaPane4.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane4.DockedBefore = New System.Guid("73ae9c94-18ed-4cb1-814f-022a530f062a")
        DockAreaPane4.FloatingLocation = New System.Drawing.Point(2585, 443)
        DockAreaPane4.Size = New System.Drawing.Size(619, 507)
        DockAreaPane5.DockedBefore = New System.Guid("695b1921-e3fe-44e8-81e3-5eb311a3d494")
        DockAreaPane5.FloatingLocation = New System.Drawing.Point(1787, 485)
        DockAreaPane5.Size = New System.Drawing.Size(404, 186)
        DockAreaPane5.UnfilledSize = New System.Drawing.Size(409, 383)
        DockAreaPane6.DockedBefore = New System.Guid("91c93362-a364-4d84-bf8e-22e1c1ae37ce")
        DockAreaPane6.FloatingLocation = New System.Drawing.Point(1798, 497)
        DockAreaPane6.Size = New System.Drawing.Size(245, 147)
        DockAreaPane6.UnfilledSize = New System.Drawing.Size(576, 118)
        DockAreaPane7.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane7.DockedBefore = New System.Guid("702f9892-8bdb-48e4-9b38-3900ab65cdfb")
        DockAreaPane7.FloatingLocation = New System.Drawing.Point(1676, 420)
        DockAreaPane7.Size = New System.Drawing.Size(327, 128)
        DockAreaPane8.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane8.DockedBefore = New System.Guid("a6789312-4527-4e7e-bb7b-47044ddc9fdb")
        DockAreaPane8.FloatingLocation = New System.Drawing.Point(1835, 281)
        DockAreaPane8.Size = New System.Drawing.Size(278, 379)
        DockAreaPane8.UnfilledSize = New System.Drawing.Size(554, 578)
        DockAreaPane9.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.TabGroup
        DockAreaPane9.DockedBefore = New System.Guid("329d9545-4383-419c-b55c-3337df901cbf")
        DockAreaPane9.FloatingLocation = New System.Drawing.Point(1907, 766)
        DockAreaPane9.Size = New System.Drawing.Size(303, 148)
        DockAreaPane10.DockedBefore = New System.Guid("c50aa137-521b-4673-81d1-6480e03cd585")
        DockAreaPane10.FloatingLocation = New System.Drawing.Point(2374, 481)
        DockAreaPane10.Size = New System.Drawing.Size(496, 296)
        DockAreaPane11.DockedBefore = New System.Guid("d10271a9-9a64-4389-bfaa-efbdb929493f")
        DockAreaPane11.FloatingLocation = New System.Drawing.Point(2433, 388)
        DockAreaPane11.Size = New System.Drawing.Size(493, 165)
        DockAreaPane12.DockedBefore = New System.Guid("5dac51e6-a726-44fd-94e6-4ba57cb189cb")
        DockAreaPane12.FloatingLocation = New System.Drawing.Point(2396, 595)
        DockAreaPane12.Size = New System.Drawing.Size(456, 251)
        DockAreaPane13.DockedBefore = New System.Guid("741227cd-0983-48c7-89f6-73e86386fc5b")
        DockAreaPane13.FloatingLocation = New System.Drawing.Point(4272, 368)
        DockAreaPane13.Size = New System.Drawing.Size(731, 360)
        DockAreaPane14.DockedBefore = New System.Guid("e2fbb952-8270-48f0-89ec-ce427b9c5fd9")
        DockAreaPane14.FloatingLocation = New System.Drawing.Point(2974, 668)
        DockAreaPane14.Size = New System.Drawing.Size(634, 263)
        DockAreaPane15.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane15.DockedBefore = New System.Guid("938a2310-7970-496f-8652-d589bac75d21")
        DockAreaPane15.FloatingLocation = New System.Drawing.Point(2853, 201)
        DockAreaPane15.Size = New System.Drawing.Size(400, 105)
        DockAreaPane16.ChildPaneStyle = Infragistics.Win.UltraWinDock.ChildPaneStyle.HorizontalSplit
        DockAreaPane16.FloatingLocation = New System.Drawing.Point(2825, 564)
        DockAreaPane16.Size = New System.Drawing.Size(609, 228)
        Me.UltraDockManager1.DockAreas.AddRange(New Infragistics.Win.UltraWinDock.DockAreaPane() {DockAreaPane1, DockAreaPane2, DockAreaPane3, DockAreaPane4, DockAreaPane5, DockAreaPane6, DockAreaPane7, DockAreaPane8, DockAreaPane9, DockAreaPane10, DockAreaPane11, DockAreaPane12, DockAreaPane13, DockAreaPane14, DockAreaPane15, DockAreaPane16})
        Me.UltraDockManager1.DragWindowStyle = Infragistics.Win.UltraWinDock.DragWindowStyle.LayeredWindow
        Me.UltraDockManager1.HostControl = Me
        Me.UltraDockManager1.LayoutStyle = Infragistics.Win.UltraWinDock.DockAreaLayoutStyle.SnapToAdjacentPanes
        Me.UltraDockManager1.UnpinnedTabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005
        Me.UltraDockManager1.WindowStyle = Infragistics.Win.UltraWinDock.WindowStyle.Office2007Dock
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaLeft
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Name = "_FrmGenericEditDetailsUnpinnedTabAreaLeft"
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.Size = New System.Drawing.Size(0, 688)
        Me._FrmGenericEditDetailsUnpinnedTabAreaLeft.TabIndex = 21
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaRight
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Dock = System.Windows.Forms.DockStyle.Right
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Location = New System.Drawing.Point(1227, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Name = "_FrmGenericEditDetailsUnpinnedTabAreaRight"
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.Size = New System.Drawing.Size(0, 688)
        Me._FrmGenericEditDetailsUnpinnedTabAreaRight.TabIndex = 22
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaTop
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Dock = System.Windows.Forms.DockStyle.Top
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Name = "_FrmGenericEditDetailsUnpinnedTabAreaTop"
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.Size = New System.Drawing.Size(1227, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaTop.TabIndex = 23
        '
        '_FrmGenericEditDetailsUnpinnedTabAreaBottom
        '
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Location = New System.Drawing.Point(0, 688)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Name = "_FrmGenericEditDetailsUnpinnedTabAreaBottom"
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.Size = New System.Drawing.Size(1227, 0)
        Me._FrmGenericEditDetailsUnpinnedTabAreaBottom.TabIndex = 24
        '
        '_FrmGenericEditDetailsAutoHideControl
        '
        Me._FrmGenericEditDetailsAutoHideControl.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._FrmGenericEditDetailsAutoHideControl.Location = New System.Drawing.Point(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.Name = "_FrmGenericEditDetailsAutoHideControl"
        Me._FrmGenericEditDetailsAutoHideControl.Owner = Me.UltraDockManager1
        Me._FrmGenericEditDetailsAutoHideControl.Size = New System.Drawing.Size(0, 0)
        Me._FrmGenericEditDetailsAutoHideControl.TabIndex = 25
        '
        'WindowDockingArea17
        '
        Me.WindowDockingArea17.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea17.Controls.Add(Me.DockableWindow2)
        Me.WindowDockingArea17.Controls.Add(Me.DockableWindow3)
        Me.WindowDockingArea17.Controls.Add(Me.DockableWindow4)
        Me.WindowDockingArea17.Controls.Add(Me.DockableWindow5)
        Me.WindowDockingArea17.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea17.Location = New System.Drawing.Point(0, 0)
        Me.WindowDockingArea17.Name = "WindowDockingArea17"
        Me.WindowDockingArea17.Owner = Me.UltraDockManager1
        Me.WindowDockingArea17.Size = New System.Drawing.Size(530, 688)
        Me.WindowDockingArea17.TabIndex = 0
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.grpAMC)
        Me.DockableWindow1.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.UltraDockManager1
        Me.DockableWindow1.Size = New System.Drawing.Size(525, 157)
        Me.DockableWindow1.TabIndex = 26
        '
        'DockableWindow2
        '
        Me.DockableWindow2.Controls.Add(Me.grpCollectSource)
        Me.DockableWindow2.Location = New System.Drawing.Point(0, 162)
        Me.DockableWindow2.Name = "DockableWindow2"
        Me.DockableWindow2.Owner = Me.UltraDockManager1
        Me.DockableWindow2.Size = New System.Drawing.Size(525, 65)
        Me.DockableWindow2.TabIndex = 27
        '
        'DockableWindow3
        '
        Me.DockableWindow3.Controls.Add(Me.grpPattern)
        Me.DockableWindow3.Location = New System.Drawing.Point(0, 232)
        Me.DockableWindow3.Name = "DockableWindow3"
        Me.DockableWindow3.Owner = Me.UltraDockManager1
        Me.DockableWindow3.Size = New System.Drawing.Size(525, 268)
        Me.DockableWindow3.TabIndex = 28
        '
        'DockableWindow4
        '
        Me.DockableWindow4.Controls.Add(Me.grpLine)
        Me.DockableWindow4.Location = New System.Drawing.Point(0, 505)
        Me.DockableWindow4.Name = "DockableWindow4"
        Me.DockableWindow4.Owner = Me.UltraDockManager1
        Me.DockableWindow4.Size = New System.Drawing.Size(525, 92)
        Me.DockableWindow4.TabIndex = 29
        '
        'DockableWindow5
        '
        Me.DockableWindow5.Controls.Add(Me.grpCriteria)
        Me.DockableWindow5.Location = New System.Drawing.Point(0, 602)
        Me.DockableWindow5.Name = "DockableWindow5"
        Me.DockableWindow5.Owner = Me.UltraDockManager1
        Me.DockableWindow5.Size = New System.Drawing.Size(525, 86)
        Me.DockableWindow5.TabIndex = 30
        '
        'WindowDockingArea16
        '
        Me.WindowDockingArea16.Controls.Add(Me.DockableWindow6)
        Me.WindowDockingArea16.Dock = System.Windows.Forms.DockStyle.Top
        Me.WindowDockingArea16.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea16.Location = New System.Drawing.Point(530, 0)
        Me.WindowDockingArea16.Name = "WindowDockingArea16"
        Me.WindowDockingArea16.Owner = Me.UltraDockManager1
        Me.WindowDockingArea16.Size = New System.Drawing.Size(697, 200)
        Me.WindowDockingArea16.TabIndex = 0
        '
        'DockableWindow6
        '
        Me.DockableWindow6.Controls.Add(Me.grpMatchRawData)
        Me.DockableWindow6.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow6.Name = "DockableWindow6"
        Me.DockableWindow6.Owner = Me.UltraDockManager1
        Me.DockableWindow6.Size = New System.Drawing.Size(697, 195)
        Me.DockableWindow6.TabIndex = 31
        '
        'DockableWindow14
        '
        Me.DockableWindow14.Controls.Add(Me.grpProcessedData)
        Me.DockableWindow14.Location = New System.Drawing.Point(0, 0)
        Me.DockableWindow14.Name = "DockableWindow14"
        Me.DockableWindow14.Owner = Me.UltraDockManager1
        Me.DockableWindow14.Size = New System.Drawing.Size(697, 129)
        Me.DockableWindow14.TabIndex = 32
        '
        'WindowDockingArea15
        '
        Me.WindowDockingArea15.Controls.Add(Me.DockableWindow7)
        Me.WindowDockingArea15.Controls.Add(Me.DockableWindow8)
        Me.WindowDockingArea15.Controls.Add(Me.DockableWindow9)
        Me.WindowDockingArea15.Controls.Add(Me.DockableWindow10)
        Me.WindowDockingArea15.Controls.Add(Me.DockableWindow11)
        Me.WindowDockingArea15.Controls.Add(Me.DockableWindow12)
        Me.WindowDockingArea15.Controls.Add(Me.DockableWindow13)
        Me.WindowDockingArea15.Controls.Add(Me.DockableWindow14)
        Me.WindowDockingArea15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea15.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea15.Location = New System.Drawing.Point(530, 200)
        Me.WindowDockingArea15.Name = "WindowDockingArea15"
        Me.WindowDockingArea15.Owner = Me.UltraDockManager1
        Me.WindowDockingArea15.Size = New System.Drawing.Size(697, 488)
        Me.WindowDockingArea15.TabIndex = 0
        '
        'DockableWindow7
        '
        Me.DockableWindow7.Controls.Add(Me.grpUnmatchedData)
        Me.DockableWindow7.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow7.Name = "DockableWindow7"
        Me.DockableWindow7.Owner = Me.UltraDockManager1
        Me.DockableWindow7.Size = New System.Drawing.Size(697, 129)
        Me.DockableWindow7.TabIndex = 33
        '
        'DockableWindow8
        '
        Me.DockableWindow8.Controls.Add(Me.grpRawErrorData)
        Me.DockableWindow8.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow8.Name = "DockableWindow8"
        Me.DockableWindow8.Owner = Me.UltraDockManager1
        Me.DockableWindow8.Size = New System.Drawing.Size(0, 0)
        Me.DockableWindow8.TabIndex = 34
        '
        'DockableWindow9
        '
        Me.DockableWindow9.Controls.Add(Me.grpFieldAssociation)
        Me.DockableWindow9.Location = New System.Drawing.Point(0, 157)
        Me.DockableWindow9.Name = "DockableWindow9"
        Me.DockableWindow9.Owner = Me.UltraDockManager1
        Me.DockableWindow9.Size = New System.Drawing.Size(697, 308)
        Me.DockableWindow9.TabIndex = 35
        '
        'DockableWindow10
        '
        Me.DockableWindow10.Controls.Add(Me.grpAdvancedFieldAssociation)
        Me.DockableWindow10.Location = New System.Drawing.Point(-10000, 157)
        Me.DockableWindow10.Name = "DockableWindow10"
        Me.DockableWindow10.Owner = Me.UltraDockManager1
        Me.DockableWindow10.Size = New System.Drawing.Size(697, 308)
        Me.DockableWindow10.TabIndex = 36
        '
        'DockableWindow11
        '
        Me.DockableWindow11.Controls.Add(Me.grpDisjointed)
        Me.DockableWindow11.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow11.Name = "DockableWindow11"
        Me.DockableWindow11.Owner = Me.UltraDockManager1
        Me.DockableWindow11.Size = New System.Drawing.Size(0, 0)
        Me.DockableWindow11.TabIndex = 37
        '
        'DockableWindow12
        '
        Me.DockableWindow12.Controls.Add(Me.grpMaskHelp)
        Me.DockableWindow12.Location = New System.Drawing.Point(-10000, 0)
        Me.DockableWindow12.Name = "DockableWindow12"
        Me.DockableWindow12.Owner = Me.UltraDockManager1
        Me.DockableWindow12.Size = New System.Drawing.Size(0, 0)
        Me.DockableWindow12.TabIndex = 38
        '
        'DockableWindow13
        '
        Me.DockableWindow13.Controls.Add(Me.grpSearchRawData)
        Me.DockableWindow13.Location = New System.Drawing.Point(-10000, 157)
        Me.DockableWindow13.Name = "DockableWindow13"
        Me.DockableWindow13.Owner = Me.UltraDockManager1
        Me.DockableWindow13.Size = New System.Drawing.Size(697, 308)
        Me.DockableWindow13.TabIndex = 39
        '
        'WindowDockingArea14
        '
        Me.WindowDockingArea14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea14.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea14.Name = "WindowDockingArea14"
        Me.WindowDockingArea14.Owner = Me.UltraDockManager1
        Me.WindowDockingArea14.Size = New System.Drawing.Size(619, 507)
        Me.WindowDockingArea14.TabIndex = 0
        '
        'WindowDockingArea11
        '
        Me.WindowDockingArea11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea11.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea11.Name = "WindowDockingArea11"
        Me.WindowDockingArea11.Owner = Me.UltraDockManager1
        Me.WindowDockingArea11.Size = New System.Drawing.Size(404, 186)
        Me.WindowDockingArea11.TabIndex = 0
        '
        'WindowDockingArea9
        '
        Me.WindowDockingArea9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea9.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea9.Name = "WindowDockingArea9"
        Me.WindowDockingArea9.Owner = Me.UltraDockManager1
        Me.WindowDockingArea9.Size = New System.Drawing.Size(245, 147)
        Me.WindowDockingArea9.TabIndex = 0
        '
        'WindowDockingArea8
        '
        Me.WindowDockingArea8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea8.Location = New System.Drawing.Point(538, 200)
        Me.WindowDockingArea8.Name = "WindowDockingArea8"
        Me.WindowDockingArea8.Owner = Me.UltraDockManager1
        Me.WindowDockingArea8.Size = New System.Drawing.Size(327, 128)
        Me.WindowDockingArea8.TabIndex = 26
        '
        'WindowDockingArea7
        '
        Me.WindowDockingArea7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea7.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea7.Name = "WindowDockingArea7"
        Me.WindowDockingArea7.Owner = Me.UltraDockManager1
        Me.WindowDockingArea7.Size = New System.Drawing.Size(278, 379)
        Me.WindowDockingArea7.TabIndex = 0
        '
        'WindowDockingArea2
        '
        Me.WindowDockingArea2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea2.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea2.Name = "WindowDockingArea2"
        Me.WindowDockingArea2.Owner = Me.UltraDockManager1
        Me.WindowDockingArea2.Size = New System.Drawing.Size(303, 148)
        Me.WindowDockingArea2.TabIndex = 0
        '
        'WindowDockingArea4
        '
        Me.WindowDockingArea4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea4.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea4.Name = "WindowDockingArea4"
        Me.WindowDockingArea4.Owner = Me.UltraDockManager1
        Me.WindowDockingArea4.Size = New System.Drawing.Size(496, 296)
        Me.WindowDockingArea4.TabIndex = 0
        '
        'WindowDockingArea3
        '
        Me.WindowDockingArea3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea3.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea3.Name = "WindowDockingArea3"
        Me.WindowDockingArea3.Owner = Me.UltraDockManager1
        Me.WindowDockingArea3.Size = New System.Drawing.Size(493, 165)
        Me.WindowDockingArea3.TabIndex = 0
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea1.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.UltraDockManager1
        Me.WindowDockingArea1.Size = New System.Drawing.Size(456, 251)
        Me.WindowDockingArea1.TabIndex = 0
        '
        'WindowDockingArea6
        '
        Me.WindowDockingArea6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea6.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea6.Name = "WindowDockingArea6"
        Me.WindowDockingArea6.Owner = Me.UltraDockManager1
        Me.WindowDockingArea6.Size = New System.Drawing.Size(731, 360)
        Me.WindowDockingArea6.TabIndex = 0
        '
        'WindowDockingArea10
        '
        Me.WindowDockingArea10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea10.Location = New System.Drawing.Point(538, 200)
        Me.WindowDockingArea10.Name = "WindowDockingArea10"
        Me.WindowDockingArea10.Owner = Me.UltraDockManager1
        Me.WindowDockingArea10.Size = New System.Drawing.Size(634, 263)
        Me.WindowDockingArea10.TabIndex = 0
        '
        'WindowDockingArea13
        '
        Me.WindowDockingArea13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea13.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea13.Name = "WindowDockingArea13"
        Me.WindowDockingArea13.Owner = Me.UltraDockManager1
        Me.WindowDockingArea13.Size = New System.Drawing.Size(400, 105)
        Me.WindowDockingArea13.TabIndex = 0
        '
        'WindowDockingArea5
        '
        Me.WindowDockingArea5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowDockingArea5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowDockingArea5.Location = New System.Drawing.Point(4, 4)
        Me.WindowDockingArea5.Name = "WindowDockingArea5"
        Me.WindowDockingArea5.Owner = Me.UltraDockManager1
        Me.WindowDockingArea5.Size = New System.Drawing.Size(609, 228)
        Me.WindowDockingArea5.TabIndex = 0
        '
        'FrmMatchSourceDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1227, 711)
        Me.Controls.Add(Me._FrmGenericEditDetailsAutoHideControl)
        Me.Controls.Add(Me.WindowDockingArea15)
        Me.Controls.Add(Me.WindowDockingArea16)
        Me.Controls.Add(Me.WindowDockingArea17)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaTop)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaRight)
        Me.Controls.Add(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmMatchSourceDetail"
        Me.Text = "FrmMatchSourceDetail"
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaLeft, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaRight, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaTop, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsUnpinnedTabAreaBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea17, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea16, 0)
        Me.Controls.SetChildIndex(Me.WindowDockingArea15, 0)
        Me.Controls.SetChildIndex(Me._FrmGenericEditDetailsAutoHideControl, 0)
        CType(Me.grpAMC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAMC.ResumeLayout(False)
        CType(Me.grpCollectSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCollectSource.ResumeLayout(False)
        CType(Me.grpPattern, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPattern.ResumeLayout(False)
        CType(Me.grpLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLine.ResumeLayout(False)
        CType(Me.grpCriteria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCriteria.ResumeLayout(False)
        CType(Me.grpMatchRawData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMatchRawData.ResumeLayout(False)
        CType(Me.grpProcessedData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpProcessedData.ResumeLayout(False)
        CType(Me.grpUnmatchedData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUnmatchedData.ResumeLayout(False)
        CType(Me.grpRawErrorData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRawErrorData.ResumeLayout(False)
        CType(Me.grpFieldAssociation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFieldAssociation.ResumeLayout(False)
        CType(Me.grpAdvancedFieldAssociation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAdvancedFieldAssociation.ResumeLayout(False)
        CType(Me.grpDisjointed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDisjointed.ResumeLayout(False)
        CType(Me.grpMaskHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMaskHelp.ResumeLayout(False)
        CType(Me.grpSearchRawData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSearchRawData.ResumeLayout(False)
        CType(Me.UltraDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WindowDockingArea17.ResumeLayout(False)
        Me.DockableWindow1.ResumeLayout(False)
        Me.DockableWindow2.ResumeLayout(False)
        Me.DockableWindow3.ResumeLayout(False)
        Me.DockableWindow4.ResumeLayout(False)
        Me.DockableWindow5.ResumeLayout(False)
        Me.WindowDockingArea16.ResumeLayout(False)
        Me.DockableWindow6.ResumeLayout(False)
        Me.DockableWindow14.ResumeLayout(False)
        Me.WindowDockingArea15.ResumeLayout(False)
        Me.DockableWindow7.ResumeLayout(False)
        Me.DockableWindow8.ResumeLayout(False)
        Me.DockableWindow9.ResumeLayout(False)
        Me.DockableWindow10.ResumeLayout(False)
        Me.DockableWindow11.ResumeLayout(False)
        Me.DockableWindow12.ResumeLayout(False)
        Me.DockableWindow13.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _FrmGenericEditDetailsAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _FrmGenericEditDetailsUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents grpAMC As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents amcMatchSource As AddModifyDisplayControl
    Friend WithEvents grpMatchRawData As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost1 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MatchRawDataControl1 As MatchRawDataControl
    Friend WithEvents grpLine As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpPattern As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost2 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MatchPatternControl1 As MatchPatternControl
    Friend WithEvents grpFieldAssociation As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpCriteria As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost3 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MatchLineControl1 As MatchLineControl
    Friend WithEvents ElementHost4 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MatchCriteriaControl1 As MatchCriteriaControl
    Friend WithEvents ElementHost5 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MatchFieldControl1 As MatchFieldControl
    Friend WithEvents grpMaskHelp As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost6 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MaskHelpInfoControl1 As Areas.DataMask.MaskHelpInfoControl
    Friend WithEvents ElementHost7 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MatchSourceControl1 As MatchSourceControl
    Friend WithEvents grpCollectSource As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost8 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MatchCollectSource1 As MatchCollectAssocControl
    Friend WithEvents grpProcessedData As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost9 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MatchProcessedDataControl1 As MatchProcessedDataControl
    Friend WithEvents grpUnmatchedData As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost10 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MatchUnmatchedDataControl1 As MatchUnmatchedDataControl
    Friend WithEvents grpDisjointed As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost11 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MatchDisjointedRecordControl1 As MatchDisjointedRecordControl
    Friend WithEvents grpRawErrorData As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost12 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MatchRawErrorDataControl1 As MatchRawErrorDataControl
    Friend WithEvents grpAdvancedFieldAssociation As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost13 As Global.System.Windows.Forms.Integration.ElementHost
    Friend MatchIndirectFieldControl1 As MatchIndirectFieldControl
    Friend WithEvents grpSearchRawData As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cntReportRawData As CAIRS.GlobalReportControl
    Friend WithEvents WindowDockingArea15 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow7 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow8 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow9 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow10 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow11 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow12 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow13 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea16 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow6 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow14 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea17 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow2 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow3 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow4 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents DockableWindow5 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea14 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea11 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea9 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea8 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea7 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea4 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea1 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea6 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea10 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea13 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea5 As Infragistics.Win.UltraWinDock.WindowDockingArea
End Class
