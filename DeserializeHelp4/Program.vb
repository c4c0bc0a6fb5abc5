' Command-line tool that reads a binary-serialized project file and writes it back out, printing
' "success", "error" or an exception message. The first argument picks the mode. Mode 0 backs up
' the file, rebuilds the active drawing's symbols from a second document, deserializes the project
' into Root and serializes it to a new file. Mode 1 deserializes a template into TmplObject and
' writes it back over the same path. Root and TmplObject are module-level state shared between
' each load and its save, and ReadAtStart runs before either load deserializes.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO

Module Program
    ''' <summary>
    ''' Declared without a type, so it is Object and every call on it is late-bound; Main seeds it
    ''' with a fresh container and Load replaces it with the deserialized one.
    ''' </summary>
    Dim Root
    ''' <summary>
    ''' Holds whatever LoadTemplate deserializes, unchanged, until SaveTemplate writes it.
    ''' </summary>
    Dim TmplObject

    Sub Main(args As String())
        Dim _result As String = "error"
        Root = New PelmeRa.RootContainer
        Try
            ' Fewer than two arguments, or a mode other than "0" or "1", leave the result at
            ' "error".
            If args.Length > 1 Then
                Dim _str = args
                Select Case _str(0)
                    Case "0"
                        ' Mode 0 needs a third argument, the symbol document. For "plan.dat" the
                        ' backup is "plan.dat.tmp" and the output is "plan.datfix", because no dot
                        ' is added. A failed copy, load or save prints "error".
                        _result = If(CopyFile(_str(1), _str(1) & ".tmp").Equals("success"), If(Load(_str(1), _str(2)), If(Save(_str(1) & "fix"), "success", "error"), "error"), "error")
                    Case "1"
                        _result = If(LoadTemplate(_str(1)), If(SaveTemplate(_str(1)), "success", "error"), "error")
                End Select
            End If
        Catch ex As Exception
            ' Exceptions rethrown by Load or the template methods end up here, so the printed text
            ' is the message plus any inner message.
            _result = ex.Message & If(ex.InnerException IsNot Nothing, " ==> Inner: " & ex.InnerException.Message, "")
        End Try
        Console.WriteLine(_result)
    End Sub

    ''' <summary>
    ''' What the main window's start reads (mainform_Load) and the nodes read here need: the method
    ''' tables, the cable catalogue and the protective-device index of the data folder.
    ''' </summary>
    Private Sub ReadAtStart()
        ElectricalOMCommon.Electrical2OMeditionFunctions.methods = ElectricalOM.load_data.load_methods()
        ElectricalOMCommon.Electrical2OMeditionFunctions.methods_descriptions = ElectricalOM.load_data.load_method_description()
        ElectricalOMCommon.Electrical2OMeditionFunctions.cables = ElectricalOM.load_data.load_cables()
        ElectricalOM.InitVariables.ProdectiveDeviceSelector = New ElectricalOMCommon.pdselector2
        ElectricalOM.InitVariables.ProdectiveDeviceSelector.Init()
    End Sub

    Public Function Load(_file As String, _sfile As String) As Boolean
        Dim _custsybmbols As New List(Of String)
        Dim _result As Boolean = True
        ReadAtStart()
        Dim fs As FileStream = Nothing
        Dim formatter As New BinaryFormatter
        Try
            ElectricalOMCommon.GlobalData.SetActiveDoc4()
            ElectricalOMCommon.Library._initialize_symbols(ElectricalOMCommon.Functions._ActiveDoc4, True, False, False)
            Dim xd As New MiviTro.Professional.Components.vdDocumentComponent
            ' An empty path skips opening, so no images or blocks are copied and the custom symbol
            ' list stays empty.
            If _sfile.Length > 0 Then
                xd.Document.Open(_sfile)
            End If
            For Each img As MiviTro.Professional.vdPrimaries.vdImageDef In xd.Document.Images
                Dim im As MiviTro.Professional.vdPrimaries.vdImageDef = img.Clone(ElectricalOMCommon.Functions._ActiveDoc4)
                Dim b As Boolean = im.IsEmbeded
                ElectricalOMCommon.Functions._ActiveDoc4.Images.AddItem(im)
            Next
            For Each blo As MiviTro.Professional.vdPrimaries.vdBlock In xd.Document.Blocks
                ' "_frame_box" is copied only when its "system" property exists and is False;
                ' every other block is cloned into the active document.
                If blo.Name = "_frame_box" AndAlso (blo.XProperties("system") Is Nothing OrElse blo.XProperties("system") = True) Then
                Else
                    Dim _block As MiviTro.Professional.vdPrimaries.vdBlock = blo.Clone(ElectricalOMCommon.Functions._ActiveDoc4)
                    ElectricalOMCommon.Functions._ActiveDoc4.Blocks.AddItem(_block)
                End If
                ' This list is filled separately from the copy above, so a skipped "_frame_box"
                ' still has its name recorded.
                If blo.Name = "VDDIM_DEFAULT" Or blo.Name = "VDDIM_NONE" Then
                Else
                    _custsybmbols.Add(blo.Name)
                End If
            Next
            'set the visibility of the text entities of every symbol block that carries texts
            Try
                ' Any failure in this pass is ignored so that loading still goes on.
                For Each _blk As MiviTro.Professional.vdPrimaries.vdBlock In ElectricalOMCommon.Functions._ActiveDoc4.Blocks
                    If _blk.XProperties("Texts") IsNot Nothing Then
                        For Each _fig As MiviTro.Professional.vdPrimaries.vdFigure In _blk.Entities
                            If TypeOf _fig Is MiviTro.Professional.vdFigures.vdMText Then
                                _fig.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception

            End Try
            fs = New FileStream(_file, FileMode.Open, FileAccess.Read)
            ' The begin hook runs on the container Main created, before the stream replaces Root.
            ' The shared _deserializing flag is cleared on success, in the catch and in Finally.
            Root._begin_deserialization()
            Root = formatter.Deserialize(fs)
            Root._doc = ElectricalOMCommon.Functions._ActiveDoc4
            Root._finish_deserialization(Nothing, Nothing, Nothing)
            PelmeRa.RootContainer._deserializing = False
            ' Set after the finish hook, so the block names replace whatever the stream held for
            ' this field.
            Root._Custom_Symbols = _custsybmbols
        Catch ex As Exception
            PelmeRa.RootContainer._deserializing = False
            _result = False
            ' Rethrown, so Main prints the message instead of "error".
            Throw
        Finally
            PelmeRa.RootContainer._deserializing = False
            If fs IsNot Nothing Then
                fs.Close()
            End If
        End Try
        PelmeRa.RootContainer._deserializing = False
        Return _result
    End Function

    Public Function Save(_file As String) As Boolean
        Dim _result As Boolean = True
        Dim formatter As New BinaryFormatter
        ' The begin and finish hooks bracket the write; Finally runs the finish hook even when the
        ' write fails.
        Root._begin_serialization()
        Dim stream As FileStream
        Try
            stream = New FileStream(_file, FileMode.Create)
            formatter.Serialize(stream, Root)
            stream.Flush()
        Catch ex As Exception
            ' Not rethrown, so Main sees False and prints "error".
            _result = False
        Finally
            If stream IsNot Nothing Then
                stream.Close()
            End If
            Root._finish_serialization()
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Returns "success" or a readable message; Main compares only against "success", so every
    ''' message prints as "error". An existing destination is overwritten.
    ''' </summary>
    Public Function CopyFile(_file As String, _nfile As String) As String
        Dim _result As String = "error"
        Try
            ' Ensure the source file exists
            If File.Exists(_file) Then
                ' Copy the file to the destination
                File.Copy(_file, _nfile, True) ' Overwrite if destination file exists
                _result = "success"
            Else
                Return "Source file does not exist."
            End If
        Catch ex As UnauthorizedAccessException
            Return "You do not have permission to access one of the files."
        Catch ex As FileNotFoundException
            Return "The source file was not found."
        Catch ex As IOException
            Return "An I/O error occurred: " & ex.Message
        Catch ex As Exception
            Return "An unexpected error occurred: " & ex.Message
        End Try
        Return _result
    End Function

    Public Function LoadTemplate(_file As String) As Boolean
        Dim _result As Boolean = True
        ReadAtStart()

        ElectricalOMCommon.GlobalData.SetActiveDoc4()
        ElectricalOMCommon.Library._initialize_symbols(ElectricalOMCommon.Functions._ActiveDoc4, True, False, False)

        ' Opened outside the Try, so a missing file throws straight to Main with no stream left to
        ' close.
        Dim fs As FileStream = File.OpenRead(_file)
        Dim formatter As New BinaryFormatter

        Try
            Root._begin_deserialization()
            ' The result goes to TmplObject, not Root. Root stays Main's empty container and only
            ' receives the active document.
            TmplObject = formatter.Deserialize(fs)
            Root._doc = ElectricalOMCommon.Functions._ActiveDoc4
            PelmeRa.RootContainer._deserializing = False
        Catch ex As Exception
            _result = False
            Throw
        Finally
            fs.Close()
        End Try

        Return _result
    End Function

    Public Function SaveTemplate(_file As String) As Boolean
        Dim _result As Boolean = True
        Dim formatter As New BinaryFormatter
        ' Root's hooks still bracket the write, even though only TmplObject is serialized.
        Root._begin_serialization()
        Dim stream As FileStream
        Try
            ' FileMode.Create truncates, and mode 1 passes the input path, so the template is
            ' overwritten in place.
            stream = New FileStream(_file, FileMode.Create)
            formatter.Serialize(stream, TmplObject)
            stream.Flush()
        Catch ex As Exception
            _result = False
            Throw
        Finally
            If stream IsNot Nothing Then
                stream.Close()
            End If
            Root._finish_serialization()
        End Try
        Return _result
    End Function
End Module
