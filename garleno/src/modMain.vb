Imports System.Xml

Module modMain

    ''' <summary>
    ''' Defaults only. Main replaces COMSettings and GarlenoSettings with the values loaded from
    ''' disk before any form opens.
    ''' </summary>
    Public COMSettings As New COM.COMCLass
    Public GarlenoSettings As New AppSettings
    Public DoConversion As New Conversion
    Public xmlDTCDoc As New XmlDocument()
    Public xmlLicenseDoc As New XmlDocument()
    Public booRegistered As Boolean
    Public formLicense As frmLicense

    Public Const LICENSE_KEY As String = "digi36"

    <STAThread()> _
    Public Sub Main()

        COMSettings = modShared.LoadCOMSettings()
        GarlenoSettings = modShared.LoadAppSettings()
        
        xmlDTCDoc.Load(Application.StartupPath & "\dtc.xml")
        xmlLicenseDoc.Load(Application.StartupPath & "\license.xml")

        ' The main form opens only if ValidateLicense sets this flag from a successful check.
        booRegistered = False

        Call modShared.ValidateLicense()

        If booRegistered = True Then

            Dim formMain As New frmMain

            formMain.ShowDialog()

            ' Settings are written back only after the main form closes, so an unregistered run
            ' saves nothing.
            modShared.SaveCOMSettings(COMSettings)
            modShared.SaveAppSettings(GarlenoSettings)

            COMSettings = Nothing
        
        End If
    End Sub

End Module
