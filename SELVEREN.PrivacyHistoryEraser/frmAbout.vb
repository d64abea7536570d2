Namespace About
    ''' <summary>
    ''' The About dialog, opened with ShowDialog: the program's name and version. OK closes it
    ''' through its DialogResult.
    ''' </summary>
    Public Class frmAbout
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' ProductName and ProductVersion fill the label on two lines. btnOK carries
        ''' DialogResult.OK, so clicking it ends ShowDialog without a Click handler.
        ''' </summary>
        Friend WithEvents lblProduct As System.Windows.Forms.Label
        Friend WithEvents btnOK As System.Windows.Forms.Button

        Public Sub New()
            MyBase.New()
            InitializeComponent()
        End Sub

        Private Sub InitializeComponent()
            Me.lblProduct = New System.Windows.Forms.Label
            Me.btnOK = New System.Windows.Forms.Button
            Me.SuspendLayout()
            '
            'lblProduct
            '
            Me.lblProduct.Location = New System.Drawing.Point(16, 16)
            Me.lblProduct.Name = "lblProduct"
            Me.lblProduct.Size = New System.Drawing.Size(264, 40)
            Me.lblProduct.Text = Me.ProductName & vbCrLf & "Version " & Me.ProductVersion
            '
            'btnOK
            '
            Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnOK.Location = New System.Drawing.Point(205, 64)
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Text = "OK"
            '
            'frmAbout
            '
            Me.AcceptButton = Me.btnOK
            Me.BackColor = System.Drawing.Color.WhiteSmoke
            Me.ClientSize = New System.Drawing.Size(296, 100)
            Me.Controls.Add(Me.lblProduct)
            Me.Controls.Add(Me.btnOK)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmAbout"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "About Privacy History Eraser"
            Me.ResumeLayout(False)
        End Sub
    End Class
End Namespace
