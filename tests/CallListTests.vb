' CallList runs Application.DoEvents and frmSelectNumber is a form: keep them on one thread.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The jobs through CallList and frmSelectNumber as frmMain joins them: DetermineFormat on the
''' number the user picked, CreatePhoneArray and Scrub. Each test works in a folder of its own.
''' </summary>
Public Class CallListTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own class instance and so its own randomly named folder under the temp
    ''' path, which keeps lists and output files from colliding between tests.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete also removes the CLEAN and DNC files that Scrub writes into the
        ' folder.
        Directory.Delete(folder, True)
    End Sub

    ' Writes the lines to a file in the test's folder and returns a CallList for it.
    Private Function NewList(ByVal name As String, ByVal ParamArray lines() As String) As CallList
        Dim list As New CallList
        list.FilePath = Path.Combine(folder, name)
        ' FilePath is set first so the lines are written to the same path that CallList will later
        ' read; WriteAllLines ends every line, the last included, with a line break.
        File.WriteAllLines(list.FilePath, lines)
        Return list
    End Function

    ' Runs DetermineFormat on number as highlighted in the whole file's text, each line break one
    ' character, as frmSelectNumber hands it on.
    Private Function PickNumber(ByVal list As CallList, ByVal number As String) As Boolean
        ' Joining with vbLf and adding a trailing vbLf rebuilds the text the way frmSelectNumber
        ' builds its sample, but over the whole file. For "Name,Phone,City",
        ' "Bob,5551234567,Austin", "Ann,5559876543,Dallas", the number 5559876543 starts at 16 +
        ' 22 + 4 = 42 and ends at 52.
        Dim text As String = String.Join(vbLf, File.ReadAllLines(list.FilePath)) & vbLf
        ' IndexOf takes the first match, so each test picks a number that first appears in the
        ' record it means.
        Dim start As Integer = text.IndexOf(number)
        Return list.DetermineFormat(start, start + number.Length, text.Length)
    End Function

    ' Shows frmSelectNumber modally on the list; chooseNumber acts on it once it is shown.
    Private Function ShowSelectNumber(ByVal list As CallList, ByVal chooseNumber As Action(Of frmSelectNumber)) As frmSelectNumber
        Dim frmSelect As New frmSelectNumber
        frmSelect.strFilePath = list.FilePath
        ' The Shown handler runs only once the dialog is on screen, so the selection and button
        ' click act on a loaded sample; the click closes the form and lets ShowDialog return.
        AddHandler frmSelect.Shown, Sub() chooseNumber(frmSelect)
        frmSelect.ShowDialog()
        ' The form is returned undisposed so the caller can still read its fields and sample text;
        ' each caller disposes it.
        Return frmSelect
    End Function

    <Fact>
    Public Sub DelimitedListWithHeader()
        Dim list As CallList = NewList("list.csv", "Name,Phone,City", "Bob,5551234567,Austin", "Ann,5559876543,Dallas", "Cy,5550001111,Waco")

        Assert.True(PickNumber(list, "5559876543"))

        Assert.Equal("Delimited", list.Type)
        Assert.Equal(",", list.Delimiter)
        ' ColumnNumber is zero-based here: Phone, the second column, is 1.
        Assert.Equal(1, list.ColumnNumber)
        Assert.True(list.HasHeader)
        Assert.Equal("Name,Phone,City", list.Header)
        ' Length counts records without the header: four lines give 3.
        Assert.Equal(3, list.Length)
    End Sub

    <Fact>
    Public Sub QuotedListIsCountedAndRead()
        Dim list As CallList = NewList("list.csv", "Name,Phone,City", """Bob"",""5551234567"",""Austin""", _
                                       """Ann"",""5559876543"",""Dallas""", """Cy"",""5550001111"",""Waco""")
        Dim numbers(9) As Long
        Dim lines(9) As String

        Assert.True(PickNumber(list, "5551234567"))

        Assert.Equal("Delimited", list.Type)
        Assert.Equal("""", list.Qualifier)
        Assert.Equal(",", list.Delimiter)
        Assert.Equal(1, list.ColumnNumber)
        Assert.Equal(3, list.Length)
        ' The doubled quotes in these strings are single quote characters, and the number is
        ' expected to be read from inside the qualifiers. Only three slots are filled, so lines(3)
        ' stays Nothing.
        Assert.Equal(3, list.CreatePhoneArray(0, 9, numbers, lines))
        Assert.Equal(New Long() {5551234567, 5559876543, 5550001111}, numbers.Take(3))
        Assert.Equal("""Cy"",""5550001111"",""Waco""", lines(2))
        Assert.Null(lines(3))
    End Sub

    <Fact>
    Public Sub FixedWidthListWithoutHeader()
        Dim list As CallList = NewList("dnc.txt", "Bob   5551234567 Austin", "Ann   5559876543 Dallas", "Cy    5550001111 Waco")
        Dim numbers(9) As Long

        Assert.True(PickNumber(list, "5559876543"))

        Assert.Equal("Fixed", list.Type)
        ' "Bob   " is six characters, so the number fills positions 6 to 16.
        Assert.Equal(6, list.PositionStart)
        Assert.Equal(16, list.PositionEnd)
        Assert.False(list.HasHeader)
        Assert.Equal(3, list.Length)
        Assert.Equal(3, list.CreatePhoneArray(0, 9, numbers))
        ' The fourth slot stays 0 because the list has only three records.
        Assert.Equal(New Long() {5551234567, 5559876543, 5550001111, 0}, numbers.Take(4))
    End Sub

    <Fact>
    Public Sub NumberPickedOnTheSamplesLastLineGivesItsColumn()
        Dim list As CallList = NewList("dnc.txt", "5559876543", "5550000000", "5550001111")

        Dim frmSelect As frmSelectNumber = ShowSelectNumber(list, _
            Sub(form)
                ' The sample is "5559876543", "5550000000", "5550001111", each followed by vbLf,
                ' 33 characters in all; the selection runs from 22 to 32 on the last line, and
                ' DetermineFormat should still map it to the column 0 to 10.
                form.txtSampleData.Select(form.txtSampleData.Text.IndexOf("5550001111"), 10)
                form.btnOK.PerformClick()
            End Sub)

        Assert.True(list.DetermineFormat(frmSelect.intPhoneNumberStart, frmSelect.intPhoneNumberEnd, frmSelect.txtSampleData.Text.Length))
        frmSelect.Dispose()
        Assert.Equal("Fixed", list.Type)
        Assert.Equal(0, list.PositionStart)
        Assert.Equal(10, list.PositionEnd)
        Assert.Equal(3, list.Length)
    End Sub

    <Fact>
    Public Sub CancelInTheNumberDialogSetsNoFormat()
        Dim list As CallList = NewList("dnc.txt", "5559876543", "5550000000")

        Dim frmSelect As frmSelectNumber = ShowSelectNumber(list, Sub(form) form.btnCancel.PerformClick())

        ' Cancel leaves both positions at 0, an empty selection, so no format is set and Type and
        ' Length keep their empty values.
        Assert.False(list.DetermineFormat(frmSelect.intPhoneNumberStart, frmSelect.intPhoneNumberEnd, frmSelect.txtSampleData.Text.Length))
        frmSelect.Dispose()
        Assert.Equal("", list.Type)
        Assert.Equal(0, list.Length)
    End Sub

    <Fact>
    Public Sub EncodingFollowsTheByteOrderMark()
        Dim list As New CallList
        list.FilePath = Path.Combine(folder, "list.csv")

        File.WriteAllText(list.FilePath, "5551234567", New System.Text.UTF8Encoding(True))
        Assert.Equal(System.Text.Encoding.UTF8, list.Encoding)
        ' The file is rewritten with a different byte order mark, and the test expects Encoding to
        ' follow it.
        File.WriteAllText(list.FilePath, "5551234567", System.Text.Encoding.BigEndianUnicode)
        Assert.Equal(System.Text.Encoding.BigEndianUnicode, list.Encoding)
    End Sub

    <Fact>
    Public Sub TrialScrubSavesTheFirst100RecordsAndCountsEveryMatch()
        ' 150 records; the do-not-call list holds records 1, 120 and, in a last block of its own, 2.
        Dim records As New List(Of String) From {"Name,Phone,City"}
        Dim dncNumbers As New List(Of String) From {"5550000001", "5550000120"}
        Dim i As Integer
        For i = 0 To 149
            records.Add("Rec" & i & "," & (5550000000L + i) & ",Town")
        Next
        For i = 3 To 150
            dncNumbers.Add((5551000000L + i).ToString())
        Next
        dncNumbers.Add("5550000002")
        Dim listToScrub As CallList = NewList("list.csv", records.ToArray())
        Dim dncList As CallList = NewList("dnc.txt", dncNumbers.ToArray())
        Assert.True(PickNumber(listToScrub, "5550000003"))
        Assert.True(PickNumber(dncList, "5550000120"))
        ' Two numbers, 148 in the loop and one more give 151 lines, with no header.
        Assert.Equal(151, dncList.Length)
        Dim fileClean As String = Path.Combine(folder, "list_CLEAN.csv")
        Dim fileDNC As String = Path.Combine(folder, "list_DNC.csv")
        Dim numbers(149) As Long
        Dim lines(149) As String

        Assert.Equal(150, listToScrub.CreatePhoneArray(0, 149, numbers, lines))
        ' Rec1, Rec2 and Rec120 match, so three matches are counted, although Rec120 lies past the
        ' first 100 records and is not saved.
        Assert.Equal(3, dncList.Scrub(numbers, lines, True, fileClean, fileDNC, listToScrub.Header))

        Dim notice As String = "*** THIS FILE WAS GENERATED WITH A TRIAL VERSION OF SCRUB DNC AND IS NOT COMPLETE. " & _
                               "PLEASE REGISTER FOR COMPLETE SCRUBBING. http://www.calllistcleaner.example ***"
        Assert.Equal(New String() {"Name,Phone,City", "Rec1,5550000001,Town", "Rec2,5550000002,Town", notice}, _
                     File.ReadAllLines(fileDNC))
        Dim cleanLines() As String = File.ReadAllLines(fileClean)
        Assert.Equal(100, cleanLines.Length)
        Assert.Equal("Name,Phone,City", cleanLines(0))
        ' Of Rec0 to Rec99, Rec1 and Rec2 go to the DNC file, so the clean file holds the header,
        ' 98 records and the notice.
        Assert.Equal("Rec0,5550000000,Town", cleanLines(1))
        Assert.Equal("Rec99,5550000099,Town", cleanLines(98))
        Assert.Equal(notice, cleanLines(99))
    End Sub
End Class
