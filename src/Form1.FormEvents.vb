' On closing, the form writes the default open folder and the executable path as an XML setup file
' at the path held in setup2, then warns when the backup folder is large. While the form is open,
' key presses in text boxes are filtered by each box's Tag, so that only number-like input gets
' through. A failure during closing only beeps, and the form still closes.
Imports System.IO
Imports System.Xml
Imports System.Data.OleDb
Imports O2S.Components.PDF4NET

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            ' The writer creates or overwrites the file at setup2, with a Setup root holding
            ' OpenFileDefault and ApplicationPath.
            Dim writer As New XmlTextWriter(setup2, System.Text.Encoding.UTF8)
            writer.WriteStartDocument()
            writer.WriteStartElement("Setup")
            writer.WriteStartElement("OpenFileDefault")
            writer.WriteString(openfiledefaultfolder)
            writer.WriteEndElement()
            writer.WriteStartElement("ApplicationPath")
            writer.WriteString(Application.ExecutablePath)
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Flush()
            writer.Close()

            'It shows the number of files in the backupfolder. The user may want to clean up the folder
            'via a menu option

            Dim nr As Integer
            nr = Directory.GetFiles(backupfolder).Count
            ' Only a count above 5000 shows the message, so exactly 5000 files stays silent.
            If nr > 5000 Then
                Dim message As String = "The backup folder has nore than 5000 files; you may want to clear the folder. The folder can be cleared via an option in the File menu."
                MessageBox.Show(message, "Backup folder information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
        Catch ex As Exception
            ' Any error, such as a missing backup folder, only beeps, because e.Cancel is never
            ' set.
            Beep()
            Return
        End Try

    End Sub

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown


    End Sub

    Private Sub Form1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If TypeOf (ActiveControl) Is TextBox Then
            'Find out which one is active
            If ActiveControl.Tag = "TEXT2" Then
                ' The shared tb field is pointed at the active box.
                tb = CType(ActiveControl, TextBox)
                Dim a As String = e.KeyChar
                ' TEXT2 boxes accept digits, minus, comma, capital E and space, so text like
                ' "1,5E-3" can be typed; of all other keys, only backspace passes.
                If IsNumeric(a) = True Or a = "-" Or a = "," Or a = "E" Or a = " " Then
                    'do nothing
                Else
                    Select Case Asc(e.KeyChar)
                        Case 8      ' Backspace.
                        Case Else
                            e.Handled = True
                            Beep()
                    End Select
                End If

            ElseIf ActiveControl.Tag <> "TEXT" Then
                tb = CType(ActiveControl, TextBox)
                Dim c As String = e.KeyChar
                If IsNumeric(c) = True Then
                    'do nothing
                Else
                    Select Case Asc(e.KeyChar)
                        Case 46, 44   ' . comma.
                            ' Only one separator is allowed: when the text is "1.5", a further "."
                            ' or "," is refused.
                            If tb.Text.IndexOf(".") <> -1 Or tb.Text.IndexOf(",") <> -1 Then
                                Beep()
                                e.Handled = True
                            End If
                        Case 45 '       -
                            If tb.Text.IndexOf("-") <> -1 Then
                                Beep()
                                e.Handled = True
                            Else
                                ' The sign always goes to the front: typing "-" in "12" gives
                                ' "-12" with the caret after the sign.
                                tb.Text = "-" + tb.Text
                                tb.SelectionStart = 1
                                e.Handled = True
                            End If
                        Case 8      ' Backspace.
                        Case Else

                            e.Handled = True
                            Beep()

                    End Select
                End If
            End If
        End If
    End Sub

End Class
