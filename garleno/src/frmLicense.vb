''' <summary>
''' Asks for the customer number and licence when license.xml holds no valid licence.
''' </summary>
Public Class frmLicense
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblCustomerNumber As System.Windows.Forms.Label
    Friend WithEvents txtCustomerNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblLicense As System.Windows.Forms.Label
    Friend WithEvents txtLicense As System.Windows.Forms.TextBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblCustomerNumber = New System.Windows.Forms.Label
        Me.txtCustomerNumber = New System.Windows.Forms.TextBox
        Me.lblLicense = New System.Windows.Forms.Label
        Me.txtLicense = New System.Windows.Forms.TextBox
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnRegister = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblCustomerNumber.Location = New System.Drawing.Point(12, 15)
        Me.lblCustomerNumber.Size = New System.Drawing.Size(110, 20)
        Me.lblCustomerNumber.Text = "Customer Number"
        Me.txtCustomerNumber.Location = New System.Drawing.Point(128, 12)
        Me.txtCustomerNumber.Size = New System.Drawing.Size(200, 20)
        Me.lblLicense.Location = New System.Drawing.Point(12, 45)
        Me.lblLicense.Size = New System.Drawing.Size(110, 20)
        Me.lblLicense.Text = "License"
        Me.txtLicense.Location = New System.Drawing.Point(128, 42)
        Me.txtLicense.Size = New System.Drawing.Size(200, 20)
        Me.lblMessage.ForeColor = System.Drawing.Color.Red
        Me.lblMessage.Location = New System.Drawing.Point(12, 72)
        Me.lblMessage.Size = New System.Drawing.Size(316, 20)
        Me.btnRegister.Location = New System.Drawing.Point(172, 98)
        Me.btnRegister.Text = "Register"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(253, 98)
        Me.btnCancel.Text = "Cancel"
        Me.AcceptButton = Me.btnRegister
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(340, 133)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCustomerNumber, Me.txtCustomerNumber, Me.lblLicense, Me.txtLicense, Me.lblMessage, Me.btnRegister, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicense"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Garleno Registration"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Checks the pair as ValidateLicense checks the stored one; only a valid pair registers the
    ''' program and is written into license.xml.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        ' The customer number and licence go to VerifyLicense exactly as typed, untrimmed, so
        ' stray spaces count as part of them.
        If VerifyLicense(LICENSE_KEY, txtLicense.Text, txtCustomerNumber.Text) Then
            booRegistered = True
            ' Expects xmlLicenseDoc already loaded with a LicenseInfo element whose first two
            ' children hold the customer number and licence, in that order.
            Dim xmlLicenseItems As System.Xml.XmlNodeList = xmlLicenseDoc.DocumentElement.GetElementsByTagName("LicenseInfo").Item(0).ChildNodes
            xmlLicenseItems.Item(0).InnerText = txtCustomerNumber.Text
            xmlLicenseItems.Item(1).InnerText = txtLicense.Text
            ' Written to license.xml beside the executable, replacing the earlier contents of that
            ' file.
            xmlLicenseDoc.Save(System.IO.Path.Combine(Application.StartupPath, "license.xml"))
            Me.Close()
        Else
            ' The form stays open so the entry can be corrected and tried again.
            lblMessage.Text = "The license is invalid."
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing here leaves booRegistered and license.xml as they were.
        Me.Close()
    End Sub

End Class
