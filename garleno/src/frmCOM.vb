''' <summary>
''' Edits the port number, baud rate and timeout of modMain.COMSettings. OK keeps the changes,
''' Cancel leaves the settings as they were.
''' </summary>
Public Class frmCOM
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents numPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBaudRate As System.Windows.Forms.Label
    Friend WithEvents cboBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblTimeout As System.Windows.Forms.Label
    Friend WithEvents numTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblPort = New System.Windows.Forms.Label
        Me.numPort = New System.Windows.Forms.NumericUpDown
        Me.lblBaudRate = New System.Windows.Forms.Label
        Me.cboBaudRate = New System.Windows.Forms.ComboBox
        Me.lblTimeout = New System.Windows.Forms.Label
        Me.numTimeout = New System.Windows.Forms.NumericUpDown
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblPort.Location = New System.Drawing.Point(12, 15)
        Me.lblPort.Size = New System.Drawing.Size(80, 20)
        Me.lblPort.Text = "COM Port"
        Me.numPort.Location = New System.Drawing.Point(100, 12)
        Me.numPort.Minimum = 1
        Me.numPort.Maximum = 256
        Me.lblBaudRate.Location = New System.Drawing.Point(12, 45)
        Me.lblBaudRate.Size = New System.Drawing.Size(80, 20)
        Me.lblBaudRate.Text = "Baud Rate"
        Me.cboBaudRate.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.cboBaudRate.Location = New System.Drawing.Point(100, 42)
        Me.lblTimeout.Location = New System.Drawing.Point(12, 75)
        Me.lblTimeout.Size = New System.Drawing.Size(80, 20)
        Me.lblTimeout.Text = "Timeout (ms)"
        Me.numTimeout.Location = New System.Drawing.Point(100, 72)
        Me.numTimeout.Maximum = 60000
        Me.btnOK.Location = New System.Drawing.Point(56, 108)
        Me.btnOK.Text = "OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(137, 108)
        Me.btnCancel.Text = "Cancel"
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(230, 143)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblPort, Me.numPort, Me.lblBaudRate, Me.cboBaudRate, Me.lblTimeout, Me.numTimeout, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCOM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "COM Settings"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Copies COMSettings into the controls on every load, so reopening after Cancel shows the
    ''' stored values, not the abandoned edits.
    ''' </summary>
    Private Sub frmCOM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Port and timeout must lie within 1 to 256 and 0 to 60000, or the NumericUpDown Value
        ' setter throws.
        numPort.Value = COMSettings.Port
        ' Setting Text lets a stored rate that is not in the list still show, since the combo box
        ' accepts typed text.
        cboBaudRate.Text = COMSettings.BaudRate
        numTimeout.Value = COMSettings.Timeout
    End Sub

    ''' <summary>
    ''' Only this handler writes back; Cancel closes through its DialogResult and leaves COMSettings
    ''' unchanged.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        COMSettings.Port = numPort.Value
        COMSettings.BaudRate = cboBaudRate.Text
        COMSettings.Timeout = numTimeout.Value
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
