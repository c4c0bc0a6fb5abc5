<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Solar_PV_TabPage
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
        Me.TabPanelArrayGrid = New DevExpress.XtraBars.Navigation.TabPane()
        Me.Page1 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.Solar_pV_Controls_Page11 = New WelneZo.Solar_PV_Controls_Page1()
        Me.TabNavigationPage1 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.Solar_pV_Array_Grid1 = New WelneZo.Solar_PV_Array_Grid()
        Me.TabNavigationPage2 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.Solar_pV_Controls_Page21 = New WelneZo.Solar_PV_Controls_Page2()
        Me.TabNavigationPage3 = New DevExpress.XtraBars.Navigation.TabNavigationPage()
        Me.ScheduleOfInspectionItems1 = New WelneZo.ScheduleOfInspectionItems()
        CType(Me.TabPanelArrayGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPanelArrayGrid.SuspendLayout()
        Me.Page1.SuspendLayout()
        Me.TabNavigationPage1.SuspendLayout()
        Me.TabNavigationPage2.SuspendLayout()
        Me.TabNavigationPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPanelArrayGrid
        '
        Me.TabPanelArrayGrid.Controls.Add(Me.Page1)
        Me.TabPanelArrayGrid.Controls.Add(Me.TabNavigationPage1)
        Me.TabPanelArrayGrid.Controls.Add(Me.TabNavigationPage2)
        Me.TabPanelArrayGrid.Controls.Add(Me.TabNavigationPage3)
        Me.TabPanelArrayGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanelArrayGrid.Location = New System.Drawing.Point(0, 0)
        Me.TabPanelArrayGrid.Name = "TabPanelArrayGrid"
        Me.TabPanelArrayGrid.Pages.AddRange(New DevExpress.XtraBars.Navigation.NavigationPageBase() {Me.Page1, Me.TabNavigationPage1, Me.TabNavigationPage3, Me.TabNavigationPage2})
        Me.TabPanelArrayGrid.RegularSize = New System.Drawing.Size(1753, 1506)
        Me.TabPanelArrayGrid.SelectedPage = Me.Page1
        Me.TabPanelArrayGrid.Size = New System.Drawing.Size(1753, 1506)
        Me.TabPanelArrayGrid.TabIndex = 0
        Me.TabPanelArrayGrid.Text = "GridView"
        '
        'Page1
        '
        Me.Page1.AllowTouchScroll = True
        Me.Page1.AutoScroll = True
        Me.Page1.Caption = "Client Information"
        Me.Page1.Controls.Add(Me.Solar_pV_Controls_Page11)
        Me.Page1.Name = "Page1"
        Me.Page1.Size = New System.Drawing.Size(1753, 1473)
        '
        'Solar_pV_Controls_Page11
        '
        Me.Solar_pV_Controls_Page11.Location = New System.Drawing.Point(0, 0)
        Me.Solar_pV_Controls_Page11.Name = "Solar_pV_Controls_Page11"
        Me.Solar_pV_Controls_Page11.Size = New System.Drawing.Size(865, 1468)
        Me.Solar_pV_Controls_Page11.TabIndex = 0
        '
        'TabNavigationPage1
        '
        Me.TabNavigationPage1.AutoScroll = True
        Me.TabNavigationPage1.Caption = "Array Test Results"
        Me.TabNavigationPage1.Controls.Add(Me.Solar_pV_Array_Grid1)
        Me.TabNavigationPage1.Name = "TabNavigationPage1"
        Me.TabNavigationPage1.Size = New System.Drawing.Size(1753, 1473)
        '
        'Solar_pV_Array_Grid1
        '
        Me.Solar_pV_Array_Grid1.AutoScroll = True
        Me.Solar_pV_Array_Grid1.AutoSize = True
        Me.Solar_pV_Array_Grid1.Location = New System.Drawing.Point(3, 3)
        Me.Solar_pV_Array_Grid1.Name = "Solar_pV_Array_Grid1"
        Me.Solar_pV_Array_Grid1.Size = New System.Drawing.Size(1750, 1051)
        Me.Solar_pV_Array_Grid1.TabIndex = 0
        Me.Solar_pV_Array_Grid1.Title = Nothing
        '
        'TabNavigationPage2
        '
        Me.TabNavigationPage2.AutoScroll = True
        Me.TabNavigationPage2.Caption = "Commisioning "
        Me.TabNavigationPage2.Controls.Add(Me.Solar_pV_Controls_Page21)
        Me.TabNavigationPage2.Name = "TabNavigationPage2"
        Me.TabNavigationPage2.Size = New System.Drawing.Size(1753, 1473)
        '
        'Solar_pV_Controls_Page21
        '
        Me.Solar_pV_Controls_Page21.AutoScroll = True
        Me.Solar_pV_Controls_Page21.Location = New System.Drawing.Point(3, 3)
        Me.Solar_pV_Controls_Page21.Name = "Solar_pV_Controls_Page21"
        Me.Solar_pV_Controls_Page21.Size = New System.Drawing.Size(873, 866)
        Me.Solar_pV_Controls_Page21.TabIndex = 0
        '
        'TabNavigationPage3
        '
        Me.TabNavigationPage3.Caption = "Maintenance Schedule"
        Me.TabNavigationPage3.Controls.Add(Me.ScheduleOfInspectionItems1)
        Me.TabNavigationPage3.Name = "TabNavigationPage3"
        Me.TabNavigationPage3.Size = New System.Drawing.Size(1753, 1473)
        '
        'ScheduleOfInspectionItems1
        '
        Me.ScheduleOfInspectionItems1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ScheduleOfInspectionItems1.Location = New System.Drawing.Point(4, 4)
        Me.ScheduleOfInspectionItems1.Margin = New System.Windows.Forms.Padding(4)
        Me.ScheduleOfInspectionItems1.Name = "ScheduleOfInspectionItems1"
        Me.ScheduleOfInspectionItems1.Size = New System.Drawing.Size(1065, 788)
        Me.ScheduleOfInspectionItems1.TabIndex = 0
        '
        'Solar_PV_TabPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.TabPanelArrayGrid)
        Me.Name = "Solar_PV_TabPage"
        Me.Size = New System.Drawing.Size(1753, 1506)
        CType(Me.TabPanelArrayGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPanelArrayGrid.ResumeLayout(False)
        Me.Page1.ResumeLayout(False)
        Me.TabNavigationPage1.ResumeLayout(False)
        Me.TabNavigationPage1.PerformLayout()
        Me.TabNavigationPage2.ResumeLayout(False)
        Me.TabNavigationPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabPanelArrayGrid As DevExpress.XtraBars.Navigation.TabPane
    Friend WithEvents Page1 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents Solar_pV_Controls_Page11 As WelneZo.Solar_PV_Controls_Page1
    Friend WithEvents TabNavigationPage1 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents Solar_pV_Array_Grid1 As WelneZo.Solar_PV_Array_Grid
    Friend WithEvents TabNavigationPage2 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents Solar_pV_Controls_Page21 As WelneZo.Solar_PV_Controls_Page2
    Friend WithEvents TabNavigationPage3 As DevExpress.XtraBars.Navigation.TabNavigationPage
    Friend WithEvents ScheduleOfInspectionItems1 As ScheduleOfInspectionItems
End Class
