''' <summary>
''' Lists every phone line of the SIP control with its call state and remote URI, so the user can
''' pick a destination for the call on the source line. Each selection change re-checks whether
''' Transfer is allowed. Clicking Transfer redirects to the selected line.
''' </summary>
Public Class SelectLineForm
	Private AxSIPClientCtl As AxSIPActiveXLib.AxSIPClientCtl
	Private SourceLine As Integer
	Private ReadOnly Property DestinationLine As Integer
		Get
			' With no row selected this is the source line, so Transfer stays disabled.
			Dim selectedLine As Integer = SourceLine

			If (LvCallList.SelectedIndices.Count > 0) Then
				selectedLine = LvCallList.SelectedIndices(0)
			End If

			Return selectedLine
		End Get
	End Property

	Friend Sub New(ByVal sipClientCtl As AxSIPActiveXLib.AxSIPClientCtl, ByVal sourceLineNumber As Integer)
		InitializeComponent()

		Me.AxSIPClientCtl = sipClientCtl
		Me.SourceLine = sourceLineNumber

		' The row index equals the line id, which DestinationLine relies on when it returns the
		' selected index as a line number.
		For lineId As Integer = 0 To AxSIPClientCtl.MaxPhoneLines - 1
			Dim lineItem As ListViewItem = LvCallList.Items.Add(lineId.ToString())
			Dim callState As SIPActiveXLib.CallState = AxSIPClientCtl.get_CallState(lineId)
			Dim callStateItem As String = callState.ToString()
			' Strips the enum prefix, so CallState_Connected is shown as "Connected".
			callStateItem = callStateItem.Replace("CallState_", String.Empty)

			lineItem.SubItems.Add(callStateItem)
			lineItem.SubItems.Add(AxSIPClientCtl.get_RemoteURI(lineId))
		Next
		LvCallList.SelectedIndices.Add(0)

		UpdateTransferButton()
	End Sub

	Private Sub UpdateTransferButton()
		' Transfer is enabled only for a different line whose call is neither connected nor
		' incoming.
		If DestinationLine <> SourceLine Then
			Dim destinationLineState As SIPActiveXLib.CallState = AxSIPClientCtl.get_CallState(DestinationLine)
			If destinationLineState <> SIPActiveXLib.CallState.CallState_Connected AndAlso destinationLineState <> SIPActiveXLib.CallState.CallState_Incoming Then
				BtnTransfer.Enabled = True
			Else
				BtnTransfer.Enabled = False
			End If
		Else
			BtnTransfer.Enabled = False
		End If
	End Sub

	Public Sub LvCallList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvCallList.SelectedIndexChanged
		UpdateTransferButton()
	End Sub

	Public Sub BtnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTransfer.Click
		AxSIPClientCtl.RedirectCall(DestinationLine)
	End Sub

End Class
