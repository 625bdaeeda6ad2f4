' The start: a form that hosts the control and shows getNumber() when eventSearch is raised.
Public Class ExampleForm
    Inherits Form

    Private WithEvents Plate As New AutomobileNumber.AutomobileNumber
    Private Result As New Label

    Public Sub New()
        Text = "AutomobileNumber"
        Plate.Location = New Point(12, 12)
        Result.Location = New Point(12, 56)
        Result.AutoSize = True
        Controls.Add(Plate)
        Controls.Add(Result)
    End Sub

    Private Sub Plate_eventSearch(ByVal sender As Object, ByVal e As EventArgs) Handles Plate.eventSearch
        Result.Text = Plate.getNumber()
    End Sub

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New ExampleForm)
    End Sub
End Class
