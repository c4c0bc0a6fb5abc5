' Fixed lookup tables turn an installation method, a count of grouped circuits, a spacing and a
' cable-core code into a multiplier that falls as more circuits share a route. getCgForSANS and
' getCgForIS take the same parameters but read them differently. The first sorts spacing and group
' count into ranges with <=, while the second matches exact values and otherwise keeps a starting
' value of 1.0. getCgForIS hands methods of 20 and below to getCgTable4C4_5ForIS with the tray
' count fixed at 1. IsTrefoilMethod only reads an entry of methods, and no function here writes
' shared state, so the calls may come in any order.
Imports DevExpress.Utils.Drawing.Helpers
Imports DevExpress.XtraPdfViewer
Imports DevExpress.Utils.Menu
Imports DevExpress.Office.NumberConverters
Imports System.Data.Common
Imports DevExpress.XtraPrinting.HtmlExport
Imports DevExpress.Utils.Filtering
Imports DevExpress.DirectX.Common.Direct2D
Imports DevExpress.Pdf.Native
Imports MiviTro.Geometry
Imports DevExpress.CodeParser
Imports DevExpress.XtraPivotGrid.Data
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraEditors.Filtering.Templates
Imports DevExpress.Utils.CodedUISupport
Imports ElectricalOMCommon.O_M_App.Electrical
Imports DevExpress.Data.Filtering
Imports System.Security.Cryptography
Imports DevExpress.ClipboardSource.SpreadsheetML
Imports System.Math
Imports DevExpress.XtraBars.Docking.Helpers
Imports DevExpress.XtraEditors.Repository
Imports System.Security.Policy
Imports System.Runtime.Serialization.Formatters.Binary
Imports MiviTro.Generics
Imports System.ComponentModel.Design
Imports DevExpress.Office.Utils
Imports MiviTro.Actions
Imports System.Diagnostics.Eventing
Imports System.Windows.Forms
Imports DevExpress.LookAndFeel
Imports DevExpress.Diagram.Core
Imports DevExpress.XtraPrinting.Preview
Imports System.Web
Imports DevExpress.XtraEditors.Filtering.Templates.Textual
Imports DevExpress.Utils
Imports DevExpress.Utils.CommonDialogs.Internal
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.Charts.Model

