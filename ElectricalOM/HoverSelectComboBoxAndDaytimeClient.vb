''' <summary>
''' Selects a drop-down checked list's items as the mouse hovers over them, and fetches the time
''' from a daytime server on TCP port 13. The hover handler selects an item only when its index
''' differs from the one kept in bij. The query stamps hnt, reads the whole reply, checks characters
''' at fixed positions and parses date fields at fixed offsets; any failure returns
''' DateTime.MinValue.
''' </summary>
Public NotInheritable Class HoverSelectComboBox
    Inherits ComboBox
    Friend NotInheritable Class HoverListForm
        Inherits Form

        Partial Friend NotInheritable Class HoverHighlightListBox
            Inherits CheckedListBox
            Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
                MyBase.OnMouseMove(e)
                Dim index As Integer = IndexFromPoint(e.Location)
                Debug.WriteLine(Strings.kgb(-1369474052) + If(index >= 0, GetItemText(Items(index)), Strings.kgb(-1369522952)))
                ' IndexFromPoint is negative over empty space, and comparing with bij skips
                ' repeated SetSelected calls while the pointer stays on one item.
                If index >= 0 AndAlso index <> bij Then
                    bij = index
                    Me.SetSelected(index, True)
                End If
            End Sub
        End Class
    End Class
End Class

Partial Public NotInheritable Class DaytimeClient
    Private Shared Function QueryDaytimeServer(ByVal host As String) As DateTime
        Dim response As String
        Try
            Using tcpClient As New System.Net.Sockets.TcpClient()
                tcpClient.Connect(host, 13)
                Using reader As New System.IO.StreamReader(tcpClient.GetStream())
                    ' hnt is stamped before ReadToEnd, so it marks when reading starts, not when
                    ' the reply ends.
                    hnt = DateTime.UtcNow
                    response = reader.ReadToEnd()
                    reader.Close()
                End Using
            End Using
        Catch ex As System.Net.Sockets.SocketException
            Debug.WriteLine(Strings.kgb(-1369598746) + host + Strings.kgb(-1369648859))
            Return DateTime.MinValue
        Catch
            Return DateTime.MinValue
        End Try
        Try
            ' A reply shorter than 47 characters makes Substring throw, and the Catch below turns
            ' that into MinValue.
            If response.Substring(38, 9) <> Strings.kgb(-1369598721) Then
                Return DateTime.MinValue
            End If
            If response.Substring(30, 1) <> Strings.kgb(-1369515687) Then
                Return DateTime.MinValue
            End If
            Dim mjd As Integer = Integer.Parse(response.Substring(1, 5))
            Dim year As Integer = Integer.Parse(response.Substring(7, 2))
            Dim month As Integer = Integer.Parse(response.Substring(10, 2))
            Dim day As Integer = Integer.Parse(response.Substring(13, 2))
            Dim hour As Integer = Integer.Parse(response.Substring(16, 2))
            Dim minute As Integer = Integer.Parse(response.Substring(19, 2))
            Dim second As Integer = Integer.Parse(response.Substring(22, 2))
            If mjd < 15020 Then
                Return DateTime.MinValue
            End If
            ' The day count picks the century, so mjd 60000 with year 24 gives 2024, and mjd 51000
            ' with year 98 gives 1998.
            If mjd > 51544 Then
                year += 2000
            Else
                year += 1900
            End If
            Dim serverDateTime As New DateTime(year, month, day, hour, minute, second)
            Return serverDateTime
        Catch
            Return DateTime.MinValue
        End Try
    End Function
End Class
