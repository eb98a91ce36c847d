Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Label1.Text = "Scrub DNC" & vbCrLf & vbCrLf & _
                      "Version " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
    End Sub
End Class
