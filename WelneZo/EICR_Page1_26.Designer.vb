Imports DevExpress.XtraReports.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EICR_Page1_26
    Inherits System.Windows.Forms.UserControl
    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EICR_Page1_26))
        Me.GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.TextEditPostCode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControlAddress = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControlClient = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditClient = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditClientAddress = New DevExpress.XtraEditors.MemoEdit()
        Me.GroupControlDetails2 = New DevExpress.XtraEditors.GroupControl()
        Me.DropDownButton3 = New DevExpress.XtraEditors.DropDownButton()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.B_DatesInspection = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.PurposeOfTheInstallation = New DevExpress.XtraEditors.MemoEdit()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem11 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem12 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem13 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem14 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem15 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem16 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem17 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem18 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem19 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem20 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem21 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem22 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem23 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.D_ExtentOfTheInstallation = New DevExpress.XtraEditors.MemoEdit()
        Me.C_PostCode = New DevExpress.XtraEditors.TextEdit()
        Me.Text_Other = New DevExpress.XtraEditors.TextEdit()
        Me.C_AgeYears = New DevExpress.XtraEditors.TextEdit()
        Me.C_EvidenceYears = New DevExpress.XtraEditors.TextEdit()
        Me.C_Prev_Installation_No = New DevExpress.XtraEditors.TextEdit()
        Me.D_AgreedLimitations = New DevExpress.XtraEditors.MemoEdit()
        Me.C_Address = New DevExpress.XtraEditors.MemoEdit()
        Me.C_Occupier = New DevExpress.XtraEditors.MemoEdit()
        Me.C_Records_Heldby = New DevExpress.XtraEditors.TextEdit()
        Me.D_AgreedWith = New DevExpress.XtraEditors.TextEdit()
        Me.D_OperationalLimitations = New DevExpress.XtraEditors.MemoEdit()
        Me.E_Summary = New DevExpress.XtraEditors.MemoEdit()
        Me.GroupControl5 = New DevExpress.XtraEditors.GroupControl()
        Me.CheckEditNAPrevInspectionDate = New DevExpress.XtraEditors.CheckEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.DropDownButton1 = New DevExpress.XtraEditors.DropDownButton()
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.C_RecordsAvailable = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.Check_Other = New DevExpress.XtraEditors.CheckEdit()
        Me.Check_Industrial = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.C_Date_Prev_Inspection = New DevExpress.XtraEditors.DateEdit()
        Me.C_Evidence = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.Check_Commercial = New DevExpress.XtraEditors.CheckEdit()
        Me.Check_Domestic = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControlInstallationAddress = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl48 = New DevExpress.XtraEditors.LabelControl()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupControl6 = New DevExpress.XtraEditors.GroupControl()
        Me.DropDownButton2 = New DevExpress.XtraEditors.DropDownButton()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl58 = New DevExpress.XtraEditors.LabelControl()
        Me.Inspector_2_Sing = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(Me.components)
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlClient.SuspendLayout()
        CType(Me.TextEditPostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditClient.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditClientAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlDetails2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlDetails2.SuspendLayout()
        CType(Me.B_DatesInspection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PurposeOfTheInstallation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D_ExtentOfTheInstallation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C_PostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text_Other.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C_AgeYears.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C_EvidenceYears.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C_Prev_Installation_No.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D_AgreedLimitations.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C_Address.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C_Occupier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C_Records_Heldby.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D_AgreedWith.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D_OperationalLimitations.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.E_Summary.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl5.SuspendLayout()
        CType(Me.CheckEditNAPrevInspectionDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C_RecordsAvailable.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Check_Other.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Check_Industrial.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C_Date_Prev_Inspection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C_Date_Prev_Inspection.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C_Evidence.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Check_Commercial.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Check_Domestic.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl6.SuspendLayout()
        CType(Me.Inspector_2_Sing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Inspector_2_Sing.SuspendLayout()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControlClient
        '
        Me.GroupControlClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlClient.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.GroupControlClient.Appearance.Options.UseFont = True
        Me.GroupControlClient.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControlClient.AppearanceCaption.Options.UseFont = True
        Me.GroupControlClient.Controls.Add(Me.SimpleButton2)
        Me.GroupControlClient.Controls.Add(Me.TextEditPostCode)
        Me.GroupControlClient.Controls.Add(Me.LabelControl1)
        Me.GroupControlClient.Controls.Add(Me.LabelControlAddress)
        Me.GroupControlClient.Controls.Add(Me.LabelControlClient)
        Me.GroupControlClient.Controls.Add(Me.TextEditClient)
        Me.GroupControlClient.Controls.Add(Me.TextEditClientAddress)
        Me.GroupControlClient.Location = New System.Drawing.Point(4, 4)
        Me.GroupControlClient.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlClient.Name = "GroupControlClient"
        Me.GroupControlClient.Size = New System.Drawing.Size(992, 106)
        Me.GroupControlClient.TabIndex = 0
        Me.GroupControlClient.Text = "SECTION A. DETAILS OF THE CLIENT / PERSON ORDERING THE REPORT"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Location = New System.Drawing.Point(67, 28)
        Me.SimpleButton2.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton2.TabIndex = 41
        Me.SimpleButton2.TabStop = False
        Me.SimpleButton2.Text = "..."
        '
        'TextEditPostCode
        '
        Me.TextEditPostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditPostCode.Location = New System.Drawing.Point(926, 75)
        Me.TextEditPostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditPostCode.Name = "TextEditPostCode"
        Me.TextEditPostCode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditPostCode.Properties.Appearance.Options.UseFont = True
        Me.TextEditPostCode.Size = New System.Drawing.Size(59, 20)
        Me.TextEditPostCode.TabIndex = 5
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(844, 78)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "Postcode"
        '
        'LabelControlAddress
        '
        Me.LabelControlAddress.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControlAddress.Appearance.Options.UseFont = True
        Me.LabelControlAddress.Location = New System.Drawing.Point(8, 59)
        Me.LabelControlAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControlAddress.Name = "LabelControlAddress"
        Me.LabelControlAddress.Size = New System.Drawing.Size(38, 13)
        Me.LabelControlAddress.TabIndex = 3
        Me.LabelControlAddress.Text = "Address"
        '
        'LabelControlClient
        '
        Me.LabelControlClient.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControlClient.Appearance.Options.UseFont = True
        Me.LabelControlClient.Location = New System.Drawing.Point(7, 30)
        Me.LabelControlClient.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControlClient.Name = "LabelControlClient"
        Me.LabelControlClient.Size = New System.Drawing.Size(26, 13)
        Me.LabelControlClient.TabIndex = 1
        Me.LabelControlClient.Text = "Client"
        '
        'TextEditClient
        '
        Me.TextEditClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditClient.Location = New System.Drawing.Point(112, 27)
        Me.TextEditClient.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditClient.Name = "TextEditClient"
        Me.TextEditClient.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditClient.Properties.Appearance.Options.UseFont = True
        Me.TextEditClient.Size = New System.Drawing.Size(873, 20)
        Me.TextEditClient.TabIndex = 0
        '
        'TextEditClientAddress
        '
        Me.TextEditClientAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditClientAddress.Location = New System.Drawing.Point(112, 57)
        Me.TextEditClientAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditClientAddress.Name = "TextEditClientAddress"
        Me.TextEditClientAddress.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TextEditClientAddress.Properties.Appearance.Options.UseFont = True
        Me.TextEditClientAddress.Size = New System.Drawing.Size(724, 40)
        Me.TextEditClientAddress.TabIndex = 2
        '
        'GroupControlDetails2
        '
        Me.GroupControlDetails2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControlDetails2.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.GroupControlDetails2.Appearance.Options.UseFont = True
        Me.GroupControlDetails2.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControlDetails2.AppearanceCaption.Options.UseFont = True
        Me.GroupControlDetails2.Controls.Add(Me.DropDownButton3)
        Me.GroupControlDetails2.Controls.Add(Me.LabelControl5)
        Me.GroupControlDetails2.Controls.Add(Me.B_DatesInspection)
        Me.GroupControlDetails2.Controls.Add(Me.LabelControl3)
        Me.GroupControlDetails2.Controls.Add(Me.PurposeOfTheInstallation)
        Me.GroupControlDetails2.Location = New System.Drawing.Point(4, 117)
        Me.GroupControlDetails2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControlDetails2.Name = "GroupControlDetails2"
        Me.GroupControlDetails2.Size = New System.Drawing.Size(992, 130)
        Me.GroupControlDetails2.TabIndex = 1
        Me.GroupControlDetails2.Text = "SECTION B. PURPOSE OF THE REPORT"
        '
        'DropDownButton3
        '
        Me.DropDownButton3.Location = New System.Drawing.Point(9, 71)
        Me.DropDownButton3.Name = "DropDownButton3"
        Me.DropDownButton3.Size = New System.Drawing.Size(56, 23)
        Me.DropDownButton3.TabIndex = 77
        Me.DropDownButton3.TabStop = False
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl5.Appearance.Options.UseFont = True
        Me.LabelControl5.Location = New System.Drawing.Point(7, 102)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(268, 13)
        Me.LabelControl5.TabIndex = 5
        Me.LabelControl5.Text = "Date(s) on which inspection and testing were carried out:"
        '
        'B_DatesInspection
        '
        Me.B_DatesInspection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_DatesInspection.Location = New System.Drawing.Point(371, 99)
        Me.B_DatesInspection.Margin = New System.Windows.Forms.Padding(4)
        Me.B_DatesInspection.Name = "B_DatesInspection"
        Me.B_DatesInspection.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.B_DatesInspection.Properties.Appearance.Options.UseFont = True
        Me.B_DatesInspection.Size = New System.Drawing.Size(611, 20)
        Me.B_DatesInspection.TabIndex = 4
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(7, 29)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(104, 26)
        Me.LabelControl3.TabIndex = 3
        Me.LabelControl3.Text = "Purpose for which this" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "report is required:"
        '
        'PurposeOfTheInstallation
        '
        Me.PurposeOfTheInstallation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PurposeOfTheInstallation.Location = New System.Drawing.Point(174, 25)
        Me.PurposeOfTheInstallation.Margin = New System.Windows.Forms.Padding(4)
        Me.PurposeOfTheInstallation.Name = "PurposeOfTheInstallation"
        Me.PurposeOfTheInstallation.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PurposeOfTheInstallation.Properties.Appearance.Options.UseFont = True
        Me.PurposeOfTheInstallation.Size = New System.Drawing.Size(811, 66)
        Me.PurposeOfTheInstallation.TabIndex = 2
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "Safety assessment requested by client."
        Me.BarButtonItem3.Id = 2
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Insurance company request."
        Me.BarButtonItem4.Id = 3
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "Change of occupancy."
        Me.BarButtonItem5.Id = 4
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BarButtonItem6
        '
        Me.BarButtonItem6.Caption = "Inspection after water damage."
        Me.BarButtonItem6.Id = 5
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'BarButtonItem7
        '
        Me.BarButtonItem7.Caption = "Inspection after fire / heat damage."
        Me.BarButtonItem7.Id = 6
        Me.BarButtonItem7.Name = "BarButtonItem7"
        '
        'BarButtonItem8
        '
        Me.BarButtonItem8.Caption = "Landlords safety report."
        Me.BarButtonItem8.Id = 7
        Me.BarButtonItem8.Name = "BarButtonItem8"
        '
        'BarButtonItem9
        '
        Me.BarButtonItem9.Caption = "Mortgage lender request."
        Me.BarButtonItem9.Id = 8
        Me.BarButtonItem9.Name = "BarButtonItem9"
        '
        'BarButtonItem10
        '
        Me.BarButtonItem10.Caption = "To assess compliance with BS 7671."
        Me.BarButtonItem10.Id = 9
        Me.BarButtonItem10.Name = "BarButtonItem10"
        '
        'BarButtonItem11
        '
        Me.BarButtonItem11.Caption = "Change of use of premises."
        Me.BarButtonItem11.Id = 10
        Me.BarButtonItem11.Name = "BarButtonItem11"
        '
        'BarButtonItem12
        '
        Me.BarButtonItem12.Caption = "Alterations and additions have been made to the installation."
        Me.BarButtonItem12.Id = 11
        Me.BarButtonItem12.Name = "BarButtonItem12"
        '
        'BarButtonItem13
        '
        Me.BarButtonItem13.Caption = "Significant change in loading of the installation."
        Me.BarButtonItem13.Id = 12
        Me.BarButtonItem13.Name = "BarButtonItem13"
        '
        'BarButtonItem14
        '
        Me.BarButtonItem14.Caption = "Reason to believe other damage has occurred to the installation."
        Me.BarButtonItem14.Id = 13
        Me.BarButtonItem14.Name = "BarButtonItem14"
        '
        'BarButtonItem15
        '
        Me.BarButtonItem15.Caption = "Absence of an installation certificate."
        Me.BarButtonItem15.Id = 14
        Me.BarButtonItem15.Name = "BarButtonItem15"
        '
        'BarButtonItem16
        '
        Me.BarButtonItem16.Caption = "HMO licence."
        Me.BarButtonItem16.Id = 15
        Me.BarButtonItem16.Name = "BarButtonItem16"
        '
        'BarButtonItem17
        '
        Me.BarButtonItem17.Caption = "Public entertainment licence."
        Me.BarButtonItem17.Id = 16
        Me.BarButtonItem17.Name = "BarButtonItem17"
        '
        'BarButtonItem18
        '
        Me.BarButtonItem18.Caption = "Other licence."
        Me.BarButtonItem18.Id = 17
        Me.BarButtonItem18.Name = "BarButtonItem18"
        '
        'BarButtonItem19
        '
        Me.BarButtonItem19.Caption = "Contractor no longer in business/available."
        Me.BarButtonItem19.Id = 18
        Me.BarButtonItem19.Name = "BarButtonItem19"
        '
        'BarButtonItem20
        '
        Me.BarButtonItem20.Caption = "Certification body request."
        Me.BarButtonItem20.Id = 19
        Me.BarButtonItem20.Name = "BarButtonItem20"
        '
        'BarButtonItem21
        '
        Me.BarButtonItem21.Caption = "Local Authority request."
        Me.BarButtonItem21.Id = 20
        Me.BarButtonItem21.Name = "BarButtonItem21"
        '
        'BarButtonItem22
        '
        Me.BarButtonItem22.Caption = "Other legal request."
        Me.BarButtonItem22.Id = 21
        Me.BarButtonItem22.Name = "BarButtonItem22"
        '
        'BarButtonItem23
        '
        Me.BarButtonItem23.Caption = "Part of a complaint investigation."
        Me.BarButtonItem23.Id = 22
        Me.BarButtonItem23.Name = "BarButtonItem23"
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1, Me.BarButtonItem2, Me.BarButtonItem3, Me.BarButtonItem4, Me.BarButtonItem5, Me.BarButtonItem6, Me.BarButtonItem7, Me.BarButtonItem8, Me.BarButtonItem9, Me.BarButtonItem10, Me.BarButtonItem11, Me.BarButtonItem12, Me.BarButtonItem13, Me.BarButtonItem14, Me.BarButtonItem15, Me.BarButtonItem16, Me.BarButtonItem17, Me.BarButtonItem18, Me.BarButtonItem19, Me.BarButtonItem20, Me.BarButtonItem21, Me.BarButtonItem22, Me.BarButtonItem23})
        Me.BarManager1.MaxItemId = 23
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1000, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 1422)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1000, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 1422)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1000, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 1422)
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Select Installation Address"
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Copy from Client Address"
        Me.BarButtonItem2.Id = 1
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'D_ExtentOfTheInstallation
        '
        Me.D_ExtentOfTheInstallation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.D_ExtentOfTheInstallation.Location = New System.Drawing.Point(7, 52)
        Me.D_ExtentOfTheInstallation.Margin = New System.Windows.Forms.Padding(4)
        Me.D_ExtentOfTheInstallation.Name = "D_ExtentOfTheInstallation"
        Me.D_ExtentOfTheInstallation.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.D_ExtentOfTheInstallation.Properties.Appearance.Options.UseFont = True
        Me.D_ExtentOfTheInstallation.Size = New System.Drawing.Size(975, 91)
        Me.D_ExtentOfTheInstallation.TabIndex = 1
        '
        'C_PostCode
        '
        Me.C_PostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.C_PostCode.Location = New System.Drawing.Point(926, 84)
        Me.C_PostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.C_PostCode.Name = "C_PostCode"
        Me.C_PostCode.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C_PostCode.Properties.Appearance.Options.UseFont = True
        Me.C_PostCode.Size = New System.Drawing.Size(60, 20)
        Me.C_PostCode.TabIndex = 2
        '
        'Text_Other
        '
        Me.Text_Other.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Text_Other.Location = New System.Drawing.Point(741, 115)
        Me.Text_Other.Margin = New System.Windows.Forms.Padding(4)
        Me.Text_Other.Name = "Text_Other"
        Me.Text_Other.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Text_Other.Properties.Appearance.Options.UseFont = True
        Me.Text_Other.Size = New System.Drawing.Size(245, 20)
        Me.Text_Other.TabIndex = 74
        '
        'C_AgeYears
        '
        Me.C_AgeYears.Location = New System.Drawing.Point(252, 187)
        Me.C_AgeYears.Margin = New System.Windows.Forms.Padding(4)
        Me.C_AgeYears.Name = "C_AgeYears"
        Me.C_AgeYears.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C_AgeYears.Properties.Appearance.Options.UseFont = True
        Me.C_AgeYears.Size = New System.Drawing.Size(70, 20)
        Me.C_AgeYears.TabIndex = 75
        '
        'C_EvidenceYears
        '
        Me.C_EvidenceYears.Location = New System.Drawing.Point(710, 197)
        Me.C_EvidenceYears.Margin = New System.Windows.Forms.Padding(4)
        Me.C_EvidenceYears.Name = "C_EvidenceYears"
        Me.C_EvidenceYears.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C_EvidenceYears.Properties.Appearance.Options.UseFont = True
        Me.C_EvidenceYears.Size = New System.Drawing.Size(68, 20)
        Me.C_EvidenceYears.TabIndex = 77
        '
        'C_Prev_Installation_No
        '
        Me.C_Prev_Installation_No.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.C_Prev_Installation_No.Location = New System.Drawing.Point(710, 257)
        Me.C_Prev_Installation_No.Margin = New System.Windows.Forms.Padding(4)
        Me.C_Prev_Installation_No.Name = "C_Prev_Installation_No"
        Me.C_Prev_Installation_No.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C_Prev_Installation_No.Properties.Appearance.Options.UseFont = True
        Me.C_Prev_Installation_No.Size = New System.Drawing.Size(274, 20)
        Me.C_Prev_Installation_No.TabIndex = 80
        '
        'D_AgreedLimitations
        '
        Me.D_AgreedLimitations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.D_AgreedLimitations.Location = New System.Drawing.Point(7, 172)
        Me.D_AgreedLimitations.Margin = New System.Windows.Forms.Padding(4)
        Me.D_AgreedLimitations.Name = "D_AgreedLimitations"
        Me.D_AgreedLimitations.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.D_AgreedLimitations.Properties.Appearance.Options.UseFont = True
        Me.D_AgreedLimitations.Size = New System.Drawing.Size(975, 91)
        Me.D_AgreedLimitations.TabIndex = 2
        '
        'C_Address
        '
        Me.C_Address.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.C_Address.Location = New System.Drawing.Point(547, 57)
        Me.C_Address.Margin = New System.Windows.Forms.Padding(4)
        Me.C_Address.Name = "C_Address"
        Me.C_Address.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C_Address.Properties.Appearance.Options.UseFont = True
        Me.C_Address.Size = New System.Drawing.Size(289, 53)
        Me.C_Address.TabIndex = 1
        '
        'C_Occupier
        '
        Me.C_Occupier.Location = New System.Drawing.Point(89, 57)
        Me.C_Occupier.Margin = New System.Windows.Forms.Padding(4)
        Me.C_Occupier.Name = "C_Occupier"
        Me.C_Occupier.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C_Occupier.Properties.Appearance.Options.UseFont = True
        Me.C_Occupier.Size = New System.Drawing.Size(354, 53)
        Me.C_Occupier.TabIndex = 0
        '
        'C_Records_Heldby
        '
        Me.C_Records_Heldby.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.C_Records_Heldby.Location = New System.Drawing.Point(450, 331)
        Me.C_Records_Heldby.Margin = New System.Windows.Forms.Padding(4)
        Me.C_Records_Heldby.Name = "C_Records_Heldby"
        Me.C_Records_Heldby.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C_Records_Heldby.Properties.Appearance.Options.UseFont = True
        Me.C_Records_Heldby.Size = New System.Drawing.Size(532, 20)
        Me.C_Records_Heldby.TabIndex = 82
        '
        'D_AgreedWith
        '
        Me.D_AgreedWith.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.D_AgreedWith.Location = New System.Drawing.Point(89, 266)
        Me.D_AgreedWith.Margin = New System.Windows.Forms.Padding(4)
        Me.D_AgreedWith.Name = "D_AgreedWith"
        Me.D_AgreedWith.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.D_AgreedWith.Properties.Appearance.Options.UseFont = True
        Me.D_AgreedWith.Size = New System.Drawing.Size(893, 20)
        Me.D_AgreedWith.TabIndex = 3
        '
        'D_OperationalLimitations
        '
        Me.D_OperationalLimitations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.D_OperationalLimitations.Location = New System.Drawing.Point(7, 391)
        Me.D_OperationalLimitations.Margin = New System.Windows.Forms.Padding(4)
        Me.D_OperationalLimitations.Name = "D_OperationalLimitations"
        Me.D_OperationalLimitations.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.D_OperationalLimitations.Properties.Appearance.Options.UseFont = True
        Me.D_OperationalLimitations.Size = New System.Drawing.Size(975, 117)
        Me.D_OperationalLimitations.TabIndex = 4
        '
        'E_Summary
        '
        Me.E_Summary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.E_Summary.Location = New System.Drawing.Point(8, 43)
        Me.E_Summary.Margin = New System.Windows.Forms.Padding(4)
        Me.E_Summary.Name = "E_Summary"
        Me.E_Summary.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.E_Summary.Properties.Appearance.Options.UseFont = True
        Me.E_Summary.Size = New System.Drawing.Size(975, 179)
        Me.E_Summary.TabIndex = 76
        '
        'GroupControl5
        '
        Me.GroupControl5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.GroupControl5.Appearance.Options.UseFont = True
        Me.GroupControl5.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControl5.AppearanceCaption.Options.UseFont = True
        Me.GroupControl5.Controls.Add(Me.CheckEditNAPrevInspectionDate)
        Me.GroupControl5.Controls.Add(Me.Label5)
        Me.GroupControl5.Controls.Add(Me.Label4)
        Me.GroupControl5.Controls.Add(Me.Label2)
        Me.GroupControl5.Controls.Add(Me.LabelControl4)
        Me.GroupControl5.Controls.Add(Me.DropDownButton1)
        Me.GroupControl5.Controls.Add(Me.C_Records_Heldby)
        Me.GroupControl5.Controls.Add(Me.LabelControl8)
        Me.GroupControl5.Controls.Add(Me.C_RecordsAvailable)
        Me.GroupControl5.Controls.Add(Me.LabelControl7)
        Me.GroupControl5.Controls.Add(Me.C_Occupier)
        Me.GroupControl5.Controls.Add(Me.LabelControl6)
        Me.GroupControl5.Controls.Add(Me.Check_Other)
        Me.GroupControl5.Controls.Add(Me.Check_Industrial)
        Me.GroupControl5.Controls.Add(Me.C_Prev_Installation_No)
        Me.GroupControl5.Controls.Add(Me.LabelControl16)
        Me.GroupControl5.Controls.Add(Me.LabelControl14)
        Me.GroupControl5.Controls.Add(Me.C_Date_Prev_Inspection)
        Me.GroupControl5.Controls.Add(Me.C_EvidenceYears)
        Me.GroupControl5.Controls.Add(Me.C_AgeYears)
        Me.GroupControl5.Controls.Add(Me.C_Evidence)
        Me.GroupControl5.Controls.Add(Me.LabelControl9)
        Me.GroupControl5.Controls.Add(Me.Text_Other)
        Me.GroupControl5.Controls.Add(Me.Check_Commercial)
        Me.GroupControl5.Controls.Add(Me.Check_Domestic)
        Me.GroupControl5.Controls.Add(Me.C_PostCode)
        Me.GroupControl5.Controls.Add(Me.LabelControl37)
        Me.GroupControl5.Controls.Add(Me.LabelControlInstallationAddress)
        Me.GroupControl5.Controls.Add(Me.LabelControl48)
        Me.GroupControl5.Controls.Add(Me.C_Address)
        Me.GroupControl5.Controls.Add(Me.Label3)
        Me.GroupControl5.Location = New System.Drawing.Point(4, 255)
        Me.GroupControl5.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl5.Name = "GroupControl5"
        Me.GroupControl5.Size = New System.Drawing.Size(992, 358)
        Me.GroupControl5.TabIndex = 2
        Me.GroupControl5.Text = "SECTION C. DETAILS OF THE INSTALLATION WHICH IS THE SUBJECT OF THIS REPORT"
        '
        'CheckEditNAPrevInspectionDate
        '
        Me.CheckEditNAPrevInspectionDate.Location = New System.Drawing.Point(184, 265)
        Me.CheckEditNAPrevInspectionDate.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckEditNAPrevInspectionDate.Name = "CheckEditNAPrevInspectionDate"
        Me.CheckEditNAPrevInspectionDate.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckEditNAPrevInspectionDate.Properties.Appearance.Options.UseFont = True
        Me.CheckEditNAPrevInspectionDate.Properties.Caption = "N/A - Unknown date"
        Me.CheckEditNAPrevInspectionDate.Size = New System.Drawing.Size(190, 20)
        Me.CheckEditNAPrevInspectionDate.TabIndex = 87
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(5, 302)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(982, 2)
        Me.Label5.TabIndex = 86
        Me.Label5.Text = " "
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(5, 237)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(982, 2)
        Me.Label4.TabIndex = 85
        Me.Label4.Text = " "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(544, 200)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 13)
        Me.Label2.TabIndex = 83
        Me.Label2.Text = " If yes, estimated age (years):"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl4.Appearance.Options.UseFont = True
        Me.LabelControl4.Location = New System.Drawing.Point(7, 26)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(39, 13)
        Me.LabelControl4.TabIndex = 73
        Me.LabelControl4.Text = "Options:"
        '
        'DropDownButton1
        '
        Me.DropDownButton1.DropDownControl = Me.PopupMenu1
        Me.DropDownButton1.Location = New System.Drawing.Point(89, 26)
        Me.DropDownButton1.Name = "DropDownButton1"
        Me.DropDownButton1.Size = New System.Drawing.Size(56, 23)
        Me.DropDownButton1.TabIndex = 72
        Me.DropDownButton1.TabStop = False
        '
        'PopupMenu1
        '
        Me.PopupMenu1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem2)})
        Me.PopupMenu1.Manager = Me.BarManager1
        Me.PopupMenu1.Name = "PopupMenu1"
        '
        'LabelControl8
        '
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl8.Appearance.Options.UseFont = True
        Me.LabelControl8.Location = New System.Drawing.Point(450, 310)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(80, 13)
        Me.LabelControl8.TabIndex = 70
        Me.LabelControl8.Text = "Records held by:"
        '
        'C_RecordsAvailable
        '
        Me.C_RecordsAvailable.Location = New System.Drawing.Point(7, 331)
        Me.C_RecordsAvailable.Margin = New System.Windows.Forms.Padding(4)
        Me.C_RecordsAvailable.Name = "C_RecordsAvailable"
        Me.C_RecordsAvailable.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C_RecordsAvailable.Properties.Appearance.Options.UseFont = True
        Me.C_RecordsAvailable.Properties.Caption = "Yes"
        Me.C_RecordsAvailable.Size = New System.Drawing.Size(50, 20)
        Me.C_RecordsAvailable.TabIndex = 81
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.Location = New System.Drawing.Point(5, 310)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(152, 13)
        Me.LabelControl7.TabIndex = 68
        Me.LabelControl7.Text = "Records of installation available:"
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl6.Appearance.Options.UseFont = True
        Me.LabelControl6.Location = New System.Drawing.Point(474, 57)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(41, 13)
        Me.LabelControl6.TabIndex = 66
        Me.LabelControl6.Text = "Address:"
        '
        'Check_Other
        '
        Me.Check_Other.Location = New System.Drawing.Point(547, 117)
        Me.Check_Other.Margin = New System.Windows.Forms.Padding(4)
        Me.Check_Other.Name = "Check_Other"
        Me.Check_Other.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Check_Other.Properties.Appearance.Options.UseFont = True
        Me.Check_Other.Properties.Caption = "Other (Please state): "
        Me.Check_Other.Size = New System.Drawing.Size(155, 20)
        Me.Check_Other.TabIndex = 73
        '
        'Check_Industrial
        '
        Me.Check_Industrial.Location = New System.Drawing.Point(428, 117)
        Me.Check_Industrial.Margin = New System.Windows.Forms.Padding(4)
        Me.Check_Industrial.Name = "Check_Industrial"
        Me.Check_Industrial.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Check_Industrial.Properties.Appearance.Options.UseFont = True
        Me.Check_Industrial.Properties.Caption = "Industrial"
        Me.Check_Industrial.Size = New System.Drawing.Size(111, 20)
        Me.Check_Industrial.TabIndex = 72
        '
        'LabelControl16
        '
        Me.LabelControl16.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl16.Appearance.Options.UseFont = True
        Me.LabelControl16.Location = New System.Drawing.Point(450, 249)
        Me.LabelControl16.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(166, 39)
        Me.LabelControl16.TabIndex = 62
        Me.LabelControl16.Text = "Electrical Installation Certificate No." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or previous Periodic Inspection or" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Condition Report No.:"
        '
        'LabelControl14
        '
        Me.LabelControl14.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl14.Appearance.Options.UseFont = True
        Me.LabelControl14.Location = New System.Drawing.Point(5, 244)
        Me.LabelControl14.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(132, 13)
        Me.LabelControl14.TabIndex = 58
        Me.LabelControl14.Text = "Date of previous inspection:"
        '
        'C_Date_Prev_Inspection
        '
        Me.C_Date_Prev_Inspection.EditValue = Nothing
        Me.C_Date_Prev_Inspection.Location = New System.Drawing.Point(5, 265)
        Me.C_Date_Prev_Inspection.Margin = New System.Windows.Forms.Padding(4)
        Me.C_Date_Prev_Inspection.Name = "C_Date_Prev_Inspection"
        Me.C_Date_Prev_Inspection.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C_Date_Prev_Inspection.Properties.Appearance.Options.UseFont = True
        Me.C_Date_Prev_Inspection.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.C_Date_Prev_Inspection.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.C_Date_Prev_Inspection.Properties.DisplayFormat.FormatString = ""
        Me.C_Date_Prev_Inspection.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.C_Date_Prev_Inspection.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.C_Date_Prev_Inspection.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.C_Date_Prev_Inspection.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.C_Date_Prev_Inspection.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.C_Date_Prev_Inspection.Size = New System.Drawing.Size(163, 20)
        Me.C_Date_Prev_Inspection.TabIndex = 79
        '
        'C_Evidence
        '
        Me.C_Evidence.Location = New System.Drawing.Point(547, 169)
        Me.C_Evidence.Margin = New System.Windows.Forms.Padding(4)
        Me.C_Evidence.Name = "C_Evidence"
        Me.C_Evidence.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C_Evidence.Properties.Appearance.Options.UseFont = True
        Me.C_Evidence.Properties.Caption = "Evidence of alteration or additions."
        Me.C_Evidence.Size = New System.Drawing.Size(347, 20)
        Me.C_Evidence.TabIndex = 76
        '
        'LabelControl9
        '
        Me.LabelControl9.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl9.Appearance.Options.UseFont = True
        Me.LabelControl9.Location = New System.Drawing.Point(8, 190)
        Me.LabelControl9.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(213, 13)
        Me.LabelControl9.TabIndex = 49
        Me.LabelControl9.Text = "Estimated age of electrical installation (years):"
        '
        'Check_Commercial
        '
        Me.Check_Commercial.Location = New System.Drawing.Point(309, 117)
        Me.Check_Commercial.Margin = New System.Windows.Forms.Padding(4)
        Me.Check_Commercial.Name = "Check_Commercial"
        Me.Check_Commercial.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Check_Commercial.Properties.Appearance.Options.UseFont = True
        Me.Check_Commercial.Properties.Caption = "Commercial"
        Me.Check_Commercial.Size = New System.Drawing.Size(111, 20)
        Me.Check_Commercial.TabIndex = 71
        '
        'Check_Domestic
        '
        Me.Check_Domestic.Location = New System.Drawing.Point(211, 118)
        Me.Check_Domestic.Margin = New System.Windows.Forms.Padding(4)
        Me.Check_Domestic.Name = "Check_Domestic"
        Me.Check_Domestic.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Check_Domestic.Properties.Appearance.Options.UseFont = True
        Me.Check_Domestic.Properties.Caption = "Domestic"
        Me.Check_Domestic.Size = New System.Drawing.Size(89, 20)
        Me.Check_Domestic.TabIndex = 70
        '
        'LabelControl37
        '
        Me.LabelControl37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl37.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl37.Appearance.Options.UseFont = True
        Me.LabelControl37.Location = New System.Drawing.Point(859, 87)
        Me.LabelControl37.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl37.TabIndex = 43
        Me.LabelControl37.Text = "Postcode"
        '
        'LabelControlInstallationAddress
        '
        Me.LabelControlInstallationAddress.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControlInstallationAddress.Appearance.Options.UseFont = True
        Me.LabelControlInstallationAddress.Location = New System.Drawing.Point(7, 61)
        Me.LabelControlInstallationAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControlInstallationAddress.Name = "LabelControlInstallationAddress"
        Me.LabelControlInstallationAddress.Size = New System.Drawing.Size(46, 13)
        Me.LabelControlInstallationAddress.TabIndex = 42
        Me.LabelControlInstallationAddress.Text = "Occupier:"
        '
        'LabelControl48
        '
        Me.LabelControl48.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl48.Appearance.Options.UseFont = True
        Me.LabelControl48.Location = New System.Drawing.Point(7, 118)
        Me.LabelControl48.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl48.Name = "LabelControl48"
        Me.LabelControl48.Size = New System.Drawing.Size(112, 13)
        Me.LabelControl48.TabIndex = 4
        Me.LabelControl48.Text = "Description of premises:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(0, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(982, 2)
        Me.Label3.TabIndex = 84
        Me.Label3.Text = " "
        '
        'GroupControl6
        '
        Me.GroupControl6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.GroupControl6.Appearance.Options.UseFont = True
        Me.GroupControl6.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupControl6.AppearanceCaption.Options.UseFont = True
        Me.GroupControl6.Controls.Add(Me.DropDownButton2)
        Me.GroupControl6.Controls.Add(Me.D_OperationalLimitations)
        Me.GroupControl6.Controls.Add(Me.LabelControl18)
        Me.GroupControl6.Controls.Add(Me.D_AgreedWith)
        Me.GroupControl6.Controls.Add(Me.LabelControl17)
        Me.GroupControl6.Controls.Add(Me.Label1)
        Me.GroupControl6.Controls.Add(Me.D_AgreedLimitations)
        Me.GroupControl6.Controls.Add(Me.LabelControl2)
        Me.GroupControl6.Controls.Add(Me.LabelControl58)
        Me.GroupControl6.Controls.Add(Me.D_ExtentOfTheInstallation)
        Me.GroupControl6.Location = New System.Drawing.Point(4, 623)
        Me.GroupControl6.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl6.Name = "GroupControl6"
        Me.GroupControl6.Size = New System.Drawing.Size(992, 532)
        Me.GroupControl6.TabIndex = 3
        Me.GroupControl6.Text = "SECTION D.  EXTENT AND LIMITATIONS OF INSPECTION AND TESTING (see Regulation 651)"
        '
        'DropDownButton2
        '
        Me.DropDownButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DropDownButton2.Location = New System.Drawing.Point(926, 27)
        Me.DropDownButton2.Name = "DropDownButton2"
        Me.DropDownButton2.Size = New System.Drawing.Size(56, 23)
        Me.DropDownButton2.TabIndex = 76
        Me.DropDownButton2.TabStop = False
        '
        'LabelControl18
        '
        Me.LabelControl18.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl18.Appearance.Options.UseFont = True
        Me.LabelControl18.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl18.Location = New System.Drawing.Point(9, 294)
        Me.LabelControl18.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(972, 89)
        Me.LabelControl18.TabIndex = 74
        Me.LabelControl18.Text = resources.GetString("LabelControl18.Text")
        '
        'LabelControl17
        '
        Me.LabelControl17.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl17.Appearance.Options.UseFont = True
        Me.LabelControl17.Location = New System.Drawing.Point(7, 269)
        Me.LabelControl17.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl17.TabIndex = 72
        Me.LabelControl17.Text = "Agreed with:"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 512)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(978, 15)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "The inspection and testing detailed in this report and accompanying schedules have" &
    " been carried out in accordance with BS 7671:2018 as amended to 2026."
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(7, 151)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(367, 13)
        Me.LabelControl2.TabIndex = 42
        Me.LabelControl2.Text = "Agreed limitations (including the reasons), if any, on the inspection and testing" &
    ":"
        '
        'LabelControl58
        '
        Me.LabelControl58.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl58.Appearance.Options.UseFont = True
        Me.LabelControl58.Location = New System.Drawing.Point(8, 30)
        Me.LabelControl58.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl58.Name = "LabelControl58"
        Me.LabelControl58.Size = New System.Drawing.Size(361, 13)
        Me.LabelControl58.TabIndex = 4
        Me.LabelControl58.Text = "Details of those parts of the installation that have been inspected and tested:"
        '
        'Inspector_2_Sing
        '
        Me.Inspector_2_Sing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inspector_2_Sing.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Inspector_2_Sing.Appearance.Options.UseFont = True
        Me.Inspector_2_Sing.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Inspector_2_Sing.AppearanceCaption.Options.UseFont = True
        Me.Inspector_2_Sing.Controls.Add(Me.E_Summary)
        Me.Inspector_2_Sing.Controls.Add(Me.LabelControl19)
        Me.Inspector_2_Sing.Location = New System.Drawing.Point(4, 1163)
        Me.Inspector_2_Sing.Margin = New System.Windows.Forms.Padding(4)
        Me.Inspector_2_Sing.Name = "Inspector_2_Sing"
        Me.Inspector_2_Sing.Size = New System.Drawing.Size(992, 228)
        Me.Inspector_2_Sing.TabIndex = 4
        Me.Inspector_2_Sing.Text = "SECTION E. SUMMARY OF THE CONDITION OF THE INSTALLATION"
        '
        'LabelControl19
        '
        Me.LabelControl19.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LabelControl19.Appearance.Options.UseFont = True
        Me.LabelControl19.Location = New System.Drawing.Point(9, 24)
        Me.LabelControl19.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(295, 13)
        Me.LabelControl19.TabIndex = 42
        Me.LabelControl19.Text = "General condition of the installation in terms of electrical safety:"
        '
        'EICR_Page1_26
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupControl5)
        Me.Controls.Add(Me.GroupControlDetails2)
        Me.Controls.Add(Me.GroupControlClient)
        Me.Controls.Add(Me.GroupControl6)
        Me.Controls.Add(Me.Inspector_2_Sing)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(1000, 1355)
        Me.Name = "EICR_Page1_26"
        Me.Size = New System.Drawing.Size(1000, 1422)
        CType(Me.GroupControlClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlClient.ResumeLayout(False)
        Me.GroupControlClient.PerformLayout()
        CType(Me.TextEditPostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditClient.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditClientAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlDetails2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlDetails2.ResumeLayout(False)
        Me.GroupControlDetails2.PerformLayout()
        CType(Me.B_DatesInspection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PurposeOfTheInstallation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D_ExtentOfTheInstallation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C_PostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text_Other.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C_AgeYears.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C_EvidenceYears.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C_Prev_Installation_No.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D_AgreedLimitations.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C_Address.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C_Occupier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C_Records_Heldby.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D_AgreedWith.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D_OperationalLimitations.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.E_Summary.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl5.ResumeLayout(False)
        Me.GroupControl5.PerformLayout()
        CType(Me.CheckEditNAPrevInspectionDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C_RecordsAvailable.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Check_Other.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Check_Industrial.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C_Date_Prev_Inspection.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C_Date_Prev_Inspection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C_Evidence.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Check_Commercial.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Check_Domestic.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl6.ResumeLayout(False)
        Me.GroupControl6.PerformLayout()
        CType(Me.Inspector_2_Sing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Inspector_2_Sing.ResumeLayout(False)
        Me.Inspector_2_Sing.PerformLayout()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TextEditPostCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControlAddress As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControlClient As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditClient As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GroupControlDetails2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PurposeOfTheInstallation As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents GroupControl5 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl48 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl6 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl58 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents D_ExtentOfTheInstallation As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Inspector_2_Sing As DevExpress.XtraEditors.GroupControl
    Friend WithEvents C_PostCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl37 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControlInstallationAddress As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Check_Commercial As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Check_Domestic As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Text_Other As DevExpress.XtraEditors.TextEdit
    Friend WithEvents C_EvidenceYears As DevExpress.XtraEditors.TextEdit
    Friend WithEvents C_AgeYears As DevExpress.XtraEditors.TextEdit
    Friend WithEvents C_Evidence As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents C_Prev_Installation_No As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl16 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents C_Date_Prev_Inspection As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents D_AgreedLimitations As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Check_Other As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Check_Industrial As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TextEditClientAddress As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents B_DatesInspection As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents C_Address As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents C_Occupier As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents C_RecordsAvailable As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents C_Records_Heldby As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents D_AgreedWith As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl17 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents D_OperationalLimitations As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl18 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl19 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents E_Summary As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DropDownButton1 As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents DropDownButton2 As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents BehaviorManager1 As DevExpress.Utils.Behaviors.BehaviorManager
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem7 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem8 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem9 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenu1 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarButtonItem10 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem11 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem12 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem13 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem14 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem15 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem16 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem17 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem18 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem19 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem20 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem21 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem22 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem23 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DropDownButton3 As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents CheckEditNAPrevInspectionDate As DevExpress.XtraEditors.CheckEdit
End Class