Partial Public Module Electrical2OMeditionFunctions


    ''' <summary>
    ''' Method 23 selects the free-air rows, and every other method uses the second set. Every path
    ''' assigns the result, so a removed branch would silently return the Double default of 0.
    ''' </summary>
    Function getCgForSANS(InstallMethod As Integer, Groups As Integer, CableCore As Integer, Spacing As Double, Setting_CheckBox2 As Boolean, Setting_CheckBox3 As Boolean) As Double
        ' Spacing is banded with <=, so any value up to a band's limit gets that band. Zero or
        ' negative spacing counts as touching, 0.2 uses the 0.3 rows, and anything above 0.45 uses
        ' the last rows. Groups is also banded: 2 or fewer, including 0 and 1, take the first row,
        ' and counts past the last step take the Else row. Example: Spacing 0.2 with 5 groups
        ' gives 0.78.
        If InstallMethod = 23 Then
            'free air 
            If Spacing <= 0 Then
                'touching spacing
                If (Groups <= 2) Then
                    ' In every table in this file the factors never rise as Groups grows. For a
                    ' fixed group count they rise as spacing widens. Example: 2 groups give 0.81,
                    ' 0.87, 0.91, 0.93 and 0.94 across the five free-air bands.
                    getCgForSANS = 0.81
                ElseIf (Groups <= 3) Then
                    ' The <= tests overlap, so their order decides the result. Each ElseIf only
                    ' sees counts above the limit before it, which leaves exactly one Integer
                    ' count per step. If Groups <= 4 were tested first, 3 groups would get 0.63
                    ' instead of 0.7.
                    getCgForSANS = 0.7
                ElseIf (Groups <= 4) Then
                    getCgForSANS = 0.63
                ElseIf (Groups <= 5) Then
                    getCgForSANS = 0.59
                ElseIf (Groups <= 6) Then
                    getCgForSANS = 0.55
                ElseIf (Groups <= 7) Then
                    getCgForSANS = 0.52
                ElseIf (Groups <= 8) Then
                    getCgForSANS = 0.5
                ElseIf (Groups <= 9) Then
                    getCgForSANS = 0.48
                ElseIf (Groups <= 10) Then
                    getCgForSANS = 0.47
                ElseIf (Groups <= 11) Then
                    getCgForSANS = 0.45
                Else
                    ' Any count of 12 or more lands here with no upper limit, so 12, 20 and 100
                    ' groups all give 0.44. That is also the lowest value getCgForSANS can return.
                    ' Across all its rows the results stay between 0.44 and 0.96.
                    getCgForSANS = 0.44
                End If
            ElseIf Spacing <= 0.15 Then
                ' Spacing above 0 up to 0.15 lands here. Example: 5 groups give 0.7, against 0.59
                ' when touching.
                If (Groups <= 2) Then
                    ' Because the band test is <=, a spacing of exactly 0.15 belongs to these
                    ' rows, while 0.16 moves on to the 0.3 rows. Example: Spacing 0.05 with 2
                    ' groups gives 0.87, and Spacing 0.16 with 2 groups gives 0.91.
                    getCgForSANS = 0.87
                ElseIf (Groups <= 3) Then
                    getCgForSANS = 0.78
                ElseIf (Groups <= 4) Then
                    getCgForSANS = 0.74
                ElseIf (Groups <= 5) Then
                    getCgForSANS = 0.7
                ElseIf (Groups <= 6) Then
                    getCgForSANS = 0.67
                ElseIf (Groups <= 7) Then
                    getCgForSANS = 0.65
                ElseIf (Groups <= 8) Then
                    getCgForSANS = 0.64
                ElseIf (Groups <= 9) Then
                    getCgForSANS = 0.63
                ElseIf (Groups <= 10) Then
                    getCgForSANS = 0.62
                ElseIf (Groups <= 11) Then
                    getCgForSANS = 0.61
                Else
                    getCgForSANS = 0.6
                End If
            ElseIf Spacing <= 0.3 Then
                ' For method 23 this band covers spacing above 0.15 up to and including 0.3.
                ' Example: Spacing 0.25 with 4 groups gives 0.81. Spacing 0.3 exactly still lands
                ' here, but 0.31 moves to the 0.45 rows and gives 0.86.
                If (Groups <= 2) Then
                    getCgForSANS = 0.91
                ElseIf (Groups <= 3) Then
                    getCgForSANS = 0.84
                ElseIf (Groups <= 4) Then
                    getCgForSANS = 0.81
                ElseIf (Groups <= 5) Then
                    getCgForSANS = 0.78
                ElseIf (Groups <= 6) Then
                    getCgForSANS = 0.76
                ElseIf (Groups <= 7) Then
                    getCgForSANS = 0.75
                ElseIf (Groups <= 8) Then
                    getCgForSANS = 0.74
                ElseIf (Groups <= 9) Then
                    ' Neighbouring steps may carry the same factor, so adding one group does not
                    ' always lower the result: 8 and 9 groups both give 0.74. A step only counts
                    ' as distinct where its value differs from the row above.
                    getCgForSANS = 0.74
                ElseIf (Groups <= 10) Then
                    ' This band has no separate 11-circuit step, so 11 and more groups all get
                    ' 0.72.
                    getCgForSANS = 0.73
                Else
                    getCgForSANS = 0.72
                End If
            ElseIf Spacing <= 0.45 Then
                ' Spacing above 0.3 up to and including 0.45 lands here. Example: Spacing 0.4 with
                ' 6 groups gives 0.82. Several steps repeat, so 7 and 8 groups both give 0.81, and
                ' 9 to 11 groups all give 0.8.
                If (Groups <= 2) Then
                    getCgForSANS = 0.93
                ElseIf (Groups <= 3) Then
                    getCgForSANS = 0.87
                ElseIf (Groups <= 4) Then
                    getCgForSANS = 0.86
                ElseIf (Groups <= 5) Then
                    getCgForSANS = 0.83
                ElseIf (Groups <= 6) Then
                    getCgForSANS = 0.82
                ElseIf (Groups <= 7) Then
                    getCgForSANS = 0.81
                ElseIf (Groups <= 8) Then
                    getCgForSANS = 0.81
                ElseIf (Groups <= 9) Then
                    getCgForSANS = 0.8
                ElseIf (Groups <= 10) Then
                    getCgForSANS = 0.8
                ElseIf (Groups <= 11) Then
                    getCgForSANS = 0.8
                Else
                    getCgForSANS = 0.79
                End If
            Else
                ' Every spacing above 0.45 lands in these rows, however large it is. A NaN spacing
                ' also falls through to here, since every <= comparison with NaN is False.
                ' Example: Spacing 2.0 with 3 groups gives 0.9.
                If (Groups <= 2) Then
                    getCgForSANS = 0.94
                ElseIf (Groups <= 3) Then
                    getCgForSANS = 0.9
                ElseIf (Groups <= 4) Then
                    getCgForSANS = 0.89
                ElseIf (Groups <= 5) Then
                    getCgForSANS = 0.87
                ElseIf (Groups <= 6) Then
                    getCgForSANS = 0.86
                ElseIf (Groups <= 7) Then
                    getCgForSANS = 0.86
                ElseIf (Groups <= 8) Then
                    getCgForSANS = 0.85
                ElseIf (Groups <= 9) Then
                    getCgForSANS = 0.85
                ElseIf (Groups <= 10) Then
                    ' As in the 0.3 band, there is no 11-circuit step here, so 11 and more groups
                    ' get 0.84.
                    getCgForSANS = 0.85
                Else
                    getCgForSANS = 0.84
                End If
            End If
        Else
            ' Methods other than 23 have no 0.15 band, so any spacing above 0 up to 0.3 uses the
            ' 0.3 rows. Example: Spacing 0.1 with 3 groups gives 0.87.
            If Spacing <= 0 Then
                'touching spacing
                If (Groups <= 2) Then
                    ' Each touching row for these methods is higher than the method 23 touching
                    ' row for the same count. Example: 4 groups give 0.78 here against 0.63 there,
                    ' and 12 or more give 0.65 against 0.44.
                    getCgForSANS = 0.9
                ElseIf (Groups <= 3) Then
                    getCgForSANS = 0.82
                ElseIf (Groups <= 4) Then
                    getCgForSANS = 0.78
                ElseIf (Groups <= 5) Then
                    getCgForSANS = 0.75
                ElseIf (Groups <= 6) Then
                    getCgForSANS = 0.72
                ElseIf (Groups <= 7) Then
                    getCgForSANS = 0.7
                ElseIf (Groups <= 8) Then
                    getCgForSANS = 0.69
                ElseIf (Groups <= 9) Then
                    getCgForSANS = 0.68
                ElseIf (Groups <= 10) Then
                    getCgForSANS = 0.67
                ElseIf (Groups <= 11) Then
                    getCgForSANS = 0.66
                Else
                    getCgForSANS = 0.65
                End If
            ElseIf Spacing <= 0.3 Then
                If (Groups <= 2) Then
                    ' Spacing above 0 up to and including 0.3 lands here. Example: Spacing 0.3
                    ' with 7 groups gives 0.8, while 0.31 falls to the 0.45 rows and gives 0.86. A
                    ' small change in spacing at a band edge can therefore move the factor by
                    ' several hundredths.
                    getCgForSANS = 0.93
                ElseIf (Groups <= 3) Then
                    getCgForSANS = 0.87
                ElseIf (Groups <= 4) Then
                    getCgForSANS = 0.85
                ElseIf (Groups <= 5) Then
                    getCgForSANS = 0.82
                ElseIf (Groups <= 6) Then
                    getCgForSANS = 0.81
                ElseIf (Groups <= 7) Then
                    getCgForSANS = 0.8
                ElseIf (Groups <= 8) Then
                    getCgForSANS = 0.79
                ElseIf (Groups <= 9) Then
                    getCgForSANS = 0.78
                ElseIf (Groups <= 10) Then
                    ' There is no 11-circuit step in this band, so 11 and more groups get 0.77.
                    getCgForSANS = 0.78
                Else
                    getCgForSANS = 0.77
                End If
            ElseIf Spacing <= 0.45 Then
                If (Groups <= 2) Then
                    ' Spacing above 0.3 up to 0.45 lands here. The steps flatten as the count
                    ' grows: 6 and 7 groups both give 0.86, 9 to 11 groups all give 0.84, and 12
                    ' or more give 0.83.
                    getCgForSANS = 0.95
                ElseIf (Groups <= 3) Then
                    getCgForSANS = 0.9
                ElseIf (Groups <= 4) Then
                    getCgForSANS = 0.89
                ElseIf (Groups <= 5) Then
                    getCgForSANS = 0.87
                ElseIf (Groups <= 6) Then
                    getCgForSANS = 0.86
                ElseIf (Groups <= 7) Then
                    getCgForSANS = 0.86
                ElseIf (Groups <= 8) Then
                    getCgForSANS = 0.85
                ElseIf (Groups <= 9) Then
                    getCgForSANS = 0.84
                ElseIf (Groups <= 10) Then
                    getCgForSANS = 0.84
                ElseIf (Groups <= 11) Then
                    getCgForSANS = 0.84
                Else
                    getCgForSANS = 0.83
                End If
            Else
                If (Groups <= 2) Then
                    ' These are the highest factors in getCgForSANS, and its maximum is 0.96. No
                    ' branch assigns 1.0, so even a Groups of 1 or 0 is reduced. Example: method
                    ' 5, Spacing 1.0, Groups 1 gives 0.96.
                    getCgForSANS = 0.96
                ElseIf (Groups <= 3) Then
                    getCgForSANS = 0.93
                ElseIf (Groups <= 4) Then
                    getCgForSANS = 0.91
                ElseIf (Groups <= 5) Then
                    getCgForSANS = 0.9
                ElseIf (Groups <= 6) Then
                    getCgForSANS = 0.9
                ElseIf (Groups <= 7) Then
                    getCgForSANS = 0.89
                ElseIf (Groups <= 8) Then
                    getCgForSANS = 0.89
                ElseIf (Groups <= 9) Then
                    getCgForSANS = 0.88
                ElseIf (Groups <= 10) Then
                    getCgForSANS = 0.88
                ElseIf (Groups <= 11) Then
                    getCgForSANS = 0.88
                Else
                    getCgForSANS = 0.87
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' The starting value of 1.0 is changed only when a table row matches. A method above 20 picks
    ''' either the trefoil rows or the single-column rows, then compares Spacing and Groups with =,
    ''' and then uses CableCore to pick a column. Unlike getCgForSANS, nothing here is banded. A
    ''' value that lies between two listed values finds no row.
    ''' </summary>
    Function getCgForIS(InstallMethod As Integer, Groups As Integer, CableCore As Integer, Spacing As Double, Setting_CheckBox2 As Boolean, Setting_CheckBox3 As Boolean) As Double
        ' This value is returned unchanged when a method above 20 has a spacing outside the five
        ' listed values.
        getCgForIS = 1.0
        ' Methods above 20 use the spaced tables below. Method 20 and under goes to the tray table
        ' instead.
        If InstallMethod > 20 Then
            ' The trefoil rows serve methods 21 and 23, plus any method above 20 when CableCore is
            ' 0. Inside them, CableCore 1 selects the first column. Every other value, including
            ' 0, selects the second.
            If InstallMethod = 21 Or InstallMethod = 23 Or CableCore = 0 Then
                'case of trefoil 
                If Spacing = 0 Then
                    'touching spacing
                    If Groups = 2 Then
                        ' In every trefoil row the CableCore 1 column is never higher than the
                        ' other column. A few rows give both columns the same value, such as 0.8
                        ' for 2 touching groups and 0.55 for 6. In those rows CableCore makes no
                        ' difference to the result.
                        If CableCore = 1 Then
                            getCgForIS = 0.8
                        Else
                            getCgForIS = 0.8
                        End If
                    ElseIf Groups = 3 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.68
                        Else
                            getCgForIS = 0.7
                        End If
                    ElseIf Groups = 4 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.62
                        Else
                            getCgForIS = 0.64
                        End If
                    ElseIf Groups = 5 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.58
                        Else
                            getCgForIS = 0.59
                        End If
                    ElseIf Groups = 6 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.55
                        Else
                            getCgForIS = 0.55
                        End If
                    ElseIf Groups = 7 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.52
                        Else
                            getCgForIS = 0.53
                        End If
                    ElseIf Groups = 8 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.5
                        Else
                            getCgForIS = 0.51
                        End If
                    ElseIf Groups = 9 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.48
                        Else
                            getCgForIS = 0.49
                        End If
                    ElseIf Groups = 10 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.46
                        Else
                            getCgForIS = 0.48
                        End If
                    ElseIf Groups = 11 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.45
                        Else
                            getCgForIS = 0.47
                        End If
                    Else
                        ' The group rows match exact counts from 2 to 11, so this Else takes 12
                        ' and more, and it also takes 0, 1 and negative counts. Example: Groups 1,
                        ' touching, CableCore 2 gives 0.46. getCgForSANS would give such a count
                        ' its 2-group row instead.
                        If CableCore = 1 Then
                            getCgForIS = 0.44
                        Else
                            getCgForIS = 0.46
                        End If
                    End If
                ElseIf Spacing = 0.15 Then
                    ' Spacing must equal the literal 0.15 exactly. Values such as 0.14 or 0.16
                    ' match none of the five spacing tests, so the result stays 1.0. Example:
                    ' CableCore 1, Spacing 0.16, 3 groups gives 1.0, against 0.74 at Spacing 0.15.
                    If Groups = 2 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.84
                        Else
                            getCgForIS = 0.85
                        End If
                    ElseIf Groups = 3 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.74
                        Else
                            getCgForIS = 0.78
                        End If
                    ElseIf Groups = 4 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.69
                        Else
                            getCgForIS = 0.73
                        End If
                    ElseIf Groups = 5 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.65
                        Else
                            getCgForIS = 0.7
                        End If
                    ElseIf Groups = 6 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.62
                        Else
                            getCgForIS = 0.67
                        End If
                    ElseIf Groups = 7 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.59
                        Else
                            getCgForIS = 0.65
                        End If
                    ElseIf Groups = 8 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.57
                        Else
                            getCgForIS = 0.64
                        End If
                    ElseIf Groups = 9 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.55
                        Else
                            getCgForIS = 0.63
                        End If
                    ElseIf Groups = 10 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.54
                        Else
                            getCgForIS = 0.63
                        End If
                    ElseIf Groups = 11 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.53
                        Else
                            getCgForIS = 0.62
                        End If
                    Else
                        If CableCore = 1 Then
                            getCgForIS = 0.52
                        Else
                            getCgForIS = 0.61
                        End If
                    End If
                ElseIf Spacing = 0.3 Then
                    ' The comparison is exact Double equality. A spacing built by arithmetic may
                    ' differ from the literal in its last bits; 0.1 + 0.2, for example, is not
                    ' equal to 0.3 as a Double. Such a value would miss this row and return 1.0.
                    If Groups = 2 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.87
                        Else
                            getCgForIS = 0.9
                        End If
                    ElseIf Groups = 3 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.79
                        Else
                            getCgForIS = 0.85
                        End If
                    ElseIf Groups = 4 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.75
                        Else
                            getCgForIS = 0.81
                        End If
                    ElseIf Groups = 5 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.72
                        Else
                            getCgForIS = 0.79
                        End If
                    ElseIf Groups = 6 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.69
                        Else
                            getCgForIS = 0.77
                        End If
                    ElseIf Groups = 7 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.67
                        Else
                            getCgForIS = 0.76
                        End If
                    ElseIf Groups = 8 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.66
                        Else
                            getCgForIS = 0.76
                        End If
                    ElseIf Groups = 9 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.65
                        Else
                            getCgForIS = 0.74
                        End If
                    ElseIf Groups = 10 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.64
                        Else
                            getCgForIS = 0.74
                        End If
                    ElseIf Groups = 11 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.63
                        Else
                            getCgForIS = 0.73
                        End If
                    Else
                        ' In the second column 12 or more groups give 0.73, the same as 11, so the
                        ' decline has already levelled off. The CableCore 1 column keeps falling
                        ' to 0.62.
                        If CableCore = 1 Then
                            getCgForIS = 0.62
                        Else
                            getCgForIS = 0.73
                        End If
                    End If
                ElseIf Spacing = 0.45 Then
                    ' The column gap widens with spacing and with count. Example: 4 groups give
                    ' 0.8 for CableCore 1 and 0.86 otherwise. At 12 or more groups the figures are
                    ' 0.69 and 0.8.
                    If Groups = 2 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.9
                        Else
                            getCgForIS = 0.92
                        End If
                    ElseIf Groups = 3 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.83
                        Else
                            getCgForIS = 0.88
                        End If
                    ElseIf Groups = 4 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.8
                        Else
                            getCgForIS = 0.86
                        End If
                    ElseIf Groups = 5 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.77
                        Else
                            getCgForIS = 0.84
                        End If
                    ElseIf Groups = 6 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.75
                        Else
                            getCgForIS = 0.83
                        End If
                    ElseIf Groups = 7 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.73
                        Else
                            getCgForIS = 0.82
                        End If
                    ElseIf Groups = 8 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.72
                        Else
                            getCgForIS = 0.82
                        End If
                    ElseIf Groups = 9 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.71
                        Else
                            getCgForIS = 0.81
                        End If
                    ElseIf Groups = 10 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.7
                        Else
                            getCgForIS = 0.81
                        End If
                    ElseIf Groups = 11 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.7
                        Else
                            getCgForIS = 0.8
                        End If
                    Else
                        If CableCore = 1 Then
                            getCgForIS = 0.69
                        Else
                            getCgForIS = 0.8
                        End If
                    End If
                ElseIf Spacing = 0.6 Then
                    ' 0.6 is the widest spacing listed. Any wider spacing, such as 0.9, matches no
                    ' row and returns 1.0. Example: method 23 with Spacing 0.9 and 4 groups gives
                    ' 1.0 here, while getCgForSANS gives 0.89 from its widest band.
                    If Groups = 2 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.91
                        Else
                            getCgForIS = 0.95
                        End If
                    ElseIf Groups = 3 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.86
                        Else
                            getCgForIS = 0.91
                        End If
                    ElseIf Groups = 4 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.83
                        Else
                            getCgForIS = 0.89
                        End If
                    ElseIf Groups = 5 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.8
                        Else
                            getCgForIS = 0.88
                        End If
                    ElseIf Groups = 6 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.78
                        Else
                            getCgForIS = 0.87
                        End If
                    ElseIf Groups = 7 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.77
                        Else
                            getCgForIS = 0.86
                        End If
                    ElseIf Groups = 8 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.75
                        Else
                            getCgForIS = 0.86
                        End If
                    ElseIf Groups = 9 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.75
                        Else
                            getCgForIS = 0.85
                        End If
                    ElseIf Groups = 10 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.74
                        Else
                            getCgForIS = 0.85
                        End If
                    ElseIf Groups = 11 Then
                        If CableCore = 1 Then
                            getCgForIS = 0.74
                        Else
                            getCgForIS = 0.84
                        End If
                    Else
                        If CableCore = 1 Then
                            getCgForIS = 0.73
                        Else
                            getCgForIS = 0.84
                        End If
                    End If
                End If
            Else
                ' Methods above 20 that are neither 21 nor 23, with CableCore not 0, use this
                ' single-column table. Its factors fall faster with group count than the trefoil
                ' rows. At touching spacing, for example, 12 or more groups give 0.4 here, against
                ' 0.44 and 0.46 there.
                If Spacing = 0 Then
                    ' Methods such as 22 reach these rows when CableCore is not 0. At 2 touching
                    ' groups the value, 0.8, equals the trefoil rows. From 4 groups on these rows
                    ' fall lower: 0.6 here, against 0.62 and 0.64 in the trefoil columns.
                    If Groups = 2 Then
                        getCgForIS = 0.8
                    ElseIf Groups = 3 Then
                        getCgForIS = 0.68
                    ElseIf Groups = 4 Then
                        getCgForIS = 0.6
                    ElseIf Groups = 5 Then
                        getCgForIS = 0.55
                    ElseIf Groups = 6 Then
                        getCgForIS = 0.51
                    ElseIf Groups = 7 Then
                        getCgForIS = 0.48
                    ElseIf Groups = 8 Then
                        getCgForIS = 0.46
                    ElseIf Groups = 9 Then
                        getCgForIS = 0.44
                    ElseIf Groups = 10 Then
                        getCgForIS = 0.42
                    ElseIf Groups = 11 Then
                        getCgForIS = 0.41
                    Else
                        ' As in the trefoil rows, this Else also catches Groups 0, 1 and negative
                        ' counts, so they get the lowest touching factor of 0.4.
                        getCgForIS = 0.4
                    End If
                ElseIf Spacing = 0.15 Then
                    If Groups = 2 Then
                        getCgForIS = 0.84
                    ElseIf Groups = 3 Then
                        getCgForIS = 0.74
                    ElseIf Groups = 4 Then
                        getCgForIS = 0.66
                    ElseIf Groups = 5 Then
                        getCgForIS = 0.61
                    ElseIf Groups = 6 Then
                        getCgForIS = 0.57
                    ElseIf Groups = 7 Then
                        getCgForIS = 0.54
                    ElseIf Groups = 8 Then
                        getCgForIS = 0.51
                    ElseIf Groups = 9 Then
                        getCgForIS = 0.48
                    ElseIf Groups = 10 Then
                        getCgForIS = 0.47
                    ElseIf Groups = 11 Then
                        getCgForIS = 0.46
                    Else
                        getCgForIS = 0.45
                    End If
                ElseIf Spacing = 0.3 Then
                    ' At 12 or more groups this row gives 0.49, against 0.62 and 0.73 in the
                    ' trefoil rows at the same spacing. The gap between the two tables grows with
                    ' the count.
                    If Groups = 2 Then
                        getCgForIS = 0.87
                    ElseIf Groups = 3 Then
                        getCgForIS = 0.79
                    ElseIf Groups = 4 Then
                        getCgForIS = 0.73
                    ElseIf Groups = 5 Then
                        getCgForIS = 0.68
                    ElseIf Groups = 6 Then
                        getCgForIS = 0.63
                    ElseIf Groups = 7 Then
                        getCgForIS = 0.59
                    ElseIf Groups = 8 Then
                        getCgForIS = 0.56
                    ElseIf Groups = 9 Then
                        getCgForIS = 0.53
                    ElseIf Groups = 10 Then
                        getCgForIS = 0.52
                    ElseIf Groups = 11 Then
                        getCgForIS = 0.5
                    Else
                        getCgForIS = 0.49
                    End If
                ElseIf Spacing = 0.45 Then
                    If Groups = 2 Then
                        getCgForIS = 0.9
                    ElseIf Groups = 3 Then
                        getCgForIS = 0.83
                    ElseIf Groups = 4 Then
                        getCgForIS = 0.77
                    ElseIf Groups = 5 Then
                        getCgForIS = 0.71
                    ElseIf Groups = 6 Then
                        getCgForIS = 0.67
                    ElseIf Groups = 7 Then
                        getCgForIS = 0.63
                    ElseIf Groups = 8 Then
                        getCgForIS = 0.6
                    ElseIf Groups = 9 Then
                        getCgForIS = 0.57
                    ElseIf Groups = 10 Then
                        getCgForIS = 0.55
                    ElseIf Groups = 11 Then
                        getCgForIS = 0.54
                    Else
                        getCgForIS = 0.53
                    End If
                ElseIf Spacing = 0.6 Then
                    ' Widening from touching to 0.6 lifts the 12-or-more factor only from 0.4 to
                    ' 0.54, while the 2-group factor goes from 0.8 to 0.91.
                    If Groups = 2 Then
                        getCgForIS = 0.91
                    ElseIf Groups = 3 Then
                        getCgForIS = 0.86
                    ElseIf Groups = 4 Then
                        getCgForIS = 0.79
                    ElseIf Groups = 5 Then
                        getCgForIS = 0.73
                    ElseIf Groups = 6 Then
                        getCgForIS = 0.69
                    ElseIf Groups = 7 Then
                        getCgForIS = 0.64
                    ElseIf Groups = 8 Then
                        getCgForIS = 0.61
                    ElseIf Groups = 9 Then
                        getCgForIS = 0.58
                    ElseIf Groups = 10 Then
                        getCgForIS = 0.56
                    ElseIf Groups = 11 Then
                        getCgForIS = 0.55
                    Else
                        getCgForIS = 0.54
                    End If
                End If
            End If
        Else
            ' Setting_CheckBox3 passes ArangementIndex 1, which selects the horizontal/triangular
            ' rows. Otherwise it passes 0, which lands in the vertical rows. numTL is always 1
            ' here, so only the one-tray rows are reached, and Groups is used as circuits per
            ' tray. Example: CableCore 1 with 5 groups gives 0.93 when set and 0.75 when cleared.
            ' With CableCore 0 it gives 0.96 either way.
            If Setting_CheckBox3 Then
                ' Every method of 20 or below lands in this branch, including 0 and negative
                ' codes. Spacing is not passed on, so it has no effect here. Example: CableCore 1
                ' with 5 groups and the box set gives 0.93 at Spacing 0 and at Spacing 0.3 alike.
                getCgForIS = getCgTable4C4_5ForIS(CableCore, 1, 1, Groups)
            Else
                ' Example: CableCore 1 with 2 groups gives 0.84 in the vertical rows, against 0.98
                ' when the box is set. Groups 1 gives 1.0 from either call, because each row's
                ' one-circuit entry is 1.0.
                getCgForIS = getCgTable4C4_5ForIS(CableCore, 0, 1, Groups)
            End If
        End If
    End Function
    ''4C4-4C5
    Function getCgTable4C4_5ForIS(cable_core As Integer, ArangementIndex As Integer, numTL As Integer, numCirPerTray As Integer) As Double

        ' The result stays 1.0 when numTL matches no row. For cable_core 0 that is any value
        ' outside 1 to 4. Otherwise it is any value other than 1, 2, 3 and 6, so 4 and 5 also
        ' return 1.0.
        getCgTable4C4_5ForIS = 1.0
        ' The cable_core 0 rows ignore ArangementIndex. A circuit count other than 1 or 2,
        ' including 0, takes the last value. Example: numTL 2 with 5 circuits gives 0.93.
        If cable_core = 0 Then
            ' These rows stop falling after 2 circuits. At numTL 1, 3 circuits and 100 circuits
            ' both give 0.96, while the other core types still step down at 3 and again past 6.
            If numTL = 1 Then
                If numCirPerTray = 1 Then
                    ' Every row in this function gives 1.0 for one circuit per tray, whatever the
                    ' core type, arrangement or numTL. By contrast, getCgForSANS never returns
                    ' 1.0.
                    getCgTable4C4_5ForIS = 1.0
                ElseIf numCirPerTray = 2 Then
                    getCgTable4C4_5ForIS = 0.98
                Else
                    getCgTable4C4_5ForIS = 0.96
                End If
            ElseIf numTL = 2 Then
                If numCirPerTray = 1 Then
                    getCgTable4C4_5ForIS = 1.0
                ElseIf numCirPerTray = 2 Then
                    getCgTable4C4_5ForIS = 0.95
                Else
                    getCgTable4C4_5ForIS = 0.93
                End If
            ElseIf numTL = 3 Then
                If numCirPerTray = 1 Then
                    getCgTable4C4_5ForIS = 1.0
                ElseIf numCirPerTray = 2 Then
                    getCgTable4C4_5ForIS = 0.94
                Else
                    getCgTable4C4_5ForIS = 0.92
                End If
            ElseIf numTL = 4 Then
                ' For a fixed circuit count, the factor falls as numTL rises. Example: 2 circuits
                ' give 0.98, 0.95, 0.94 and 0.93 for numTL 1 to 4.
                If numCirPerTray = 1 Then
                    getCgTable4C4_5ForIS = 1.0
                ElseIf numCirPerTray = 2 Then
                    getCgTable4C4_5ForIS = 0.93
                Else
                    getCgTable4C4_5ForIS = 0.9
                End If
            End If

        ElseIf ArangementIndex = 1 Or ArangementIndex = 3 Then  ''touching horizontal and Triangular
            ' Circuit counts 1, 2 and 3 match exactly. The <= 6 step then also catches 0 and
            ' negative counts, and 7 or more take the last value. Example: numTL 1 gives 0.93 for
            ' 5 circuits and 0.92 for 9.
            If numTL = 1 Then
                ' ArangementIndex 1 and 3 share these rows. Every other value, including 0, 2 and
                ' negatives, goes to the vertical rows. getCgForIS passes only 0 or 1, so 3 never
                ' arrives from it.
                If numCirPerTray = 1 Then
                    getCgTable4C4_5ForIS = 1.0
                ElseIf numCirPerTray = 2 Then
                    getCgTable4C4_5ForIS = 0.98
                ElseIf numCirPerTray = 3 Then
                    getCgTable4C4_5ForIS = 0.96
                ElseIf numCirPerTray <= 6 Then
                    ' This step covers 4, 5 and 6 circuits. Because it is tested only after the
                    ' exact matches for 1 to 3, it also catches 0 and negative counts. Example: 6
                    ' circuits give 0.93, and 7 circuits give 0.92.
                    getCgTable4C4_5ForIS = 0.93
                Else
                    getCgTable4C4_5ForIS = 0.92
                End If
            ElseIf numTL = 2 Then
                If numCirPerTray = 1 Then
                    getCgTable4C4_5ForIS = 1.0
                ElseIf numCirPerTray = 2 Then
                    getCgTable4C4_5ForIS = 0.95
                ElseIf numCirPerTray = 3 Then
                    getCgTable4C4_5ForIS = 0.93
                ElseIf numCirPerTray <= 6 Then
                    getCgTable4C4_5ForIS = 0.9
                Else
                    getCgTable4C4_5ForIS = 0.89
                End If
            ElseIf numTL = 3 Then
                If numCirPerTray = 1 Then
                    getCgTable4C4_5ForIS = 1.0
                ElseIf numCirPerTray = 2 Then
                    getCgTable4C4_5ForIS = 0.94
                ElseIf numCirPerTray = 3 Then
                    getCgTable4C4_5ForIS = 0.92
                ElseIf numCirPerTray <= 6 Then
                    getCgTable4C4_5ForIS = 0.89
                Else
                    getCgTable4C4_5ForIS = 0.88
                End If
            ElseIf numTL = 6 Then
                ' numTL 6 gives the lowest horizontal factors. For 7 or more circuits the row ends
                ' at 0.86, against 0.92 for numTL 1.
                If numCirPerTray = 1 Then
                    getCgTable4C4_5ForIS = 1.0
                ElseIf numCirPerTray = 2 Then
                    getCgTable4C4_5ForIS = 0.93
                ElseIf numCirPerTray = 3 Then
                    getCgTable4C4_5ForIS = 0.9
                ElseIf numCirPerTray <= 6 Then
                    getCgTable4C4_5ForIS = 0.87
                Else
                    getCgTable4C4_5ForIS = 0.86
                End If
            End If
        Else  ''for vertical
            ' These rows use the same circuit steps as the horizontal rows, with lower factors.
            ' Example: numTL 1 with 5 circuits gives 0.75 here, against 0.93 above.
            If numTL = 1 Then
                ' The vertical rows drop much sooner than the horizontal ones. Example: 2 circuits
                ' give 0.84 here against 0.98, and 3 circuits give 0.8 against 0.96.
                If numCirPerTray = 1 Then
                    getCgTable4C4_5ForIS = 1.0
                ElseIf numCirPerTray = 2 Then
                    getCgTable4C4_5ForIS = 0.84
                ElseIf numCirPerTray = 3 Then
                    getCgTable4C4_5ForIS = 0.8
                ElseIf numCirPerTray <= 6 Then
                    getCgTable4C4_5ForIS = 0.75
                Else
                    getCgTable4C4_5ForIS = 0.73
                End If
            ElseIf numTL = 2 Then
                If numCirPerTray = 1 Then
                    getCgTable4C4_5ForIS = 1.0
                ElseIf numCirPerTray = 2 Then
                    getCgTable4C4_5ForIS = 0.8
                ElseIf numCirPerTray = 3 Then
                    getCgTable4C4_5ForIS = 0.76
                ElseIf numCirPerTray <= 6 Then
                    getCgTable4C4_5ForIS = 0.71
                Else
                    getCgTable4C4_5ForIS = 0.69
                End If
            ElseIf numTL = 3 Then
                If numCirPerTray = 1 Then
                    getCgTable4C4_5ForIS = 1.0
                ElseIf numCirPerTray = 2 Then
                    getCgTable4C4_5ForIS = 0.78
                ElseIf numCirPerTray = 3 Then
                    getCgTable4C4_5ForIS = 0.74
                ElseIf numCirPerTray <= 6 Then
                    getCgTable4C4_5ForIS = 0.7
                Else
                    getCgTable4C4_5ForIS = 0.68
                End If
            ElseIf numTL = 6 Then
                If numCirPerTray = 1 Then
                    getCgTable4C4_5ForIS = 1.0
                ElseIf numCirPerTray = 2 Then
                    getCgTable4C4_5ForIS = 0.76
                ElseIf numCirPerTray = 3 Then
                    getCgTable4C4_5ForIS = 0.72
                ElseIf numCirPerTray <= 6 Then
                    ' 0.64, for 7 or more circuits, is the lowest value getCgTable4C4_5ForIS can
                    ' return. 4 to 6 circuits give 0.65.
                    getCgTable4C4_5ForIS = 0.65
                Else
                    getCgTable4C4_5ForIS = 0.64
                End If
            End If

        End If

    End Function


    ''' <summary>
    ''' The result depends on both the core code and the stored info_code of the method. The method
    ''' number plays no part, unlike the InstallMethod 21 or 23 test in getCgForIS. Example:
    ''' cable_core 0 with an info_code of "1_5" gives True, while cable_core 1 gives False for any
    ''' code.
    ''' </summary>
    Function IsTrefoilMethod(ByVal MethodCode As String, cable_core As Integer) As Boolean
        ' The lookup runs before the cable_core test, so it runs even when cable_core is not 0.
        ' Hashtable returns Nothing for a missing key, and indexing Nothing with "info_code"
        ' throws. Every MethodCode passed here must therefore be a key of methods. The entry is
        ' indexed late-bound by name, so its type is only checked at run time.
        Dim info_code As String = methods(MethodCode)("info_code")
        ' Only cable_core 0 can give True. After that, the info_code must equal one of the listed
        ' strings exactly.
        Return cable_core = 0 AndAlso ((info_code = "11_2") OrElse (info_code = "11_5") OrElse (info_code = "11_7") OrElse (info_code = "11_11") OrElse (info_code = "11_9") OrElse (info_code = "1_5") OrElse (info_code = "1_9") OrElse (info_code = "1_2"))
    End Function



End Module
