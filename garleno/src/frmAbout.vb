''' <summary>
''' Shows the program's name and version.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAbout As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button

    ''' <summary>
    ''' The label reads the product name and version when the dialog is constructed.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblAbout = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblAbout.Location = New System.Drawing.Point(12, 12)
        Me.lblAbout.Size = New System.Drawing.Size(256, 40)
        Me.lblAbout.Text = Application.ProductName & " v" & Application.ProductVersion & vbNewLine & "OBD-II diagnostics"
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(193, 60)
        Me.btnOK.Text = "OK"
        Me.AcceptButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(280, 95)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblAbout, Me.btnOK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About Garleno"
        Me.ResumeLayout(False)
    End Sub

End Class
