''' <summary>
''' The save prompt of View > Character Report.
''' </summary>
Public Class savebeforecharacterreport
    Inherits save

    Public Sub New()
        MyBase.New()
        Label1.Text = "Would you like to save before viewing the character report?"
    End Sub
End Class
