' Lists every phone line of the SIP control with its call state and remote URI, and lets the user
' pick a destination line. Transfer is enabled only when the selected line differs from the source
' line and is ringing, talking or held. Each selection change re-runs that check, and a click
' passes the selected line to RedirectCall.
Imports AxSIPActiveXLib
Imports SIPActiveXLib

Public Class SelectLineForm
    Private SipClient As AxSIPClientCtl
    Private SourceLineIndex As Integer

    Private ReadOnly Property DestinationLine() As Integer
        Get
            ' With no row selected this is the source line, so Transfer stays disabled.
            DestinationLine = SourceLineIndex
            If LvCallList.SelectedIndices.Count > 0 Then
                DestinationLine = LvCallList.SelectedIndices(0)
            End If
        End Get
    End Property

    Friend Sub New(ByVal axSIPClientCtl As AxSIPClientCtl, ByVal sourceLine As Integer)
        InitializeComponent()

        Me.SipClient = axSIPClientCtl
        Me.SourceLineIndex = sourceLine

        For i As Integer = 0 To axSIPClientCtl.MaxPhoneLines - 1
            ' Rows are added in line order, so a row's index equals its line number, which
            ' DestinationLine relies on.
            Dim lvItem As ListViewItem = LvCallList.Items.Add(CStr(i))
            Dim lineState As CallState = axSIPClientCtl.get_CallState(i)
            Dim statusText As String = lineState.ToString()
            ' An enum name such as CallState_Talking is shown as Talking.
            statusText = statusText.Replace("CallState_", String.Empty)
            lvItem.SubItems.Add(statusText)
            lvItem.SubItems.Add(axSIPClientCtl.get_RemoteURI(i))
        Next

        ' Row 0 starts selected, so if the source line is 0, Transfer starts disabled.
        LvCallList.SelectedIndices.Add(0)
        UpdateTransferButton()
    End Sub

    Private Sub UpdateTransferButton()
        If Me.DestinationLine = SourceLineIndex Then
            BtnTransfer.Enabled = False
        Else
            Dim lineState As CallState
            lineState = SipClient.get_CallState(Me.DestinationLine)
            If lineState = CallState.CallState_Ringing = True Or _
                lineState = CallState.CallState_Talking = True Or _
                lineState = CallState.CallState_Held = True Then
                BtnTransfer.Enabled = True
            Else
                BtnTransfer.Enabled = False
            End If
        End If
    End Sub

    Private Sub LvCallList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvCallList.SelectedIndexChanged
        UpdateTransferButton()
    End Sub

    Private Sub BtnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTransfer.Click
        ' Only the destination line index is passed, not the source line stored at construction.
        SipClient.RedirectCall(Me.DestinationLine)
    End Sub
End Class
