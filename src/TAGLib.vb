Option Strict Off
Option Explicit On

Imports System.ApplicationException
Imports System.Security.Cryptography
Imports System.Object
Imports System.String
Imports Desaware.MachineLicense20

Public Module DesawareDN  'DesawareDotNet
    ''' <summary>
    ''' Module-wide, so every part of the program sees the same code-entry control; WithEvents lets
    ''' Handles clauses bind to whichever instance is assigned.
    ''' </summary>
    Public WithEvents ThisDesawareCodeEntryControl As Desaware.MachineLicense20.CodeEntryControl

    ''' <summary>
    ''' Thrown to report a failed start-up. Message always returns the same fixed text, and the
    ''' string passed to the constructor is kept only in a private field.
    ''' </summary>
    Public Class TAGApplicationInitializationException
        Inherits ApplicationException

        Private m_exString As String
        Sub New(ByVal exString As String)

            m_exString = exString

        End Sub

        Public Overrides ReadOnly Property Message() As String
            Get
                Return "Can't initialize application."
            End Get

        End Property

    End Class
    ''' <summary>
    ''' Same pattern as the start-up exception, with a fixed message about creating a DCL.
    ''' </summary>
    Public Class TAGNewDCLException
        Inherits ApplicationException

        Private m_exString As String
        Sub New(ByVal exString As String)

            m_exString = exString

        End Sub

        Public Overrides ReadOnly Property Message() As String
            Get
                Return "Can't create new DCL"
            End Get

        End Property

    End Class
    ''' <summary>
    ''' Unlike the other two exceptions, Message includes the stage number given to the constructor;
    ''' for example, a stage of 2 yields "Can't check if OK to run - stage 2".
    ''' </summary>
    Public Class TAGOKToRunException
        Inherits ApplicationException

        Private m_exString As String
        Private m_Stage As Integer
        Sub New(ByVal exString As String, ByVal Stage As Integer)

            m_exString = exString
            m_Stage = Stage

        End Sub

        Public Overrides ReadOnly Property Message() As String
            Get
                Return "Can't check if OK to run - stage " & _
                m_Stage.ToString
            End Get

        End Property

    End Class
End Module
''' <summary>
''' Plain holder for the licensing state and the vendor contact details; only DaysLeft adds logic.
''' The buy-now screen reads Name, Version and the four vendor fields from it.
''' </summary>
Public Class AEPApp
    Private m_ACTVersion As Integer
    Private m_BetaExpirationDate As Date
    Private m_DaysLeft As Integer
    ''' <summary>
    ''' Keeps whatever license object the caller assigns; nothing in this class creates or checks
    ''' it.
    ''' </summary>
    Private m_DesawareClientLicense As Desaware.MachineLicense20.ClientLicense
    Private m_ID As String
    Private m_IsBeta As Boolean
    Private m_IsCommandRequired As Boolean
    Private m_IsLicensed As Boolean
    Private m_IsManagerUser As Boolean
    Private m_IsOKToRun As Boolean
    ''' <summary>
    ''' Separate from IsLicensed and IsOKToRun; within this class, only DaysLeft depends on it.
    ''' </summary>
    Private m_IsRegistered As Boolean
    Private m_IsSITG As Boolean
    Private m_Name As String
    Private m_SerialNumber As String
    Private m_TrialRecords As Integer
    Private m_VendorEmail As String
    Private m_VendorName As String
    Private m_VendorPhone As String
    Private m_VendorWebsite As String
    Private m_Version As String

    Public Property ACTVersion() As Integer
        Get
            Return m_ACTVersion
        End Get
        Set(ByVal value As Integer)
            m_ACTVersion = value
        End Set
    End Property

    Public Property BetaExpirationDate() As Date
        Get
            Return m_BetaExpirationDate
        End Get
        Set(ByVal value As Date)
            m_BetaExpirationDate = value
        End Set
    End Property

    ''' <summary>
    ''' The getter reports 0 whenever IsRegistered is False, whatever was stored. The setter stores
    ''' unconditionally, so a value of 30 set while unregistered reads as 0, and then as 30 once
    ''' IsRegistered becomes True.
    ''' </summary>
    Public Property DaysLeft() As Integer
        Get
            If Not IsRegistered Then
                Return 0
            Else : Return m_DaysLeft
            End If
        End Get
        Set(ByVal value As Integer)
            m_DaysLeft = value
        End Set
    End Property

    Public Property DesawareClientLicense() As Desaware.MachineLicense20.ClientLicense
        Get
            Return m_DesawareClientLicense
        End Get
        Set(ByVal value As Desaware.MachineLicense20.ClientLicense)
            m_DesawareClientLicense = value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return m_ID
        End Get
        Set(ByVal value As String)
            m_ID = value
        End Set
    End Property

    Public Property IsBeta() As Boolean
        Get
            Return m_IsBeta
        End Get
        Set(ByVal value As Boolean)
            m_IsBeta = value
        End Set
    End Property

    Public Property IsCommandRequired() As Boolean
        Get
            Return m_IsCommandRequired
        End Get
        Set(ByVal value As Boolean)
            m_IsCommandRequired = value
        End Set
    End Property

    Public Property IsLicensed() As Boolean
        Get
            Return m_IsLicensed
        End Get
        Set(ByVal value As Boolean)
            m_IsLicensed = value
        End Set
    End Property
    Public Property IsManagerUser() As Boolean
        Get
            Return m_IsManagerUser
        End Get
        Set(ByVal value As Boolean)
            m_IsManagerUser = value
        End Set
    End Property
    Public Property IsRegistered() As Boolean
        Get
            Return m_IsRegistered
        End Get
        Set(ByVal value As Boolean)
            m_IsRegistered = value
        End Set
    End Property

    Public Property IsOKToRun() As Boolean
        Get
            Return m_IsOKToRun
        End Get
        Set(ByVal value As Boolean)
            m_IsOKToRun = value
        End Set
    End Property

    Public Property IsSITG() As Boolean
        Get
            Return m_IsSITG
        End Get
        Set(ByVal value As Boolean)
            m_IsSITG = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    Public Property SerialNumber() As String
        Get
            Return m_SerialNumber
        End Get
        Set(ByVal value As String)
            m_SerialNumber = value
        End Set
    End Property

    Public Property TrialRecords() As Integer
        Get
            Return m_TrialRecords
        End Get
        Set(ByVal value As Integer)
            m_TrialRecords = value
        End Set
    End Property

    Public Property VendorEmail() As String
        Get
            Return m_VendorEmail
        End Get
        Set(ByVal value As String)
            m_VendorEmail = value
        End Set
    End Property

    Public Property VendorName() As String
        Get
            Return m_VendorName
        End Get
        Set(ByVal value As String)
            m_VendorName = value
        End Set
    End Property

    Public Property VendorPhone() As String
        Get
            Return m_VendorPhone
        End Get
        Set(ByVal value As String)
            m_VendorPhone = value
        End Set
    End Property

    Public Property VendorWebsite() As String
        Get
            Return m_VendorWebsite
        End Get
        Set(ByVal value As String)
            m_VendorWebsite = value
        End Set
    End Property

    Public Property Version() As String
        Get
            Return m_Version
        End Get
        Set(ByVal value As String)
            m_Version = value
        End Set
    End Property
End Class
''' <summary>
''' Vendor contact details, loaded from a per-user INI file when the object is constructed and
''' written back with Save. Sections are named "Source:" followed by a source name.
''' </summary>
Public Class AppSource
    Private ThisINIEntry As IniEntry
    Private m_Address1 As String
    Private m_Address2 As String
    Private m_CityStateZip As String
    Private m_Company As String
    Private m_EmailAddress As String
    Private m_Fax As String
    Private m_Name As String
    Private m_Phone As String
    Private m_Website As String

    Public Property Address1() As String
        Get
            Return m_Address1
        End Get
        Set(ByVal value As String)
            m_Address1 = value
        End Set
    End Property

    Public Property Address2() As String
        Get
            Return m_Address2
        End Get
        Set(ByVal value As String)
            m_Address2 = value
        End Set
    End Property

    Public Property CityStateZip() As String
        Get
            Return m_CityStateZip
        End Get
        Set(ByVal value As String)
            m_CityStateZip = value
        End Set
    End Property

    Public Property Company() As String
        Get
            Return m_Company
        End Get
        Set(ByVal value As String)
            m_Company = value
        End Set
    End Property

    Public Property EmailAddress() As String
        Get
            Return m_EmailAddress
        End Get
        Set(ByVal value As String)
            m_EmailAddress = value
        End Set
    End Property

    Public Property Fax() As String
        Get
            Return m_Fax
        End Get
        Set(ByVal value As String)
            m_Fax = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    Public Property Phone() As String
        Get
            Return m_Phone
        End Get
        Set(ByVal value As String)
            m_Phone = value
        End Set
    End Property

    Public Property Website() As String
        Get
            Return m_Website
        End Get
        Set(ByVal value As String)
            m_Website = value
        End Set
    End Property

    Public Sub New(ByVal appName As String)

        ' All reads and writes in this class go through this one IniEntry, so the file path set
        ' next applies to Save as well.
        ThisINIEntry = New IniEntry

        ' The file lives under the current user's roaming application-data folder.
        ThisINIEntry.IniFile = _
        System.Environment.GetFolderPath( _
        Environment.SpecialFolder.ApplicationData) _
        & "\VALNETIA\VALNETIA.ini"

        Dim sSection As String

        ' The appName section names which source section to use. Its value is appended to the
        ' "Source:" prefix, so a value of Main selects the section "Source:Main".
        sSection = "Source:" & _
        ThisINIEntry.ReadIniFile(appName, "Source")

        ' Trim makes an empty or whitespace-only source value fall back to the "Source:VALNETIA"
        ' section.
        If sSection.Trim = "Source:" Then sSection = _
            "Source:" & "VALNETIA"

        ' The section name keeps its "Source:" prefix here, so every read below uses the full
        ' name.
        m_Company = _
        ThisINIEntry.ReadIniFile(sSection, "Company")

        ' An empty Company is taken to mean the section holds no details. Built-in defaults are
        ' filled in instead and saved under "Source:VALNETIA", whichever section was looked up, so
        ' a later construction that falls back to that section reads them from the file.
        If m_Company = "" Then
            m_Name = ""
            m_Company = "The New Galbedex Group"
            m_Address1 = "100 Example Ave"
            m_Address2 = ""
            m_CityStateZip = "Springfield, CA  00000"
            m_Phone = "555-555-0100"
            m_EmailAddress = "info@valnetia.example"
            m_Website = "www.valnetia.example"
            m_Fax = "555-555-0199"
            ' Save adds the "Source:" prefix itself, so only the bare name is passed.
            Save("VALNETIA")
        Else
            ' Each field is read from the same section the Company value came from. The key names
            ' must match those Save writes, including the "WebSite" spelling.
            m_Name = _
                ThisINIEntry.ReadIniFile(sSection, "Name")
            m_Address1 = _
                ThisINIEntry.ReadIniFile(sSection, "Address1")
            m_Address2 = _
                ThisINIEntry.ReadIniFile(sSection, "Address2")
            m_CityStateZip = _
                ThisINIEntry.ReadIniFile(sSection, "CityStateZip")
            m_Phone = _
                ThisINIEntry.ReadIniFile(sSection, "Phone")
            m_EmailAddress = _
                ThisINIEntry.ReadIniFile(sSection, "EmailAddress")
            m_Website = _
                ThisINIEntry.ReadIniFile(sSection, "WebSite")
            m_Fax = _
             ThisINIEntry.ReadIniFile(sSection, "Fax")
        End If

    End Sub

    ''' <summary>
    ''' Writes all nine fields to the section "Source:" plus Source, the same prefix the constructor
    ''' reads. It returns the sum of the nine WriteIniFile results, so the caller gets one combined
    ''' code rather than a per-field outcome.
    ''' </summary>
    Public Function Save(ByVal Source As String) As Long

        Dim sSection As String = "Source:" & Source
        Dim lRC As Long

        'save the data
        lRC = _
            ThisINIEntry.WriteIniFile(sSection, _
                "Name", m_Name)

        ' Adding each result means the total depends on every write; if all nine return the same
        ' value v, the sum is 9v.
        lRC = lRC + _
            ThisINIEntry.WriteIniFile(sSection, _
                "Company", m_Company)

        lRC = lRC + _
            ThisINIEntry.WriteIniFile(sSection, _
                "Address1", m_Address1)

        lRC = lRC + _
            ThisINIEntry.WriteIniFile(sSection, _
                "Address2", m_Address2)

        lRC = lRC + _
            ThisINIEntry.WriteIniFile(sSection, _
                "CityStateZip", m_CityStateZip)

        lRC = lRC + _
            ThisINIEntry.WriteIniFile(sSection, _
                "Phone", m_Phone)

        lRC = lRC + _
            ThisINIEntry.WriteIniFile(sSection, _
                "EmailAddress", m_EmailAddress)

        lRC = lRC + _
            ThisINIEntry.WriteIniFile(sSection, _
                "WebSite", m_Website)

        lRC = lRC + _
            ThisINIEntry.WriteIniFile(sSection, _
                "Fax", m_Fax)

        Return lRC

    End Function

End Class
Public Class CharToByte
    ''' <summary>
    ''' Turns each character into one byte by its code value, so the array has the string's length.
    ''' An empty string gives an upper bound of -1, an empty array and no loop passes.
    ''' Convert.ToByte throws OverflowException for any character above 255, and Nothing fails at
    ''' ToCharArray.
    ''' </summary>
    Public Function a(ByVal Str As String) As Byte()
        Dim bytes() As Byte
        Dim chars() As Char = Str.ToCharArray
        ' ReDim to the upper bound gives one slot per character; "abc" has upper bound 2 and
        ' yields three bytes.
        ReDim bytes(chars.GetUpperBound(0))

        For i = 0 To bytes.GetUpperBound(0)
            bytes(i) = Convert.ToByte(chars(i))
        Next
        Return bytes
    End Function

End Class
