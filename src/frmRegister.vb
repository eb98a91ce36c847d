Public Class frmRegister
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Label1.Text = "This is a trial version of Scrub DNC. It scrubs your whole list, but only the first " & _
                      "100 records are saved to the CLEAN and DNC files." & vbCrLf & vbCrLf & _
                      "Please register to scrub entire lists: http://www.calllistcleaner.example"
    End Sub
End Class
