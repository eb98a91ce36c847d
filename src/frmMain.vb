' Matches a call list against a do-not-call list in fixed-size batches and reports how many
' numbers were scrubbed. Each list is chosen through OpenFile or its combo box. That sets the
' CallList path, shows frmSelectNumber and passes that form's start, end and sample length to
' DetermineFormat. Chosen paths are kept as a most-recently-used list in an XML settings file
' opened at load. btnScrub_Click feeds batches from ListToScrub to DNCList.Scrub with two derived
' output paths ending _CLEAN and _DNC. Timer1_Tick reports progress from intProgression and
' DNCList.Status while that loop yields through Application.DoEvents.
Option Strict On
Option Explicit On 

Imports System.Windows.Forms.ComboBox
Imports System.Math
Imports XMLSettings

Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Batch size for the scrub loop: the arrays in btnScrub_Click hold this many records, and
    ''' Timer1_Tick counts progress in whole batches of it.
    ''' </summary>
    Private Const PhoneNumberCache As Integer = 40960

    ''' <summary>
    ''' Set True while a newly opened path is inserted and selected. The SelectedIndexChanged
    ''' handlers then skip reopening frmSelectNumber and rerunning DetermineFormat for a list that
    ''' was just set up, but still run their button and preview logic.
    ''' </summary>
    Private CancelEvent As Boolean = False
    ''' <summary>
    ''' Records handed to Scrub so far, counted in whole batches of PhoneNumberCache. btnScrub_Click
    ''' resets and advances it and Timer1_Tick reads it, so after a final partial batch it can
    ''' exceed ListToScrub.Length.
    ''' </summary>
    Private intProgression As Integer
    ''' <summary>
    ''' Both lists are created once and reused: each new selection overwrites FilePath and reruns
    ''' DetermineFormat on the same instance.
    ''' </summary>
    Private DNCList As CallList = New CallList
    Private ListToScrub As CallList = New CallList
    ''' <summary>
    ''' Program folder with a trailing backslash, set in frmMain_Load. The settings file and
    ''' Help.chm are looked up there.
    ''' </summary>
    Private CodeBase As String
    Private moXML As Settings

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim nXML As Integer

        ' Unregistered copies see the registration form at startup, and the status bar keeps the
        ' trial notice until a scrub finishes.
        If Not ActiveLock1.RegisteredUser Then
            ShowRegistration()
            StatusBarPanel1.Text = "TRIAL VERSION: ONLY SCRUBS 100 RECORDS."
        End If

        Dim asmInfo As AssemblyInfo = New AssemblyInfo

        CodeBase = Replace(Replace(Replace(Replace(asmInfo.CodeBase, "file:///", ""), "/bin", ""), asmInfo.AsmName & ".exe", ""), "/", "\")
        moXML = New Settings(asmInfo.AsmName, CodeBase & asmInfo.AsmName & ".xml")

        ' Eleven entries, indexes 0 to 10, are loaded into each combo, with an empty string for
        ' any missing key. Both combos therefore hold eleven items even on first run, with nothing
        ' selected.
        For nXML = 0 To 10
            txtDNC.Items.Insert(nXML, moXML.GetSettingStr("Settings", "DncMRU" & nXML, ""))
            txtListToScrub.Items.Insert(nXML, moXML.GetSettingStr("Settings", "ListToScrubMRU" & nXML, ""))
        Next nXML
    End Sub

    Private Sub btnOpenDNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDNC.Click
        Dim ndItems As Integer

        If OpenFile(DNCList) = True Then
            ' Inserting and selecting the new path raises SelectedIndexChanged; the flag stops
            ' that handler from asking for the number positions a second time.
            CancelEvent = True
            txtDNC.Items.Insert(0, DNCList.FilePath)
            txtDNC.SelectedIndex = 0
            ' Every item, including the new one at index 0, is rewritten under keys DncMRU0,
            ' DncMRU1 and so on, so each older path moves up one key per open. Load reads back
            ' only keys 0 to 10.
            For ndItems = 0 To txtDNC.Items.Count - 1
                moXML.SaveSettingStr("Settings", "DncMRU" & ndItems, CType(txtDNC.Items(ndItems), String))
            Next ndItems
            Label3.Text = "List contains " & DNCList.Length & " do not call numbers."
            CancelEvent = False
        End If

    End Sub

    Private Sub btnListToScrub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListToScrub.Click
        Dim nlstItems As Integer

        If OpenFile(ListToScrub) = True Then
            ' Same sequence as btnOpenDNC_Click, applied to ListToScrub and the ListToScrubMRU
            ' keys.
            CancelEvent = True
            txtListToScrub.Items.Insert(0, ListToScrub.FilePath)
            txtListToScrub.SelectedIndex = 0
            For nlstItems = 0 To txtListToScrub.Items.Count - 1
                moXML.SaveSettingStr("Settings", "ListToScrubMRU" & nlstItems, CType(txtListToScrub.Items(nlstItems), String))
            Next nlstItems
            Label4.Text = "List contains " & ListToScrub.Length & " numbers to scrub."
            CancelEvent = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only after the user picks a file and accepts any drive warning, having set the
    ''' list's path and format. The output preview it builds always uses ListToScrub, whichever list
    ''' was passed in.
    ''' </summary>
    Public Function OpenFile(ByRef CallList As CallList) As Boolean
        Dim dialogFileOpen As New OpenFileDialog

        With dialogFileOpen
            .Multiselect = False
            .CheckFileExists = True
            .ValidateNames = True
            ' Five filter entries; the first is selected by default and combines the .txt, .csv
            ' and *== patterns.
            .Filter = "Suggested Types (*.txt,*.csv,nwdnc)|*.txt;*.csv;*==|" & _
                      "Comma Delimited Files (*.csv)|*.csv|" & _
                      "Nationwide DNC Lists|*==|" & _
                      "Text Files (*.txt)|*.txt|" & _
                      "All files|*.*"
            .Title = "Call List Wizard - Step 1 of 2"
        End With

        'Show the dialog box.
        If dialogFileOpen.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
            ' InStr with CompareMethod.Text finds "c:" anywhere in the path, ignoring case. OrElse
            ' shows the warning only when it is absent, and only Cancel there abandons the choice.
            If InStr(dialogFileOpen.FileName, "c:", CompareMethod.Text) > 0 OrElse _
                MessageBox.Show("You have chosen a file that is not on the (C:) drive." & vbCrLf & _
                                "This can lead to significantly slower performance.  " & _
                                "It is recommended that you copy the file to your (C:) drive before selecting it." & _
                                vbCrLf & vbCrLf & "Press OK to ignore this warning, press CANCEL to choose a new file.", _
                                "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim frmSelect As New frmSelectNumber

                CallList.FilePath = dialogFileOpen.FileName
                frmSelect.strFilePath = CallList.FilePath

                ' Modal, so the positions read below are those the user left when the form closed.
                frmSelect.ShowDialog(Me)

                ' Determine the format of the call list
                Me.Cursor = Cursors.WaitCursor
                ' The start and end positions and the sample line length chosen in frmSelectNumber
                ' describe where the phone number sits in each record.
                CallList.DetermineFormat(frmSelect.intPhoneNumberStart, frmSelect.intPhoneNumberEnd, frmSelect.txtSampleData.Text.Length)
                Me.Cursor = Cursors.Default
                frmSelect.Dispose()

                ' The combo for this list has not yet received its new selection here. The
                ' caller's SelectedIndex assignment raises SelectedIndexChanged, which repeats
                ' this check afterwards.
                If txtDNC.SelectedIndex >= 0 And txtListToScrub.SelectedIndex >= 0 Then
                    btnScrub.Enabled = True
                    ProgressBar1.Enabled = True
                    ListView1.Items.Clear()
                    ' The output names are derived the same way in btnScrub_Click, where a worked
                    ' example is traced.
                    Try
                        ' Find the last '.' in the FilePath. If so, put "_CLEAN" before it
                        addListItem("Clean," & ListToScrub.FilePath.Substring(0, InStrRev(ListToScrub.FilePath, ".", -1) - 1) & _
                                        Replace(ListToScrub.FilePath, ".", "_CLEAN.", InStrRev(ListToScrub.FilePath, ".", -1)))
                        addListItem("DNC," & ListToScrub.FilePath.Substring(0, InStrRev(ListToScrub.FilePath, ".", -1) - 1) & _
                                        Replace(ListToScrub.FilePath, ".", "_DNC.", InStrRev(ListToScrub.FilePath, ".", -1)))
                    Catch
                        ' If not, just add "_CLEAN"/"_DNC" to the end
                        addListItem("Clean," & ListToScrub.FilePath & "_CLEAN")
                        addListItem("DNC," & ListToScrub.FilePath & "_DNC")
                    End Try
                End If

                Return True
            End If
        Else
            ' Reached only when the file dialog is cancelled. A Cancel on the drive warning falls
            ' out of the inner If and returns the Boolean default, False.
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs the whole scrub on the UI thread; Timer1 can only tick during the Application.DoEvents
    ''' call at the end of each pass.
    ''' </summary>
    Private Sub btnScrub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScrub.Click
        Me.Cursor = Cursors.WaitCursor
        Timer1.Enabled = True
        ' Disabled first so the button cannot start a second scrub during the DoEvents pauses.
        btnScrub.Enabled = False
        ProgressBar1.Value = 0

        ' Index range 0 to PhoneNumberCache - 1; UBound of these arrays, 40959, is what
        ' CreatePhoneArray receives as its last index.
        Dim arrNumbers(PhoneNumberCache - 1) As Long
        Dim arrLines(PhoneNumberCache - 1) As String

        Dim dRecs As Integer
        Dim ndRecs As Integer
        Dim numScrubbed As Integer
        ' True only for the first Scrub call, along with the header, so Scrub can tell the first
        ' batch apart from later ones.
        Dim firstLine As Boolean = True
        Dim fileClean As String
        Dim fileDNC As String

        Try
            ' For C:\a\list.txt, InStrRev gives 10, the position of the last dot. Substring(0, 9)
            ' is C:\a\list, and Replace starting at 10 turns .txt into _CLEAN.txt, giving
            ' C:\a\list_CLEAN.txt. With no dot, InStrRev gives 0, Substring(0, -1) throws, and the
            ' Catch appends the suffix instead.
            fileClean = ListToScrub.FilePath.Substring(0, InStrRev(ListToScrub.FilePath, ".", -1) - 1) & _
                        Replace(ListToScrub.FilePath, ".", "_CLEAN.", InStrRev(ListToScrub.FilePath, ".", -1))
            fileDNC = ListToScrub.FilePath.Substring(0, InStrRev(ListToScrub.FilePath, ".", -1) - 1) & _
                        Replace(ListToScrub.FilePath, ".", "_DNC.", InStrRev(ListToScrub.FilePath, ".", -1))
        Catch
            fileClean = ListToScrub.FilePath & "_CLEAN"
            fileDNC = ListToScrub.FilePath & "_DNC"
        End Try

        intProgression = 0

        ' Grab a bunch of numbers from ListToScrub
        dRecs = ListToScrub.CreatePhoneArray(0, UBound(arrNumbers), arrNumbers, arrLines)
        ' Each pass scrubs the batch already in the arrays before reading the next. The read that
        ' returns zero therefore ends the loop without another Scrub call.
        Do
            ' Match numbers
            numScrubbed += DNCList.Scrub(arrNumbers, arrLines, firstLine, fileClean, fileDNC, ListToScrub.Header)

            ' Get more numbers from ListToScrub
            ndRecs = ListToScrub.CreatePhoneArray(dRecs, UBound(arrNumbers), _
                                                    arrNumbers, arrLines)
            dRecs += ndRecs

            Label5.Text = "Scrubbed " & numScrubbed & " numbers so far"
            firstLine = False

            ' Adds a full batch even when the batch was partial, which is why Timer1_Tick switches
            ' to "Saving" once this passes the list length.
            intProgression += PhoneNumberCache
            Application.DoEvents()
        Loop While ndRecs > 0

        ' The timer is still enabled until the next line, so a tick pending from the last DoEvents
        ' may already have set a lower value; this sets the final one.
        ProgressBar1.Value = 100
        Timer1.Enabled = False
        If Not ActiveLock1.RegisteredUser Then
            StatusBarPanel1.Text = "TRIAL VERSION: ONLY SCRUBS 100 RECORDS."
        Else
            StatusBarPanel1.Text = "  Ready"
        End If
        Me.Cursor = Cursors.Default

        If Not ActiveLock1.RegisteredUser Then
            ShowRegistration()
            MessageBox.Show("Scrubbing Successful! Only the first 100 records have been saved." & vbCrLf & vbCrLf & _
                            "Please register to scrub entire list.")
        Else
            MessageBox.Show("Scrubbed: " & numScrubbed.ToString & " numbers.")
        End If

        ' The rows are rebuilt with counts and shares. For Length 250 and numScrubbed 40, the
        ' clean row shows 210 and approx. 84% (100 × 210 / 250), and the DNC row shows 40 and
        ' approx. 16%. Math.Max avoids dividing by zero for an empty list.
        ListView1.Items.Clear()
        Try
            addListItem("Clean," & ListToScrub.FilePath.Substring(0, InStrRev(ListToScrub.FilePath, ".", -1) - 1) & _
                        Replace(ListToScrub.FilePath, ".", "_CLEAN.", InStrRev(ListToScrub.FilePath, ".", -1)) & "," & _
                        ListToScrub.Length - numScrubbed & ",approx. " & CType(100 * (ListToScrub.Length - numScrubbed) / Math.Max(ListToScrub.Length, 1), Integer) & "%")

            addListItem("DNC," & ListToScrub.FilePath.Substring(0, InStrRev(ListToScrub.FilePath, ".", -1) - 1) & _
                        Replace(ListToScrub.FilePath, ".", "_DNC.", InStrRev(ListToScrub.FilePath, ".", -1)) & "," & _
                        numScrubbed & ",approx. " & CType(100 * numScrubbed / Math.Max(ListToScrub.Length, 1), Integer) & "%")
        Catch
            addListItem("Clean," & ListToScrub.FilePath & "_CLEAN," & _
                        ListToScrub.Length - numScrubbed & ",approx. " & CType(100 * (ListToScrub.Length - numScrubbed) / Math.Max(ListToScrub.Length, 1), Integer) & "%")

            addListItem("DNC," & ListToScrub.FilePath & "_DNC," & _
                        numScrubbed & ",approx. " & CType(100 * numScrubbed / Math.Max(ListToScrub.Length, 1), Integer) & "%")
        End Try

        ' Left disabled until a selection change or file open enables it again.
        ProgressBar1.Enabled = False
        Label5.Text = ""
    End Sub

    ''' <summary>
    ''' Lists longer than one batch are measured in records across batches; shorter lists are
    ''' measured only by how far DNCList.Status has moved through the do-not-call list.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim dScrubPct As Double
        Dim lScrubPct As Long

        Try
            If ListToScrub.Length > PhoneNumberCache Then
                ' Completed batches plus the current batch's share of the do-not-call pass. For
                ' 100000 records, intProgression 40960 and Status 5000 of 10000, this gives 40960
                ' + 20480 = 61440, or 61%. CLng makes the multiplication run in Long rather than
                ' Integer.
                Dim readProgression As Long = intProgression + CType(CLng(PhoneNumberCache) * DNCList.Status / Math.Max(DNCList.Length, 1), Long)
                dScrubPct = readProgression / ListToScrub.Length
                lScrubPct = CType(100 * dScrubPct, Long)
                ' Readings above 100 percent, which occur once intProgression passes the list
                ' length, leave the bar as it was.
                If lScrubPct <= 100 Then
                    ProgressBar1.Value = CInt(lScrubPct)
                End If
                If readProgression <= ListToScrub.Length Then
                    StatusBarPanel1.Text = "  Comparing " & readProgression & " of " & ListToScrub.Length
                Else
                    StatusBarPanel1.Text = "Saving Scrubbed Files..."
                End If
            Else
                ' Lists of one batch or less: progress is DNCList.Status / DNCList.Length. An
                ' empty do-not-call list is divided as if it held one number, so the conversion
                ' to Long does not overflow on every tick.
                dScrubPct = DNCList.Status / Math.Max(DNCList.Length, 1)
                lScrubPct = CType(100 * dScrubPct, Long)

                If lScrubPct <= 100 Then
                    ProgressBar1.Value = CInt(lScrubPct)
                End If

                If DNCList.Status <= DNCList.Length Then
                    StatusBarPanel1.Text = "  Comparing " & DNCList.Status & " of " & DNCList.Length
                Else
                    StatusBarPanel1.Text = "Saving Scrubbed Files..."
                End If
            End If
        Catch
            ' Errors in the calculation are shown in a message box; the timer stays enabled.
            MessageBox.Show(Err.Description)
        End Try

    End Sub


    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Try
            Dim frmAbout As New frmAbout
            frmAbout.ShowDialog(Me)
            frmAbout.Dispose()
        Catch
            MessageBox.Show(Err.Description)
        End Try
    End Sub

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Runs for user selections and for the selection set by btnListToScrub_Click. With CancelEvent
    ''' False, the selected MRU path is treated as a new list and its number positions are asked for
    ''' again.
    ''' </summary>
    Private Sub txtListToScrub_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtListToScrub.SelectedIndexChanged
        If CancelEvent = False Then
            Dim frmSelect As New frmSelectNumber

            ListToScrub.FilePath = CType(txtListToScrub.SelectedItem, String)
            frmSelect.strFilePath = ListToScrub.FilePath
            frmSelect.ShowDialog(Me)

            ' Determine the format of the call list
            Me.Cursor = Cursors.WaitCursor
            ListToScrub.DetermineFormat(frmSelect.intPhoneNumberStart, frmSelect.intPhoneNumberEnd, frmSelect.txtSampleData.Text.Length)
            Me.Cursor = Cursors.Default
            frmSelect.Dispose()

            Label4.Text = "List contains " & ListToScrub.Length & " numbers to scrub."
        End If
        ' Any change of list discards the previous run's progress display.
        ProgressBar1.Value = 0

        ' The scrub button and preview are available only while both combos have a selection;
        ' otherwise both are disabled and the hint is cleared.
        If txtDNC.SelectedIndex >= 0 And txtListToScrub.SelectedIndex >= 0 Then
            btnScrub.Enabled = True
            ProgressBar1.Enabled = True
            Label5.Text = "Click the ""Scrub List"" button above to scrub list."
            ListView1.Items.Clear()
            Try
                ' Find the last '.' in the FilePath. If so, put "_CLEAN" before it
                addListItem("Clean," & ListToScrub.FilePath.Substring(0, InStrRev(ListToScrub.FilePath, ".", -1) - 1) & _
                                Replace(ListToScrub.FilePath, ".", "_CLEAN.", InStrRev(ListToScrub.FilePath, ".", -1)))
                addListItem("DNC," & ListToScrub.FilePath.Substring(0, InStrRev(ListToScrub.FilePath, ".", -1) - 1) & _
                                Replace(ListToScrub.FilePath, ".", "_DNC.", InStrRev(ListToScrub.FilePath, ".", -1)))
            Catch
                ' If not, just add "_CLEAN"/"_DNC" to the end
                addListItem("Clean," & ListToScrub.FilePath & "_CLEAN")
                addListItem("DNC," & ListToScrub.FilePath & "_DNC")
            End Try
        Else
            btnScrub.Enabled = False
            ProgressBar1.Enabled = False
            Label5.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Mirrors txtListToScrub_SelectedIndexChanged for DNCList. The preview rows still name the
    ''' ListToScrub outputs, since those are the files a scrub writes.
    ''' </summary>
    Private Sub txtDNC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDNC.SelectedIndexChanged
        If CancelEvent = False Then
            Dim frmSelect As New frmSelectNumber

            DNCList.FilePath = CType(txtDNC.SelectedItem, String)
            frmSelect.strFilePath = DNCList.FilePath
            frmSelect.ShowDialog(Me)

            ' Determine the format of the call list
            Me.Cursor = Cursors.WaitCursor
            DNCList.DetermineFormat(frmSelect.intPhoneNumberStart, frmSelect.intPhoneNumberEnd, frmSelect.txtSampleData.Text.Length)
            Me.Cursor = Cursors.Default
            frmSelect.Dispose()

            Label3.Text = "List contains " & DNCList.Length & " do not call numbers."
        End If
        ProgressBar1.Value = 0

        If txtDNC.SelectedIndex >= 0 And txtListToScrub.SelectedIndex >= 0 Then
            btnScrub.Enabled = True
            ProgressBar1.Enabled = True
            Label5.Text = "Click the ""Scrub List"" button above to scrub list."
            ListView1.Items.Clear()
            Try
                ' Find the last '.' in the FilePath. If so, put "_CLEAN" before it
                addListItem("Clean," & ListToScrub.FilePath.Substring(0, InStrRev(ListToScrub.FilePath, ".", -1) - 1) & _
                                Replace(ListToScrub.FilePath, ".", "_CLEAN.", InStrRev(ListToScrub.FilePath, ".", -1)))
                addListItem("DNC," & ListToScrub.FilePath.Substring(0, InStrRev(ListToScrub.FilePath, ".", -1) - 1) & _
                                Replace(ListToScrub.FilePath, ".", "_DNC.", InStrRev(ListToScrub.FilePath, ".", -1)))
            Catch
                ' If not, just add "_CLEAN"/"_DNC" to the end
                addListItem("Clean," & ListToScrub.FilePath & "_CLEAN")
                addListItem("DNC," & ListToScrub.FilePath & "_DNC")
            End Try
        Else
            btnScrub.Enabled = False
            ProgressBar1.Enabled = False
            Label5.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Splits a comma-separated row, limited to the column count so extra commas stay in the last
    ''' part. parts(0) becomes the item text and each later part a subitem. For example,
    ''' "DNC,C:\a\list_DNC.txt,40,approx. 16%" gives the text DNC and three subitems.
    ''' </summary>
    Private Sub addListItem(ByVal strListItems As String)
        Dim parts() As String = Split(strListItems, ",", ListView1.Columns.Count)
        Dim item As New ListViewItem
        item.Text = parts(0)
        Dim k As Integer
        For k = 1 To UBound(parts)
            item.SubItems.Add(parts(k))
        Next
        ListView1.Items.Add(item)
        item = Nothing
    End Sub

    ''' <summary>
    ''' SubItems(1) holds the output path written by addListItem. Existing files are opened through
    ''' a file URL with spaces encoded as %20. A click with nothing selected throws on
    ''' SelectedItems(0), and that error is dropped.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Try
            If System.IO.File.Exists(ListView1.SelectedItems(0).SubItems(1).Text) Then _
            System.Diagnostics.Process.Start("file:///" & _
                                             Replace(ListView1.SelectedItems(0).SubItems(1).Text, " ", "%20"))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Any exception from the registration check or dialog is reported and then closes the main
    ''' form.
    ''' </summary>
    Private Sub ShowRegistration()
        Try
            If Not ActiveLock1.RegisteredUser Then
                Dim frmRegister As New frmRegister

                frmRegister.ShowDialog(Me)
                frmRegister.Dispose()
            Else
                MessageBox.Show("Thank your for registering this copy of Scrub DNC.")
            End If
        Catch
            MessageBox.Show(Err.Description, "ShowRegistration Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

    Private Sub mnuRegistration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegistration.Click
        ShowRegistration()
    End Sub

#Region "Menu and Context Menu Editing Events"
    ''' <summary>
    ''' Items are adjusted only when the focused control is a RichTextBox; for any other control
    ''' they keep whatever state the last popup left.
    ''' </summary>
    Private Sub mnuEdit_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Popup
        If Not (Me.ActiveControl Is Nothing) Then
            If TypeOf (Me.ActiveControl) Is RichTextBox Then
                ' Paste is enabled only when the clipboard holds data convertible to String.
                Dim iData As IDataObject = Clipboard.GetDataObject
                mnuPaste.Enabled = iData.GetDataPresent(GetType(String))

                Dim rtb As RichTextBox = CType(Me.ActiveControl, RichTextBox)

                If Len(rtb.SelectedText) > 0 Then
                    mnuCut.Enabled = True
                    mnuCopy.Enabled = True
                Else
                    mnuCut.Enabled = False
                    mnuCopy.Enabled = False
                End If

                If rtb.CanUndo = True Then
                    mnuUndo.Text = "&Undo"
                    mnuUndo.Enabled = True
                Else
                    mnuUndo.Text = "&Undo"
                    mnuUndo.Enabled = False
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rules as mnuEdit_Popup, applied to the context menu's items.
    ''' </summary>
    Private Sub cmnuEdit_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuEdit.Popup
        If Not (Me.ActiveControl Is Nothing) Then
            If TypeOf (Me.ActiveControl) Is RichTextBox Then
                Dim iData As IDataObject = Clipboard.GetDataObject
                cmnuPaste.Enabled = iData.GetDataPresent(GetType(String))

                Dim rtb As RichTextBox = CType(Me.ActiveControl, RichTextBox)

                If Len(rtb.SelectedText) > 0 Then
                    cmnuCut.Enabled = True
                    cmnuCopy.Enabled = True
                Else
                    cmnuCut.Enabled = False
                    cmnuCopy.Enabled = False
                End If

                If rtb.CanUndo = True Then
                    cmnuUndo.Text = "&Undo"
                    cmnuUndo.Enabled = True
                Else
                    cmnuUndo.Text = "&Undo"
                    cmnuUndo.Enabled = False
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Each main-menu item and its context-menu twin call the same helper below.
    ''' </summary>
    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        copy()
    End Sub

    Private Sub cmnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopy.Click
        copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        paste()
    End Sub

    Private Sub cmnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPaste.Click
        paste()
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        undo()
    End Sub

    Private Sub cmnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuUndo.Click
        undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        cut()
    End Sub

    Private Sub cmnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCut.Click
        cut()
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        selectall()
    End Sub

    Private Sub cmnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSelectAll.Click
        selectall()
    End Sub

#End Region

#Region "Menu and Context Menu Editing Methods"
    ''' <summary>
    ''' The cast throws when the focused control is not a RichTextBox, so these helpers then do
    ''' nothing.
    ''' </summary>
    Private Sub copy()
        Try
            With CType(Me.ActiveControl, RichTextBox)
                .Copy()
            End With
        Catch
            ' No Error Checking.  Do not display errors.
            ' Errors result from no good implementation of menu items, but not a concern.
        End Try
    End Sub

    Private Sub paste()
        Try
            With CType(Me.ActiveControl, RichTextBox)
                .Paste()
            End With
        Catch
            ' No Error Checking.  Do not display errors.
            ' Errors result from no good implementation of menu items, but not a concern
        End Try
    End Sub

    Private Sub undo()
        Try
            With CType(Me.ActiveControl, RichTextBox)
                .Undo()
            End With
        Catch
            ' No Error Checking.  Do not display errors.
            ' Errors result from no good implementation of menu items, but not a concern
        End Try
    End Sub

    Private Sub cut()
        Try
            With CType(Me.ActiveControl, RichTextBox)
                .Cut()
            End With
        Catch
            ' No Error Checking.  Do not display errors.
            ' Errors result from no good implementation of menu items, but not a concern
        End Try
    End Sub

    Private Sub selectall()
        Try
            With CType(Me.ActiveControl, RichTextBox)
                .SelectAll()
            End With
        Catch
            ' No Error Checking.  Do not display errors.
            ' Errors result from no good implementation of menu items, but not a concern
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Help.chm is resolved against CodeBase rather than the current directory.
    ''' </summary>
    Private Sub mnuHelpFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpFile.Click
        ' Help.chm is expected in the program folder that frmMain_Load found.
        Help.ShowHelp(Me, CodeBase & "Help.chm")
    End Sub
End Class
