' Builds the options dialog: InitializeComponent creates each control, fills group boxes, tab
' pages and tab controls, and passes each filled container to LayOutColumns for positioning.
Partial Class options_obs
    Inherits System.Windows.Forms.Form

    'The form's controls, created from the fields its designer files declare and placed by page.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.OK_Button = New System.Windows.Forms.Button() With {.Name = "OK_Button", .Text = "Apply"}
        Me.TabControl1 = New System.Windows.Forms.TabControl() With {.Name = "TabControl1"}
        Me.TabPage1 = New System.Windows.Forms.TabPage() With {.Name = "TabPage1", .Text = "Project options"}
        Me.TabPage2 = New System.Windows.Forms.TabPage() With {.Name = "TabPage2", .Text = "Predefine options"}
        Me.Label4 = New System.Windows.Forms.Label() With {.Name = "Label4", .Text = "Date"}
        Me.Label11 = New System.Windows.Forms.Label() With {.Name = "Label11", .Text = "Title"}
        Me.TextBox6 = New System.Windows.Forms.TextBox() With {.Name = "TextBox6", .Size = New System.Drawing.Size(200, 23)}
        Me.TextBox7 = New System.Windows.Forms.TextBox() With {.Name = "TextBox7", .Size = New System.Drawing.Size(200, 23)}
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker() With {.Name = "DateTimePicker1"}
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.TabPage3 = New System.Windows.Forms.TabPage() With {.Name = "TabPage3", .Text = "Application settings"}
        Me.CheckBox2 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox2", .Text = "Auto calculate project at every change"}
        Me.Label14 = New System.Windows.Forms.Label() With {.Name = "Label14", .Text = "Address"}
        Me.TextBox9 = New System.Windows.Forms.TextBox() With {.Name = "TextBox9", .Size = New System.Drawing.Size(200, 23)}
        Me.Label13 = New System.Windows.Forms.Label() With {.Name = "Label13", .Text = "Address"}
        Me.TextBox5 = New System.Windows.Forms.TextBox() With {.Name = "TextBox5", .Size = New System.Drawing.Size(200, 23)}
        Me.Label10 = New System.Windows.Forms.Label() With {.Name = "Label10", .Text = "Fullname"}
        Me.TextBox4 = New System.Windows.Forms.TextBox() With {.Name = "TextBox4", .Size = New System.Drawing.Size(200, 23)}
        Me.RadioButton3 = New System.Windows.Forms.RadioButton() With {.Name = "RadioButton3", .Text = "Alternation"}
        Me.RadioButton2 = New System.Windows.Forms.RadioButton() With {.Name = "RadioButton2", .Text = "Addition"}
        Me.RadioButton1 = New System.Windows.Forms.RadioButton() With {.Name = "RadioButton1", .Text = "New"}
        Me.TextBox10 = New System.Windows.Forms.TextBox() With {.Name = "TextBox10", .Size = New System.Drawing.Size(200, 23)}
        Me.Label12 = New System.Windows.Forms.Label() With {.Name = "Label12", .Text = "EMS Reg. number"}
        Me.Label7 = New System.Windows.Forms.Label() With {.Name = "Label7", .Text = "Fullname"}
        Me.TextBox11 = New System.Windows.Forms.TextBox() With {.Name = "TextBox11", .Size = New System.Drawing.Size(200, 23)}
        Me.Label17 = New System.Windows.Forms.Label() With {.Name = "Label17", .Text = "Address"}
        Me.TextBox12 = New System.Windows.Forms.TextBox() With {.Name = "TextBox12", .Size = New System.Drawing.Size(200, 23)}
        Me.Label18 = New System.Windows.Forms.Label() With {.Name = "Label18", .Text = "Organization"}
        Me.TextBox15 = New System.Windows.Forms.TextBox() With {.Name = "TextBox15", .Size = New System.Drawing.Size(200, 23)}
        Me.Label21 = New System.Windows.Forms.Label() With {.Name = "Label21", .Text = "EMS Reg. number"}
        Me.Label22 = New System.Windows.Forms.Label() With {.Name = "Label22", .Text = "Fullname"}
        Me.TextBox16 = New System.Windows.Forms.TextBox() With {.Name = "TextBox16", .Size = New System.Drawing.Size(200, 23)}
        Me.TextBox13 = New System.Windows.Forms.TextBox() With {.Name = "TextBox13", .Size = New System.Drawing.Size(200, 23)}
        Me.Label19 = New System.Windows.Forms.Label() With {.Name = "Label19", .Text = "Address"}
        Me.TextBox14 = New System.Windows.Forms.TextBox() With {.Name = "TextBox14", .Size = New System.Drawing.Size(200, 23)}
        Me.Label20 = New System.Windows.Forms.Label() With {.Name = "Label20", .Text = "Organization"}
        Me.ComboBox1 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox1", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.Label5 = New System.Windows.Forms.Label() With {.Name = "Label5", .Text = "Font"}
        Me.Label6 = New System.Windows.Forms.Label() With {.Name = "Label6", .Text = "Example 123"}
        Me.ComboBox2 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox2", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.Label16 = New System.Windows.Forms.Label() With {.Name = "Label16", .Text = "Line weight (mm)"}
        Me.TextBox27 = New System.Windows.Forms.TextBox() With {.Name = "TextBox27", .Size = New System.Drawing.Size(200, 23)}
        Me.Label32 = New System.Windows.Forms.Label() With {.Name = "Label32", .Text = "Tel"}
        Me.Label33 = New System.Windows.Forms.Label() With {.Name = "Label33", .Text = "Zip"}
        Me.TextBox28 = New System.Windows.Forms.TextBox() With {.Name = "TextBox28", .Size = New System.Drawing.Size(200, 23)}
        Me.TextBox25 = New System.Windows.Forms.TextBox() With {.Name = "TextBox25", .Size = New System.Drawing.Size(200, 23)}
        Me.Label30 = New System.Windows.Forms.Label() With {.Name = "Label30", .Text = "Tel"}
        Me.Label31 = New System.Windows.Forms.Label() With {.Name = "Label31", .Text = "Zip"}
        Me.TextBox26 = New System.Windows.Forms.TextBox() With {.Name = "TextBox26", .Size = New System.Drawing.Size(200, 23)}
        Me.Label35 = New System.Windows.Forms.Label() With {.Name = "Label35", .Text = "Zip"}
        Me.TextBox30 = New System.Windows.Forms.TextBox() With {.Name = "TextBox30", .Size = New System.Drawing.Size(200, 23)}
        Me.TextBox31 = New System.Windows.Forms.TextBox() With {.Name = "TextBox31", .Size = New System.Drawing.Size(200, 23)}
        Me.Label36 = New System.Windows.Forms.Label() With {.Name = "Label36", .Text = "Tel"}
        Me.Label37 = New System.Windows.Forms.Label() With {.Name = "Label37", .Text = "Zip"}
        Me.TextBox32 = New System.Windows.Forms.TextBox() With {.Name = "TextBox32", .Size = New System.Drawing.Size(200, 23)}
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button3 = New System.Windows.Forms.Button() With {.Name = "Button3", .Text = "Predefined"}
        Me.Button2 = New System.Windows.Forms.Button() With {.Name = "Button2", .Text = "Predefined"}
        Me.GroupBox10 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox10", .Text = "Discrimination study"}
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown() With {.Name = "NumericUpDown1"}
        Me.Label34 = New System.Windows.Forms.Label() With {.Name = "Label34", .Text = "Time sensitivity"}
        Me.Label38 = New System.Windows.Forms.Label() With {.Name = "Label38", .Text = "Current sensitivity"}
        Me.Label39 = New System.Windows.Forms.Label() With {.Name = "Label39", .Text = "Label39"}
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown() With {.Name = "NumericUpDown2"}
        Me.Label41 = New System.Windows.Forms.Label() With {.Name = "Label41", .Text = "Label41"}
        Me.Label40 = New System.Windows.Forms.Label() With {.Name = "Label40", .Text = "Label40"}
        Me.TabControl2 = New System.Windows.Forms.TabControl() With {.Name = "TabControl2"}
        Me.TabPage5 = New System.Windows.Forms.TabPage() With {.Name = "TabPage5", .Text = "User data"}
        Me.GroupBox6 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox6", .Text = "Predefined Contractor data"}
        Me.TextBox22 = New System.Windows.Forms.TextBox() With {.Name = "TextBox22", .Size = New System.Drawing.Size(200, 23)}
        Me.Label2 = New System.Windows.Forms.Label() With {.Name = "Label2", .Text = "Tel"}
        Me.Label1 = New System.Windows.Forms.Label() With {.Name = "Label1", .Text = "Zip"}
        Me.TextBox21 = New System.Windows.Forms.TextBox() With {.Name = "TextBox21", .Size = New System.Drawing.Size(200, 23)}
        Me.TextBox2 = New System.Windows.Forms.TextBox() With {.Name = "TextBox2", .Size = New System.Drawing.Size(200, 23)}
        Me.Label8 = New System.Windows.Forms.Label() With {.Name = "Label8", .Text = "Address"}
        Me.TextBox3 = New System.Windows.Forms.TextBox() With {.Name = "TextBox3", .Size = New System.Drawing.Size(200, 23)}
        Me.Label9 = New System.Windows.Forms.Label() With {.Name = "Label9", .Text = "Organization"}
        Me.TextBox8 = New System.Windows.Forms.TextBox() With {.Name = "TextBox8", .Size = New System.Drawing.Size(200, 23)}
        Me.Label15 = New System.Windows.Forms.Label() With {.Name = "Label15", .Text = "EMS Reg. number"}
        Me.Label23 = New System.Windows.Forms.Label() With {.Name = "Label23", .Text = "Fullname"}
        Me.TextBox17 = New System.Windows.Forms.TextBox() With {.Name = "TextBox17", .Size = New System.Drawing.Size(200, 23)}
        Me.GroupBox7 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox7", .Text = "Predefined Consultant data"}
        Me.TextBox23 = New System.Windows.Forms.TextBox() With {.Name = "TextBox23", .Size = New System.Drawing.Size(200, 23)}
        Me.Label28 = New System.Windows.Forms.Label() With {.Name = "Label28", .Text = "Tel"}
        Me.Label29 = New System.Windows.Forms.Label() With {.Name = "Label29", .Text = "Zip"}
        Me.TextBox24 = New System.Windows.Forms.TextBox() With {.Name = "TextBox24", .Size = New System.Drawing.Size(200, 23)}
        Me.TextBox18 = New System.Windows.Forms.TextBox() With {.Name = "TextBox18", .Size = New System.Drawing.Size(200, 23)}
        Me.Label24 = New System.Windows.Forms.Label() With {.Name = "Label24", .Text = "Address"}
        Me.TextBox19 = New System.Windows.Forms.TextBox() With {.Name = "TextBox19", .Size = New System.Drawing.Size(200, 23)}
        Me.Label25 = New System.Windows.Forms.Label() With {.Name = "Label25", .Text = "Organization"}
        Me.TextBox20 = New System.Windows.Forms.TextBox() With {.Name = "TextBox20", .Size = New System.Drawing.Size(200, 23)}
        Me.Label26 = New System.Windows.Forms.Label() With {.Name = "Label26", .Text = "EMS Reg. number"}
        Me.Label27 = New System.Windows.Forms.Label() With {.Name = "Label27", .Text = "Fullname"}
        Me.TextBox1 = New System.Windows.Forms.TextBox() With {.Name = "TextBox1", .Size = New System.Drawing.Size(200, 23)}
        Me.TabPage6 = New System.Windows.Forms.TabPage() With {.Name = "TabPage6", .Text = "Checks"}
        Me.TabPage7 = New System.Windows.Forms.TabPage() With {.Name = "TabPage7", .Text = "Schematics"}
        Me.TabPage4 = New System.Windows.Forms.TabPage() With {.Name = "TabPage4", .Text = "Certificates"}
        Me.GroupBox8 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox8", .Text = "GroupBox8"}
        Me.Label44 = New System.Windows.Forms.Label() With {.Name = "Label44", .Text = "Label44"}
        Me.Label43 = New System.Windows.Forms.Label() With {.Name = "Label43", .Text = "Label43"}
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown() With {.Name = "NumericUpDown3"}
        Me.ComboBox10 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox10", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.RadioButton5 = New System.Windows.Forms.RadioButton() With {.Name = "RadioButton5", .Text = "RadioButton5"}
        Me.RadioButton4 = New System.Windows.Forms.RadioButton() With {.Name = "RadioButton4", .Text = "RadioButton4"}
        Me.Label45 = New System.Windows.Forms.Label() With {.Name = "Label45", .Text = "Label45"}
        Me.ComboBox3 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox3", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.CheckBox7 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox7", .Text = "Show"}
        Me.Label46 = New System.Windows.Forms.Label() With {.Name = "Label46", .Text = "Phase fault - Isc (kA)"}
        Me.Label47 = New System.Windows.Forms.Label() With {.Name = "Label47", .Text = "Label47"}
        Me.TabControl3 = New System.Windows.Forms.TabControl() With {.Name = "TabControl3"}
        Me.TabPage8 = New System.Windows.Forms.TabPage() With {.Name = "TabPage8", .Text = "Consultant"}
        Me.TabPage9 = New System.Windows.Forms.TabPage() With {.Name = "TabPage9", .Text = "Contractor"}
        Me.TabPage10 = New System.Windows.Forms.TabPage() With {.Name = "TabPage10", .Text = "Installation information"}
        Me.TabPage11 = New System.Windows.Forms.TabPage() With {.Name = "TabPage11", .Text = "Client"}
        Me.Label48 = New System.Windows.Forms.Label() With {.Name = "Label48", .Text = "Area"}
        Me.ComboBox4 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox4", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.Label49 = New System.Windows.Forms.Label() With {.Name = "Label49", .Text = "Expiration date"}
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker() With {.Name = "DateTimePicker2"}
        Me.TextBox29 = New System.Windows.Forms.TextBox() With {.Name = "TextBox29", .Size = New System.Drawing.Size(200, 23)}
        Me.Label50 = New System.Windows.Forms.Label() With {.Name = "Label50", .Text = "Load limit (kVA)"}
        Me.TextBox33 = New System.Windows.Forms.TextBox() With {.Name = "TextBox33", .Size = New System.Drawing.Size(200, 23)}
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker() With {.Name = "DateTimePicker3"}
        Me.Label51 = New System.Windows.Forms.Label() With {.Name = "Label51", .Text = "Expiration date"}
        Me.Label52 = New System.Windows.Forms.Label() With {.Name = "Label52", .Text = "Load limit (kVA)"}
        Me.TabPage12 = New System.Windows.Forms.TabPage() With {.Name = "TabPage12", .Text = "Logo"}
        Me.Label53 = New System.Windows.Forms.Label() With {.Name = "Label53", .Text = "Dimensions: 510x195 pixels"}
        Me.Button1 = New System.Windows.Forms.Button() With {.Name = "Button1", .Text = "Create..."}
        Me.CheckBox1 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox1", .Text = "Show logo in reports - schematics"}
        Me.PictureBox1 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox1", .Size = New System.Drawing.Size(120, 46), .SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom}
        Me.Label3 = New System.Windows.Forms.Label() With {.Name = "Label3", .Text = "Label3"}
        Me.TextBox35 = New System.Windows.Forms.TextBox() With {.Name = "TextBox35", .Size = New System.Drawing.Size(200, 23)}
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker() With {.Name = "DateTimePicker5"}
        Me.Label56 = New System.Windows.Forms.Label() With {.Name = "Label56", .Text = "Expiration date"}
        Me.Label57 = New System.Windows.Forms.Label() With {.Name = "Label57", .Text = "Load limit (kVA)"}
        Me.TextBox34 = New System.Windows.Forms.TextBox() With {.Name = "TextBox34", .Size = New System.Drawing.Size(200, 23)}
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker() With {.Name = "DateTimePicker4"}
        Me.Label54 = New System.Windows.Forms.Label() With {.Name = "Label54", .Text = "Expiration date"}
        Me.Label55 = New System.Windows.Forms.Label() With {.Name = "Label55", .Text = "Load limit (kVA)"}
        Me.Label62 = New System.Windows.Forms.Label() With {.Name = "Label62", .Text = "Label62"}
        Me.Label42 = New System.Windows.Forms.Label() With {.Name = "Label42", .Text = "Label42"}
        Me.Label60 = New System.Windows.Forms.Label() With {.Name = "Label60", .Text = "Label60"}
        Me.Label59 = New System.Windows.Forms.Label() With {.Name = "Label59", .Text = "Label59"}
        Me.Label64 = New System.Windows.Forms.Label() With {.Name = "Label64", .Text = "Label64"}
        Me.Label65 = New System.Windows.Forms.Label() With {.Name = "Label65", .Text = "Label65"}
        Me.Label63 = New System.Windows.Forms.Label() With {.Name = "Label63", .Text = "Label63"}
        Me.Label61 = New System.Windows.Forms.Label() With {.Name = "Label61", .Text = "Label61"}
        Me.TextBox36 = New System.Windows.Forms.TextBox() With {.Name = "TextBox36", .Size = New System.Drawing.Size(200, 23)}
        Me.Label66 = New System.Windows.Forms.Label() With {.Name = "Label66", .Text = "ETEK Reg. number"}
        Me.TextBox37 = New System.Windows.Forms.TextBox() With {.Name = "TextBox37", .Size = New System.Drawing.Size(200, 23)}
        Me.Label67 = New System.Windows.Forms.Label() With {.Name = "Label67", .Text = "ETEK Reg. number"}
        Me.TextBox38 = New System.Windows.Forms.TextBox() With {.Name = "TextBox38", .Size = New System.Drawing.Size(200, 23)}
        Me.Label68 = New System.Windows.Forms.Label() With {.Name = "Label68", .Text = "Application no."}
        Me.CheckBox8 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox8", .Text = "CheckBox8"}
        Me.CheckBox9 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox9", .Text = "CheckBox9"}
        Me.CheckBox10 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox10", .Text = "CheckBox10"}
        Me.CheckBox11 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox11", .Text = "CheckBox11"}
        Me.CheckBox12 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox12", .Text = "Check for updates at start up"}
        Me.CheckBox13 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox13", .Text = "CheckBox13"}
        Me.TabPage13 = New System.Windows.Forms.TabPage() With {.Name = "TabPage13", .Text = "Calculations"}
        Me.CheckBox14 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox14", .Text = "Three phase distribution circuits will be considered as balanced when calculating the voltage drop"}
        Me.CheckBox15 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox15", .Text = "Show"}
        Me.Label70 = New System.Windows.Forms.Label() With {.Name = "Label70", .Text = "Conduit/Trunking dimension"}
        Me.Button4 = New System.Windows.Forms.Button() With {.Name = "Button4", .Text = "Close"}
        Me.GroupBox2 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox2", .Text = "Final circuit calculations"}
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown() With {.Name = "NumericUpDown4"}
        Me.CheckBox16 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox16", .Text = "Auto save of projects every"}
        Me.Label71 = New System.Windows.Forms.Label() With {.Name = "Label71", .Text = "min to the auto save folder"}
        Me.Button5 = New System.Windows.Forms.Button() With {.Name = "Button5", .Text = "Button5"}
        Me.CheckBox17 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox17", .Text = "CheckBox17"}
        Me.Label72 = New System.Windows.Forms.Label() With {.Name = "Label72", .Text = "Label72"}
        Me.Label69 = New System.Windows.Forms.Label() With {.Name = "Label69", .Text = "Label69"}
        Me.PictureBox21 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox21", .Size = New System.Drawing.Size(120, 46), .SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom}
        Me.CheckBox3 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox3", .Text = "Show"}
        Me.Label73 = New System.Windows.Forms.Label() With {.Name = "Label73", .Text = "Design current - Ib (A)"}
        Me.Label74 = New System.Windows.Forms.Label() With {.Name = "Label74", .Text = "Label74"}
        Me.CheckBox4 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox4", .Text = "Discrimination check between the backup protection from supplier and the main protective device"}
        Me.GroupBox1 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox1", .Text = "Socket circuits"}
        Me.CheckBox5 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox5", .Text = "Use of RCD or like device in TT earthing system"}
        Me.CheckBox18 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox18", .Text = "Use a protective device rating of 30A or 32A for ring circuits"}
        Me.CheckBox6 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox6", .Text = "Use 2.5mm² (1.5mm² for MICC) as the minimum C.S.A of the phase/N conductor for ring circuits"}
        Me.GroupBox3 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox3", .Text = "GroupBox3"}
        Me.Label78 = New System.Windows.Forms.Label() With {.Name = "Label78", .Text = "Label78"}
        Me.Label75 = New System.Windows.Forms.Label() With {.Name = "Label75", .Text = "Label75"}
        Me.Label76 = New System.Windows.Forms.Label() With {.Name = "Label76", .Text = "Label76"}
        Me.Label77 = New System.Windows.Forms.Label() With {.Name = "Label77", .Text = "Label77"}
        Me.ComboBox8 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox8", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.ComboBox7 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox7", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.ComboBox6 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox6", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.ComboBox5 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox5", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.ComboBox9 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox9", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.Label79 = New System.Windows.Forms.Label() With {.Name = "Label79", .Text = "Label79"}
        Me.ComboBox12 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox12", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.Label81 = New System.Windows.Forms.Label() With {.Name = "Label81", .Text = "Label81"}
        Me.ComboBox11 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox11", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.Label80 = New System.Windows.Forms.Label() With {.Name = "Label80", .Text = "Label80"}
        Me.CheckBox19 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox19", .Text = "Show"}
        Me.Label82 = New System.Windows.Forms.Label() With {.Name = "Label82", .Text = "Voltage drop - VD (%)"}
        Me.GroupBox4 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox4", .Text = "Distribution circuits calculations"}
        Me.CheckBox20 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox20", .Text = "Show"}
        Me.Label83 = New System.Windows.Forms.Label() With {.Name = "Label83", .Text = "Voltage drop - VD (%)"}
        Me.CheckBox21 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox21", .Text = "Show"}
        Me.Label84 = New System.Windows.Forms.Label() With {.Name = "Label84", .Text = "Design current - Ib (A)"}
        Me.Label85 = New System.Windows.Forms.Label() With {.Name = "Label85", .Text = "Phase fault - Isc (kA)"}
        Me.CheckBox23 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox23", .Text = "Show"}
        Me.ComboBox13 = New System.Windows.Forms.ComboBox() With {.Name = "ComboBox13", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
        Me.Label87 = New System.Windows.Forms.Label() With {.Name = "Label87", .Text = "Label87"}
        Me.Button6 = New System.Windows.Forms.Button() With {.Name = "Button6", .Text = "Button6"}
        Me.Button7 = New System.Windows.Forms.Button() With {.Name = "Button7", .Text = "Save - Load"}
        Me.Button8 = New System.Windows.Forms.Button() With {.Name = "Button8", .Text = "Save - Load"}
        Me.Label88 = New System.Windows.Forms.Label() With {.Name = "Label88", .Text = "Label88"}
        Me.Button9 = New System.Windows.Forms.Button() With {.Name = "Button9", .Text = "Save - Load"}
        Me.GroupBox5 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox5", .Text = "GroupBox5"}
        Me.RadioButton7 = New System.Windows.Forms.RadioButton() With {.Name = "RadioButton7", .Text = "RadioButton7"}
        Me.RadioButton6 = New System.Windows.Forms.RadioButton() With {.Name = "RadioButton6", .Text = "RadioButton6"}
        Me.PictureBox3 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox3", .Size = New System.Drawing.Size(120, 46), .SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom}
        Me.PictureBox2 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox2", .Size = New System.Drawing.Size(120, 46), .SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom}
        Me.GroupBox9 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox9", .Text = "Details for the circuit conductors"}
        Me.Label86 = New System.Windows.Forms.Label() With {.Name = "Label86", .Text = "Length"}
        Me.CheckBox22 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox22", .Text = "Show"}
        Me.Button10 = New System.Windows.Forms.Button() With {.Name = "Button10", .Text = "Reset"}
        Me.CheckBox24 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox24", .Text = "Take into account the current limiting capabilities of the protective devices (where available)"}
        Me.CheckBox25 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox25", .Text = "CheckBox25"}
        Me.CheckBox26 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox26", .Text = "Show"}
        Me.Label58 = New System.Windows.Forms.Label() With {.Name = "Label58", .Text = "Touching Voltage - TVolts (V)"}
        Me.CheckBox27 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox27", .Text = "Show"}
        Me.Label89 = New System.Windows.Forms.Label() With {.Name = "Label89", .Text = "Touching Voltage - TVolts (V)"}
        Me.GroupBox11 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox11", .Text = "Testing results tables"}
        Me.RadioButton8 = New System.Windows.Forms.RadioButton() With {.Name = "RadioButton8", .Text = "Do not print spaces at the end"}
        Me.RadioButton9 = New System.Windows.Forms.RadioButton() With {.Name = "RadioButton9", .Text = "Do not print spaces at all"}
        Me.RadioButton10 = New System.Windows.Forms.RadioButton() With {.Name = "RadioButton10", .Text = "Print spaces"}
        Me.TabPage14 = New System.Windows.Forms.TabPage() With {.Name = "TabPage14", .Text = "Others"}
        Me.GroupBox12 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox12", .Text = "Circuit description at the input panel"}
        Me.CheckBox30 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox30", .Text = "Show cable type"}
        Me.CheckBox29 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox29", .Text = "Show cable design"}
        Me.CheckBox28 = New System.Windows.Forms.CheckBox() With {.Name = "CheckBox28", .Text = "Show protective devices"}
        Me.SuspendLayout()
        Me.ComboBox4.Items.AddRange(New Object() {"Λευκωσίας - Κερύνειας - Μόρφου", "Λεμεσού", "Αμμοχώστου - Λάρνακας", "Πάφου"})
        Me.GroupBox9.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label86, Me.CheckBox22, Me.Button10, Me.CheckBox24, Me.CheckBox25, Me.CheckBox26, Me.Label58, Me.CheckBox27, _
            Me.Label89})
        LayOutColumns(Me.GroupBox9)
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label78, Me.Label75, Me.Label76, Me.Label77, Me.ComboBox8, Me.ComboBox7, Me.ComboBox6, Me.ComboBox5, _
            Me.ComboBox9, Me.Label79, Me.ComboBox12, Me.Label81, Me.ComboBox11, Me.Label80, Me.CheckBox19, Me.Label82})
        LayOutColumns(Me.GroupBox3)
        Me.GroupBox5.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton7, Me.RadioButton6, Me.PictureBox3, Me.PictureBox2, Me.GroupBox9})
        LayOutColumns(Me.GroupBox5)
        Me.GroupBox10.Controls.AddRange(New System.Windows.Forms.Control() {Me.NumericUpDown1, Me.Label34, Me.Label38, Me.Label39, Me.NumericUpDown2, Me.Label41, Me.Label40})
        LayOutColumns(Me.GroupBox10)
        Me.GroupBox6.Controls.AddRange(New System.Windows.Forms.Control() {Me.TextBox22, Me.Label2, Me.Label1, Me.TextBox21, Me.TextBox2, Me.Label8, Me.TextBox3, Me.Label9, _
            Me.TextBox8, Me.Label15, Me.Label23, Me.TextBox17, Me.Label56, Me.Label57})
        LayOutColumns(Me.GroupBox6)
        Me.GroupBox7.Controls.AddRange(New System.Windows.Forms.Control() {Me.TextBox23, Me.Label28, Me.Label29, Me.TextBox24, Me.TextBox18, Me.Label24, Me.TextBox19, Me.Label25, _
            Me.TextBox20, Me.Label26, Me.Label27, Me.TextBox1, Me.Label54, Me.Label55, Me.Label67})
        LayOutColumns(Me.GroupBox7)
        Me.GroupBox8.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label44, Me.Label43, Me.NumericUpDown3, Me.ComboBox10, Me.RadioButton5, Me.RadioButton4, Me.Label45, Me.ComboBox3, _
            Me.CheckBox7, Me.Label46, Me.Label47})
        LayOutColumns(Me.GroupBox8)
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.NumericUpDown4, Me.CheckBox16, Me.Label71, Me.Button5, Me.CheckBox17, Me.Label72, Me.Label69, Me.PictureBox21, _
            Me.CheckBox3, Me.Label73, Me.Label74, Me.CheckBox4})
        LayOutColumns(Me.GroupBox2)
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBox5, Me.CheckBox18, Me.CheckBox6, Me.GroupBox3})
        LayOutColumns(Me.GroupBox1)
        Me.GroupBox4.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBox20, Me.Label83, Me.CheckBox21, Me.Label84, Me.Label85, Me.CheckBox23, Me.ComboBox13, Me.Label87, _
            Me.Button6, Me.Button7, Me.Button8, Me.Label88, Me.Button9, Me.GroupBox5})
        LayOutColumns(Me.GroupBox4)
        Me.GroupBox11.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton8, Me.RadioButton9, Me.RadioButton10})
        LayOutColumns(Me.GroupBox11)
        Me.GroupBox12.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBox30, Me.CheckBox29, Me.CheckBox28})
        LayOutColumns(Me.GroupBox12)
        Me.TabPage10.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label14, Me.RadioButton3, Me.RadioButton2, Me.RadioButton1, Me.Label35, Me.Label48, Me.ComboBox4, Me.Label68})
        LayOutColumns(Me.TabPage10)
        Me.TabPage8.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label12, Me.Label7, Me.Label19, Me.Label20, Me.Label30, Me.Label31, Me.Label49, Me.Label50, _
            Me.Label66})
        LayOutColumns(Me.TabPage8)
        Me.TabPage9.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label17, Me.Label18, Me.Label21, Me.Label22, Me.Label32, Me.Label33, Me.Label51, Me.Label52})
        LayOutColumns(Me.TabPage9)
        Me.TabPage6.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox10})
        LayOutColumns(Me.TabPage6)
        Me.TabPage5.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox6, Me.GroupBox7})
        LayOutColumns(Me.TabPage5)
        Me.TabPage4.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox8})
        LayOutColumns(Me.TabPage4)
        Me.TabPage11.Controls.AddRange(New System.Windows.Forms.Control() {Me.DateTimePicker2, Me.TextBox29, Me.TextBox33, Me.DateTimePicker3})
        LayOutColumns(Me.TabPage11)
        Me.TabPage13.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBox14, Me.CheckBox15, Me.Label70, Me.GroupBox2, Me.GroupBox1, Me.GroupBox4})
        LayOutColumns(Me.TabPage13)
        Me.TabPage14.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox11, Me.GroupBox12})
        LayOutColumns(Me.TabPage14)
        Me.TabControl2.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage5, Me.TabPage6, Me.TabPage7, Me.TabPage4, Me.TabPage13, Me.TabPage14})
        Me.TabControl3.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage8, Me.TabPage9, Me.TabPage10, Me.TabPage11})
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.Label11, Me.TextBox6, Me.TextBox7, Me.DateTimePicker1, Me.TabControl2})
        LayOutColumns(Me.TabPage2)
        Me.TabPage3.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBox2, Me.TextBox9, Me.Label13, Me.TextBox5, Me.Label10, Me.TextBox4, Me.TextBox10, Me.TextBox11, _
            Me.TextBox12, Me.TextBox15, Me.TextBox16, Me.TextBox13, Me.TextBox14, Me.ComboBox1, Me.Label5, Me.Label6, _
            Me.ComboBox2, Me.Label16, Me.TextBox27, Me.TextBox28, Me.TextBox25, Me.TextBox26, Me.TextBox30, Me.TextBox31, _
            Me.Label36, Me.Label37, Me.TextBox32, Me.Button3, Me.Button2})
        LayOutColumns(Me.TabPage3)
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl3})
        LayOutColumns(Me.TabPage1)
        Me.TabPage12.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label53, Me.Button1, Me.CheckBox1, Me.PictureBox1, Me.Label3, Me.TextBox35, Me.DateTimePicker5, Me.TextBox34, _
            Me.DateTimePicker4, Me.Label62, Me.Label42, Me.Label60, Me.Label59, Me.Label64, Me.Label65, Me.Label63, _
            Me.Label61, Me.TextBox36, Me.TextBox37, Me.TextBox38, Me.CheckBox8, Me.CheckBox9, Me.CheckBox10, Me.CheckBox11, _
            Me.CheckBox12, Me.CheckBox13})
        LayOutColumns(Me.TabPage12)
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3, Me.TabPage12})
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.OK_Button, Me.TabControl1, Me.Button4})
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Size = New System.Drawing.Size(790, 470)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(592, 494)
        Me.Button4.Location = New System.Drawing.Point(702, 494)
        '
        'options_obs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(814, 533)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "options_obs"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    'Places the controls of a page or group in columns, in the order they were added.
    Private Sub LayOutColumns(container As System.Windows.Forms.Control)
        Dim x As Integer = 10, y As Integer = 22, i As Integer = 0
        For Each c As System.Windows.Forms.Control In container.Controls
            If TypeOf c Is System.Windows.Forms.TabControl Then Continue For
            If TypeOf c Is System.Windows.Forms.Label OrElse TypeOf c Is System.Windows.Forms.CheckBox OrElse TypeOf c Is System.Windows.Forms.RadioButton Then c.AutoSize = True
            ' A group box is 30 px tall plus 30 px per child, capped at 12 children; for example,
            ' 14 children give 30 + 360 = 390.
            If TypeOf c Is System.Windows.Forms.GroupBox Then c.Size = New System.Drawing.Size(370, 30 + 30 * Math.Min(12, c.Controls.Count))
            ' Starts a new column 390 px to the right when a control would reach past 420 px,
            ' unless it is the first one in its column; for example, y = 400 with a 23 px height
            ' gives 423, so x becomes 400 and y resets to 22.
            If y + c.Height > 420 AndAlso y > 22 Then x += 390 : y = 22
            c.Location = New System.Drawing.Point(x, y)
            c.TabIndex = i
            y += Math.Max(30, c.Height + 7)
            i += 1
        Next
    End Sub

End Class
