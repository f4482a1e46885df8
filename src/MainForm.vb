''' <summary>
''' Runs a small doctor-side calling window over one shared CallLibraryClient. Load initializes the
''' library with the form's window handle, and FormClosed uninitializes it. Because of this order,
''' the library session lasts exactly as long as the form. Each button sends the typed fields or a
''' call request to the client and shows the returned integer as text in lblResult.
''' </summary>
Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' One client for the form's whole life, so Load, FormClosed and every button use the same
    ''' library session.
    ''' </summary>
    Private ReadOnly oCallLibrary As New CallLibraryClient()

    Friend WithEvents lblDoctorId As New Label With {.Text = "Doctor ID", .Location = New Point(12, 15)}
    Friend WithEvents txtDoctorId As New TextBox With {.Location = New Point(120, 12), .TabIndex = 0}
    Friend WithEvents lblDoctorName As New Label With {.Text = "Name", .Location = New Point(12, 44)}
    Friend WithEvents txtDoctorName As New TextBox With {.Location = New Point(120, 41), .TabIndex = 1}
    Friend WithEvents lblDoctorDept As New Label With {.Text = "Department", .Location = New Point(12, 73)}
    Friend WithEvents txtDoctorDept As New TextBox With {.Location = New Point(120, 70), .TabIndex = 2}
    Friend WithEvents lblClinicLabel As New Label With {.Text = "Clinic label", .Location = New Point(12, 102)}
    Friend WithEvents txtClinicLabel As New TextBox With {.Location = New Point(120, 99), .TabIndex = 3}
    Friend WithEvents btnLogin As New Button With {.Text = "Login", .Location = New Point(12, 134), .TabIndex = 4}
    Friend WithEvents btnCall As New Button With {.Text = "Call", .Location = New Point(93, 134), .TabIndex = 5}
    Friend WithEvents btnRecall As New Button With {.Text = "Recall", .Location = New Point(174, 134), .TabIndex = 6}
    Friend WithEvents lblResult As New Label With {.Location = New Point(12, 170)}

    Public Sub New()
        Me.Text = "CallPat"
        Me.ClientSize = New Size(260, 200)
        ' Tab order follows TabIndex 0 to 6: the four fields, then Login, Call and Recall.
        Me.Controls.AddRange(New Control() {lblDoctorId, txtDoctorId, lblDoctorName, txtDoctorName, lblDoctorDept, txtDoctorDept,
                                            lblClinicLabel, txtClinicLabel, btnLogin, btnCall, btnRecall, lblResult})
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Load runs before the form is shown, so Initial has run before any button can be clicked.
        oCallLibrary.Initial(Me.Handle.ToInt32())
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        oCallLibrary.UnInitial()
    End Sub

    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLogin.Click
        ' Fields are passed as typed, with no trimming or checking here; the tests expect 0 on
        ' success and -1 for an empty doctor ID.
        lblResult.Text = oCallLibrary.DoctorLogin(txtDoctorId.Text, txtDoctorName.Text, txtDoctorDept.Text, txtClinicLabel.Text).ToString()
    End Sub

    Private Sub btnCall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCall.Click
        ' In a fresh session the tests expect 1, then 2, and so on.
        lblResult.Text = oCallLibrary.CallPatient().ToString()
    End Sub

    Private Sub btnRecall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecall.Click
        ' The tests expect -1 before any call, otherwise the last called number.
        lblResult.Text = oCallLibrary.RecallPatient().ToString()
    End Sub

End Class
