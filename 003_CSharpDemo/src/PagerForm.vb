''' <summary>
''' Shows a pager window that sends text messages to a SIP URI through the main form's SIP control
''' and keeps the conversation in a list box. Both the Send button and Ctrl+Enter read the two text
''' boxes and hand them to SendMessage. SendMessage reads the control's reply as a status code line
''' followed by a reason line. On a 2xx code it logs the message under the local user ID and clears
''' the input. Any other code shows the reason in the main form's status. Closing the window asks
''' the owning main form to drop it.
''' </summary>
Public Class PagerForm
	Private MainForm As MainForm

	Friend Sub New(ByVal ownerForm As MainForm)
		InitializeComponent()

		Me.MainForm = ownerForm
	End Sub

	Friend Sub AddMessage(ByVal userId As String, ByVal messageText As String)
		Dim firstLine As String
		firstLine = String.Format("{0}: {1} said:", DateTime.Now.ToLongTimeString(), userId)
		Me.LbConversation.Items.Add(firstLine)

		' A list box item holds one line, so each CRLF-separated line becomes its own item. Empty
		' text still adds one empty item.
		Dim splitMessage() As String = messageText.Split(New String() {vbCrLf}, StringSplitOptions.None)

		Dim messageLineNumber As Integer = 0
		Do While Not (messageLineNumber > splitMessage.Length - 1)
			Me.LbConversation.Items.Add(splitMessage(messageLineNumber))
			messageLineNumber += 1
		Loop
	End Sub

	Private Sub SendMessage(ByVal remoteURI As String, ByVal message As String)
		Try
			Dim pagerResponse As String = My.Forms.MainForm.AxSIPClientCtl.SendPagerMessage(remoteURI, message, String.Empty)

			Dim pagerResponseLines() As String = pagerResponse.Split(New String() {vbCrLf}, StringSplitOptions.None)
			' For example, the reply "404" CRLF "Not Found" parses to 404, and the status then
			' reads "Failed to send message: Not Found". A non-numeric first line makes Parse
			' throw, and the Catch reports that.
			Dim statusCode As Integer = Int32.Parse(pagerResponseLines(0))
			If statusCode < 200 OrElse statusCode > 299 Then
				Dim reasonPhrase As String = pagerResponseLines(1)
				MainForm.SetStatus("Failed to send message: " & reasonPhrase, Me.TbDestinationURI.Text)
			Else
				AddMessage(My.Forms.MainForm.AxSIPClientCtl.UserID, message)
				Me.TbMessage.Text = String.Empty
			End If
		Catch e As Exception
			MainForm.ReportError(e)
		End Try
	End Sub

	Public Sub BtnSendMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSendMessage.Click
		Dim message As String = Me.TbMessage.Text
		Dim remoteURI As String = Me.TbDestinationURI.Text

		SendMessage(remoteURI, message)
	End Sub

	Public Sub PagerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		MainForm.RemovePagerForm(Me)
	End Sub

	Public Sub TbMessage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TbMessage.KeyUp
		If (e.KeyCode = Keys.Escape) Then
			Me.Close()
		ElseIf (e.KeyCode = Keys.Enter AndAlso e.Control) Then
			Dim message As String = Me.TbMessage.Text
			Dim remoteURI As String = Me.TbDestinationURI.Text
			' Drops the line break that the Enter key typed.
			message = message.TrimEnd(ControlChars.Cr, ControlChars.Lf)

			SendMessage(remoteURI, message)
		End If
	End Sub

End Class
