Public Class frmSelectNumber
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' How many lines of the list the sample shows.
    ''' </summary>
    Private Const SampleLines As Integer = 20

    'Set by the caller before ShowDialog: the list to take the sample from.
    Public strFilePath As String
    ''' <summary>
    ''' Start and non-inclusive end of the highlighted number in txtSampleData.Text, where each
    ''' line break counts as one character. Both stay 0 when the user cancels.
    ''' </summary>
    Public intPhoneNumberStart As Integer
    Public intPhoneNumberEnd As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmSelectNumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim streamReader As System.IO.StreamReader
        Dim strLine As String
        Dim strSample As String = ""
        Dim intLine As Integer

        Try
            ' Every line ends with vbLf, the one-character break DetermineFormat counts.
            streamReader = New System.IO.StreamReader(strFilePath)
            strLine = streamReader.ReadLine
            While strLine IsNot Nothing AndAlso intLine < SampleLines
                strSample = strSample & strLine & vbLf
                intLine = intLine + 1
                strLine = streamReader.ReadLine
            End While
            streamReader.Close()
            txtSampleData.Text = strSample
        Catch
            MessageBox.Show(Err.Description)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        intPhoneNumberStart = txtSampleData.SelectionStart
        intPhoneNumberEnd = txtSampleData.SelectionStart + txtSampleData.SelectionLength
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub
End Class
