' Stand-in for Desaware.MachineLicense20.ClientLicense, the licence service that can't be had
' here. It always refuses: nothing is licensed, no trial runs, and every install throws.
Imports System.Collections.Specialized
Imports System.Reflection

Public Enum ValidationStatus
    NotLicensed
End Enum

Public Enum InstallationModes
    OnNextRun
End Enum

''' <summary>
''' Results below 100 report an install that took place; 100 and above are errors.
''' </summary>
Public Enum InstallErrorResults
    Success = 0
    AlreadyLicensed = 1
    ChangeMade = 2
    DeferredSuccess = 3
    NoChangeNeeded = 4
    InstallationsExceeded = 5
    AccessTypesExceeded = 6
    Refused = 100
End Enum

Public Class ClientLicense
    Private ReadOnly m_Name As String
    Private m_CustomData As New StringDictionary

    Public Sub New(ByVal name As String, ByVal licensedAssembly As [Assembly])
        m_Name = name
    End Sub

    Public Function VerifyLicense(ByVal showErrors As Boolean) As ValidationStatus
        Return ValidationStatus.NotLicensed
    End Function

    Public ReadOnly Property Licensed() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property DemoVersion() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property DemoDaysRemaining() As Integer
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property DeferredLicense() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' No installation ever took place, so there is no serial.
    ''' </summary>
    Public ReadOnly Property InstallationSerial() As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' The contact data kept with the licence.
    ''' </summary>
    Public Property CustomData() As StringDictionary
        Get
            Return m_CustomData
        End Get
        Set(ByVal value As StringDictionary)
            m_CustomData = value
        End Set
    End Property

    Public Function InstallLicense(ByVal installCode As String, ByVal mode As InstallationModes) As InstallErrorResults
        Throw New InvalidOperationException(GetResultDescription(InstallErrorResults.Refused))
    End Function

    Public Function InstallDemo(ByVal mode As InstallationModes) As InstallErrorResults
        Throw New InvalidOperationException(GetResultDescription(InstallErrorResults.Refused))
    End Function

    Public Function GetResultDescription(ByVal result As InstallErrorResults) As String
        If result = InstallErrorResults.Refused Then
            Return "The licence service refused the licence for " & m_Name & "."
        End If
        Return result.ToString()
    End Function
End Class
