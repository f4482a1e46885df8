' The stand-in for CallLib.dll holds one session per process, so these tests share one class.
Public Class CallLibraryClientTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so the constructor and Dispose bracket every test
    ''' with Initial and UnInitial.
    ''' </summary>
    Private ReadOnly oCallLibrary As New CallLibraryClient()

    Public Sub New()
        ' With no form, 0 is passed as the handle.
        oCallLibrary.Initial(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        oCallLibrary.UnInitial()
    End Sub

    ''' <summary>
    ''' Only the doctor ID varies between tests.
    ''' </summary>
    Private Function Login(ByVal sDoctorId As String) As Integer
        Return oCallLibrary.DoctorLogin(sDoctorId, "Wang", "Internal", "Room 3")
    End Function

    <Fact>
    Public Sub UnInitialRefusesLogin()
        ' Dispose will call UnInitial a second time after this test ends.
        oCallLibrary.UnInitial()
        Assert.Equal(-1, Login("1001"))
    End Sub

    <Fact>
    Public Sub DoctorLoginNeedsDoctorId()
        Assert.Equal(0, Login("1001"))
        Assert.Equal(-1, Login(""))
    End Sub

    <Fact>
    Public Sub CallPatientTakesNextNumber()
        Login("1001")
        Assert.Equal(1, oCallLibrary.CallPatient())
        Assert.Equal(2, oCallLibrary.CallPatient())
    End Sub

    <Fact>
    Public Sub RecallPatientRepeatsLastNumber()
        Login("1001")
        ' Nothing has been called yet, so there is no number to repeat.
        Assert.Equal(-1, oCallLibrary.RecallPatient())
        oCallLibrary.CallPatient()
        Assert.Equal(1, oCallLibrary.RecallPatient())
    End Sub

End Class
