''' <summary>
''' Edits and applies the audio processing options of the SIP client control owned by a MainForm,
''' and keeps them in My.Settings. The constructor loads saved values into the checkboxes and
''' numeric boxes. When a saved prefetch value is zero or less, it uses the control's current count
''' instead. OK sends the values to the control first and then saves them, while ApplySettings sends
''' the saved values to the control without showing the form. Prefetch values are kept at ten times
''' the control's count.
''' </summary>
Public Class AudioSettingsForm
#Region "Variables"
    Private _mainForm As MainForm
#End Region

#Region "Public/Friend members"
    Friend Shared Sub ApplySettings(ByVal mainForm As MainForm)
        ' CInt rounds halves to even, so a saved 45 becomes a count of 4 and 55 becomes 6.
        mainForm.AxSIPClientCtl.MinPrefetchCount = CInt(My.Settings.MinPrefetch / 10)
        mainForm.AxSIPClientCtl.MaxPrefetchCount = CInt(My.Settings.MaxPrefetch / 10)
        mainForm.AxSIPClientCtl.AEC = My.Settings.AEC
        mainForm.AxSIPClientCtl.NoiseReduction = My.Settings.NoiseReduction
        mainForm.AxSIPClientCtl.AGC = My.Settings.AGC
    End Sub
#End Region

#Region "Constructors"
    Friend Sub New(ByVal mainForm As MainForm)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._mainForm = mainForm
        Me.ChkAEC.Checked = My.Settings.AEC
        Me.ChkNoiseReduction.Checked = My.Settings.NoiseReduction
        Me.ChkAGC.Checked = My.Settings.AGC
        If My.Settings.MinPrefetch > 0 Then
            Me.NudMinPrefetch.Value = My.Settings.MinPrefetch
        Else
            Me.NudMinPrefetch.Value = mainForm.AxSIPClientCtl.MinPrefetchCount * 10
        End If
        If My.Settings.MaxPrefetch > 0 Then
            Me.NudMaxPrefetch.Value = My.Settings.MaxPrefetch
        Else
            Me.NudMaxPrefetch.Value = mainForm.AxSIPClientCtl.MaxPrefetchCount * 10
        End If
    End Sub
#End Region

#Region "Event Handlers"
    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Try
            Me._mainForm.AxSIPClientCtl.MinPrefetchCount = CInt(Me.NudMinPrefetch.Value / 10)
            Me._mainForm.AxSIPClientCtl.MaxPrefetchCount = CInt(Me.NudMaxPrefetch.Value / 10)
            Me._mainForm.AxSIPClientCtl.AEC = Me.ChkAEC.Checked
            Me._mainForm.AxSIPClientCtl.NoiseReduction = Me.ChkNoiseReduction.Checked
            Me._mainForm.AxSIPClientCtl.AGC = Me.ChkAGC.Checked
            ' The setting is read back from the control rather than the box, so a box value of 45
            ' is stored as 40 if the control keeps the 4 it was given.
            My.Settings.MinPrefetch = Me._mainForm.AxSIPClientCtl.MinPrefetchCount * 10
            My.Settings.MaxPrefetch = Me._mainForm.AxSIPClientCtl.MaxPrefetchCount * 10
            My.Settings.AEC = Me.ChkAEC.Checked
            My.Settings.NoiseReduction = Me.ChkNoiseReduction.Checked
            My.Settings.AGC = Me.ChkAGC.Checked
        Catch ex As Exception
            ' Steps done before the failure stay applied.
            Me._mainForm.ReportError(ex)
        End Try
    End Sub
#End Region

End Class
