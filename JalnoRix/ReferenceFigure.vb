' Wraps a figure that is used as a block insert of an externally referenced drawing or image, and
' exposes its settings to a property grid. Most settings live as named extended properties on the
' figure. These are created on first read with undo recording paused, so reading a property never
' adds an undo step. Most setters place their change between a True and a False call of
' UnderSaveUndoAction with a shared label, and then redraw. Path handling resolves the reference
' either as stored or, in relative mode, as the same file name next to the open project file. In
' relative mode it copies the file there and extends the document's support path when needed. A
' nested editor lets the user browse for the reference file.
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports CustomVDFObjects.Plan
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Drawing.Design

Public Class ReferenceFigure
    Inherits BasePropertyFigureItem
    ''' <summary>
    ''' The complete path of the file this xref figure points to
    ''' </summary>
    ''' <remarks></remarks>
    Public OpenFilePath As String = Nothing

    ''' <summary>
    ''' Whether the referenced file is an image
    ''' </summary>
    Public ReadOnly Property IsImage As Boolean
        Get
            ' The image flag is computed once from the reference path's extension and cached in
            ' the IsImage extended property; the Filename setter clears it so the next read
            ' recomputes it. Example: a path ending in "Plan.PNG" is lowercased to "plan.png" and
            ' gives True, while "plan.pdf" gives False.
            If insert.XProperties("IsImage") Is Nothing Then
                Dim FilePath As String = insert.Block.ExternalReferencePath.ToLower
                ' Undo recording is paused only around the cache write, and each PushEnable must
                ' be matched by the PopEnable that follows it.
                insert.Document.UndoHistory.PushEnable(False)
                insert.XProperties("IsImage") = FilePath.EndsWith(".png") OrElse FilePath.EndsWith(".jpg") OrElse FilePath.EndsWith(".jpeg") OrElse FilePath.EndsWith(".bmp")
                insert.Document.UndoHistory.PopEnable()
            End If
            Return CBool(insert.XProperties("IsImage"))
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property insert As vdInsert
        Get
            ' Every member that goes through insert assumes the wrapped figure is a vdInsert;
            ' CType throws an InvalidCastException for any other figure type.
            Return CType(Me.Figure, vdInsert)
        End Get
    End Property

    ''' <summary>
    ''' Changes the xref layer settings according to the layer settings on the xproperty LayersVisibility 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetLayersVisibility()
        ' Any exception raised while walking the layers is caught and ignored, leaving the layers
        ' as far as they were changed.
        Try
            ' The LayersVisibility getter creates an empty collection when none is stored, so this
            ' branch runs only when at least one layer entry exists; an empty collection takes the
            ' else branch.
            If LayersVisibility IsNot Nothing AndAlso LayersVisibility.Count > 0 Then
                If insert.Block.ExternalReference IsNot Nothing Then
                    For Each layer As vdLayer In insert.Block.ExternalReference.Layers
                        ' Only layers with a stored entry are changed. The stored value is the
                        ' frozen state, so True freezes the layer and turns it off, and False
                        ' thaws it and turns it on.
                        If LayersVisibility.Item(layer.Name) IsNot Nothing Then
                            ' EnableActiveLayerFrozen is switched on before any layer is changed,
                            ' and is written only when it is found False.
                            If insert.Block.ExternalReference.EnableActiveLayerFrozen = False Then
                                insert.Block.ExternalReference.EnableActiveLayerFrozen = True
                            End If
                            layer.Frozen = CBool(LayersVisibility.Item(layer.Name))
                            layer.[On] = Not layer.Frozen
                        End If
                    Next

                End If

            Else
                ' With no stored settings, each layer that is off but not frozen is frozen, so the
                ' two states agree; layers that are already frozen, or are on, keep their state.
                If insert.Block.ExternalReference IsNot Nothing Then
                    For Each layer As vdLayer In insert.Block.ExternalReference.Layers
                        If insert.Block.ExternalReference.EnableActiveLayerFrozen = False Then
                            insert.Block.ExternalReference.EnableActiveLayerFrozen = True
                        End If
                        If layer.Frozen = False AndAlso layer.[On] = False Then
                            layer.Frozen = True
                        End If
                    Next

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Changes the xref Color settings 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetLayersColor()
        XrefColours.Ensure(insert, False)
    End Sub


    <Obfuscation(Feature:="renaming")> <Browsable(False)>
    Public Overrides Property PrintSymbolColor As Boolean
        Get
            ' Symbol colour and line-weight printing do not apply to references: both always read
            ' False, assigning them does nothing, and the grid hides them.
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    <Obfuscation(Feature:="renaming")> <Browsable(False)>
    Public Overrides Property PrintSymbolLineWeight As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Stores the visibility of every layer in the referenced drawing 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> Public Property LayersVisibility As vdXProperties
        Get
            ' Created on first read so that SetLayersVisibility always gets a collection; its
            ' entries map a referenced layer's name to that layer's frozen flag.
            If _fig.XProperties("LayersVisibility") Is Nothing Then
                _fig.Document.UndoHistory.PushEnable(False)
                _fig.XProperties("LayersVisibility") = New vdXProperties()
                _fig.Document.UndoHistory.PopEnable()
            End If
            Return CType(_fig.XProperties("LayersVisibility"), vdXProperties)
        End Get
        Set(ByVal value As vdXProperties)
            ' With no wrapped figure the assignment is ignored.
            If _fig Is Nothing Then Return
            _fig.XProperties("LayersVisibility") = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the Color of every layer in the referenced drawing
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> Public Property LayersColor As vdXProperties
        Get
            ' Created lazily with undo paused, in the same way as LayersVisibility, so a read
            ' always returns a collection.
            If _fig.XProperties("LayersColor") Is Nothing Then
                _fig.Document.UndoHistory.PushEnable(False)
                _fig.XProperties("LayersColor") = New vdXProperties()
                _fig.Document.UndoHistory.PopEnable()
            End If
            Return CType(_fig.XProperties("LayersColor"), vdXProperties)
        End Get
        Set(ByVal value As vdXProperties)
            _fig.XProperties("LayersColor") = value
        End Set
    End Property

    <Obfuscation(Feature:="renaming")> <Browsable(True), Description("Choose if you want the drawing to be coloured as Monochrome"), DisplayName("Monochrome"),
    DefaultValue(""), TypeConverter(GetType(ElectricalOMCommon.YesNoConverter)), Category("Appearance")>
    Public Property Monochrome() As Boolean
        Get
            ' A reference with no stored value defaults to monochrome (True), and that default is
            ' written back on first read without an undo step.
            If _fig.XProperties("Monochrome") Is Nothing Then
                _fig.Document.UndoHistory.PushEnable(False)
                _fig.XProperties("Monochrome") = True
                _fig.Document.UndoHistory.PopEnable()
            End If
            Return CBool(_fig.XProperties("Monochrome"))
        End Get
        Set(ByVal value As Boolean)
            ' The value write and the redraw sit between the True and the False call of
            ' UnderSaveUndoAction, which carry the same label.
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Monochrome")
            _fig.XProperties("Monochrome") = value
            _fig.Document.Redraw(True)
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Monochrome")
        End Set
    End Property

    <Obfuscation(Feature:="renaming")> <Browsable(True), Description("Choose if you want the drawing to include any hatches"), DisplayName("Show Hatches"),
    DefaultValue(""), TypeConverter(GetType(ElectricalOMCommon.YesNoConverter)), Category("Appearance")>
    Public Property ShowHatches() As Boolean
        Get
            ' Hatches default to hidden (False) when no value has been stored.
            If _fig.XProperties("ShowHatches") Is Nothing Then
                _fig.Document.UndoHistory.PushEnable(False)
                _fig.XProperties("ShowHatches") = False
                _fig.Document.UndoHistory.PopEnable()
            End If
            Return CBool(_fig.XProperties("ShowHatches"))
        End Get
        Set(ByVal value As Boolean)
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "ShowHatches")
            _fig.XProperties("ShowHatches") = value
            _fig.Document.Redraw(True)
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "ShowHatches")
        End Set
    End Property

    <Obfuscation(Feature:="renaming")> <Browsable(True), Description("Fades the drawing towards the background: 0 (none) to 90 %"), DisplayName("Fade (%)"),
     Category("Appearance")>
    Public Property XrefFade() As Integer
        Get
            Return _fig.FadeEffect
        End Get
        Set(ByVal value As Integer)
            ' The value is clamped to 0..90, so 150 becomes 90 and -5 becomes 0, which also keeps
            ' it within a byte for FadeEffect. An unchanged value skips the undo pair and the
            ' redraw.
            value = Math.Max(0, Math.Min(90, value))
            If value <> _fig.FadeEffect Then
                UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Fade")
                _fig.FadeEffect = CByte(value)
                _fig.Document.Redraw(True)
                UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Fade")
            End If
        End Set
    End Property

    <Obfuscation(Feature:="renaming")> <Browsable(True), Description("The path of the drawing"), DisplayName("Drawing file"),
    Editor(GetType(FilteredFileNameEditor), GetType(UITypeEditor)), Category("[General]")>
    Public Property Filename() As String
        Get
            ' An empty string is returned whenever there is no insert or the resolved file does
            ' not exist, so "" means the reference could not be resolved.
            If insert IsNot Nothing Then
                ' In relative mode only the file name of the stored path is kept, and it is joined
                ' to the folder of the project file (OpenFilePath, falling back to the active main
                ' file path). Example: project "Jobs\A\job.prj" and reference "Lib\plan.dxf"
                ' resolve to "Jobs\A\plan.dxf", returned only if that file exists.
                If RelativePath Then
                    Dim strCurrentFilePath As String = OpenFilePath
                    If strCurrentFilePath Is Nothing Then strCurrentFilePath = ElectricalOMCommon._ActiveMain.FILENAME_PATH
                    If strCurrentFilePath Is Nothing Then strCurrentFilePath = ""
                    Dim doc As vdDocument = insert.Document
                    Dim path As String = System.IO.Path.GetDirectoryName(strCurrentFilePath)
                    Dim MyFileName As String = System.IO.Path.GetFileName(insert.Block.ExternalReferencePath)
                    If System.IO.File.Exists(path & "\" & MyFileName) Then
                        ' Reading the path can change the document: the project folder is appended
                        ' to the semicolon-separated support path, but only when no entry matches
                        ' it exactly, so repeated reads add it once.
                        If Array.IndexOf(doc.SupportPath.Split(";"c), path) < 0 Then
                            doc.SupportPath &= ";" & path
                        End If
                        Return path & "\" & MyFileName
                    Else
                        Return ""
                    End If
                Else
                    If File.Exists(insert.Block.ExternalReferencePath) Then Return insert.Block.ExternalReferencePath
                End If
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            ' A nonexistent file or a missing insert returns before the undo pair is started, so
            ' nothing is changed.
            If Not File.Exists(value) OrElse insert Is Nothing Then Return
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Xref filename")
            Dim block As vdBlock = insert.Block
            Dim doc As vdDocument = insert.Document
            ' When the new path names a same-named file in another folder (file names compared
            ' case-insensitively, full paths differing), that folder is added to the support path.
            ' Example: old "Lib\plan.dxf" and new "Copy\plan.DXF" add "Copy".
            If String.Compare(value, block.ExternalReferencePath, True) <> 0 AndAlso System.IO.Path.GetFileName(value).ToLower() = System.IO.Path.GetFileName(block.ExternalReferencePath).ToLower() Then
                Dim dirname As String = Path.GetDirectoryName(value)
                If Array.IndexOf(doc.SupportPath.Split(";"c), dirname) < 0 Then
                    doc.SupportPath &= ";" + dirname
                End If
            End If
            insert.Block.ExternalReferencePath = value
            ' Clearing the cached flag makes IsImage re-check the extension of the new file.
            insert.XProperties("IsImage") = Nothing
            ' After the reload, the block origin is moved to the minimum corner of its entities'
            ' bounding box, and then block and insert are updated. This lets the insert be placed
            ' at its own bounding-box minimum and the view zoom to it; these steps follow the
            ' reload because the box comes from the newly loaded entities.
            insert.Block.XrefReLoad()
            insert.Block.Origin = insert.Block.Entities.GetBoundingBox(True, True).Min
            insert.Block.Update()
            insert.Update()

            insert.InsertionPoint = insert.BoundingBox.Min
            insert.Document.ZoomWindow(insert.BoundingBox.Min, insert.BoundingBox.Max)
            insert.Document.Redraw(True)
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Xref filename")

        End Set
    End Property

    ''' <summary>
    ''' Indices of values read and written through PlanFunctions.GetXPropertyValue and SetXProperty;
    ''' in this file only RelativePath is used.
    ''' </summary>
    Public Enum XPropertyValuesDXF
        [RelativePath] = 0
        [Monochrome] = 1
    End Enum

    <Obfuscation(Feature:="renaming")> <Browsable(True), Description("Set if the path is relative to the location of the project file"),
     DisplayName("Use relative path"), Category("[General]"),
     TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    Public Property RelativePath As Boolean
        Get
            ' Relative mode reads as False when no project path is known (empty after both
            ' fallbacks) or no flag is stored.
            Dim strCurrentFilePath As String = OpenFilePath
            If strCurrentFilePath Is Nothing Then strCurrentFilePath = ElectricalOMCommon._ActiveMain.FILENAME_PATH
            If strCurrentFilePath Is Nothing Then strCurrentFilePath = ""
            If strCurrentFilePath.Length = 0 Then Return False
            If PlanFunctions.GetXPropertyValue(insert.XProperties, XPropertyValuesDXF.RelativePath) Is Nothing Then Return False
            Dim result As Boolean = CBool(PlanFunctions.GetXPropertyValue(insert.XProperties, XPropertyValuesDXF.RelativePath))
            ' Reading True also enforces the mode: if the project folder has no copy of the
            ' referenced file but the original exists, it is copied there and the reference is
            ' repointed. Copy errors are caught, leaving the reference unchanged.
            If result Then
                Try
                    Dim path As String = System.IO.Path.GetDirectoryName(strCurrentFilePath)
                    Dim MyFileName As String = System.IO.Path.GetFileName(insert.Block.ExternalReferencePath)
                    If Not System.IO.File.Exists(path & "\" & MyFileName) Then
                        If System.IO.File.Exists(insert.Block.ExternalReferencePath) Then
                            System.IO.File.Copy(insert.Block.ExternalReferencePath, path & "\" & MyFileName)
                            ' Filename calls this getter again, and by then finds the copy and
                            ' skips copying, so the nested call returns the copied path and the
                            ' repoint goes ahead.
                            If File.Exists(Filename) Then insert.Block.ExternalReferencePath = path & "\" & MyFileName
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
            Return result
        End Get
        Set(value As Boolean)
            ' Turning relative mode on requires a saved project; without a project path the user
            ' is warned and nothing changes, including the stored flag.
            If value Then
                Dim strCurrentFilePath As String = OpenFilePath
                If strCurrentFilePath Is Nothing Then strCurrentFilePath = ElectricalOMCommon._ActiveMain.FILENAME_PATH
                If strCurrentFilePath Is Nothing Then strCurrentFilePath = ""
                If strCurrentFilePath.Length = 0 Then
                    MessageBox.Show("Please save the project first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
                Try
                    Dim path As String = System.IO.Path.GetDirectoryName(strCurrentFilePath)
                    Dim MyFileName As String = System.IO.Path.GetFileName(insert.Block.ExternalReferencePath)
                    If Not System.IO.File.Exists(path & "\" & MyFileName) Then
                        If System.IO.File.Exists(insert.Block.ExternalReferencePath) Then
                            System.IO.File.Copy(insert.Block.ExternalReferencePath, path & "\" & MyFileName)
                            ' Filename is read here before the new flag is stored below, so it
                            ' resolves according to the mode stored so far.
                            If File.Exists(Filename) Then insert.Block.ExternalReferencePath = path & "\" & MyFileName
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
            ' Turning the mode off skips copying and stores only False; the reference path keeps
            ' the folder it last pointed to.
            Dim doc As vdDocument = insert.Document
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Relative Path")
            PlanFunctions.SetXProperty(insert.XProperties, XPropertyValuesDXF.[RelativePath], value, "")
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Relative Path")
        End Set
    End Property

    <Browsable(False)> _
    Public Overrides ReadOnly Property Figure() As vdFigure
        Get
            Return MyBase.Figure
        End Get
    End Property
    ''' <summary>
    ''' Instanciates a ReferenceFigure object out of figure "f"
    ''' </summary>
    ''' <param name="f">The figure base</param>
    Public Sub New(ByVal f As vdFigure)
        ' The figure is stored as given; members that cast it to vdInsert rely on the caller
        ' passing an insert.
        _fig = f
    End Sub

    <Obfuscation(Feature:="renaming")> <Browsable(True), Description("Set the scale of the xreference figure"), DisplayName("Scale"),
    DefaultValue(""), Category("Scale")>
    Public Property Scale() As Double
        Get
            ' Scale reports only the X factor, rounded to 4 decimals (1.234567 shows as 1.2346),
            ' while setting it writes the same value to both X and Y.
            Return Math.Round((CType(_fig, vdInsert)).Xscale, 4)
        End Get
        Set(ByVal value As Double)
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Scale")
            CType(_fig, vdInsert).Xscale = value
            CType(_fig, vdInsert).Yscale = value
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Scale")
            _fig.Update()
        End Set
    End Property

    <Obfuscation(Feature:="renaming")> <Browsable(True), Description("Set the horizontal scale of the xreference figure at"), DisplayName("Scale X"),
    DefaultValue(""), Category("Scale")>
    Public Property ScaleX() As Double
        Get
            Return Math.Round((CType(_fig, vdInsert)).Xscale, 4)
        End Get
        Set(ByVal value As Double)
            ' Setting one axis changes only that factor; after ScaleX = 2 with Y at 1 the insert
            ' is stretched, and Scale then reports 2.
            CType(_fig, vdInsert).Xscale = value
            _fig.Update()
        End Set
    End Property

    <Obfuscation(Feature:="renaming")> <Browsable(True), Description("Set the vertical scale of the xreference figure at"), DisplayName("Scale Y"),
    DefaultValue(""), Category("Scale")>
    Public Property ScaleY() As Double
        Get
            Return Math.Round((CType(_fig, vdInsert)).Yscale, 4)
        End Get
        Set(ByVal value As Double)
            CType(_fig, vdInsert).Yscale = value
            _fig.Update()
        End Set
    End Property

    ''' <summary>
    ''' From filtered File Name Editor 
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class FilteredFileNameEditor
        Inherits UITypeEditor
        ''' <summary>
        ''' Modal style makes the grid show a browse button that opens this dialog.
        ''' </summary>
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            Using ofd As New OpenFileDialog()
            ' The current value seeds the dialog, and its folder becomes the starting directory
            ' only when the file exists; any path error is ignored so the dialog still opens.
            If value IsNot Nothing Then
                ofd.FileName = value.ToString()
                Try
                    If File.Exists(ofd.FileName) Then
                        ofd.InitialDirectory = Path.GetDirectoryName(ofd.FileName)
                    End If
                Catch ex As Exception
                End Try
            End If
            ' Three filter choices are offered: drawings, images and PDFs; the image extensions
            ' are the same four that IsImage recognises.
            ofd.Filter = "Drawing files(*.dxf;*.dwg;*.dgn)|*.dxf;*.dwg;*.dgn;"
            ofd.Filter &= "|Image files(*.jpg;*.jpeg;*.png;*.bmp)|*.jpg;*.jpeg;*.png;*.bmp;"
            ofd.Filter &= "|Pdf files(*.pdf)|*.pdf;"
            ofd.Title = "Xref file browser"
            ofd.Multiselect = True
            ' FileName holds the first selected file. On cancel the base UITypeEditor.EditValue is
            ' used, which returns the incoming value.
            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Return ofd.FileName
            Else
                Return MyBase.EditValue(context, provider, value)
            End If
            End Using
        End Function

    End Class
End Class
