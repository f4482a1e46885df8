' Wraps a native library's calling functions in public methods that pass each argument and return
' value straight through to the DLL exports.
Imports System.Runtime.InteropServices.Marshal

Public Class CallLibraryClient

    Private Declare Sub Init Lib "CallLib.dll" (ByVal windowhandle As Integer)
    ''' <summary>
    ''' Declare without a charset modifier marshals these strings as ANSI.
    ''' </summary>
    Private Declare Function DoctorLog Lib "CallLib.dll" (ByVal DoctorId As String, ByVal DoctorName As String, ByVal DoctorDept As String, ByVal ClinicLabel As String) As Integer

    ''' <summary>
    ''' The export is named Call, which is a Visual Basic keyword, so it is bound here under the
    ''' name CallPat.
    ''' </summary>
    Private Declare Function CallPat Lib "CallLib.dll" Alias "Call" () As Integer

    Private Declare Function ReCall Lib "CallLib.dll" () As Integer

    Private Declare Sub UnInit Lib "CallLib.dll" ()

    Public Sub Initial(ByVal iWinHandle As Integer)
        Init(iWinHandle)
    End Sub

    Public Function DoctorLogin(ByVal sDoctorId As String, ByVal sDoctorName As String, ByVal sDoctorDept As String, ByVal sClinicLabel As String) As Integer
        Return DoctorLog(sDoctorId, sDoctorName, sDoctorDept, sClinicLabel)
    End Function
    Public Function CallPatient() As Integer
        Return CallPat()
    End Function

    Public Function RecallPatient() As Integer
        Return ReCall()
    End Function

    Public Sub UnInitial()
        UnInit()
    End Sub

End Class
