Namespace Alerts
    ''' <summary>
    ''' A helpful hint, opened with Show so that it does not block the main window. OK closes it.
    ''' </summary>
    Public Class frmAlert
        Inherits System.Windows.Forms.Form

        Friend WithEvents lblMessage As System.Windows.Forms.Label
        Friend WithEvents btnOK As System.Windows.Forms.Button

        Public Sub New()
            MyBase.New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Reads and writes the label directly, so it can only be used once the constructor has run
        ''' InitializeComponent. Setting it changes the shown text at once.
        ''' </summary>
        Public Property Message() As String
            Get
                Return lblMessage.Text
            End Get
            Set(ByVal Value As String)
                lblMessage.Text = Value
            End Set
        End Property

        Private Sub InitializeComponent()
            Me.lblMessage = New System.Windows.Forms.Label
            Me.btnOK = New System.Windows.Forms.Button
            Me.SuspendLayout()
            '
            'lblMessage
            '
            Me.lblMessage.Location = New System.Drawing.Point(16, 16)
            Me.lblMessage.Name = "lblMessage"
            Me.lblMessage.Size = New System.Drawing.Size(296, 56)
            '
            'btnOK
            '
            Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnOK.Location = New System.Drawing.Point(237, 80)
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Text = "OK"
            '
            'frmAlert
            '
            Me.AcceptButton = Me.btnOK
            Me.BackColor = System.Drawing.Color.WhiteSmoke
            Me.ClientSize = New System.Drawing.Size(328, 116)
            Me.Controls.Add(Me.lblMessage)
            Me.Controls.Add(Me.btnOK)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmAlert"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Helpful Hint"
            Me.TopMost = True
            Me.ResumeLayout(False)
        End Sub

        ''' <summary>
        ''' btnOK has no DialogResult, so this handler is what closes the alert.
        ''' </summary>
        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
            Me.Close()
        End Sub
    End Class
End Namespace
