' Handles the Open menu command: it first saves unsaved edits to the current file, with the format
' chosen by the file's extension, then shows the open dialog and loads the chosen file. The
' encoded format stores each character as its integer code followed by a fixed marker string, and
' loading reverses this through a temporary file. The fields CurrentFilePath, EncodedText,
' DecodedText and wholetext are shared form state that these steps read and write. Any exception
' is reported in a message box.
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub MnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnOpen.Click
        Try
            _openDialog.Title = "garroRa:Open a file"
            If EditorBox.Modified Then
                ' The pre-open save runs only when a current path is set; otherwise edits are not
                ' written before the new file replaces them.
                If CurrentFilePath > "" Then
                    Dim ext1 As String
                    ext1 = IO.Path.GetExtension(CurrentFilePath)
                    ext1 = ext1.ToLower
                    Select Case ext1
                        Case ".vis"
                            text1.Text = EditorBox.Text
                            Me.Text = "Saving your file..."
                            Dim str As String = text1.Text
                            EncodedText = ""
                            ' Each character becomes its code plus the marker, so "Hi" is written
                            ' as 72, marker, 105, marker.
                            For i As Integer = 0 To str.Length - 1
                                Dim ch As Char = str.Chars(i)
                                CharCount += 1
                                EncodedText += Convert.ToInt32(ch) & ":Encoded by valnovia telrozo:"
                            Next
                            ' The encoded text goes into the box only so SaveFile can write it as
                            ' plain text; the original text kept in text1 is then put back.
                            EditorBox.Text = EncodedText
                            EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.PlainText)
                            EditorBox.Modified = False
                            EditorBox.Text = text1.Text
                        Case ".rtf"
                            EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.RichText)
                        Case ".vs"
                            EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.RichText)
                        Case Else
                            EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.PlainText)


                    End Select
                    Me.Refresh()
                    EditorBox.Modified = False
                End If
            End If
            If _openDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                cmd = False
                CurrentFilePath = _openDialog.FileName
                Dim ext As String
                ext = IO.Path.GetExtension(CurrentFilePath)
                ext = ext.ToLower
                ' Filter index 2 selects decoding whatever the file's extension is.
                If _openDialog.FilterIndex = 2 Then
                    Me.Text = IO.Path.GetFileNameWithoutExtension(_openDialog.FileName)
                    ' These fields are appended to, so they start empty for each decode, even
                    ' after one that failed.
                    wholetext = String.Empty
                    DecodedText = String.Empty
                    wholetext += File.ReadAllText(_openDialog.FileName)
                    ' Replacing each marker with a line break leaves one code per line; a trailing
                    ' break adds no empty line for ReadAllLines.
                    wholetext = wholetext.Replace(":Encoded by valnovia telrozo:", vbCrLf)
                    File.WriteAllText(path & "t.txt", wholetext)
                    Dim value As String() = File.ReadAllLines(path & "t.txt")
                    For Each str As String In value
                        CurrentLine = str
                        ' An empty or non-numeric line throws here, and the Catch block reports
                        ' it.
                        CharCode = Convert.ToInt32(CurrentLine)
                        DecodedText += Convert.ToChar(CharCode)

                    Next

                    EditorBox.Text = DecodedText
                    File.Delete(path & "t.txt")

                Else

                    Select Case ext
                        Case ".rtf"
                            EditorBox.LoadFile(_openDialog.FileName, RichTextBoxStreamType.RichText)
                            Me.Text = _openDialog.FileName
                        Case ".vs"
                            EditorBox.LoadFile(_openDialog.FileName, RichTextBoxStreamType.RichText)
                            Me.Text = _openDialog.FileName
                        Case Else
                            EditorBox.Text = File.ReadAllText(_openDialog.FileName)
                            Me.Text = _openDialog.FileName
                    End Select
                End If
                ' Path, title and status label are set here for every branch; a ".rtf" file shows
                ' ".rtf File".
                CurrentFilePath = _openDialog.FileName
                Me.Text = _openDialog.FileName
                ToolStripStatusLabel2.Text = IO.Path.GetExtension(CurrentFilePath) + " File"
                Me.Refresh()
                ' Cleared so freshly loaded content does not count as an unsaved edit on the next
                ' open.
                EditorBox.Modified = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the whole file's text as read by a StreamReader.
    ''' </summary>
    Public Function ReadFile(ByVal path As String) As String
        Dim myreader As New IO.StreamReader(path)
        Dim str As String = String.Empty

        str = myreader.ReadToEnd()
        myreader.Close()
        ReadFile = str

    End Function

End Class
