''' <summary>
''' Shows a pager conversation and sends typed messages to the destination URI through the main
''' form's SIP client control. The send button and Ctrl+Enter both go through SendMessage, which
''' reads the control's reply. A reply in the 200–299 range echoes the message through AddMessage
''' and clears the input. Any other code is shown as a status on the main form, and exceptions go to
''' its ReportError.
''' </summary>
Public Class PagerForm
    Private ReadOnly _mainForm As MainForm

    Public Sub New(mainForm As MainForm)
        InitializeComponent()
        _mainForm = mainForm
    End Sub

    Friend Sub AddMessage(userId As String, messageText As String)
        Dim firstLine As String = String.Format("{0}: {1} said:", DateTime.Now.ToLongTimeString(), userId)
        Me._conversation.Items.Add(firstLine)
        ' Splits only on CRLF, so a lone LF stays inside a row. An empty piece still adds a blank
        ' row, so "a" CRLF CRLF "b" gives three rows.
        For Each line As String In messageText.Split(New String() {vbCrLf}, StringSplitOptions.None)
            Me._conversation.Items.Add(line)
        Next
    End Sub

    Private Sub SendMessage(remoteURI As String, message As String)
        Try
            Dim pagerResponse As String = _mainForm._axSIPClientCtl.SendPagerMessage(remoteURI, message, String.Empty)
            Dim pagerResponseLines() As String = pagerResponse.Split(New String() {vbCrLf}, StringSplitOptions.None)
            ' The first reply line is the status code and the second the reason phrase; only
            ' 200-299 counts as sent. A malformed reply throws and goes to ReportError.
            Dim statusCode As Integer = Integer.Parse(pagerResponseLines(0))
            If statusCode < 200 OrElse statusCode > 299 Then
                ' A reply with only a status line makes this index throw, which the Catch reports.
                _mainForm.SetStatus("Failed to send message: " & pagerResponseLines(1), Me._destinationURI.Text)
            Else
                ' Echoes under the local user ID that the control reports, not the destination.
                AddMessage(_mainForm._axSIPClientCtl.UserID, message)
                Me._message.Text = String.Empty
            End If
        Catch ex As Exception
            _mainForm.ReportError(ex)
        End Try
    End Sub

    Public Sub BtnSendMessage_Click(sender As Object, e As EventArgs)
        SendMessage(Me._destinationURI.Text, Me._message.Text)
    End Sub

    Public Sub PagerForm_FormClosed(sender As Object, e As FormClosedEventArgs)
        _mainForm.RemovePagerForm(Me)
    End Sub

    Public Sub TbMessage_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Enter AndAlso e.Control Then
            ' Drops the line break that the Enter key typed.
            SendMessage(Me._destinationURI.Text, Me._message.Text.TrimEnd(ControlChars.Cr, ControlChars.Lf))
        End If
    End Sub
End Class
