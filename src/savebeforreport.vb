''' <summary>
''' The save prompt of View > Report.
''' </summary>
Public Class savebeforreport
    Inherits save

    Public Sub New()
        MyBase.New()
        Label1.Text = "Would you like to save before viewing the report?"
    End Sub
End Class
