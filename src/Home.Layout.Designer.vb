Partial Class Home
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Home))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.LibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestSchedulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestCentresToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StudyCentresToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeePlansToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScholarshipsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommencementsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportNewAdminBatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnlineAcStatusToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NameCorrectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MergeSIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EApplicationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintHallticketToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FollowupsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MregCashCollectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestResultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistrationReversalToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NEFTACDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnrollmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeecalculatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BatchDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrengthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TRansfersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ForwardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApprovalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CountToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScholarshipsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintFeecalcSheetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintFormAckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CashDepositChallanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NEFTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NEFTModificationHistoryToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FollowupsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaytmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NEFTACFromRegNoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NEFTACFromENOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UPITransactionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UPIConfirmationEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinanceToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DepositSlipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerifyBankStmtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.STDifferenceDemandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateDirectInstToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintManualDepositSlipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DemandNoteMegacosmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistrationDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnrollmentDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeeduesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaymentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchoolDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.STRCollectionToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.STRFollowupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstrumentAcknowledgementReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnrollmentExportFullToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SMSDeliveryStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FollowupsToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectedNotJoinedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstrumentReturnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CorporateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportRegistrationDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportResultDataToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportFeeduesDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportPaymentsDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportValidationDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportConfirmationDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportFeedetailsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportTransferDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportAxisBankDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportNEFTModificationDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NEFTApprovalNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NEFTApprovalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BouncingInstrumentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BankCollectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.STDifferenceDemandToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportOnExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IASReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdmissionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportRegDataToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportResultDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportFullDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportFeedetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadTestscheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadTestResultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModifyTestScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PromotionalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransactionalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreResultAnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateCouponsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScholarshipsToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewExistingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportEnrolmentDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdminToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NameChangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelDuesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FPEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogoUploadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommunicationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateWalletToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelRegToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HallticketUserPassToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MissingHallticketToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NEFTApprovalToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeeplanCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CentreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MISToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinanceToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportRPIMasterDataToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RPIMasterDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1362, 21)
        Me.Panel1.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 722)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1362, 20)
        Me.Panel2.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 21)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(22, 701)
        Me.Panel3.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1338, 21)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(24, 701)
        Me.Panel4.TabIndex = 4
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.Panel7)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(22, 21)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1316, 701)
        Me.Panel5.TabIndex = 5
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Transparent
        Me.Panel7.Controls.Add(Me.LinkLabel4)
        Me.Panel7.Controls.Add(Me.LinkLabel3)
        Me.Panel7.Controls.Add(Me.LinkLabel2)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 28)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1316, 673)
        Me.Panel7.TabIndex = 2
        '
        'LinkLabel4
        '
        Me.LinkLabel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LinkLabel4.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel4.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.LinkLabel4.Location = New System.Drawing.Point(0, 604)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(1316, 23)
        Me.LinkLabel4.TabIndex = 3
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "Knowledge Base"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LinkLabel3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel3.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.LinkLabel3.Location = New System.Drawing.Point(0, 627)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(1316, 23)
        Me.LinkLabel3.TabIndex = 2
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "Release Notes"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LinkLabel2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.LinkLabel2.Location = New System.Drawing.Point(0, 650)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(1316, 23)
        Me.LinkLabel2.TabIndex = 1
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Download SOLRENOR QS"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.MenuStrip1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1316, 28)
        Me.Panel6.TabIndex = 1
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackgroundImage = CType(resources.GetObject("MenuStrip1.BackgroundImage"), System.Drawing.Image)
        Me.MenuStrip1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LibraryToolStripMenuItem, Me.RegistrationToolStripMenuItem, Me.EnrollmentToolStripMenuItem, Me.NEFTToolStripMenuItem, Me.FinanceToolStripMenuItem1, Me.ExportToolStripMenuItem, Me.ImportToolStripMenuItem, Me.FollowupsToolStripMenuItem2, Me.CorporateToolStripMenuItem, Me.AdminToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ExitToolStripMenuItem, Me.CentreToolStripMenuItem, Me.UserToolStripMenuItem, Me.MISToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1316, 27)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'LibraryToolStripMenuItem
        '
        Me.LibraryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TestSchedulesToolStripMenuItem, Me.TestCentresToolStripMenuItem1, Me.StudyCentresToolStripMenuItem1, Me.FeePlansToolStripMenuItem, Me.ScholarshipsToolStripMenuItem1, Me.ProgramsToolStripMenuItem, Me.CommencementsToolStripMenuItem, Me.OnlineAcStatusToolStripMenuItem1, Me.NameCorrectionToolStripMenuItem, Me.MergeSIDToolStripMenuItem})
        Me.LibraryToolStripMenuItem.Name = "LibraryToolStripMenuItem"
        Me.LibraryToolStripMenuItem.Size = New System.Drawing.Size(74, 23)
        Me.LibraryToolStripMenuItem.Text = "General"
        '
        'TestSchedulesToolStripMenuItem
        '
        Me.TestSchedulesToolStripMenuItem.Name = "TestSchedulesToolStripMenuItem"
        Me.TestSchedulesToolStripMenuItem.Size = New System.Drawing.Size(198, 24)
        Me.TestSchedulesToolStripMenuItem.Text = "Test Schedule"
        '
        'TestCentresToolStripMenuItem1
        '
        Me.TestCentresToolStripMenuItem1.Name = "TestCentresToolStripMenuItem1"
        Me.TestCentresToolStripMenuItem1.Size = New System.Drawing.Size(198, 24)
        Me.TestCentresToolStripMenuItem1.Text = "Test Centres"
        '
        'StudyCentresToolStripMenuItem1
        '
        Me.StudyCentresToolStripMenuItem1.Name = "StudyCentresToolStripMenuItem1"
        Me.StudyCentresToolStripMenuItem1.Size = New System.Drawing.Size(198, 24)
        Me.StudyCentresToolStripMenuItem1.Text = "Study Centres"
        '
        'FeePlansToolStripMenuItem
        '
        Me.FeePlansToolStripMenuItem.Name = "FeePlansToolStripMenuItem"
        Me.FeePlansToolStripMenuItem.Size = New System.Drawing.Size(198, 24)
        Me.FeePlansToolStripMenuItem.Text = "Fee Plans"
        '
        'ScholarshipsToolStripMenuItem1
        '
        Me.ScholarshipsToolStripMenuItem1.Name = "ScholarshipsToolStripMenuItem1"
        Me.ScholarshipsToolStripMenuItem1.Size = New System.Drawing.Size(198, 24)
        Me.ScholarshipsToolStripMenuItem1.Text = "Scholarships"
        '
        'ProgramsToolStripMenuItem
        '
        Me.ProgramsToolStripMenuItem.Name = "ProgramsToolStripMenuItem"
        Me.ProgramsToolStripMenuItem.Size = New System.Drawing.Size(198, 24)
        Me.ProgramsToolStripMenuItem.Text = "Programs"
        Me.ProgramsToolStripMenuItem.Visible = False
        '
        'CommencementsToolStripMenuItem
        '
        Me.CommencementsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportNewAdminBatch, Me.ViewToolStripMenuItem1})
        Me.CommencementsToolStripMenuItem.Name = "CommencementsToolStripMenuItem"
        Me.CommencementsToolStripMenuItem.Size = New System.Drawing.Size(198, 24)
        Me.CommencementsToolStripMenuItem.Text = "Commencements"
        '
        'ImportNewAdminBatch
        '
        Me.ImportNewAdminBatch.Name = "ImportNewAdminBatch"
        Me.ImportNewAdminBatch.Size = New System.Drawing.Size(217, 24)
        Me.ImportNewAdminBatch.Text = "Import New Batches"
        '
        'ViewToolStripMenuItem1
        '
        Me.ViewToolStripMenuItem1.Name = "ViewToolStripMenuItem1"
        Me.ViewToolStripMenuItem1.Size = New System.Drawing.Size(217, 24)
        Me.ViewToolStripMenuItem1.Text = "View New Batches"
        '
        'OnlineAcStatusToolStripMenuItem1
        '
        Me.OnlineAcStatusToolStripMenuItem1.Name = "OnlineAcStatusToolStripMenuItem1"
        Me.OnlineAcStatusToolStripMenuItem1.Size = New System.Drawing.Size(198, 24)
        Me.OnlineAcStatusToolStripMenuItem1.Text = "Online A/c Status"
        '
        'NameCorrectionToolStripMenuItem
        '
        Me.NameCorrectionToolStripMenuItem.Name = "NameCorrectionToolStripMenuItem"
        Me.NameCorrectionToolStripMenuItem.Size = New System.Drawing.Size(198, 24)
        Me.NameCorrectionToolStripMenuItem.Text = "Name Correction"
        '
        'MergeSIDToolStripMenuItem
        '
        Me.MergeSIDToolStripMenuItem.Name = "MergeSIDToolStripMenuItem"
        Me.MergeSIDToolStripMenuItem.Size = New System.Drawing.Size(198, 24)
        Me.MergeSIDToolStripMenuItem.Text = "Merge SID"
        '
        'RegistrationToolStripMenuItem
        '
        Me.RegistrationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckScheduleToolStripMenuItem, Me.NewToolStripMenuItem, Me.EApplicationToolStripMenuItem, Me.PrintHallticketToolStripMenuItem, Me.TestScheduleToolStripMenuItem, Me.CountToolStripMenuItem, Me.CollectionToolStripMenuItem, Me.FollowupsToolStripMenuItem, Me.SearchToolStripMenuItem, Me.MregCashCollectionToolStripMenuItem, Me.TestResultToolStripMenuItem, Me.RegistrationReversalToolStripMenuItem1, Me.NEFTACDetailsToolStripMenuItem})
        Me.RegistrationToolStripMenuItem.Name = "RegistrationToolStripMenuItem"
        Me.RegistrationToolStripMenuItem.Size = New System.Drawing.Size(103, 23)
        Me.RegistrationToolStripMenuItem.Text = "Registration"
        '
        'CheckScheduleToolStripMenuItem
        '
        Me.CheckScheduleToolStripMenuItem.Name = "CheckScheduleToolStripMenuItem"
        Me.CheckScheduleToolStripMenuItem.Size = New System.Drawing.Size(221, 24)
        Me.CheckScheduleToolStripMenuItem.Text = "Check Schedule"
        Me.CheckScheduleToolStripMenuItem.Visible = False
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(221, 24)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'EApplicationToolStripMenuItem
        '
        Me.EApplicationToolStripMenuItem.Enabled = False
        Me.EApplicationToolStripMenuItem.Name = "EApplicationToolStripMenuItem"
        Me.EApplicationToolStripMenuItem.Size = New System.Drawing.Size(221, 24)
        Me.EApplicationToolStripMenuItem.Text = "eApplication"
        Me.EApplicationToolStripMenuItem.Visible = False
        '
        'PrintHallticketToolStripMenuItem
        '
        Me.PrintHallticketToolStripMenuItem.Name = "PrintHallticketToolStripMenuItem"
        Me.PrintHallticketToolStripMenuItem.Size = New System.Drawing.Size(221, 24)
        Me.PrintHallticketToolStripMenuItem.Text = "Print Hallticket"
        '
        'TestScheduleToolStripMenuItem
        '
        Me.TestScheduleToolStripMenuItem.Name = "TestScheduleToolStripMenuItem"
        Me.TestScheduleToolStripMenuItem.Size = New System.Drawing.Size(221, 24)
        Me.TestScheduleToolStripMenuItem.Text = "Seating Plan"
        '
        'CountToolStripMenuItem
        '
        Me.CountToolStripMenuItem.Name = "CountToolStripMenuItem"
        Me.CountToolStripMenuItem.Size = New System.Drawing.Size(221, 24)
        Me.CountToolStripMenuItem.Text = "Count"
        '
        'CollectionToolStripMenuItem
        '
        Me.CollectionToolStripMenuItem.Name = "CollectionToolStripMenuItem"
        Me.CollectionToolStripMenuItem.Size = New System.Drawing.Size(221, 24)
        Me.CollectionToolStripMenuItem.Text = "Collection"
        '
        'FollowupsToolStripMenuItem
        '
        Me.FollowupsToolStripMenuItem.Name = "FollowupsToolStripMenuItem"
        Me.FollowupsToolStripMenuItem.Size = New System.Drawing.Size(221, 24)
        Me.FollowupsToolStripMenuItem.Text = "Pending Online Reg"
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(221, 24)
        Me.SearchToolStripMenuItem.Text = "Search"
        '
        'MregCashCollectionToolStripMenuItem
        '
        Me.MregCashCollectionToolStripMenuItem.Name = "MregCashCollectionToolStripMenuItem"
        Me.MregCashCollectionToolStripMenuItem.Size = New System.Drawing.Size(221, 24)
        Me.MregCashCollectionToolStripMenuItem.Text = "Mreg Cash Collection"
        '
        'TestResultToolStripMenuItem
        '
        Me.TestResultToolStripMenuItem.Name = "TestResultToolStripMenuItem"
        Me.TestResultToolStripMenuItem.Size = New System.Drawing.Size(221, 24)
        Me.TestResultToolStripMenuItem.Text = "Print Test Result"
        '
        'RegistrationReversalToolStripMenuItem1
        '
        Me.RegistrationReversalToolStripMenuItem1.Name = "RegistrationReversalToolStripMenuItem1"
        Me.RegistrationReversalToolStripMenuItem1.Size = New System.Drawing.Size(221, 24)
        Me.RegistrationReversalToolStripMenuItem1.Text = "Registration Reversal"
        '
        'NEFTACDetailsToolStripMenuItem
        '
        Me.NEFTACDetailsToolStripMenuItem.Name = "NEFTACDetailsToolStripMenuItem"
        Me.NEFTACDetailsToolStripMenuItem.Size = New System.Drawing.Size(221, 24)
        Me.NEFTACDetailsToolStripMenuItem.Text = "NEFT AC Details"
        Me.NEFTACDetailsToolStripMenuItem.Visible = False
        '
        'EnrollmentToolStripMenuItem
        '
        Me.EnrollmentToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem1, Me.ManagerToolStripMenuItem, Me.FeecalculatorToolStripMenuItem, Me.EditToolStripMenuItem, Me.BatchDetailsToolStripMenuItem, Me.SearchToolStripMenuItem1, Me.TRansfersToolStripMenuItem, Me.CountToolStripMenuItem1, Me.ScholarshipsToolStripMenuItem, Me.PrintFeecalcSheetToolStripMenuItem, Me.PrintFormAckToolStripMenuItem, Me.GetToolStripMenuItem, Me.CashDepositChallanToolStripMenuItem})
        Me.EnrollmentToolStripMenuItem.Name = "EnrollmentToolStripMenuItem"
        Me.EnrollmentToolStripMenuItem.Size = New System.Drawing.Size(97, 23)
        Me.EnrollmentToolStripMenuItem.Text = "Enrollment"
        '
        'NewToolStripMenuItem1
        '
        Me.NewToolStripMenuItem1.Name = "NewToolStripMenuItem1"
        Me.NewToolStripMenuItem1.Size = New System.Drawing.Size(219, 24)
        Me.NewToolStripMenuItem1.Text = "New"
        '
        'ManagerToolStripMenuItem
        '
        Me.ManagerToolStripMenuItem.Name = "ManagerToolStripMenuItem"
        Me.ManagerToolStripMenuItem.Size = New System.Drawing.Size(219, 24)
        Me.ManagerToolStripMenuItem.Text = "Approval"
        '
        'FeecalculatorToolStripMenuItem
        '
        Me.FeecalculatorToolStripMenuItem.Name = "FeecalculatorToolStripMenuItem"
        Me.FeecalculatorToolStripMenuItem.Size = New System.Drawing.Size(219, 24)
        Me.FeecalculatorToolStripMenuItem.Text = "Fee calculator"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(219, 24)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'BatchDetailsToolStripMenuItem
        '
        Me.BatchDetailsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StrengthToolStripMenuItem, Me.DetailsToolStripMenuItem, Me.DetailsToolStripMenuItem1})
        Me.BatchDetailsToolStripMenuItem.Name = "BatchDetailsToolStripMenuItem"
        Me.BatchDetailsToolStripMenuItem.Size = New System.Drawing.Size(219, 24)
        Me.BatchDetailsToolStripMenuItem.Text = "Study Batch"
        '
        'StrengthToolStripMenuItem
        '
        Me.StrengthToolStripMenuItem.Name = "StrengthToolStripMenuItem"
        Me.StrengthToolStripMenuItem.Size = New System.Drawing.Size(177, 24)
        Me.StrengthToolStripMenuItem.Text = "Strength"
        '
        'DetailsToolStripMenuItem
        '
        Me.DetailsToolStripMenuItem.Name = "DetailsToolStripMenuItem"
        Me.DetailsToolStripMenuItem.Size = New System.Drawing.Size(177, 24)
        Me.DetailsToolStripMenuItem.Text = "Details Modify"
        '
        'DetailsToolStripMenuItem1
        '
        Me.DetailsToolStripMenuItem1.Name = "DetailsToolStripMenuItem1"
        Me.DetailsToolStripMenuItem1.Size = New System.Drawing.Size(177, 24)
        Me.DetailsToolStripMenuItem1.Text = "Student List"
        '
        'SearchToolStripMenuItem1
        '
        Me.SearchToolStripMenuItem1.Name = "SearchToolStripMenuItem1"
        Me.SearchToolStripMenuItem1.Size = New System.Drawing.Size(219, 24)
        Me.SearchToolStripMenuItem1.Text = "Search"
        '
        'TRansfersToolStripMenuItem
        '
        Me.TRansfersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ForwardToolStripMenuItem, Me.ApprovalToolStripMenuItem})
        Me.TRansfersToolStripMenuItem.Name = "TRansfersToolStripMenuItem"
        Me.TRansfersToolStripMenuItem.Size = New System.Drawing.Size(219, 24)
        Me.TRansfersToolStripMenuItem.Text = "Transfers"
        '
        'ForwardToolStripMenuItem
        '
        Me.ForwardToolStripMenuItem.Name = "ForwardToolStripMenuItem"
        Me.ForwardToolStripMenuItem.Size = New System.Drawing.Size(141, 24)
        Me.ForwardToolStripMenuItem.Text = "Forward"
        '
        'ApprovalToolStripMenuItem
        '
        Me.ApprovalToolStripMenuItem.Name = "ApprovalToolStripMenuItem"
        Me.ApprovalToolStripMenuItem.Size = New System.Drawing.Size(141, 24)
        Me.ApprovalToolStripMenuItem.Text = "Approval"
        '
        'CountToolStripMenuItem1
        '
        Me.CountToolStripMenuItem1.Name = "CountToolStripMenuItem1"
        Me.CountToolStripMenuItem1.Size = New System.Drawing.Size(219, 24)
        Me.CountToolStripMenuItem1.Text = "Count"
        '
        'ScholarshipsToolStripMenuItem
        '
        Me.ScholarshipsToolStripMenuItem.Name = "ScholarshipsToolStripMenuItem"
        Me.ScholarshipsToolStripMenuItem.Size = New System.Drawing.Size(219, 24)
        Me.ScholarshipsToolStripMenuItem.Text = "Scholarships"
        Me.ScholarshipsToolStripMenuItem.Visible = False
        '
        'PrintFeecalcSheetToolStripMenuItem
        '
        Me.PrintFeecalcSheetToolStripMenuItem.Name = "PrintFeecalcSheetToolStripMenuItem"
        Me.PrintFeecalcSheetToolStripMenuItem.Size = New System.Drawing.Size(219, 24)
        Me.PrintFeecalcSheetToolStripMenuItem.Text = "Print Feecalc Sheet"
        '
        'PrintFormAckToolStripMenuItem
        '
        Me.PrintFormAckToolStripMenuItem.Name = "PrintFormAckToolStripMenuItem"
        Me.PrintFormAckToolStripMenuItem.Size = New System.Drawing.Size(219, 24)
        Me.PrintFormAckToolStripMenuItem.Text = "Print Form Ack"
        '
        'GetToolStripMenuItem
        '
        Me.GetToolStripMenuItem.Name = "GetToolStripMenuItem"
        Me.GetToolStripMenuItem.Size = New System.Drawing.Size(219, 24)
        Me.GetToolStripMenuItem.Text = "Get Eno from Ac No"
        Me.GetToolStripMenuItem.Visible = False
        '
        'CashDepositChallanToolStripMenuItem
        '
        Me.CashDepositChallanToolStripMenuItem.Name = "CashDepositChallanToolStripMenuItem"
        Me.CashDepositChallanToolStripMenuItem.Size = New System.Drawing.Size(219, 24)
        Me.CashDepositChallanToolStripMenuItem.Text = "Cash Deposit Challan"
        '
        'NEFTToolStripMenuItem
        '
        Me.NEFTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusToolStripMenuItem, Me.NEFTModificationHistoryToolStripMenuItem1, Me.FollowupsToolStripMenuItem1, Me.PaytmToolStripMenuItem, Me.NEFTACFromRegNoToolStripMenuItem, Me.NEFTACFromENOToolStripMenuItem, Me.UPITransactionToolStripMenuItem, Me.UPIConfirmationEntryToolStripMenuItem})
        Me.NEFTToolStripMenuItem.Name = "NEFTToolStripMenuItem"
        Me.NEFTToolStripMenuItem.Size = New System.Drawing.Size(84, 23)
        Me.NEFTToolStripMenuItem.Text = "NEFT/UPI"
        '
        'StatusToolStripMenuItem
        '
        Me.StatusToolStripMenuItem.Name = "StatusToolStripMenuItem"
        Me.StatusToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.StatusToolStripMenuItem.Text = "NEFT Status / Modify"
        '
        'NEFTModificationHistoryToolStripMenuItem1
        '
        Me.NEFTModificationHistoryToolStripMenuItem1.Name = "NEFTModificationHistoryToolStripMenuItem1"
        Me.NEFTModificationHistoryToolStripMenuItem1.Size = New System.Drawing.Size(281, 24)
        Me.NEFTModificationHistoryToolStripMenuItem1.Text = "NEFT Modification History"
        '
        'FollowupsToolStripMenuItem1
        '
        Me.FollowupsToolStripMenuItem1.Name = "FollowupsToolStripMenuItem1"
        Me.FollowupsToolStripMenuItem1.Size = New System.Drawing.Size(281, 24)
        Me.FollowupsToolStripMenuItem1.Text = "NEFT Followups"
        '
        'PaytmToolStripMenuItem
        '
        Me.PaytmToolStripMenuItem.Name = "PaytmToolStripMenuItem"
        Me.PaytmToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.PaytmToolStripMenuItem.Text = "Paytm"
        Me.PaytmToolStripMenuItem.Visible = False
        '
        'NEFTACFromRegNoToolStripMenuItem
        '
        Me.NEFTACFromRegNoToolStripMenuItem.Name = "NEFTACFromRegNoToolStripMenuItem"
        Me.NEFTACFromRegNoToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.NEFTACFromRegNoToolStripMenuItem.Text = "NEFT A/c From RegNo"
        '
        'NEFTACFromENOToolStripMenuItem
        '
        Me.NEFTACFromENOToolStripMenuItem.Name = "NEFTACFromENOToolStripMenuItem"
        Me.NEFTACFromENOToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.NEFTACFromENOToolStripMenuItem.Text = "Enrollment No from NEFT A/c"
        '
        'UPITransactionToolStripMenuItem
        '
        Me.UPITransactionToolStripMenuItem.Name = "UPITransactionToolStripMenuItem"
        Me.UPITransactionToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.UPITransactionToolStripMenuItem.Text = "Map UPI  To Enrollment"
        '
        'UPIConfirmationEntryToolStripMenuItem
        '
        Me.UPIConfirmationEntryToolStripMenuItem.Name = "UPIConfirmationEntryToolStripMenuItem"
        Me.UPIConfirmationEntryToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.UPIConfirmationEntryToolStripMenuItem.Text = "UPI Confirmation Entry"
        '
        'FinanceToolStripMenuItem1
        '
        Me.FinanceToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DepositSlipToolStripMenuItem, Me.VerifyBankStmtToolStripMenuItem, Me.STDifferenceDemandToolStripMenuItem, Me.CreateDirectInstToolStripMenuItem, Me.PrintManualDepositSlipToolStripMenuItem, Me.DemandNoteMegacosmToolStripMenuItem})
        Me.FinanceToolStripMenuItem1.Name = "FinanceToolStripMenuItem1"
        Me.FinanceToolStripMenuItem1.Size = New System.Drawing.Size(73, 23)
        Me.FinanceToolStripMenuItem1.Text = "Finance"
        '
        'DepositSlipToolStripMenuItem
        '
        Me.DepositSlipToolStripMenuItem.Name = "DepositSlipToolStripMenuItem"
        Me.DepositSlipToolStripMenuItem.Size = New System.Drawing.Size(253, 24)
        Me.DepositSlipToolStripMenuItem.Text = "Deposit Slip"
        '
        'VerifyBankStmtToolStripMenuItem
        '
        Me.VerifyBankStmtToolStripMenuItem.Name = "VerifyBankStmtToolStripMenuItem"
        Me.VerifyBankStmtToolStripMenuItem.Size = New System.Drawing.Size(253, 24)
        Me.VerifyBankStmtToolStripMenuItem.Text = "Verify Bank Stmt."
        '
        'STDifferenceDemandToolStripMenuItem
        '
        Me.STDifferenceDemandToolStripMenuItem.Name = "STDifferenceDemandToolStripMenuItem"
        Me.STDifferenceDemandToolStripMenuItem.Size = New System.Drawing.Size(253, 24)
        Me.STDifferenceDemandToolStripMenuItem.Text = "Tax Difference Demand"
        '
        'CreateDirectInstToolStripMenuItem
        '
        Me.CreateDirectInstToolStripMenuItem.Name = "CreateDirectInstToolStripMenuItem"
        Me.CreateDirectInstToolStripMenuItem.Size = New System.Drawing.Size(253, 24)
        Me.CreateDirectInstToolStripMenuItem.Text = "Manual Deposit Slip"
        '
        'PrintManualDepositSlipToolStripMenuItem
        '
        Me.PrintManualDepositSlipToolStripMenuItem.Name = "PrintManualDepositSlipToolStripMenuItem"
        Me.PrintManualDepositSlipToolStripMenuItem.Size = New System.Drawing.Size(253, 24)
        Me.PrintManualDepositSlipToolStripMenuItem.Text = "Print Manual Deposit Slip"
        '
        'DemandNoteMegacosmToolStripMenuItem
        '
        Me.DemandNoteMegacosmToolStripMenuItem.Name = "DemandNoteMegacosmToolStripMenuItem"
        Me.DemandNoteMegacosmToolStripMenuItem.Size = New System.Drawing.Size(253, 24)
        Me.DemandNoteMegacosmToolStripMenuItem.Text = "Demand Note Megacosm"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegistrationDataToolStripMenuItem, Me.EnrollmentDataToolStripMenuItem, Me.FeeduesToolStripMenuItem, Me.PaymentsToolStripMenuItem, Me.SchoolDetailsToolStripMenuItem, Me.STRCollectionToolStripMenuItem1, Me.STRFollowupToolStripMenuItem, Me.InstrumentAcknowledgementReportToolStripMenuItem, Me.EnrollmentExportFullToolStripMenuItem, Me.RPIMasterDataToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(66, 23)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'RegistrationDataToolStripMenuItem
        '
        Me.RegistrationDataToolStripMenuItem.Name = "RegistrationDataToolStripMenuItem"
        Me.RegistrationDataToolStripMenuItem.Size = New System.Drawing.Size(258, 24)
        Me.RegistrationDataToolStripMenuItem.Text = "Registration Data"
        '
        'EnrollmentDataToolStripMenuItem
        '
        Me.EnrollmentDataToolStripMenuItem.Name = "EnrollmentDataToolStripMenuItem"
        Me.EnrollmentDataToolStripMenuItem.Size = New System.Drawing.Size(258, 24)
        Me.EnrollmentDataToolStripMenuItem.Text = "Enrollment Data"
        '
        'FeeduesToolStripMenuItem
        '
        Me.FeeduesToolStripMenuItem.Name = "FeeduesToolStripMenuItem"
        Me.FeeduesToolStripMenuItem.Size = New System.Drawing.Size(258, 24)
        Me.FeeduesToolStripMenuItem.Text = "Feedues Data"
        '
        'PaymentsToolStripMenuItem
        '
        Me.PaymentsToolStripMenuItem.Name = "PaymentsToolStripMenuItem"
        Me.PaymentsToolStripMenuItem.Size = New System.Drawing.Size(258, 24)
        Me.PaymentsToolStripMenuItem.Text = "Payments Data"
        '
        'SchoolDetailsToolStripMenuItem
        '
        Me.SchoolDetailsToolStripMenuItem.Name = "SchoolDetailsToolStripMenuItem"
        Me.SchoolDetailsToolStripMenuItem.Size = New System.Drawing.Size(258, 24)
        Me.SchoolDetailsToolStripMenuItem.Text = "SchoolDetails"
        '
        'STRCollectionToolStripMenuItem1
        '
        Me.STRCollectionToolStripMenuItem1.Name = "STRCollectionToolStripMenuItem1"
        Me.STRCollectionToolStripMenuItem1.Size = New System.Drawing.Size(258, 24)
        Me.STRCollectionToolStripMenuItem1.Text = "STR Collection"
        '
        'STRFollowupToolStripMenuItem
        '
        Me.STRFollowupToolStripMenuItem.Name = "STRFollowupToolStripMenuItem"
        Me.STRFollowupToolStripMenuItem.Size = New System.Drawing.Size(258, 24)
        Me.STRFollowupToolStripMenuItem.Text = "STR Followup"
        '
        'InstrumentAcknowledgementReportToolStripMenuItem
        '
        Me.InstrumentAcknowledgementReportToolStripMenuItem.Name = "InstrumentAcknowledgementReportToolStripMenuItem"
        Me.InstrumentAcknowledgementReportToolStripMenuItem.Size = New System.Drawing.Size(258, 24)
        Me.InstrumentAcknowledgementReportToolStripMenuItem.Text = "IAS Report"
        '
        'EnrollmentExportFullToolStripMenuItem
        '
        Me.EnrollmentExportFullToolStripMenuItem.Name = "EnrollmentExportFullToolStripMenuItem"
        Me.EnrollmentExportFullToolStripMenuItem.Size = New System.Drawing.Size(258, 24)
        Me.EnrollmentExportFullToolStripMenuItem.Text = "Enrollment Export(Online)"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SMSDeliveryStatusToolStripMenuItem})
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(68, 23)
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'SMSDeliveryStatusToolStripMenuItem
        '
        Me.SMSDeliveryStatusToolStripMenuItem.Name = "SMSDeliveryStatusToolStripMenuItem"
        Me.SMSDeliveryStatusToolStripMenuItem.Size = New System.Drawing.Size(215, 24)
        Me.SMSDeliveryStatusToolStripMenuItem.Text = "SMS Delivery Status"
        '
        'FollowupsToolStripMenuItem2
        '
        Me.FollowupsToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectedNotJoinedToolStripMenuItem, Me.InstrumentReturnToolStripMenuItem})
        Me.FollowupsToolStripMenuItem2.Name = "FollowupsToolStripMenuItem2"
        Me.FollowupsToolStripMenuItem2.Size = New System.Drawing.Size(90, 23)
        Me.FollowupsToolStripMenuItem2.Text = "Followups"
        '
        'SelectedNotJoinedToolStripMenuItem
        '
        Me.SelectedNotJoinedToolStripMenuItem.Name = "SelectedNotJoinedToolStripMenuItem"
        Me.SelectedNotJoinedToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.SelectedNotJoinedToolStripMenuItem.Text = "Selected Not Joined"
        '
        'InstrumentReturnToolStripMenuItem
        '
        Me.InstrumentReturnToolStripMenuItem.Name = "InstrumentReturnToolStripMenuItem"
        Me.InstrumentReturnToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.InstrumentReturnToolStripMenuItem.Text = "Instrument Return"
        '
        'CorporateToolStripMenuItem
        '
        Me.CorporateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FinanceToolStripMenuItem, Me.AdmissionsToolStripMenuItem, Me.ExportMasterToolStripMenuItem, Me.ExportEnrolmentDataToolStripMenuItem})
        Me.CorporateToolStripMenuItem.Enabled = False
        Me.CorporateToolStripMenuItem.Name = "CorporateToolStripMenuItem"
        Me.CorporateToolStripMenuItem.Size = New System.Drawing.Size(90, 23)
        Me.CorporateToolStripMenuItem.Text = "Corporate"
        '
        'FinanceToolStripMenuItem
        '
        Me.FinanceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportRegistrationDataToolStripMenuItem, Me.ExportResultDataToolStripMenuItem1, Me.ExportFeeduesDataToolStripMenuItem, Me.ExportPaymentsDataToolStripMenuItem, Me.ExportValidationDataToolStripMenuItem, Me.ExportConfirmationDataToolStripMenuItem, Me.ExportFeedetailsToolStripMenuItem1, Me.ExportTransferDetailsToolStripMenuItem, Me.ExportAxisBankDataToolStripMenuItem, Me.ExportNEFTModificationDetailsToolStripMenuItem, Me.NEFTApprovalNewToolStripMenuItem, Me.NEFTApprovalToolStripMenuItem, Me.BouncingInstrumentsToolStripMenuItem, Me.BankCollectionToolStripMenuItem, Me.STDifferenceDemandToolStripMenuItem1, Me.NewReportsToolStripMenuItem, Me.ReportOnExitToolStripMenuItem, Me.IASReportToolStripMenuItem})
        Me.FinanceToolStripMenuItem.Name = "FinanceToolStripMenuItem"
        Me.FinanceToolStripMenuItem.Size = New System.Drawing.Size(235, 24)
        Me.FinanceToolStripMenuItem.Text = "Finance"
        '
        'ExportRegistrationDataToolStripMenuItem
        '
        Me.ExportRegistrationDataToolStripMenuItem.Name = "ExportRegistrationDataToolStripMenuItem"
        Me.ExportRegistrationDataToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.ExportRegistrationDataToolStripMenuItem.Text = "Export Registration Data"
        '
        'ExportResultDataToolStripMenuItem1
        '
        Me.ExportResultDataToolStripMenuItem1.Name = "ExportResultDataToolStripMenuItem1"
        Me.ExportResultDataToolStripMenuItem1.Size = New System.Drawing.Size(302, 24)
        Me.ExportResultDataToolStripMenuItem1.Text = "Export Result Data"
        '
        'ExportFeeduesDataToolStripMenuItem
        '
        Me.ExportFeeduesDataToolStripMenuItem.Name = "ExportFeeduesDataToolStripMenuItem"
        Me.ExportFeeduesDataToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.ExportFeeduesDataToolStripMenuItem.Text = "Export Feedues Data"
        '
        'ExportPaymentsDataToolStripMenuItem
        '
        Me.ExportPaymentsDataToolStripMenuItem.Name = "ExportPaymentsDataToolStripMenuItem"
        Me.ExportPaymentsDataToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.ExportPaymentsDataToolStripMenuItem.Text = "Export Payments Data"
        '
        'ExportValidationDataToolStripMenuItem
        '
        Me.ExportValidationDataToolStripMenuItem.Name = "ExportValidationDataToolStripMenuItem"
        Me.ExportValidationDataToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.ExportValidationDataToolStripMenuItem.Text = "Export Validation Data"
        '
        'ExportConfirmationDataToolStripMenuItem
        '
        Me.ExportConfirmationDataToolStripMenuItem.Name = "ExportConfirmationDataToolStripMenuItem"
        Me.ExportConfirmationDataToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.ExportConfirmationDataToolStripMenuItem.Text = "Export Confirmation Data"
        '
        'ExportFeedetailsToolStripMenuItem1
        '
        Me.ExportFeedetailsToolStripMenuItem1.Name = "ExportFeedetailsToolStripMenuItem1"
        Me.ExportFeedetailsToolStripMenuItem1.Size = New System.Drawing.Size(302, 24)
        Me.ExportFeedetailsToolStripMenuItem1.Text = "Export Feedetails"
        '
        'ExportTransferDetailsToolStripMenuItem
        '
        Me.ExportTransferDetailsToolStripMenuItem.Name = "ExportTransferDetailsToolStripMenuItem"
        Me.ExportTransferDetailsToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.ExportTransferDetailsToolStripMenuItem.Text = "Export Transfer details"
        '
        'ExportAxisBankDataToolStripMenuItem
        '
        Me.ExportAxisBankDataToolStripMenuItem.Name = "ExportAxisBankDataToolStripMenuItem"
        Me.ExportAxisBankDataToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.ExportAxisBankDataToolStripMenuItem.Text = "Export Axis Bank Data"
        '
        'ExportNEFTModificationDetailsToolStripMenuItem
        '
        Me.ExportNEFTModificationDetailsToolStripMenuItem.Name = "ExportNEFTModificationDetailsToolStripMenuItem"
        Me.ExportNEFTModificationDetailsToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.ExportNEFTModificationDetailsToolStripMenuItem.Text = "Export NEFT Modification Details"
        '
        'NEFTApprovalNewToolStripMenuItem
        '
        Me.NEFTApprovalNewToolStripMenuItem.Name = "NEFTApprovalNewToolStripMenuItem"
        Me.NEFTApprovalNewToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.NEFTApprovalNewToolStripMenuItem.Text = "NEFT Approval New"
        '
        'NEFTApprovalToolStripMenuItem
        '
        Me.NEFTApprovalToolStripMenuItem.Name = "NEFTApprovalToolStripMenuItem"
        Me.NEFTApprovalToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.NEFTApprovalToolStripMenuItem.Text = "NEFT Approval"
        Me.NEFTApprovalToolStripMenuItem.Visible = False
        '
        'BouncingInstrumentsToolStripMenuItem
        '
        Me.BouncingInstrumentsToolStripMenuItem.Name = "BouncingInstrumentsToolStripMenuItem"
        Me.BouncingInstrumentsToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.BouncingInstrumentsToolStripMenuItem.Text = "Recovery against Bouncing"
        '
        'BankCollectionToolStripMenuItem
        '
        Me.BankCollectionToolStripMenuItem.Name = "BankCollectionToolStripMenuItem"
        Me.BankCollectionToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.BankCollectionToolStripMenuItem.Text = "Bank Reconcilation"
        '
        'STDifferenceDemandToolStripMenuItem1
        '
        Me.STDifferenceDemandToolStripMenuItem1.Name = "STDifferenceDemandToolStripMenuItem1"
        Me.STDifferenceDemandToolStripMenuItem1.Size = New System.Drawing.Size(302, 24)
        Me.STDifferenceDemandToolStripMenuItem1.Text = "Tax Difference Report (excel)"
        '
        'NewReportsToolStripMenuItem
        '
        Me.NewReportsToolStripMenuItem.Name = "NewReportsToolStripMenuItem"
        Me.NewReportsToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.NewReportsToolStripMenuItem.Text = "New Reports"
        '
        'ReportOnExitToolStripMenuItem
        '
        Me.ReportOnExitToolStripMenuItem.Name = "ReportOnExitToolStripMenuItem"
        Me.ReportOnExitToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.ReportOnExitToolStripMenuItem.Text = "Report on Exit"
        '
        'IASReportToolStripMenuItem
        '
        Me.IASReportToolStripMenuItem.Name = "IASReportToolStripMenuItem"
        Me.IASReportToolStripMenuItem.Size = New System.Drawing.Size(302, 24)
        Me.IASReportToolStripMenuItem.Text = "IAS Report"
        '
        'AdmissionsToolStripMenuItem
        '
        Me.AdmissionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportRegDataToolStripMenuItem1, Me.ExportResultDataToolStripMenuItem, Me.ExportFullDetailsToolStripMenuItem, Me.ExportRPIMasterDataToolStripMenuItem1, Me.ExportFeedetailsToolStripMenuItem, Me.UploadTestscheduleToolStripMenuItem, Me.UploadTestResultToolStripMenuItem, Me.ModifyTestScheduleToolStripMenuItem, Me.SMSToolStripMenuItem, Me.PreResultAnalysisToolStripMenuItem, Me.CreateCouponsToolStripMenuItem, Me.EditToolStripMenuItem1, Me.ScholarshipsToolStripMenuItem2})
        Me.AdmissionsToolStripMenuItem.Name = "AdmissionsToolStripMenuItem"
        Me.AdmissionsToolStripMenuItem.Size = New System.Drawing.Size(235, 24)
        Me.AdmissionsToolStripMenuItem.Text = "Admissions"
        '
        'ExportRegDataToolStripMenuItem1
        '
        Me.ExportRegDataToolStripMenuItem1.Name = "ExportRegDataToolStripMenuItem1"
        Me.ExportRegDataToolStripMenuItem1.Size = New System.Drawing.Size(237, 24)
        Me.ExportRegDataToolStripMenuItem1.Text = "Export Reg. Data"
        '
        'ExportResultDataToolStripMenuItem
        '
        Me.ExportResultDataToolStripMenuItem.Name = "ExportResultDataToolStripMenuItem"
        Me.ExportResultDataToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ExportResultDataToolStripMenuItem.Text = "Export Result Data"
        '
        'ExportFullDetailsToolStripMenuItem
        '
        Me.ExportFullDetailsToolStripMenuItem.Name = "ExportFullDetailsToolStripMenuItem"
        Me.ExportFullDetailsToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ExportFullDetailsToolStripMenuItem.Text = "Export Full Details"
        '
        'ExportFeedetailsToolStripMenuItem
        '
        Me.ExportFeedetailsToolStripMenuItem.Name = "ExportFeedetailsToolStripMenuItem"
        Me.ExportFeedetailsToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ExportFeedetailsToolStripMenuItem.Text = "Upload Feedetails"
        '
        'UploadTestscheduleToolStripMenuItem
        '
        Me.UploadTestscheduleToolStripMenuItem.Name = "UploadTestscheduleToolStripMenuItem"
        Me.UploadTestscheduleToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.UploadTestscheduleToolStripMenuItem.Text = "Upload Testschedule"
        '
        'UploadTestResultToolStripMenuItem
        '
        Me.UploadTestResultToolStripMenuItem.Name = "UploadTestResultToolStripMenuItem"
        Me.UploadTestResultToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.UploadTestResultToolStripMenuItem.Text = "Upload Test Result"
        '
        'ModifyTestScheduleToolStripMenuItem
        '
        Me.ModifyTestScheduleToolStripMenuItem.Name = "ModifyTestScheduleToolStripMenuItem"
        Me.ModifyTestScheduleToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ModifyTestScheduleToolStripMenuItem.Text = "Modify Test Schedule"
        '
        'SMSToolStripMenuItem
        '
        Me.SMSToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PromotionalToolStripMenuItem, Me.TransactionalToolStripMenuItem})
        Me.SMSToolStripMenuItem.Name = "SMSToolStripMenuItem"
        Me.SMSToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.SMSToolStripMenuItem.Text = "SMS"
        Me.SMSToolStripMenuItem.Visible = False
        '
        'PromotionalToolStripMenuItem
        '
        Me.PromotionalToolStripMenuItem.Name = "PromotionalToolStripMenuItem"
        Me.PromotionalToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.PromotionalToolStripMenuItem.Text = "Promotional"
        '
        'TransactionalToolStripMenuItem
        '
        Me.TransactionalToolStripMenuItem.Name = "TransactionalToolStripMenuItem"
        Me.TransactionalToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.TransactionalToolStripMenuItem.Text = "Transactional"
        Me.TransactionalToolStripMenuItem.Visible = False
        '
        'PreResultAnalysisToolStripMenuItem
        '
        Me.PreResultAnalysisToolStripMenuItem.Name = "PreResultAnalysisToolStripMenuItem"
        Me.PreResultAnalysisToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.PreResultAnalysisToolStripMenuItem.Text = "Regn. Analysis"
        '
        'CreateCouponsToolStripMenuItem
        '
        Me.CreateCouponsToolStripMenuItem.Name = "CreateCouponsToolStripMenuItem"
        Me.CreateCouponsToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.CreateCouponsToolStripMenuItem.Text = "Create Coupons"
        '
        'EditToolStripMenuItem1
        '
        Me.EditToolStripMenuItem1.Name = "EditToolStripMenuItem1"
        Me.EditToolStripMenuItem1.Size = New System.Drawing.Size(237, 24)
        Me.EditToolStripMenuItem1.Text = "View/Stop Coupons"
        '
        'ScholarshipsToolStripMenuItem2
        '
        Me.ScholarshipsToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportNewToolStripMenuItem, Me.ViewExistingToolStripMenuItem})
        Me.ScholarshipsToolStripMenuItem2.Name = "ScholarshipsToolStripMenuItem2"
        Me.ScholarshipsToolStripMenuItem2.Size = New System.Drawing.Size(237, 24)
        Me.ScholarshipsToolStripMenuItem2.Text = "Scholarships"
        '
        'ImportNewToolStripMenuItem
        '
        Me.ImportNewToolStripMenuItem.Name = "ImportNewToolStripMenuItem"
        Me.ImportNewToolStripMenuItem.Size = New System.Drawing.Size(166, 24)
        Me.ImportNewToolStripMenuItem.Text = "Import New"
        '
        'ViewExistingToolStripMenuItem
        '
        Me.ViewExistingToolStripMenuItem.Name = "ViewExistingToolStripMenuItem"
        Me.ViewExistingToolStripMenuItem.Size = New System.Drawing.Size(166, 24)
        Me.ViewExistingToolStripMenuItem.Text = "View Existing"
        '
        'ExportMasterToolStripMenuItem
        '
        Me.ExportMasterToolStripMenuItem.Name = "ExportMasterToolStripMenuItem"
        Me.ExportMasterToolStripMenuItem.Size = New System.Drawing.Size(235, 24)
        Me.ExportMasterToolStripMenuItem.Text = "Export Master"
        '
        'ExportEnrolmentDataToolStripMenuItem
        '
        Me.ExportEnrolmentDataToolStripMenuItem.Name = "ExportEnrolmentDataToolStripMenuItem"
        Me.ExportEnrolmentDataToolStripMenuItem.Size = New System.Drawing.Size(235, 24)
        Me.ExportEnrolmentDataToolStripMenuItem.Text = "Export Enrolment Data"
        '
        'AdminToolStripMenuItem
        '
        Me.AdminToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NameChangeToolStripMenuItem, Me.CancelDuesToolStripMenuItem, Me.FPEToolStripMenuItem, Me.LogoUploadToolStripMenuItem, Me.CommunicationsToolStripMenuItem, Me.CreateWalletToolStripMenuItem, Me.CancelRegToolStripMenuItem, Me.HallticketUserPassToolStripMenuItem, Me.MissingHallticketToolStripMenuItem, Me.NEFTApprovalToolStripMenuItem1})
        Me.AdminToolStripMenuItem.Enabled = False
        Me.AdminToolStripMenuItem.Name = "AdminToolStripMenuItem"
        Me.AdminToolStripMenuItem.Size = New System.Drawing.Size(66, 23)
        Me.AdminToolStripMenuItem.Text = "Admin"
        '
        'NameChangeToolStripMenuItem
        '
        Me.NameChangeToolStripMenuItem.Name = "NameChangeToolStripMenuItem"
        Me.NameChangeToolStripMenuItem.Size = New System.Drawing.Size(209, 24)
        Me.NameChangeToolStripMenuItem.Text = "Name Change"
        '
        'CancelDuesToolStripMenuItem
        '
        Me.CancelDuesToolStripMenuItem.Name = "CancelDuesToolStripMenuItem"
        Me.CancelDuesToolStripMenuItem.Size = New System.Drawing.Size(209, 24)
        Me.CancelDuesToolStripMenuItem.Text = "Cancel Dues"
        '
        'FPEToolStripMenuItem
        '
        Me.FPEToolStripMenuItem.Name = "FPEToolStripMenuItem"
        Me.FPEToolStripMenuItem.Size = New System.Drawing.Size(209, 24)
        Me.FPEToolStripMenuItem.Text = "FPE"
        '
        'LogoUploadToolStripMenuItem
        '
        Me.LogoUploadToolStripMenuItem.Name = "LogoUploadToolStripMenuItem"
        Me.LogoUploadToolStripMenuItem.Size = New System.Drawing.Size(209, 24)
        Me.LogoUploadToolStripMenuItem.Text = "Logo Upload"
        Me.LogoUploadToolStripMenuItem.Visible = False
        '
        'CommunicationsToolStripMenuItem
        '
        Me.CommunicationsToolStripMenuItem.Name = "CommunicationsToolStripMenuItem"
        Me.CommunicationsToolStripMenuItem.Size = New System.Drawing.Size(209, 24)
        Me.CommunicationsToolStripMenuItem.Text = "Communications"
        Me.CommunicationsToolStripMenuItem.Visible = False
        '
        'CreateWalletToolStripMenuItem
        '
        Me.CreateWalletToolStripMenuItem.Name = "CreateWalletToolStripMenuItem"
        Me.CreateWalletToolStripMenuItem.Size = New System.Drawing.Size(209, 24)
        Me.CreateWalletToolStripMenuItem.Text = "Create wallet"
        '
        'CancelRegToolStripMenuItem
        '
        Me.CancelRegToolStripMenuItem.Name = "CancelRegToolStripMenuItem"
        Me.CancelRegToolStripMenuItem.Size = New System.Drawing.Size(209, 24)
        Me.CancelRegToolStripMenuItem.Text = "Cancel Reg"
        Me.CancelRegToolStripMenuItem.Visible = False
        '
        'HallticketUserPassToolStripMenuItem
        '
        Me.HallticketUserPassToolStripMenuItem.Name = "HallticketUserPassToolStripMenuItem"
        Me.HallticketUserPassToolStripMenuItem.Size = New System.Drawing.Size(209, 24)
        Me.HallticketUserPassToolStripMenuItem.Text = "Hallticket User Pass"
        '
        'MissingHallticketToolStripMenuItem
        '
        Me.MissingHallticketToolStripMenuItem.Name = "MissingHallticketToolStripMenuItem"
        Me.MissingHallticketToolStripMenuItem.Size = New System.Drawing.Size(209, 24)
        Me.MissingHallticketToolStripMenuItem.Text = "Missing Hallticket"
        '
        'NEFTApprovalToolStripMenuItem1
        '
        Me.NEFTApprovalToolStripMenuItem1.Name = "NEFTApprovalToolStripMenuItem1"
        Me.NEFTApprovalToolStripMenuItem1.Size = New System.Drawing.Size(209, 24)
        Me.NEFTApprovalToolStripMenuItem1.Text = "NEFT Approval"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FeeplanCodeToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(54, 23)
        Me.ViewToolStripMenuItem.Text = "View"
        Me.ViewToolStripMenuItem.Visible = False
        '
        'FeeplanCodeToolStripMenuItem
        '
        Me.FeeplanCodeToolStripMenuItem.Name = "FeeplanCodeToolStripMenuItem"
        Me.FeeplanCodeToolStripMenuItem.Size = New System.Drawing.Size(169, 24)
        Me.FeeplanCodeToolStripMenuItem.Text = "Feeplan Code"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(46, 23)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'CentreToolStripMenuItem
        '
        Me.CentreToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CentreToolStripMenuItem.Name = "CentreToolStripMenuItem"
        Me.CentreToolStripMenuItem.Size = New System.Drawing.Size(60, 23)
        Me.CentreToolStripMenuItem.Text = "centre"
        '
        'UserToolStripMenuItem
        '
        Me.UserToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserToolStripMenuItem.Name = "UserToolStripMenuItem"
        Me.UserToolStripMenuItem.Size = New System.Drawing.Size(47, 23)
        Me.UserToolStripMenuItem.Text = "user"
        '
        'MISToolStripMenuItem
        '
        Me.MISToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FinanceToolStripMenuItem2})
        Me.MISToolStripMenuItem.Name = "MISToolStripMenuItem"
        Me.MISToolStripMenuItem.Size = New System.Drawing.Size(47, 23)
        Me.MISToolStripMenuItem.Text = "MIS"
        '
        'FinanceToolStripMenuItem2
        '
        Me.FinanceToolStripMenuItem2.Name = "FinanceToolStripMenuItem2"
        Me.FinanceToolStripMenuItem2.Size = New System.Drawing.Size(130, 24)
        Me.FinanceToolStripMenuItem2.Text = "Finance"
        '
        'ExportRPIMasterDataToolStripMenuItem1
        '
        Me.ExportRPIMasterDataToolStripMenuItem1.Name = "ExportRPIMasterDataToolStripMenuItem1"
        Me.ExportRPIMasterDataToolStripMenuItem1.Size = New System.Drawing.Size(237, 24)
        Me.ExportRPIMasterDataToolStripMenuItem1.Text = "Export RPI Master Data"
        '
        'RPIMasterDataToolStripMenuItem
        '
        Me.RPIMasterDataToolStripMenuItem.Name = "RPIMasterDataToolStripMenuItem"
        Me.RPIMasterDataToolStripMenuItem.Size = New System.Drawing.Size(258, 24)
        Me.RPIMasterDataToolStripMenuItem.Text = "RPI Master Data"
        '
        'Home
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1362, 742)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Home"
        Me.Text = "Sovereign Home"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel5.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
