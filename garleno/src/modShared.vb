#Region "Imports"

Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Text
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

#End Region

Module modShared

#Region "Enum Types"

    Public Enum eInterfaceType
        ELM = 1
        mOByDic = 2
    End Enum

    Public Enum eMeasurementType
        English = 1
        Metric = 2
    End Enum

#End Region

#Region "Structure Types"

    ''' <summary>
    ''' Holds a horsepower and torque pair. As a structure it is copied on assignment.
    ''' </summary>
    Public Structure DynoResults
        Private _HP As Double
        Private _Torque As Double

        Public Property HP() As Double
            Get
                HP = _HP
            End Get
            Set(ByVal Value As Double)
                _HP = Value
            End Set
        End Property

        Public Property Torque() As Double
            Get
                Torque = _Torque
            End Get
            Set(ByVal Value As Double)
                _Torque = Value
            End Set
        End Property
    End Structure

#End Region

#Region "Functions and Subs"

    ''' <summary>
    ''' Opens com.dig relative to the current working directory. OpenOrCreate turns a missing file
    ''' into an empty one, so a first run gets a fresh COMCLass instead of an error.
    ''' </summary>
    Public Function LoadCOMSettings() As COM.COMCLass

        Dim SerializeInstance As New BinaryFormatter
        Dim SettingsStream As Stream

        SettingsStream = File.Open("com.dig", FileMode.OpenOrCreate)

        If SettingsStream.Length > 0 Then
            LoadCOMSettings = CType(SerializeInstance.Deserialize(SettingsStream), COM.COMCLass)
        Else
            LoadCOMSettings = New COM.COMCLass
        End If

        SettingsStream.Close()

    End Function

    ''' <summary>
    ''' Works the same way as LoadCOMSettings, but for app.dig. An empty or new file gives default
    ''' AppSettings (English, ELM).
    ''' </summary>
    Public Function LoadAppSettings() As AppSettings

        Dim SerializeInstance As New BinaryFormatter
        Dim SettingsStream As Stream

        SettingsStream = File.Open("app.dig", FileMode.OpenOrCreate)

        If SettingsStream.Length > 0 Then
            LoadAppSettings = CType(SerializeInstance.Deserialize(SettingsStream), AppSettings)
        Else
            LoadAppSettings = New AppSettings
        End If

        SettingsStream.Close()

    End Function

    ''' <summary>
    ''' File.Create truncates any existing com.dig, so the file holds only the latest settings for
    ''' LoadCOMSettings to read on the next start.
    ''' </summary>
    Public Function SaveCOMSettings(ByVal Settings As COM.COMCLass) As Boolean

        Dim SerializeInstance As New BinaryFormatter
        Dim SettingsStream As Stream

        SettingsStream = File.Create("com.dig")

        SerializeInstance.Serialize(SettingsStream, Settings)

        SettingsStream.Close()

    End Function

    ''' <summary>
    ''' Overwrites app.dig, which LoadAppSettings reads back on the next start.
    ''' </summary>
    Public Function SaveAppSettings(ByVal Settings As AppSettings) As Boolean

        Dim SerializeInstance As New BinaryFormatter
        Dim SettingsStream As Stream

        SettingsStream = File.Create("app.dig")

        SerializeInstance.Serialize(SettingsStream, Settings)

        SettingsStream.Close()

    End Function

    ''' <summary>
    ''' The resource name is the entry assembly's name, a dot, then ImageName. For example, an
    ''' assembly named App and "logo.png" give "App.logo.png".
    ''' </summary>
    Public Function LoadImage(ByVal ImageName As String) As Image

        Dim EntryAssembly As Assembly = Assembly.GetEntryAssembly()
        Dim AssemblyID As String = EntryAssembly.GetName().Name
        Dim ImageStream As Stream

        ImageStream = EntryAssembly.GetManifestResourceStream(AssemblyID & "." & ImageName)

        LoadImage = Image.FromStream(ImageStream)

    End Function

    ''' <summary>
    ''' Uses the same resource naming as LoadImage, but returns the raw stream and leaves the caller
    ''' to build the icon from it.
    ''' </summary>
    Public Function LoadIcon(ByVal IconName As String) As Stream

        Dim EntryAssembly As Assembly = Assembly.GetEntryAssembly()
        Dim AssemblyID As String = EntryAssembly.GetName().Name
        LoadIcon = EntryAssembly.GetManifestResourceStream(AssemblyID & "." & IconName)

    End Function

    ''' <summary>
    ''' GetElementsByTagName matches the error code as a tag name anywhere under the root of
    ''' dtc.xml. The text of the first child of the first match is returned, and an empty string
    ''' means no element has that tag.
    ''' </summary>
    Public Function GetTroubleCodeInfo(ByVal ErrorCode As String) As String

        Dim xmlRoot As XmlElement = xmlDTCDoc.DocumentElement
        Dim xmlDTCNodeList, xmlDTCItems As XmlNodeList
        Dim xmlNode As XmlNode

        xmlDTCNodeList = xmlRoot.GetElementsByTagName(ErrorCode)

        For Each xmlNode In xmlDTCNodeList

            xmlDTCItems = xmlNode.ChildNodes
            GetTroubleCodeInfo = xmlDTCItems.Item(0).InnerText

            Exit Function

        Next

        GetTroubleCodeInfo = ""

    End Function

    Public Sub ValidateLicense()

        Dim xmlRoot As XmlElement = xmlLicenseDoc.DocumentElement
        Dim xmlLicenseNodeList As XmlNodeList
        Dim xmlLicenseItems As XmlNodeList

        Dim xmlNode As XmlNode

        Dim strLicense, strCustomerNum As String

        xmlLicenseNodeList = xmlRoot.GetElementsByTagName("LicenseInfo")

        ' The first child is read as the customer number and the second as the license. If several
        ' LicenseInfo elements exist, the last one wins.
        For Each xmlNode In xmlLicenseNodeList
            xmlLicenseItems = xmlNode.ChildNodes
            strCustomerNum = xmlLicenseItems.Item(0).InnerText
            strLicense = xmlLicenseItems.Item(1).InnerText
        Next

        ' An empty customer number skips verification and shows the license form. Otherwise the
        ' form appears only when verification fails.
        If strCustomerNum = "" Then

            formLicense = New frmLicense
            formLicense.ShowDialog()

        Else

            ' Arguments map to VerifyLicense's parameters in order. The stored license text
            ' becomes the PublicKey, and the customer number is the value compared with the
            ' generated key.
            booRegistered = VerifyLicense(LICENSE_KEY, strLicense, strCustomerNum)

            If booRegistered = False Then

                formLicense = New frmLicense
                formLicense.ShowDialog()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Encrypts the ASCII bytes of PrivateKey with the lowercased PublicKey. The first eight result
    ''' bytes become 24 decimal digits, which KeyBuilder turns into the key.
    ''' </summary>
    Public Function GetLicense(ByVal PublicKey As String, ByVal PrivateKey As String) As String
        Dim n As Integer, PlainTextChars() As Byte, EnCodedText() As Byte, sTemp, sTmp2 As String, LicensedNumber As String
        PublicKey = PublicKey.ToLower
        Dim enc As New System.Text.ASCIIEncoding
        PlainTextChars = enc.GetBytes(PrivateKey)

        EnCodedText = Crypto.Encrypt(PublicKey, PlainTextChars)

        For n = 0 To 7
            ' Each byte is 0 to 255, so padding makes every group exactly three digits. For
            ' example, byte 7 becomes "007" and 200 stays "200".
            sTemp = Convert.ToString(Convert.ToInt32(EnCodedText(n)))
            If Len(sTemp) = 0 Then sTemp = "000"
            If Len(sTemp) = 1 Then sTemp = "00" & sTemp
            If Len(sTemp) = 2 Then sTemp = "0" & sTemp
            LicensedNumber = LicensedNumber & sTemp
        Next
        Return KeyBuilder(LicensedNumber)
    End Function

    'converts our final encoded string of numbers into our alpha/numeric key
    Public Function KeyBuilder(ByVal License As String) As String
        ' Expects at least 24 digit characters. Each three-digit group g1 g2 g3 adds g3 to the
        ' numeric half and g1+g2 to the letter half.
        Dim n1 As Integer, i As Integer, One(24) As Integer, Encoded As Integer, Enc2 As Integer
        Dim sNum As String, sAlpha As String, sKey As String
        'split the licensedNumber string into an array of numbers
        For i = 1 To 24
            One(i - 1) = Convert.ToInt32(Mid(License, i, 1))
        Next
        sNum = ""
        For i = 1 To 8
            ' Takes the third digit of each group. For example, groups "007" and "200" give "70".
            sNum = sNum & Convert.ToString(One(i * 3 - 1))
        Next
        sAlpha = ""
        For i = 1 To 8
            ' Sums the first two digits of the group. For group "200", 2+0=2 and Chr(2+65) gives
            ' "C". For group "007", 0 gives "A".
            n1 = One(i * 3 - 3) + One(i * 3 - 2)
            Select Case n1
                Case 26 : sAlpha = sAlpha & "b"
                Case 27 : sAlpha = sAlpha & "e"
                Case 28 : sAlpha = sAlpha & "l"
                Case 29 : sAlpha = sAlpha & "a"
                Case Else : sAlpha = sAlpha & Chr(n1 + 65)
            End Select
        Next
        ' The result is eight digits followed by eight letters, so two groups like those above
        ' contribute "70" and "AC".
        sKey = sNum & sAlpha
        Return sKey
    End Function

    ''' <summary>
    ''' Regenerates the key from PrivateKey and PublicKey and compares it case-sensitively with
    ''' License. GetLicense lowercases PublicKey again, which changes nothing after this step.
    ''' </summary>
    Public Function VerifyLicense(ByVal PrivateKey As String, ByVal PublicKey As String, ByVal License As String) As Boolean
        PublicKey = PublicKey.ToLower
        If GetLicense(PublicKey, PrivateKey) = License Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

End Module
