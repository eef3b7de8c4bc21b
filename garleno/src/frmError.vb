''' <summary>
''' Shows an error message raised with a popup.
''' </summary>
Public Class frmError
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button

    Public Sub New(ByVal iMessage As String)
        MyBase.New()
        InitializeComponent()
        ' Set after InitializeComponent, because lblMessage is created inside that call and is
        ' Nothing before it.
        lblMessage.Text = iMessage
    End Sub

    Private Sub InitializeComponent()
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblMessage.Location = New System.Drawing.Point(12, 12)
        Me.lblMessage.Size = New System.Drawing.Size(356, 70)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(293, 90)
        Me.btnOK.Text = "OK"
        Me.AcceptButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(380, 125)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMessage, Me.btnOK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmError"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Garleno Error"
        Me.ResumeLayout(False)
    End Sub

End Class
