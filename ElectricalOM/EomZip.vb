' Writes ZIP archives by building the format by hand, and reads them back through ZipArchive.
' Writer streams each entry into a temporary file in three steps: a local header with placeholder
' sizes, then the Deflate data, then the same header rewritten in place once the CRC and sizes are
' known. Commit then appends the central directory and end records and renames the file over the
' target. AddEntry gives callers a DeflatingSink, whose worker thread compresses blocks while the
' caller keeps writing. CheckArchive and OpenEntryReadAhead read entries through ReadAheadStream,
' whose worker reads blocks ahead, and Crc32 computes the check values on both sides. 32-bit
' fields switch to their ZIP64 forms once a size, offset or count reaches Max32.
Imports System.Collections.Concurrent
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Threading

''' <summary>
''' Reads and writes project archives in ZIP format.
'''
''' Archives are written by EomZip.Writer, which compresses entries on a separate thread while the
''' caller writes them. Reading, checking and extracting use ZipArchive,
''' so the archives can also be opened by other archive programs.
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class EomZip

    ''' <summary>
    ''' A low Deflate level, trading compression ratio for speed.
    ''' </summary>
    Private Const DeflateLevel As CompressionLevel = CompressionLevel.Fastest
    ''' <summary>
    ''' One mebibyte, used as the file stream buffer, as the copy buffer in AddFile and as the block
    ''' size of both worker streams.
    ''' </summary>
    Private Const BufferSize As Integer = 1048576
    ''' <summary>
    ''' Largest 32-bit value. A size, offset or count at or above it is stored as all ones in its
    ''' 32-bit field and given in a ZIP64 field instead.
    ''' </summary>
    Private Const Max32 As Long = 4294967295L
    ''' <summary>
    ''' Key set to True in the Data of exceptions raised by TakeBlock, so callers can tell archive
    ''' read failures from other errors.
    ''' </summary>
    Public Const ArchiveReadErrorKey As String = "EomArchiveRead"
    ''' <summary>
    ''' AddFile gives a source at least this long a ZIP64 local header from the start. The gap up to
    ''' Max32 leaves room for compressed output somewhat larger than its source, which FinishEntry
    ''' would otherwise reject for an entry without ZIP64 fields. Because it is a shared field
    ''' rather than a constant, code in the same assembly can change it.
    ''' </summary>
    Friend Shared Zip64SourceThreshold As Long = 4026531840L

    ''' <summary>
    ''' Only shared members and nested types are used, so no instance is created.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Writes the given files into a new archive, which replaces zipPath only when complete.
    ''' </summary>
    Public Shared Sub CreateZipAtomic(ByVal zipPath As String, ByVal files As List(Of String))
        If files Is Nothing Then Throw New ArgumentNullException("files")
        Try
            ' The Using disposes the writer even when a file fails, which deletes the temporary
            ' file unless Commit already moved it. The target is untouched until Commit.
            Using zip As New Writer(zipPath)
                For Each f As String In files
                    zip.AddFile(f)
                Next
                zip.Commit()
            End Using
        Catch ex As Exception
            ' The error is shown to the user and then rethrown unchanged, so callers still see the
            ' original exception.
            MessageBox.Show("Error saving: " & ex.Message)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes a 30-byte local header plus the name and, for ZIP64 entries, a 20-byte extra field.
    ''' The length depends only on the name and Zip64Local, so FinishEntry can rewrite it over the
    ''' first copy without touching the data after it. Example: a 5-byte name gives 55 bytes with
    ''' ZIP64 and 35 without.
    ''' </summary>
    Private Shared Sub WriteLocalHeader(ByVal fs As Stream, ByVal e As Entry, ByVal dosTime As UShort, ByVal dosDate As UShort)
        ' The header is built in memory first, so it reaches the file in a single Write call.
        Using ms As New MemoryStream(64 + e.NameBytes.Length)
            Using bw As New BinaryWriter(ms, Encoding.UTF8, True)
                bw.Write(&H4034B50UI)
                ' Version needed to extract is 45 when ZIP64 fields are present, 20 otherwise.
                bw.Write(CUShort(If(e.Zip64Local, 45, 20)))
                ' General-purpose bit 11 marks the name as UTF-8; pure ASCII names leave it clear.
                bw.Write(CUShort(If(e.Utf8, &H800, 0)))
                ' Compression method 8, Deflate, for every entry.
                bw.Write(CUShort(8))
                bw.Write(dosTime)
                bw.Write(dosDate)
                ' On the first write the CRC and sizes are still zero; FinishEntry fills them in
                ' when it rewrites the header.
                bw.Write(e.Crc)
                If e.Zip64Local Then
                    ' All ones in both 32-bit size fields direct readers to the ZIP64 extra field
                    ' written below.
                    bw.Write(UInteger.MaxValue)
                    bw.Write(UInteger.MaxValue)
                Else
                    ' CUInt stays in range here, because FinishEntry throws before it would
                    ' rewrite a non-ZIP64 header with a size at or above Max32.
                    bw.Write(CUInt(e.CompressedSize))
                    bw.Write(CUInt(e.Size))
                End If
                bw.Write(CUShort(e.NameBytes.Length))
                ' 20 bytes: 4 for the extra field's ID and length, and 16 for the two 64-bit
                ' sizes.
                bw.Write(CUShort(If(e.Zip64Local, 20, 0)))
                bw.Write(e.NameBytes)
                If e.Zip64Local Then
                    ' Extra field ID 1 is the ZIP64 extended information field; in the local
                    ' header it carries the uncompressed size, then the compressed size.
                    bw.Write(CUShort(1))
                    bw.Write(CUShort(16))
                    bw.Write(e.Size)
                    bw.Write(e.CompressedSize)
                End If
            End Using
            fs.Write(ms.GetBuffer(), 0, CInt(ms.Length))
        End Using
    End Sub

    ''' <summary>
    ''' Writes a 46-byte central directory record plus the name and extra field. Size, compressed
    ''' size and local offset each get their own ZIP64 slot only when they reach Max32, so the extra
    ''' field holds 0, 8, 16 or 24 bytes of values. Example: an entry at offset 5,000,000,000 with
    ''' small sizes gets extraLength 8, a 12-byte extra field holding just the offset, and all ones
    ''' in the 32-bit offset field.
    ''' </summary>
    Private Shared Sub WriteCentralHeader(ByVal fs As Stream, ByVal e As Entry, ByVal dosTime As UShort, ByVal dosDate As UShort)
        Dim bigSize As Boolean = e.Size >= Max32
        Dim bigCompressed As Boolean = e.CompressedSize >= Max32
        Dim bigOffset As Boolean = e.LocalOffset >= Max32
        Dim extraLength As Integer = If(bigSize, 8, 0) + If(bigCompressed, 8, 0) + If(bigOffset, 8, 0)
        ' An entry whose local header used ZIP64 is also marked version 45 here, even when no
        ' central field needs it.
        Dim zip64 As Boolean = extraLength > 0 OrElse e.Zip64Local
        Using ms As New MemoryStream(80 + e.NameBytes.Length)
            Using bw As New BinaryWriter(ms, Encoding.UTF8, True)
                bw.Write(&H2014B50UI)
                ' Version made by, then version needed to extract.
                bw.Write(CUShort(If(zip64, 45, 20)))
                bw.Write(CUShort(If(zip64, 45, 20)))
                bw.Write(CUShort(If(e.Utf8, &H800, 0)))
                bw.Write(CUShort(8))
                bw.Write(dosTime)
                bw.Write(dosDate)
                bw.Write(e.Crc)
                bw.Write(If(bigCompressed, UInteger.MaxValue, CUInt(e.CompressedSize)))
                bw.Write(If(bigSize, UInteger.MaxValue, CUInt(e.Size)))
                bw.Write(CUShort(e.NameBytes.Length))
                ' The field length plus the 4 bytes of ID and length, or zero when no value
                ' overflows.
                bw.Write(CUShort(If(extraLength > 0, extraLength + 4, 0)))
                ' File comment length, disk number start and internal attributes are all zero, as
                ' is the external attributes word after them.
                bw.Write(CUShort(0))
                bw.Write(CUShort(0))
                bw.Write(CUShort(0))
                bw.Write(0UI)
                bw.Write(If(bigOffset, UInteger.MaxValue, CUInt(e.LocalOffset)))
                bw.Write(e.NameBytes)
                ' Values appear in the fixed order size, compressed size, offset, each only when
                ' flagged, which is the order readers expect when parsing.
                If extraLength > 0 Then
                    bw.Write(CUShort(1))
                    bw.Write(CUShort(extraLength))
                    If bigSize Then
                        bw.Write(e.Size)
                    End If
                    If bigCompressed Then
                        bw.Write(e.CompressedSize)
                    End If
                    If bigOffset Then
                        bw.Write(e.LocalOffset)
                    End If
                End If
            End Using
            fs.Write(ms.GetBuffer(), 0, CInt(ms.Length))
        End Using
    End Sub

    ''' <summary>
    ''' Writes the end-of-central-directory record. When the entry count, directory size or
    ''' directory offset no longer fits the classic fields, it first writes the ZIP64 end record and
    ''' its locator. Example: 70,000 entries exceed 65535, so the ZIP64 records carry the real count
    ''' and the classic record stores 65535 in both count fields.
    ''' </summary>
    Private Shared Sub WriteEnd(ByVal fs As Stream, ByVal count As Integer, ByVal cdSize As Long, ByVal cdOffset As Long)
        ' 65535 itself counts as overflow, because all ones in the 16-bit fields tells readers to
        ' look for the ZIP64 record.
        Dim zip64 As Boolean = count >= 65535 OrElse cdSize >= Max32 OrElse cdOffset >= Max32
        Using ms As New MemoryStream(128)
            Using bw As New BinaryWriter(ms, Encoding.UTF8, True)
                If zip64 Then
                    ' Taken before anything is written, so it is the file position of the ZIP64
                    ' end record, the first thing in the buffer; the locator points back to it.
                    Dim zip64EndOffset As Long = fs.Position
                    bw.Write(&H6064B50UI)
                    ' Size of the rest of the record, excluding the signature and this field: two
                    ' versions, two disk numbers, two counts, directory size and offset, 44 bytes
                    ' in all.
                    bw.Write(44L)
                    bw.Write(CUShort(45))
                    bw.Write(CUShort(45))
                    bw.Write(0UI)
                    bw.Write(0UI)
                    bw.Write(CLng(count))
                    bw.Write(CLng(count))
                    bw.Write(cdSize)
                    bw.Write(cdOffset)
                    ' ZIP64 end locator, holding disk zero, the record's offset and one disk in
                    ' total.
                    bw.Write(&H7064B50UI)
                    bw.Write(0UI)
                    bw.Write(zip64EndOffset)
                    bw.Write(1UI)
                End If
                bw.Write(&H6054B50UI)
                ' Disk numbers are zero, since archives are never split.
                bw.Write(CUShort(0))
                bw.Write(CUShort(0))
                bw.Write(CUShort(Math.Min(count, 65535)))
                bw.Write(CUShort(Math.Min(count, 65535)))
                bw.Write(If(cdSize >= Max32, UInteger.MaxValue, CUInt(cdSize)))
                bw.Write(If(cdOffset >= Max32, UInteger.MaxValue, CUInt(cdOffset)))
                ' No archive comment.
                bw.Write(CUShort(0))
            End Using
            fs.Write(ms.GetBuffer(), 0, CInt(ms.Length))
        End Using
    End Sub

    ''' <summary>
    ''' Reads every entry of a saved archive and compares its length and CRC with the stored values.
    ''' </summary>
    Public Shared Sub CheckArchive(ByVal zipPath As String)
        ' Reads each entry through a ReadAheadStream and recomputes its length and CRC.
        ' Decompression errors from the entry stream surface from TakeBlock as an
        ' InvalidDataException tagged with ArchiveReadErrorKey.
        Using archive As ZipArchive = ZipFile.OpenRead(zipPath)
            If archive.Entries.Count = 0 Then
                Throw New InvalidDataException("The saved file has no entries.")
            End If
            For Each entry As ZipArchiveEntry In archive.Entries
                ' Entries with an empty Name, such as folder entries whose full name ends in a
                ' slash, hold no data and are skipped.
                If Not String.IsNullOrEmpty(entry.Name) Then
                    ' Same start value as Crc32.Begin.
                    Dim crc As UInteger = UInteger.MaxValue
                    Dim size As Long = 0
                    Using reader As New ReadAheadStream(entry.Open(), Nothing)
                        Dim block() As Byte = Nothing
                        Dim count As Integer
                        ' Each block is processed before the next TakeBlock call, which hands the
                        ' previous block back to the reader's free list.
                        While reader.TakeBlock(block, count)
                            crc = EomZip.Crc32.Update(crc, block, 0, count)
                            size += count
                        End While
                    End Using
                    ' net48's ZipArchiveEntry keeps the stored check value in its private _crc32 field.
                    If size <> entry.Length OrElse EomZip.Crc32.Finish(crc) <> CUInt(GetType(ZipArchiveEntry).GetField("_crc32", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(entry)) Then
                        ' Raised when either the byte count or the CRC differs. For an entry with
                        ' no data, the computed values are 0 and 0, since Finish of the untouched
                        ' start value gives 0.
                        Throw New InvalidDataException("The entry " & entry.FullName & " of the saved file does not match its stored check value.")
                    End If
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Opens an entry for reading; the archive is closed with the returned stream.
    ''' </summary>
    Public Shared Function OpenEntryReadAhead(ByVal zipPath As String, ByVal entryName As String) As Stream
        Dim result As Stream
        ' The archive is not in a Using. On success it is handed to the ReadAheadStream as owner
        ' and closed when the returned stream is disposed, so the caller owns it through that
        ' stream.
        Dim archive As ZipArchive = ZipFile.OpenRead(zipPath)
        Try
            Dim entry As ZipArchiveEntry = archive.GetEntry(entryName)
            If entry Is Nothing Then
                Throw New FileNotFoundException(_no_entry_message(entryName))
            End If
            ' The BufferedStream serves small reads from 64 KiB chunks copied out of the 1 MiB
            ' blocks read ahead. Disposing it disposes the ReadAheadStream, the entry stream and
            ' the archive in turn.
            result = New BufferedStream(New ReadAheadStream(entry.Open(), archive), 65536)
        Catch
            ' Any failure before the stream exists, including a missing entry, closes the archive
            ' here before rethrowing.
            archive.Dispose()
            Throw
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Builds the message for a missing entry; a null or empty name gets a message of its own.
    ''' </summary>
    Private Shared Function _no_entry_message(ByVal entryName As String) As String
        Dim message As String
        If String.IsNullOrEmpty(entryName) Then
            message = "The project file is empty."
        Else
            message = "The project file has no entry " & entryName & "."
        End If
        Return message
    End Function

    ''' <summary>
    ''' Extracts one entry to destination, overwriting any file there. A missing entry throws
    ''' FileNotFoundException before destination is touched.
    ''' </summary>
    Public Shared Sub ExtractEntry(ByVal zipPath As String, ByVal entryName As String, ByVal destination As String)
        Using archive As ZipArchive = ZipFile.OpenRead(zipPath)
            Dim entry As ZipArchiveEntry = archive.GetEntry(entryName)
            If entry Is Nothing Then
                Throw New FileNotFoundException(_no_entry_message(entryName))
            End If
            entry.ExtractToFile(destination, True)
        End Using
    End Sub

    ''' <summary>
    ''' Bookkeeping for one written entry, kept in order in Writer._entries until Commit writes the
    ''' central directory from it. LocalOffset is the file position of the local header. Zip64Local
    ''' fixes that header's length, so it must not change between the header's two writes.
    ''' </summary>
    Private NotInheritable Class Entry
        Public NameBytes() As Byte
        Public Utf8 As Boolean
        Public LocalOffset As Long
        Public CompressedSize As Long
        Public Size As Long
        Public Crc As UInteger
        Public Zip64Local As Boolean
    End Class

#Region "Writer"

    ''' <summary>
    ''' Writes an archive to a temporary file, which Commit moves into place.
    '''
    ''' Entries are all deflate (method 8), and carry ZIP64 fields wherever sizes or offsets need them.
    ''' Each entry must be completed before the next is started.
    ''' </summary>
    Public NotInheritable Class Writer
        Implements IDisposable

        Private ReadOnly _zipPath As String
        ''' <summary>
        ''' Temporary archive with a random name in the same folder as the target, created by the
        ''' constructor.
        ''' </summary>
        Private ReadOnly _tmp As String
        Private _fs As FileStream
        ''' <summary>
        ''' Completed entries in write order. An entry joins only in FinishEntry, so aborted or
        ''' failed entries never get a central record.
        ''' </summary>
        Private ReadOnly _entries As New List(Of Entry)
        ''' <summary>
        ''' One timestamp, taken at construction, is given to every entry.
        ''' </summary>
        Private ReadOnly _dosTime As UShort
        Private ReadOnly _dosDate As UShort
        ''' <summary>
        ''' Set by Commit once the move has succeeded; otherwise Dispose deletes the temporary file.
        ''' </summary>
        Private _committed As Boolean

        ''' <summary>
        ''' Timing report from the last completed AddEntry, empty until one completes.
        ''' </summary>
        Public Property LastEntryStats As String = ""
        ''' <summary>
        ''' Uncompressed size of the most recently finished entry, or 0 before any.
        ''' </summary>
        Public ReadOnly Property LastEntrySize() As Long
            Get
                If _entries.Count > 0 Then Return _entries(_entries.Count - 1).Size
                Return 0
            End Get
        End Property

        Public Sub New(ByVal zipPath As String)
            _zipPath = zipPath
            ' GetFullPath makes GetDirectoryName return a folder even for a bare file name, so the
            ' temporary file sits on the target's volume.
            _tmp = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(zipPath)), Guid.NewGuid().ToString("N") + ".zip")
            Dim n As Date = Date.Now
            ' DOS time keeps seconds in two-second steps. Example: 14:37:58 gives 14 << 11 =
            ' 28672, 37 << 5 = 1184 and 58 \ 2 = 29, for a total of 29885.
            _dosTime = CUShort((n.Hour << 11) Or (n.Minute << 5) Or (n.Second \ 2))
            ' DOS dates count years from 1980 in seven bits, so earlier clock years are clamped to
            ' 1980. Subtraction binds tighter than the shift, so the year offset is what gets
            ' shifted. Once the offset exceeds 127, the value no longer fits a UShort and CUShort
            ' throws.
            _dosDate = CUShort((Math.Max(n.Year, 1980) - 1980 << 9) Or (n.Month << 5) Or n.Day)
            ' CreateNew fails if the file already exists, and FileShare.None keeps other handles
            ' out while it is written.
            _fs = New FileStream(_tmp, FileMode.CreateNew, FileAccess.ReadWrite, FileShare.None, bufferSize:=EomZip.BufferSize)
        End Sub

        ''' <summary>Creates an entry with its name UTF-8 encoded.</summary>
        Private Function NewEntry(ByVal name As String) As Entry
            Dim e As New Entry() With {.NameBytes = Encoding.UTF8.GetBytes(name)}
            ' Bit 11 is set only for names with a character above 127, since pure ASCII encodes
            ' the same either way.
            e.Utf8 = name.Any(Function(c) AscW(c) > 127)
            ' The header goes at the current end of the file, so its offset is recorded before
            ' anything is written.
            e.LocalOffset = _fs.Position
            Return e
        End Function

        ''' <summary>
        ''' Completes an entry and rewrites its local header with the final sizes.
        ''' </summary>
        Private Sub FinishEntry(ByVal e As Entry, ByVal dataStart As Long)
            ' The Deflate stream must already be closed here, so that its final block is counted
            ' in the compressed size.
            e.CompressedSize = _fs.Position - dataStart
            If Not e.Zip64Local Then
                ' An entry whose local header has no ZIP64 field cannot record sizes at or above
                ' Max32, and that header cannot grow without overwriting the data after it.
                If e.Size >= EomZip.Max32 OrElse e.CompressedSize >= EomZip.Max32 Then Throw New IOException("An entry grew past 4 GB while being saved.")
            End If
            ' Jumps back to rewrite the header with the real CRC and sizes, then returns to the
            ' end so the next entry follows this entry's data.
            Dim [resume] As Long = _fs.Position
            _fs.Position = e.LocalOffset
            EomZip.WriteLocalHeader(_fs, e, _dosTime, _dosDate)
            _fs.Position = [resume]
            _entries.Add(e)
        End Sub

        ''' <summary>
        ''' Adds an entry for a given file, if it exists.
        ''' </summary>
        Public Sub AddFile(ByVal f As String)
            ' A missing file is skipped silently, so the archive may hold fewer entries than files
            ' were given.
            If Not IO.File.Exists(f) Then Return

            ' Only the file name is stored, without its folders.
            Dim e As Entry = NewEntry(Path.GetFileName(f))
            Dim buf(EomZip.BufferSize - 1) As Byte
            Using src As New FileStream(f, FileMode.Open, FileAccess.Read, FileShare.Read, EomZip.BufferSize)
                ' Chosen from the length at open time; if the file turns out larger, FinishEntry
                ' throws.
                e.Zip64Local = src.Length >= EomZip.Zip64SourceThreshold
                ' The first header, with zero CRC and sizes, reserves its space before the data.
                EomZip.WriteLocalHeader(_fs, e, _dosTime, _dosDate)
                Dim start As Long = _fs.Position
                Dim crc As UInteger = &HFFFFFFFFUI
                Dim size As Long = 0
                'Leave the archive stream open; further entries are written to it.
                Using deflater As New DeflateStream(_fs, EomZip.DeflateLevel, True)
                    ' Compression runs on this thread, one buffer at a time, and the CRC is taken
                    ' over the uncompressed bytes.
                    While True
                        Dim i As Integer = src.Read(buf, 0, buf.Length)
                        If i <= 0 Then Exit While
                        crc = EomZip.Crc32.Update(crc, buf, 0, i)
                        deflater.Write(buf, 0, i)
                        size += i
                    End While
                End Using
                ' Reached only after the Using has closed the deflater, so _fs.Position is past
                ' the final compressed block when FinishEntry measures it.
                e.Crc = EomZip.Crc32.Finish(crc)
                e.Size = size
                FinishEntry(e, start)
            End Using
        End Sub

        ''' <summary>
        ''' Adds an entry whose data is written by a caller.
        ''' Returns False, and adds nothing, if the caller returns False.
        ''' </summary>
        Public Function AddEntry(ByVal name As String, ByVal write As Func(Of Stream, Boolean)) As Boolean
            ' Always marked ZIP64, since the caller's data size is unknown when the header is
            ' written; the header therefore carries the 20-byte extra field.
            Dim e As Entry = NewEntry(name)
            e.Zip64Local = True
            EomZip.WriteLocalHeader(_fs, e, _dosTime, _dosDate)
            Dim dataStart As Long = _fs.Position

            ' The sink's worker compresses into _fs while write runs. This thread must not touch
            ' _fs until Complete or Abort has waited for the worker.
            Using sink As New EomZip.DeflatingSink(_fs)
                Dim ok As Boolean
                Try
                    ok = write(sink)
                Catch
                    ' On an exception the worker is stopped without the partial block, and the
                    ' exception reaches the caller unchanged. The header and any data already
                    ' written stay in the temporary file but get no central record.
                    sink.Abort()
                    Throw
                End Try
                ' A False result is handled the same way, except that AddEntry returns False
                ' instead of throwing.
                If Not ok Then
                    sink.Abort()
                    Return False
                End If

                Dim finish As Stopwatch = Stopwatch.StartNew()
                ' Queues the last partial block, waits for the worker to write the Deflate end,
                ' and throws IOException if compression failed. Crc and Size are final only after
                ' this call.
                sink.Complete()
                ' Debug monitoring
                LastEntryStats = sink.Stats & ", final wait " & finish.ElapsedMilliseconds & " ms"
                e.Crc = sink.Crc
                e.Size = sink.Size
            End Using
            ' Runs after the sink has been disposed; the sink's Dispose calls Abort, which does
            ' nothing once Complete has run.
            FinishEntry(e, dataStart)
            Return True
        End Function

        ''' <summary>
        ''' Writes the central directory, and moves the completed archive into place.
        ''' No entries can be added afterwards.
        ''' </summary>
        Public Sub Commit()
            ' The central directory starts right after the last entry's data.
            Dim cdStart As Long = _fs.Position
            For Each e As Entry In _entries
                EomZip.WriteCentralHeader(_fs, e, _dosTime, _dosDate)
            Next
            ' The directory size is derived from how far the position moved while writing it.
            EomZip.WriteEnd(_fs, _entries.Count, _fs.Position - cdStart, cdStart)
            ' Flush(True) pushes the data to disk before the move makes it visible under the
            ' target name.
            _fs.Flush(True)
            _fs.Dispose()
            ' Cleared so Dispose does not close it again; any later AddFile or AddEntry fails on
            ' the Nothing stream.
            _fs = Nothing

            ' The temporary file lies beside the target, so File.Replace swaps it in by a rename on
            ' the same volume, and a failed move leaves the old archive.
            If IO.File.Exists(_zipPath) Then IO.File.Replace(_tmp, _zipPath, Nothing) Else IO.File.Move(_tmp, _zipPath)
            ' Set only after the move, so a failed move leaves the temporary file for Dispose to
            ' delete.
            _committed = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Errors are swallowed so that Dispose can run from a Using that is already unwinding
            ' an exception.
            If _fs IsNot Nothing Then
                Try
                    _fs.Dispose()
                Catch
                End Try
                _fs = Nothing
            End If
            If Not _committed Then
                Try
                    ' Removes the partial archive after a failure or a missing Commit; the target
                    ' file was never touched.
                    If IO.File.Exists(_tmp) Then IO.File.Delete(_tmp)
                Catch
                End Try
            End If
        End Sub
    End Class

#End Region

#Region "Sink"

    ''' <summary>
    ''' Stream that collects written data in blocks, and compresses them in order into one raw Deflate
    ''' stream written to the target on a separate thread.
    ''' </summary>
    Private NotInheritable Class DeflatingSink
        Inherits Stream

        Private Const BlockSize As Integer = EomZip.BufferSize
        Private Const MaxQueued As Integer = 64   ' blocks waiting to be written

        ''' <summary>
        ''' Deflate output goes here; in AddEntry this is the writer's archive file.
        ''' </summary>
        Private ReadOnly _target As Stream
        ''' <summary>
        ''' Bounded at MaxQueued, so Add blocks the writer while 64 filled blocks wait for the
        ''' worker.
        ''' </summary>
        Private ReadOnly _queue As New BlockingCollection(Of Item)(MaxQueued)
        ''' <summary>
        ''' Blocks the worker has finished with, which the writer reuses instead of allocating new
        ''' ones.
        ''' </summary>
        Private ReadOnly _free As New BlockingCollection(Of Byte())
        ''' <summary>
        ''' Blocks created so far, capped at MaxQueued + 2 by PushBlock.
        ''' </summary>
        Private _allocated As Integer
        Private ReadOnly _worker As Task

        ''' <summary>
        ''' Block the writer is filling, with _fill as its used length.
        ''' </summary>
        Private _block() As Byte
        Private _fill As Integer
        ''' <summary>
        ''' Uncompressed bytes accepted by Write and WriteByte, reported as Size and Position.
        ''' </summary>
        Private _written As Long
        ''' <summary>
        ''' First failure, set by either thread. Once it is set, the worker skips compression and
        ''' the writer's next Write, WriteByte or Complete throws.
        ''' </summary>
        Private _error As Exception
        ''' <summary>
        ''' Running CRC, updated only by the worker.
        ''' </summary>
        Private _crc As UInteger = &HFFFFFFFFUI
        ''' <summary>
        ''' Set by Complete or Abort, so that a second call to either returns at once.
        ''' </summary>
        Private _done As Boolean

        ' Timings reported by Stats.
        Private ReadOnly _writerWait As New Stopwatch()
        Private ReadOnly _workerBusy As New Stopwatch()

        ''' <summary>
        ''' A queued block and the count of valid bytes at its start.
        ''' </summary>
        Private Structure Item
            Public Block() As Byte
            Public Fill As Integer
        End Structure

        ''' <summary>
        ''' Reports the writer's waiting time in PushBlock, the worker's compression time and the
        ''' number of blocks allocated.
        ''' </summary>
        Public ReadOnly Property Stats As String
            Get
                Return "writer waited " & _writerWait.ElapsedMilliseconds & " ms, ordered deflate + CRC " & _workerBusy.ElapsedMilliseconds & " ms, blocks " & _allocated
            End Get
        End Property

        Public Sub New(ByVal target As Stream)
            _target = target
            _block = New Byte(BlockSize - 1) {}
            _allocated = 1
            ' The worker starts at once and waits on the empty queue; LongRunning hints the
            ' scheduler to give it a dedicated thread rather than a pool thread.
            _worker = Task.Factory.StartNew(New Action(AddressOf Work), TaskCreationOptions.LongRunning)
        End Sub

        ''' <summary>
        ''' Compresses the blocks to the target in order, and updates the CRC.
        ''' </summary>
        Private Sub Work()
            Try
                ' Items leave the queue in the order they were added, and are compressed in order
                ' into one Deflate stream: blocks packed apart cannot be joined where DeflateStream.Flush
                ' does not sync-flush (Mono), so the sequential path serves everywhere.
                Using deflater As New DeflateStream(_target, EomZip.DeflateLevel, True)
                ' The loop ends only after CompleteAdding, once the queue is empty, so every
                ' queued block is processed or skipped.
                For Each it As Item In _queue.GetConsumingEnumerable()
                    Try
                        ' After a failure the worker keeps draining the queue and returning
                        ' blocks, so a writer blocked in Add or Take still wakes up.
                        If _error Is Nothing Then
                            _workerBusy.Start()
                            _crc = EomZip.Crc32.Update(_crc, it.Block, 0, it.Fill)
                            deflater.Write(it.Block, 0, it.Fill)
                            _workerBusy.Stop()
                        End If
                    Catch ex As Exception
                        _workerBusy.Stop()
                        If _error Is Nothing Then _error = ex
                    End Try
                    ' The block goes back to the free list only after it was compressed, so the
                    ' writer never refills a block that is still being read.
                    _free.Add(it.Block)
                Next
                End Using
            Catch ex As Exception
                ' Catches errors raised when the deflater is disposed and writes its final block,
                ' and anything else outside the loop.
                If _error Is Nothing Then _error = ex
            End Try
        End Sub

        ''' <summary>
        ''' Wraps the worker's first error in an IOException on the writer's thread, keeping the
        ''' original as the inner exception.
        ''' </summary>
        Private Sub ThrowIfFailed()
            Dim e As Exception = _error
            If e IsNot Nothing Then Throw New IOException("Writing the archive failed: " & e.Message, e)
        End Sub

        ' Send the current block for compressing, and take an empty block.
        ' If all blocks are in use, wait for one to be returned.
        Private Sub PushBlock()
            ' An empty block is never queued. An entry with no data then consists only of
            ' the Deflate stream's end.
            If _fill = 0 Then Return
            ' The measured wait covers both a full queue in Add and an empty free list in Take.
            _writerWait.Start()
            Dim block() As Byte = _block
            Dim fill As Integer = _fill
            ' Ownership of the block passes to the worker, and the writer keeps no reference to
            ' it.
            _queue.Add(New Item With {.Block = block, .Fill = fill})
            If Not _free.TryTake(_block) Then
                ' 64 queued blocks, one being compressed and one being filled make 66. Beyond
                ' that, Take waits for a block to come back, which always happens because the
                ' worker frees each block once it has processed it.
                If _allocated < MaxQueued + 2 Then
                    _block = New Byte(BlockSize - 1) {}
                    _allocated += 1
                Else
                    _block = _free.Take()
                End If
            End If
            _writerWait.Stop()
            _fill = 0
        End Sub


        ''' <summary>
        ''' Copies into the current block and pushes it each time it fills, so one write may span
        ''' several blocks. Example: with 1,048,000 bytes already in the block, a 1,000-byte write
        ''' puts 576 bytes in, pushes the full block, and starts the next block with the remaining
        ''' 424.
        ''' </summary>
        Public Overrides Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
            ThrowIfFailed()
            While count > 0
                Dim n As Integer = Math.Min(count, BlockSize - _fill)
                System.Buffer.BlockCopy(buffer, offset, _block, _fill, n)
                _fill += n
                offset += n
                count -= n
                _written += n
                If _fill = BlockSize Then PushBlock()
            End While
        End Sub

        ''' <summary>
        ''' Same path one byte at a time. _fill is always below BlockSize on entry, since a full
        ''' block is pushed at once.
        ''' </summary>
        Public Overrides Sub WriteByte(ByVal value As Byte)
            ThrowIfFailed()
            _block(_fill) = value
            _fill += 1
            _written += 1
            If _fill = BlockSize Then PushBlock()
        End Sub


        ''' <summary>
        ''' Order matters here. The partial block is queued before CompleteAdding, and the worker is
        ''' awaited before errors are checked, so no block is lost and _crc is final.
        ''' </summary>
        Public Sub Complete()
            If _done Then Return
            PushBlock()
            _done = True
            _queue.CompleteAdding()
            _worker.Wait()
            ThrowIfFailed()
        End Sub

        ''' <summary>
        ''' Stops without pushing the partial block; called on failure paths and from Dispose.
        ''' Swallowing the wait's exception keeps the caller's original error the one that is seen.
        ''' </summary>
        Public Sub Abort()
            If _done Then Return
            _done = True
            ' Setting _error makes the worker skip the remaining blocks. The partly
            ' filled block is not pushed.
            If _error Is Nothing Then _error = New OperationCanceledException()
            _queue.CompleteAdding()
            Try
                _worker.Wait()
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Meaningful only after Complete; before that the worker may still be updating _crc.
        ''' </summary>
        Public ReadOnly Property Crc As UInteger
            Get
                Return EomZip.Crc32.Finish(_crc)
            End Get
        End Property

        Public ReadOnly Property Size As Long
            Get
                Return _written
            End Get
        End Property

        ''' <summary>
        ''' Abort does nothing after Complete. The collections are disposed only after the worker
        ''' has stopped.
        ''' </summary>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                Abort()
                _queue.Dispose()
                _free.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides ReadOnly Property CanRead As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property CanSeek As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property CanWrite As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property Length As Long
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        ''' <summary>
        ''' Reading gives the uncompressed bytes written so far; setting it is not supported.
        ''' </summary>
        Public Overrides Property Position As Long
            Get
                Return _written
            End Get
            Set(ByVal value As Long)
                Throw New NotSupportedException()
            End Set
        End Property

        ''' <summary>
        ''' Data leaves only when a block fills or Complete runs, so Flush has nothing to do.
        ''' </summary>
        Public Overrides Sub Flush()
        End Sub

        Public Overrides Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
            Throw New NotSupportedException()
        End Function

        Public Overrides Function Seek(ByVal offset As Long, ByVal origin As SeekOrigin) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides Sub SetLength(ByVal value As Long)
            Throw New NotSupportedException()
        End Sub
    End Class

#End Region

#Region "ReadAheadStream"

    ''' <summary>
    ''' Reads a source stream ahead, in blocks, on a separate thread.
    ''' </summary>
    Private NotInheritable Class ReadAheadStream
        Inherits Stream

        Private Const BlockSize As Integer = EomZip.BufferSize
        ''' <summary>
        ''' 16 read-ahead blocks of 1 MiB. With one held by the reader and one being filled, the
        ''' worker allocates at most 18.
        ''' </summary>
        Private Const MaxQueued As Integer = 16   ' number of blocks read ahead
        Private ReadOnly _source As Stream
        Private ReadOnly _owner As IDisposable     ' disposed with the stream, such as the archive
        ''' <summary>
        ''' Filled blocks paired with their valid length, bounded so the worker pauses while 16 are
        ''' waiting.
        ''' </summary>
        Private ReadOnly _queue As New BlockingCollection(Of KeyValuePair(Of Byte(), Integer))(MaxQueued)
        Private ReadOnly _free As New BlockingCollection(Of Byte())
        ''' <summary>
        ''' Cancelled by Dispose to release the worker from a blocked Take or Add.
        ''' </summary>
        Private ReadOnly _stop As New CancellationTokenSource()
        Private ReadOnly _worker As Task
        ''' <summary>
        ''' Failure from the worker, rethrown by TakeBlock once the queue is drained.
        ''' </summary>
        Private _error As Exception

        ' Block that is being used
        Private _block() As Byte
        ''' <summary>
        ''' Valid bytes in _block and the read position within it. TakeBlock leaves _pos at _fill,
        ''' marking the whole block as consumed.
        ''' </summary>
        Private _fill As Integer
        Private _pos As Integer
        ''' <summary>
        ''' Set once the queue has ended, so later calls return at once.
        ''' </summary>
        Private _ended As Boolean
        ''' <summary>
        ''' Total bytes of all blocks taken so far.
        ''' </summary>
        Private _read As Long
        Private _disposed As Boolean

        Public Sub New(ByVal source As Stream, ByVal owner As IDisposable)
            _source = source
            _owner = owner
            ' The source is read from as soon as the stream is built.
            _worker = Task.Factory.StartNew(New Action(AddressOf Work), TaskCreationOptions.LongRunning)
        End Sub

        ''' <summary>
        ''' Fills blocks from the source and queues each with its valid length,
        ''' until the source ends, an error occurs or the stream is disposed.
        ''' </summary>
        Private Sub Work()
            ' Counts blocks this worker allocated; new blocks are made while the free list is
            ' empty, up to MaxQueued + 2.
            Dim allocated As Integer
            Try
                Do
                    Dim b() As Byte = Nothing
                    If Not _free.TryTake(b) Then
                        If allocated < MaxQueued + 2 Then
                            b = New Byte(BlockSize - 1) {}
                            allocated += 1
                        Else
                            ' Waits for the reader to return a block; cancellation ends the wait
                            ' on Dispose.
                            b = _free.Take(_stop.Token)
                        End If
                    End If
                    Dim n As Integer = 0
                    ' Fills the block completely unless the source ends, since a source Read may
                    ' return fewer bytes than asked.
                    While n < b.Length
                        Dim i As Integer = _source.Read(b, n, b.Length - n)
                        If i <= 0 Then Exit While
                        n += i
                    End While
                    ' A source that ends on a block boundary leaves an empty block, which is not
                    ' queued.
                    If n = 0 Then Exit Do
                    _queue.Add(New KeyValuePair(Of Byte(), Integer)(b, n), _stop.Token)
                    ' A short block can only mean the source has ended, so the worker stops
                    ' without another Read.
                    If n < b.Length Then Exit Do
                Loop
            Catch e As OperationCanceledException
            Catch e As Exception
                ' Kept for TakeBlock to report; cancellation on Dispose is not treated as an
                ' error.
                _error = e
            Finally
                ' Always runs, so TakeBlock's wait ends once the queued blocks are taken, whether
                ' the worker finished, failed or was cancelled.
                _queue.CompleteAdding()
            End Try
        End Sub

        '''<summary>
        '''Gives a filled block
        ''' </summary>
        Public Function TakeBlock(ByRef block() As Byte, ByRef count As Integer) As Boolean
            ' Give back the previous block
            If _block IsNot Nothing Then
                ' From here on the caller's previous block is reused, so a block from TakeBlock is
                ' valid only until the next TakeBlock, Read or ReadByte that takes a block.
                _free.Add(_block)
                _block = Nothing
            End If
            Dim item As KeyValuePair(Of Byte(), Integer)
            ' A timeout of -1 waits until a block arrives, or until the worker has completed
            ' adding and the queue is empty.
            If _ended OrElse Not _queue.TryTake(item, -1) Then
                _ended = True
                Dim e As Exception = _error
                If e IsNot Nothing Then
                    ' Report the problem.
                    Dim failure As New InvalidDataException("The project file could not be read: " & e.Message, e)
                    ' Tagged so callers can tell archive read failures apart. The error is thrown
                    ' again on every later call, since _error stays set.
                    failure.Data(EomZip.ArchiveReadErrorKey) = True
                    Throw failure
                End If
                Return False
            End If
            _block = item.Key
            _fill = item.Value
            ' The whole block counts as consumed for Position and Read; Read resets _pos to 0 when
            ' it takes a block itself.
            _pos = _fill
            _read += _fill
            block = _block
            count = _fill
            Return True
        End Function

        ' Block level...
        Public Overrides Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
            If count <= 0 Then Return 0
            ' A new block is taken only when the current one is used up, so one Read returns at
            ' most the rest of one block, which may be fewer bytes than count. Example: with 300
            ' bytes left, a 4,096-byte Read returns 300.
            If _block Is Nothing OrElse _pos >= _fill Then
                Dim b() As Byte = Nothing, n As Integer
                ' Returns 0 at the end of the data; errors are thrown by TakeBlock instead.
                If Not TakeBlock(b, n) Then Return 0
                _pos = 0
            End If
            Dim i As Integer = Math.Min(count, _fill - _pos)
            System.Buffer.BlockCopy(_block, _pos, buffer, offset, i)
            _pos += i
            Return i
        End Function

        ' Byte level..
        Public Overrides Function ReadByte() As Integer
            ' Same block handling as Read, returning -1 at the end.
            If _block Is Nothing OrElse _pos >= _fill Then
                Dim b() As Byte = Nothing, n As Integer
                If Not TakeBlock(b, n) Then Return -1
                _pos = 0
            End If
            Dim v As Byte = _block(_pos)
            _pos += 1
            Return v
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso Not _disposed Then
                _disposed = True
                ' Cancel first, so a worker blocked on Take or Add wakes up. Wait then also waits
                ' for any source Read in progress, so the source is not closed while the worker
                ' reads it.
                _stop.Cancel()
                Try
                    _worker.Wait()
                Catch
                End Try
                Try
                    ' The entry stream is closed before its owner, such as the archive it came
                    ' from.
                    _source.Dispose()
                Catch
                End Try
                If _owner IsNot Nothing Then
                    Try
                        _owner.Dispose()
                    Catch
                    End Try
                End If
                ' Disposed only after the worker has stopped using them.
                _queue.Dispose()
                _free.Dispose()
                _stop.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides ReadOnly Property CanRead As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property CanSeek As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property CanWrite As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property Length As Long
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Overrides Property Position As Long
            Get
                ' Bytes handed out: all taken blocks minus what is left in the current one.
                ' Example: after a full 1,048,576-byte block and a 500-byte block of which 200
                ' were read, 1,049,076 - 300 = 1,048,776.
                Return _read - (_fill - _pos)
            End Get
            Set(ByVal value As Long)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Overrides Sub Flush()
        End Sub

        Public Overrides Function Seek(ByVal offset As Long, ByVal origin As SeekOrigin) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides Sub SetLength(ByVal value As Long)
            Throw New NotSupportedException()
        End Sub

        Public Overrides Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
            Throw New NotSupportedException()
        End Sub
    End Class

#End Region

#Region "CRC32 (ISO 3309)"

    ''' <summary>
    ''' CRC-32 with pre-computed tables.
    ''' </summary>
    Private NotInheritable Class Crc32
        ''' <summary>
        ''' Start value for a CRC run; Finish inverts the final value.
        ''' </summary>
        Public Const Begin As UInteger = &HFFFFFFFFUI

        ''' <summary>
        ''' Eight tables of 256 entries, laid out row after row in one array.
        ''' </summary>
        Private Shared ReadOnly T() As UInteger = BuildTable()

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Inverting all bits ends the CRC, so a run with no data gives Finish of the start value,
        ''' which is 0.
        ''' </summary>
        Public Shared Function Finish(ByVal crc As UInteger) As UInteger
            Return Not crc
        End Function

        Private Shared Function BuildTable() As UInteger()
            Dim table(2047) As UInteger
            ' Row 0 is the byte-wise table for the reflected CRC-32 polynomial used by ZIP.
            For n As Integer = 0 To 255
                Dim c As UInteger = CUInt(n)
                For j As Integer = 0 To 7
                    If (c And 1UI) <> 0 Then c = &HEDB88320UI Xor (c >> 1) Else c >>= 1
                Next
                table(n) = c
            Next
            ' Row k gives the CRC effect of a byte followed by k zero bytes, built by running row
            ' k - 1 through one more byte step. This lets Update handle eight bytes with eight
            ' independent lookups.
            For k As Integer = 1 To 7
                For n As Integer = 0 To 255
                    Dim v As UInteger = table((k - 1) * 256 + n)
                    table(k * 256 + n) = (v >> 8) Xor table(CInt(v And &HFFUI))
                Next
            Next
            Return table
        End Function

        ''' <summary>
        ''' Update CRC by eight slicing.
        ''' </summary>
        Public Shared Function Update(ByVal crc As UInteger, ByVal data() As Byte, ByVal offset As Integer, ByVal count As Integer) As UInteger
            Dim table() As UInteger = EomZip.Crc32.T
            Dim i As Integer = offset
            ' The slicing loop runs only while eight whole bytes remain. For a count under 8,
            ' stop8 lies before offset and every byte goes to the byte loop. Example: 13 bytes
            ' take one eight-byte step and five byte steps.
            Dim stop8 As Integer = offset + count - 8
            While i <= stop8
                ' BitConverter reads in the machine's byte order. The lookups below take the low
                ' byte of a as data(i), which holds on little-endian machines.
                Dim a As UInteger = BitConverter.ToUInt32(data, i) Xor crc
                Dim b As UInteger = BitConverter.ToUInt32(data, i + 4)
                ' The first of the eight bytes has seven more after it, so it uses row 7 at offset
                ' 1792; the last byte uses row 0.
                crc = table(1792 + CInt(a And &HFFUI)) Xor
                      table(1536 + CInt((a >> 8) And &HFFUI)) Xor
                      table(1280 + CInt((a >> 16) And &HFFUI)) Xor
                      table(1024 + CInt(a >> 24)) Xor
                      table(768 + CInt(b And &HFFUI)) Xor
                      table(512 + CInt((b >> 8) And &HFFUI)) Xor
                      table(256 + CInt((b >> 16) And &HFFUI)) Xor
                      table(CInt(b >> 24))
                i += 8
            End While
            Dim stop1 As Integer = offset + count
            While i < stop1
                ' Standard byte-at-a-time step for the remaining bytes.
                crc = (crc >> 8) Xor table(CInt((crc Xor data(i)) And &HFFUI))
                i += 1
            End While
            Return crc
        End Function
    End Class

#End Region
End Class
