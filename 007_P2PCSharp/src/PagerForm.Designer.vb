<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PagerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.Container = Nothing

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._message = New System.Windows.Forms.TextBox()
        Me._btnSendMessage = New System.Windows.Forms.Button()
        Me._conversation = New System.Windows.Forms.ListBox()
        Me._destinationURI = New System.Windows.Forms.TextBox()
        Me.LblDestinationURI = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        '_message
        '
        Me._message.Location = New System.Drawing.Point(12, 165)
        Me._message.Multiline = True
        Me._message.Name = "_message"
        Me._message.Size = New System.Drawing.Size(374, 84)
        Me._message.TabIndex = 1
        AddHandler Me._message.KeyUp, AddressOf Me.TbMessage_KeyUp
        '
        '_btnSendMessage
        '
        Me._btnSendMessage.Location = New System.Drawing.Point(311, 255)
        Me._btnSendMessage.Name = "_btnSendMessage"
        Me._btnSendMessage.Size = New System.Drawing.Size(75, 23)
        Me._btnSendMessage.TabIndex = 2
        Me._btnSendMessage.Text = "Send"
        Me._btnSendMessage.UseVisualStyleBackColor = True
        AddHandler Me._btnSendMessage.Click, AddressOf Me.BtnSendMessage_Click
        '
        '_conversation
        '
        Me._conversation.FormattingEnabled = True
        Me._conversation.Location = New System.Drawing.Point(12, 12)
        Me._conversation.Name = "_conversation"
        Me._conversation.Size = New System.Drawing.Size(374, 121)
        Me._conversation.TabIndex = 3
        '
        '_destinationURI
        '
        Me._destinationURI.Enabled = False
        Me._destinationURI.Location = New System.Drawing.Point(103, 139)
        Me._destinationURI.Name = "_destinationURI"
        Me._destinationURI.Size = New System.Drawing.Size(283, 20)
        Me._destinationURI.TabIndex = 4
        '
        'LblDestinationURI
        '
        Me.LblDestinationURI.AutoSize = True
        Me.LblDestinationURI.Location = New System.Drawing.Point(12, 142)
        Me.LblDestinationURI.Name = "LblDestinationURI"
        Me.LblDestinationURI.Size = New System.Drawing.Size(85, 13)
        Me.LblDestinationURI.TabIndex = 5
        Me.LblDestinationURI.Text = "Destination URI:"
        '
        'PagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 285)
        Me.Controls.Add(Me.LblDestinationURI)
        Me.Controls.Add(Me._destinationURI)
        Me.Controls.Add(Me._conversation)
        Me.Controls.Add(Me._btnSendMessage)
        Me.Controls.Add(Me._message)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "PagerForm"
        Me.ShowIcon = False
        Me.Text = "Pager"
        AddHandler Me.FormClosed, AddressOf Me.PagerForm_FormClosed
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend _message As System.Windows.Forms.TextBox
    Friend _btnSendMessage As System.Windows.Forms.Button
    Friend _conversation As System.Windows.Forms.ListBox
    Friend _destinationURI As System.Windows.Forms.TextBox
    Friend LblDestinationURI As System.Windows.Forms.Label
End Class
