Option Strict On
Imports System.IO
''' <summary>
''' Analyses a call list, reads its phone numbers into arrays and scrubs them against a do-not-call
''' list. DetermineFormat must run first, because both CreatePhoneArray overloads and Scrub depend
''' on the type, delimiter, qualifier, column and positions it sets.
''' </summary>
Public Class CallList
    '**********************************************************************************************
    '  Name: CallList
    '  Description: Contains methods ans properties for analizing and scrubbing a call list.
    '**********************************************************************************************

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Scrub reads RegisteredUser on this component to decide whether to write every line or only
    ''' the first 100.
    ''' </summary>
    Friend WithEvents ActiveLock1 As ActiveLock.NET.ActiveLockNET
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub
    '
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ActiveLock1 = New ActiveLock.NET.ActiveLockNET
        '
        'ActiveLock1
        '
        Me.ActiveLock1.HashAlgorithm = ActiveLock.NET.ActiveLockNET.THastType.SHA1
        Me.ActiveLock1.LiberationKeyLength = 16
        Me.ActiveLock1.LockToComputerName = False
        Me.ActiveLock1.LockToHardDrive = False
        Me.ActiveLock1.LockToRandomNumber = True
        Me.ActiveLock1.LockToWindowsSerial = True
        Me.ActiveLock1.RegistryPath = "ActiveLock\"
        Me.ActiveLock1.Salt = ""
        Me.ActiveLock1.SoftwareCodeLength = 6
        Me.ActiveLock1.SoftwareName = "ScrubDNC"

    End Sub
#End Region
#Region "Class level variables and properties"
    'Variables for storing the type, delimeter, qualifier, column number, position start
    'position end and length of the phone number in the call list.
    Private strFilePath As String
    Private strType As String
    Private strDelimiter As String
    Private strQualifier As String
    Private intColumnNumber As Integer
    Private intPositionStart As Integer
    Private intPositionEnd As Integer
    Private intLength As Integer
    Private intStatus As Integer
    Private boolHasHeader As Boolean
    Private strHeader As String
    ''' <summary>
    ''' Only incremented, never reset in this class, so the 100-line trial cap counts every Scrub
    ''' call made on this instance.
    ''' </summary>
    Private intExported As Integer       'How many numbers we have flagged for exporting

    ''' <summary>
    ''' Shared by calls to the three-argument CreatePhoneArray. A call with intStart = 0 opens it,
    ''' and it stays open until a call reads no lines, so later calls continue where the last one
    ''' stopped.
    ''' </summary>
    Private dncStreamReader As StreamReader 'Stream reader used to read in the dnc

    '**********************************************************************************************
    '  Name: FilePath
    '  Description: Stores the fully qualified path to the call list to be examined.
    '**********************************************************************************************
    Public Property FilePath() As String
        Get
            Return strFilePath
        End Get
        Set(ByVal Value As String)
            ' A value of zero or one character is ignored and the old path is kept. Assigning
            ' Nothing throws, because Length is read on it.
            If Value.Length > 1 Then
                strFilePath = Value
            End If
        End Set
    End Property

    '**********************************************************************************************
    '  Name: Type
    '  Description: Classifies the Call List as delimited or fixed width.
    '**********************************************************************************************
    Public ReadOnly Property Type() As String
        Get
            Return strType
        End Get
    End Property

    '**********************************************************************************************
    '  Name: Delimiter
    '  Description: If the Call List is delimited this property will store the delimeter otherwise
    '               it will be empty.
    '**********************************************************************************************
    Public ReadOnly Property Delimiter() As String
        Get
            Return strDelimiter
        End Get
    End Property

    '**********************************************************************************************
    '  Name: Qualifier
    '  Description: If the call list is delimited, and the data is qualified, this field will store
    '               this qualifier.
    '**********************************************************************************************
    Public ReadOnly Property Qualifier() As String
        Get
            Return strQualifier
        End Get
    End Property

    '**********************************************************************************************
    '  Name: ColumnNumber
    '  Description: If the call list is delimited, and the data is qualified, this field will return
    '               return the column number (where 1 is the 1'st column, 0 if the call list is not
    '               delimited.
    '**********************************************************************************************
    Public ReadOnly Property ColumnNumber() As Integer
        Get
            Return intColumnNumber
        End Get
    End Property

    '**********************************************************************************************
    '  Name: PositionStart
    '  Description: Returns the starting position of the number if the call list is fixed width,
    '               0 -if the call list is not fixed width.
    '**********************************************************************************************
    Public ReadOnly Property PositionStart() As Integer
        Get
            Return intPositionStart
        End Get
    End Property

    '**********************************************************************************************
    '  Name: PositionEnd
    '  Description: Returns the ending position of the phone number if the call list is fixed width;
    '               0 if the call lits is not fixed width.
    '**********************************************************************************************
    Public ReadOnly Property PositionEnd() As Integer
        Get
            Return intPositionEnd
        End Get
    End Property

    '**********************************************************************************************
    '  Name: Encoding.
    '  Description: Looks through the first three bytes of the file and attempts to determine
    '               if the file is unicode or ASCII.
    '**********************************************************************************************

    Public ReadOnly Property Encoding() As System.Text.Encoding
        'If it encounters any errors it returns Nothing.
        Get
            ' VB array bounds are upper indexes, so this holds the 4 bytes read below.
            Dim bytBOM(3) As Byte
            Dim tReturn As System.Text.Encoding
            Try
                ' A Nothing path throws here, and the Catch turns that into a return of Nothing.
                If strFilePath.Length > 1 Then  'Make sure we were given a file path.

                    tReturn = Nothing
                    Dim aFile As New FileStream(strFilePath, FileMode.Open, FileAccess.Read, FileShare.Read)

                    If aFile.CanSeek Then
                        ' Each byte-order mark below maps to the encoding it marks. Anything
                        ' else is treated as ASCII.
                        aFile.Read(bytBOM, 0, 4)
                        'Check Unicode
                        'Get BOM and compare characters.
                        If bytBOM(0) = 239 And bytBOM(1) = 187 And bytBOM(2) = 191 Then
                            tReturn = System.Text.Encoding.UTF8
                        ElseIf bytBOM(0) = 254 And bytBOM(1) = 255 Then
                            tReturn = System.Text.Encoding.BigEndianUnicode
                        ElseIf bytBOM(0) = 0 And bytBOM(1) = 0 And bytBOM(2) = 254 And bytBOM(3) = 255 Then
                            tReturn = New System.Text.UTF32Encoding(True, True)
                        ElseIf bytBOM(0) = 255 And bytBOM(1) = 254 Then
                            'These characters indicate unicode.
                            tReturn = System.Text.Encoding.Unicode
                        Else
                            tReturn = System.Text.Encoding.ASCII
                        End If
                        aFile.Seek(0, SeekOrigin.Begin) 'Seek back to the beginning
                    Else
                        ' A stream that cannot seek is never probed and is reported as ASCII.
                        tReturn = System.Text.Encoding.ASCII
                    End If
                    aFile.Close()
                    Return tReturn
                Else
                    Return Nothing
                End If
            Catch
                'If there is an error, return Nothing
                Return Nothing
            End Try
        End Get
    End Property
    '**********************************************************************************************
    '  Name: Length
    '  Description: Returns the numbe of lines in the call list.   Header does not count as a line
    '**********************************************************************************************
    Public ReadOnly Property Length() As Integer
        Get
            Return intLength
        End Get
    End Property

    '**********************************************************************************************
    '  Name: Status
    '  Description: Used to store the progress when re-producing a call list.
    '**********************************************************************************************
    Public ReadOnly Property Status() As Integer
        Get
            Return intStatus
        End Get
    End Property

    '**********************************************************************************************
    '  Name: HasHeader
    '  Description: Returns true if the call list has a header.
    '**********************************************************************************************
    Public ReadOnly Property HasHeader() As Boolean
        Get
            Return boolHasHeader
        End Get
    End Property

    '**********************************************************************************************
    '  Name: Header
    '  Description: Returns the header of the call list.
    '**********************************************************************************************
    Public ReadOnly Property Header() As String
        Get
            Return strHeader
        End Get
    End Property


#End Region

#Region "Methods"
    '**********************************************************************************************
    '  Name:DetermineFormat
    '  Description: Tries to determine if the call list is fixed width or delimited.
    '  Parameters:
    '       PhoneNumberStart - 0 based, in-clusive start of the phone number.
    '       PhoneNumberEnd - 0 based non-inclusive end of the phone numer. (ie 5 indicates the last
    '                        character in the number is the fourth character)
    '       TotalLength - The length of a full line of the list.
    '  Returns - true if successful, false if not.
    '**********************************************************************************************
    Public Function DetermineFormat(ByVal intPhoneNumberStart As Integer, ByVal intPhoneNumberEnd As Integer, ByVal intTotalLength As Integer) As Boolean
        '*** Declare Variables ***
        Dim streamReader As StreamReader = Nothing 'For reading in the call list.
        Dim strLine As String                   'The line we're examining.
        Dim intIndex As Integer                 'Index to keep track of where we are.
        Dim intSearchLength As Integer          'Length of the text examined for a phone number.
        Dim strBody As String                   'The body of the document.
        Dim charDelimiter As Char               'Value of the delimiter.
        Dim charQualifier As Char               'Value of the qualifier.
        Dim intColumn As Integer                'Used to count the columns when scanning each line.
        Dim boolQualified As Boolean            'Boolean value used whe searching a line with qualifiers.
        Dim intY As Integer                     'Index of the character examined.


        Try
            '*** Initialize Variables***
            strType = ""
            strDelimiter = ""
            strQualifier = ""
            intColumnNumber = 0
            intPositionStart = 0
            intPositionEnd = 0
            intLength = 0
            boolHasHeader = False
            ' The numbers passed in are character offsets into the whole file text, where each
            ' line break counts as one character. An empty selection (end <= start) leaves every
            ' field cleared and returns False.
            If strFilePath.Length > 1 And intPhoneNumberEnd > intPhoneNumberStart Then
                'Offset intPhoneNumberEnd if it is at the end of the line.
                Dim intOffset As Integer = 1
                If intPhoneNumberEnd = intTotalLength Then
                    intPhoneNumberEnd = intPhoneNumberEnd - intOffset
                End If

                '*** Read The Call List, Assign the Header ***
                streamReader = New StreamReader(strFilePath)
                strLine = streamReader.ReadLine         'No real need to use intOffset, just include it in our base
                ' Running offset of the start of the next line: line length plus one for the
                ' break. Example: a 10-character header gives 11.
                intPositionStart = strLine.Length + intOffset              'Set our position start to the total length of the header....
                ' The first line is assumed to be a header until the scan below finds a phone
                ' number in it.
                boolHasHeader = True
                strHeader = strLine

                'Check to see if the first line contains a phone number.
                For intIndex = 0 To (strLine.Length - 10)
                    'Look for a phone number 10 digits or longer.
                    For intSearchLength = 10 To 14
                        If intIndex + intSearchLength <= strLine.Length Then
                            If IsPhoneNumber(strLine.Substring(intIndex, intSearchLength)) Then
                                intLength = 1
                                boolHasHeader = False
                                strHeader = ""
                            End If
                        End If
                    Next
                Next

                While strLine IsNot Nothing
                    If intPositionStart >= intPhoneNumberEnd + intOffset Then
                        'intPostionStart should be where we want it.
                        intPositionStart = intPositionStart - (strLine.Length + intOffset)
                        'Exit the loop with the current value of strLine
                        Exit While
                    Else
                        ' If the file ends before the selection, strLine becomes Nothing. The next
                        ' line then throws and the Catch clears all fields.
                        strLine = streamReader.ReadLine
                        intPositionStart = intPositionStart + (strLine.Length + intOffset)
                        ' Counts every line passed here, empty or not. The final count below skips
                        ' empty lines.
                        intLength = intLength + 1
                    End If
                End While
                strBody = strLine
                'At this point we have a full line which contains the phone number
                'Offset the start postion
                'So strBody has the complete line.

                '*** Find the Phone Number in the Call List ***

                intPhoneNumberStart = intPhoneNumberStart - intPositionStart 'This is now in relation to the start of strBody
                ' Both ends are now relative to strBody. In the example above, 15 and 25 become 4
                ' and 14.
                intPhoneNumberEnd = intPhoneNumberEnd - intPositionStart 'This is now in relation to the end of strBody

                ' At least one character must come before the number so it can be tested as a
                ' delimiter, and the number must end inside the line.
                If intPhoneNumberStart >= intOffset And intPhoneNumberEnd <= strBody.Length Then
                    ' Treated as possibly delimited when the number ends the line or has the same
                    ' character on both sides, as in ,5551234567,
                    If intPhoneNumberEnd = strBody.Length OrElse strBody.Substring(intPhoneNumberStart - 1, 1) = _
                       strBody.Substring(intPhoneNumberEnd, 1) Then
                        'If the character in the front and the back a qualifier or delimiter mark it as delimited.
                        'This will help speed up the process.
                        If strBody.Substring(intPhoneNumberStart - 1, 1) = "," OrElse _
                           strBody.Substring(intPhoneNumberStart - 1, 1) = "|" OrElse _
                           strBody.Substring(intPhoneNumberStart - 1, 1) = ";" OrElse _
                           strBody.Substring(intPhoneNumberStart - 1, 1) = vbTab OrElse _
                           strBody.Substring(intPhoneNumberStart - 1, 1) = "'" OrElse _
                           strBody.Substring(intPhoneNumberStart - 1, 1) = """" Then

                            'Delimeted file
                            strType = "Delimited"
                            ' The character just before the number is taken as the delimiter.
                            strDelimiter = strBody.Substring(intPhoneNumberStart - 1, 1)
                            'Kills 2 birds with 1 stone! If we find a qualifier in front of the number set the qualifier
                            'Live with the redundant code
                            If strDelimiter = """" OrElse strDelimiter = "'" Then
                                ' When the number is quoted, the range is widened to take in the
                                ' quotes, so the character outside them becomes the delimiter.
                                ' Example: in ,"5551234567", the delimiter becomes the comma.
                                intPhoneNumberStart = intPhoneNumberStart - 1
                                intPhoneNumberEnd = intPhoneNumberEnd + 1
                                strQualifier = strDelimiter
                                Try
                                    strDelimiter = strBody.Substring(intPhoneNumberStart - 1, 1) 'See if we have a qualifier ,"12345678,12345
                                Catch
                                    'If we reach this point we are probably a columnated list with a qualifier.
                                    'Try one more time, this time check the beginning.
                                    Try
                                        ' Reached when the opening quote is the first character of
                                        ' the line. The character after the closing quote is used
                                        ' instead.
                                        strDelimiter = strBody.Substring(intPhoneNumberEnd, 1)  'check for qualification 12345678","12345
                                    Catch
                                        'No Delimiter
                                        strType = "Fixed"
                                        ' No character exists outside the quotes on either side,
                                        ' so the line is handled as fixed width.
                                        intPositionStart = intPhoneNumberStart + 1
                                        intPositionEnd = intPhoneNumberEnd - 1
                                    End Try
                                End Try
                            End If
                            'This is tricky.  So we have a headerline, and hopefully a phone number.
                            'Let's go through and try to find it.
                            'Ok, now what.  WE need to make sure we account for any qualifiers in the line.

                            'Search the line up to the phone number and count the delimiters.

                            intColumn = 0
                            boolQualified = False
                            charDelimiter = CChar(strDelimiter)  'Get value of our delimeter.
                            charQualifier = CChar(strQualifier)  'Get the value of our Qualifier.
                            ' CChar of an empty string yields the null character. A double quote
                            ' is then still treated as a qualifier when counting columns.
                            If charQualifier = Nothing Then charQualifier = """"c 'If the value is null it is probably a PBX file
                            'these have no qualifiers, but end data with a comma.
                            intColumn = 0        'Initialize counter
                            boolQualified = False        'Initialize Boolean
                            Dim intX As Integer = 0 'Index
                            Do
                                For intY = intX To intPhoneNumberStart - 1
                                    ' strLine is the same line as strBody at this point. Only
                                    ' delimiters outside quotes are counted, up to the number's
                                    ' start: neither the number nor its opening qualifier.
                                    If strLine.Chars(intY) = charDelimiter AndAlso boolQualified = False Then
                                        intColumn = intColumn + 1  'Don't check for qualifiers since we are not within quotes
                                    ElseIf strLine.Chars(intY) = charQualifier Then 'Check for a qualifier
                                        If boolQualified Then 'If value of boolquali=true then we are in quotes

                                            'Check to see if the next character also is a qualifier.  If so, it is part
                                            'of this one.
                                            If intY + 1 < strLine.Length AndAlso strLine.Chars(intY + 1) = charQualifier Then
                                                'The character is actually an escape and is not a qualifer
                                                intY = intY + 1
                                            Else
                                                boolQualified = False
                                            End If
                                        Else
                                            boolQualified = True
                                        End If
                                    End If
                                Next
                                ' A quote still open at the end of the line means the field runs
                                ' over a line break. The next line is joined with vbCrLf and the
                                ' scan goes on from where it stopped.
                                If boolQualified = True Then
                                    'Then we reached end of line but found an unescaped qualifier
                                    'Check the next line
                                    strLine = strLine & vbCrLf & streamReader.ReadLine
                                    ' Stops once the scan has reached the number's start, even
                                    ' while still inside quotes.
                                    If intY >= intPhoneNumberStart Then Exit Do
                                    intX = intY
                                Else
                                    ' Otherwise the entire line was searched and we didn't find it.
                                    Exit Do
                                End If
                            Loop While boolQualified = True

                            ' The number of delimiters before the number. The CreatePhoneArray
                            ' overloads use it as a zero-based index. Example: a,b,5551234567
                            ' gives 2.
                            intColumnNumber = intColumn
                            ' No delimiter before the number means the columns are separated some
                            ' other way, so the list is handled as fixed width using the positions
                            ' within the line.
                            If intColumn = 0 Then
                                'If we get to this point we're probably dealing with a columnated list which has spaces between columns
                                'Revert to a fixed width, but use our new parameters
                                strType = "Fixed"
                                intPositionStart = intPhoneNumberStart
                                intPositionEnd = intPhoneNumberEnd
                            End If
                        Else
                            'Fixed Width
                            strType = "Fixed"
                            intPositionStart = intPhoneNumberStart
                            intPositionEnd = intPhoneNumberEnd

                        End If
                    Else
                        strType = "Fixed"
                        intPositionStart = intPhoneNumberStart
                        intPositionEnd = intPhoneNumberEnd
                    End If
                Else
                    strType = "Fixed"
                    intPositionStart = intPhoneNumberStart
                    intPositionEnd = intPhoneNumberEnd
                End If

                '*** Calculate the file length. ***
                strLine = streamReader.ReadLine         'Not interested in Headers yet.  Already got these.
                While strLine IsNot Nothing
                    If Len(strLine) > 0 Then
                        intLength = intLength + 1
                    End If
                    strLine = streamReader.ReadLine
                End While

                '*** Close the Call List. ***
                streamReader.Close()

                Return True
            Else    'Initialize Variables
                strType = ""
                strDelimiter = ""
                strQualifier = ""
                intColumnNumber = 0
                intPositionStart = 0
                intPositionEnd = 0
                intLength = 0
                boolHasHeader = False
                Return False
            End If
        Catch
            If streamReader IsNot Nothing Then streamReader.Close()
            'Initialize Variables
            strType = ""
            strDelimiter = ""
            strQualifier = ""
            intColumnNumber = 0
            intPositionStart = 0
            intPositionEnd = 0
            intLength = 0
            boolHasHeader = False
            MessageBox.Show(Err.Description)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads the do-not-call list in blocks into arrNumbers(0) to arrNumbers(intLength), inclusive.
    ''' intStart matters only as zero or non-zero: zero reopens the file, and any other value
    ''' continues from the shared reader. Returns the count filled and sets the rest to 0.
    ''' </summary>
    Public Function CreatePhoneArray(ByVal intStart As Integer, ByVal intLength As Integer, ByRef arrNumbers As Long()) As Integer
        '*** Declare Variables ***
        Dim indStartOfData As Integer   'Keeps track of the start of the phone numbers.
        Dim strLine As String           'Used to store the phone number

        '*** If we are at the beginning of the dnc list open a stream reader and completely parse the header.
        If intStart = 0 Then
            'Create a new stream reader
            dncStreamReader = New StreamReader(strFilePath)
            If boolHasHeader = True Then
                'Skip the header line
                dncStreamReader.ReadLine()
            End If
        End If

        '*** First get to the starting point. ***
        strLine = dncStreamReader.ReadLine

        '*** Load up the call list.
        'See if we have a delimited file
        If strType = "Delimited" Then
            'Include the qualifier so we can use our split function
            Dim strDelim As String
            If strQualifier <> "" Then
                ' With a qualifier the split separator becomes ",". Example: "a","5551234567"
                ' splits into "a and 5551234567"; the stray quotes are removed by NumericPart
                ' below.
                strDelim = strQualifier + strDelimiter + strQualifier
            Else
                strDelim = strDelimiter
            End If

            Dim strTemp() As String     'Array of strings created by our split function.

            'Load up the array
            While indStartOfData <= intLength AndAlso strLine IsNot Nothing
                If Len(strLine) > 0 Then
                    Try
                        'Load up the array of temp strings and take the phone number.
                        strTemp = Split(strLine, strDelim)
                        ' A line with fewer fields than the column index throws
                        ' IndexOutOfRangeException here. The Catch reports the line and skips it.
                        If Not IsNumeric(strTemp(intColumnNumber)) Then
                            'Let's kill 2 Birds With 1 Stone here.  If we find a line with an exception ID this will remove non-numerics.
                            'If the line is improper then it will simply fill it with 0
                            strTemp(intColumnNumber) = NumericPart(strTemp(intColumnNumber))
                        End If
                        ' Only exactly 10 digits are kept. Any other length stores 0, which is
                        ' never searched.
                        If Len(strTemp(intColumnNumber)) = 10 Then
                            arrNumbers(indStartOfData) = CLng(strTemp(intColumnNumber).Substring(0, 10))
                        Else
                            arrNumbers(indStartOfData) = 0
                        End If

                    Catch
                        'The provided line probably does not contain all the columns. Or cannot be converted to a long
                        'Skip the line
                        MessageBox.Show(Err.Description + vbCrLf + _
                                        "A valid 10 digit phone number could not be found in the following line of the DNC List:" + vbCrLf + _
                                        "--------------------------------------------" + vbCrLf + _
                                        strLine + vbCrLf + "--------------------------------------------" + vbCrLf + _
                                        "Please note that any number contained on this line will not be used for scrubbing." + vbCrLf + _
                                        "Press ""OK"" to skip this line.", "Problem reading line", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    End Try

                    'Increment the loop
                    indStartOfData += 1
                End If

                ' Not reading once the array is full leaves the next unread line in the reader for
                ' the following call.
                If indStartOfData <= intLength Then 'Avoid out of array exceptions
                    strLine = dncStreamReader.ReadLine
                End If
            End While

        ElseIf strType = "Fixed" Then
            Dim intLen As Integer   'Length of the substring to exctract
            intLen = intPositionEnd - intPositionStart

            While indStartOfData <= intLength AndAlso strLine IsNot Nothing
                'Load up the array
                If strLine.Length > 0 Then
                    Try
                        If IsNumeric(strLine.Substring(intPositionStart, intLen)) Then
                            ' A fully numeric field is stored as it is, with no check that it has
                            ' 10 digits.
                            arrNumbers(indStartOfData) = CLng(strLine.Substring(intPositionStart, intLen))
                        Else
                            'The substring contains invalud characters.

                            'Let's kill 2 Birds With 1 Stone here.  If we find a line with an exception ID this will remove non-numerics.
                            'If the line is improper then it will simply return the value a valid value, or 0
                            Dim str As String
                            str = NumericPart(strLine.Substring(intPositionStart, intLen))
                            ' Takes the first 10 digits. With fewer than 10, Substring throws and
                            ' the Catch reports the line.
                            arrNumbers(indStartOfData) = CLng(str.Substring(0, 10))
                        End If
                    Catch
                        'Again. skip the provided line
                        MessageBox.Show(Err.Description + vbCrLf + _
                                        "A valid 10 digit phone number could not be found in the following line of the DNC List:" + vbCrLf + _
                                        "--------------------------------------------" + vbCrLf + _
                                        strLine + vbCrLf + "--------------------------------------------" + vbCrLf + _
                                        "Please note that any number contained on this line will not be used for scrubbing." + vbCrLf + _
                                        "Press ""OK"" to skip this line.", "Problem reading line", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                    'Increment the loop
                    indStartOfData += 1
                End If
                'Get our next line.
                If indStartOfData <= intLength Then
                    strLine = dncStreamReader.ReadLine
                End If
            End While

        End If

        'see if we are done reading in the file.  If so, dispose of the stream reader.
        If indStartOfData = 0 Then
            ' Only a call that fills nothing closes the shared reader, so one extra call past the
            ' end is needed to release the file.
            dncStreamReader.Close()
        End If

        'Pad out the array
        CreatePhoneArray = indStartOfData
        ' Entries past the returned count are zeroed. Callers sort and search only the first count
        ' entries.
        While indStartOfData <= UBound(arrNumbers)
            arrNumbers(indStartOfData) = 0
            indStartOfData = indStartOfData + 1
        End While
    End Function
    '**********************************************************************************************
    '  Name: CreatePhoneArray
    '  Description: Grabs all of the phone numbers in the call list and places them in an array.
    '               The call list can also be partitioned by setting start and length parameeters
    '               to allow large lists to be partially loaded into memory.
    '  Parameters:
    '         intStart - Start filling the array at this number. (0 based)
    '         intLength - The number of numbers we want in the array.
    '         arrNumbers -ref the array which holds the call list.  Note the array must be correctly
    '                     sized, with no empty elements.
    '         arrLines - Array which holds the full line of the phone numbers in the list.  Important
    '                    for rebuilding the list
    '  Returns - The number of phone numbers contained.  If the array was correctly sized and we
    '            arent at the end of the file, intLength will be returned.
    '**********************************************************************************************

    Public Function CreatePhoneArray(ByVal intStart As Integer, ByVal intLength As Integer, ByRef arrNumbers As Long(), ByRef arrLines As String()) As Integer
        '*** Declare Variables ***
        Dim streamReader As StreamReader    'Stream reader for reading in the document.
        Dim indData As Integer              'Index for our array.
        Dim strLine As String               'The line read from the document.
        ' Once the user answers Yes, further messages about lines without 10 digits are suppressed
        ' for the rest of this call only.
        Dim boolMessage As Boolean          'If "yes" was clicked don't show this message.  If no was clicked show it every time.
        Dim intDRes As DialogResult         'Dialog result for show message.


        '*** Open the file and seek to the point of the header.
        streamReader = New StreamReader(strFilePath)
        If boolHasHeader Then
            streamReader.ReadLine()  ' Do not read in the header line
        End If

        ' Starting at 1 means the loop consumes exactly intStart non-empty lines. Example:
        ' intStart = 3 skips three non-empty lines after the header. Empty lines are skipped
        ' without being counted.
        indData = 1  'Start the loop at 1 because 0 is considered reading in a row, not skipping.
        While indData <= intStart
            'Move the stream pointer to where we need to be if NOT in the first pass
            'Check the length of the line, if it is 0 then do not count it
            If Len(streamReader.ReadLine) > 0 Then indData = indData + 1
        End While
        indData = 0

        '*** Load up the call list.
        strLine = streamReader.ReadLine
        'See if we have a delimited file
        If strType = "Delimited" Then
            'Get our delimeter, and qualifier and store these values
            Dim charDelimiter As Char
            Dim charQualifier As Char
            Dim boolQuotes As Boolean
            boolMessage = False
            boolQuotes = False

            charDelimiter = CChar(strDelimiter)
            charQualifier = CChar(strQualifier)
            If charQualifier = Nothing Then charQualifier = """"c 'If the value is null it is probably a PBX file
            'these have no qualifiers, but end data with a comma.

            'Now read in our array.
            While indData <= intLength AndAlso strLine IsNot Nothing
                If Len(strLine) > 0 Then
                    'Read off the delimited line.
                    Try
                        'Hey! This way we can support multiline entries.
                        Dim strTemp As String
                        Dim intColumn As Integer
                        Dim intY As Integer

                        'Initialize Variables.
                        strTemp = ""
                        intColumn = 0
                        boolQuotes = False
                        Dim intX As Integer = 0 'Index
                        Do
                            ' Copies only the characters of the target column, leaving out
                            ' delimiters and qualifiers, so strTemp holds the bare field.
                            For intY = intX To strLine.Length - 1
                                If strLine.Chars(intY) = charDelimiter AndAlso boolQuotes = False Then
                                    intColumn = intColumn + 1
                                ElseIf strLine.Chars(intY) = charQualifier Then
                                    If boolQuotes Then

                                        'Check to see if the next character also is a qualifier.  If so, it is part
                                        'of this one.
                                        If intY + 1 < strLine.Length AndAlso strLine.Chars(intY + 1) = charQualifier Then
                                            'The character is actually an escape and is not a qualifer
                                            intY = intY + 1
                                        Else
                                            boolQuotes = False
                                        End If
                                    Else
                                        boolQuotes = True
                                    End If

                                ElseIf intColumn = intColumnNumber Then
                                    'Read off the char into strTemp only if we are in the right column.
                                    strTemp = strTemp & strLine.Chars(intY)
                                End If
                            Next
                            If boolQuotes Then
                                Dim strNextLine As String = streamReader.ReadLine
                                ' If the file ends inside an open quote, the record is kept as
                                ' read so far.
                                If strNextLine Is Nothing Then Exit Do
                                strLine = strLine & vbCrLf & strNextLine
                                ' intY is now the old line length, so scanning resumes at the
                                ' joined vbCrLf. Any break characters picked up this way are
                                ' removed by NumericPart.
                                intX = intY
                            End If
                        Loop While boolQuotes = True

                        'Fill the array.  First populate the list
                        arrLines(indData) = strLine
                        If Not IsNumeric(strTemp) Then
                            'Let's kill 2 Birds With 1 Stone here.  If we find a line with an exception ID this will remove non-numerics.
                            'If the line is improper then it will simply fill it with 0
                            strTemp = NumericPart(strTemp)
                        End If
                        ' Exactly 10 digits are required. Anything else stores 0 and the line is
                        ' written to the clean file.
                        If strTemp.Length = 10 Then
                            arrNumbers(indData) = CLng(strTemp)
                        Else
                            'Show a message box once.  If the user says not to do anything we won't do anything. but we will inform
                            'them who might be expecting it.
                            If boolMessage = False Then
                                intDRes = MessageBox.Show("A valid 10 digit phone number could not be found in the following line of the Call List:" + vbCrLf + _
                                    "--------------------------------------------" + vbCrLf + strLine + vbCrLf + _
                                    "--------------------------------------------" + vbCrLf + _
                                    "Please note that this line will be marked CLEAN." + vbCrLf + vbCrLf + _
                                    "Do you want to supress this message in the future? Press ""YES"" to suppress further messages, press ""NO"" to be informed of each occurance.", _
                                    "Could Not Find Phone Number", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                                If intDRes = DialogResult.Yes Then
                                    boolMessage = True
                                End If
                            End If

                            'Now, assign 0
                            arrNumbers(indData) = 0
                        End If


                    Catch
                        'The provided line probably does not contain all the columns. Or cannot be parsed into a long
                        'Skip the line
                        MessageBox.Show(Err.Description + vbCrLf + _
                                        "A valid 10 digit phone number could not be found in the following line of the Call List:" + vbCrLf + _
                                        "--------------------------------------------" + vbCrLf + _
                                        strLine + vbCrLf + "--------------------------------------------" + vbCrLf + _
                                        "Please note that this line will be marked CLEAN." + vbCrLf + _
                                        "Press ""OK"" to skip this line.", "Problem reading line", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        arrNumbers(indData) = 0
                    End Try
                    indData = indData + 1

                End If
                strLine = streamReader.ReadLine
            End While

        ElseIf strType = "Fixed" Then
            Dim intLen As Integer   'Length of the substring to exctract
            intLen = intPositionEnd - intPositionStart

            While indData <= intLength AndAlso strLine IsNot Nothing
                'Load up the array
                If Len(strLine) > 0 Then
                    Try
                        'The first thing we will do is set our array value to the full line we just got.
                        arrLines(indData) = strLine
                        If IsNumeric(strLine.Substring(intPositionStart, intLen)) Then
                            arrNumbers(indData) = CLng(strLine.Substring(intPositionStart, intLen))
                        Else
                            'The substring contains invalud characters.

                            'Let's kill 2 Birds With 1 Stone here.  If we find a line with an exception ID this will remove non-numerics.
                            'If the line is improper then it will simply return the value a valid value, or 0
                            Dim str As String
                            str = NumericPart(strLine.Substring(intPositionStart, intLen))
                            ' Takes the first 10 digits. With fewer than 10, Substring throws and
                            ' the Catch stores 0.
                            arrNumbers(indData) = CLng(str.Substring(0, 10))
                        End If
                    Catch
                        'Again. skip the provided line
                        MessageBox.Show(Err.Description + vbCrLf + _
                                        "A valid 10 digit phone number could not be found in the following line of the Call List:" + vbCrLf + _
                                        "--------------------------------------------" + vbCrLf + _
                                        strLine + vbCrLf + "--------------------------------------------" + vbCrLf + _
                                            "Please note that this line will be marked CLEAN." + vbCrLf + _
                                            "Press ""OK"" to skip this line.", "Problem reading line", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        arrNumbers(indData) = 0
                    End Try
                    'Increment the loop
                    indData = indData + 1
                End If
                'Get our next line.
                strLine = streamReader.ReadLine
            End While
        End If
        'Close the document.  This overload opens and closes for every loop of 65536 lines
        'However the call list is an in-line array so it does not matter.  The program still
        'functions the same
        streamReader.Close()
        'Pad out the arrLines and arrNumbers array.
        CreatePhoneArray = indData
        ' Nothing in arrLines marks the end of the data. Scrub stops its loops at the first
        ' Nothing.
        While indData <= UBound(arrNumbers)
            arrNumbers(indData) = 0
            arrLines(indData) = Nothing
            indData = indData + 1
        End While
    End Function

    '**********************************************************************************************
    '  Name: Scrub
    '  Description: Combs the call list for do not call numbers.
    '  Parameters:
    '       arrNumbers - Array containing the calllist.
    '       arrLines - Array containing full lines of the call list.
    '       NewFile - True if we will write a new file.  False if we will append to an existing file.
    '       CleanFilePath - The path for the new "clean" file.
    '       dncFilePath - The path for the dnc call list.
    '       strLtcHeader - Header for the DNC call list.
    '  Returns - The number of DNC's found in the call list.
    '**********************************************************************************************
    Public Function Scrub(ByRef arrNumbers As Long(), ByRef arrLines As String(), Optional ByVal NewFile As Boolean = True, Optional ByVal cleanFilePath As String = "", _
                          Optional ByVal dncFilePath As String = "", Optional ByVal strLtcHeader As String = "") As Integer
        '*** Declare Variables ***
        Dim intIndex As Integer         'Index in a for loop.
        ' The do-not-call arrays are sized to match the call-list arrays, so each do-not-call
        ' block holds UBound + 1 numbers.
        Dim intArraySize As Integer     'The upper bound of arrLines/arrNumbers
        Dim arrdnc() As Long            'Array of phone numbers to search for in call list
        Dim boolDNC() As Boolean        'Array to flag if it was found.
        Dim intNumRows As Integer       'Number of rows created by the first call to CreatePhoneArray
        Dim intNumFound As Integer      'Variable which is used to sotre the number read in from the DNC list.
        Dim intNumRead As Integer       'Number of rows created by the last call to CreatePhoneArray
        Dim intTotal As Integer         'Total number of DNC's found

        '*** Initialize Variables. ***
        intArraySize = UBound(arrNumbers)
        ReDim arrdnc(intArraySize), boolDNC(intArraySize)

        'Assign file paths if not defined
        If cleanFilePath = "" Then cleanFilePath = strFilePath.Substring(0, InStrRev(strFilePath, ".") - 1) + Replace(strFilePath, ".", "_CLEAN.", InStrRev(strFilePath, "."))
        If dncFilePath = "" Then dncFilePath = strFilePath.Substring(0, InStrRev(strFilePath, ".") - 1) + Replace(strFilePath, ".", "_DNC.", InStrRev(strFilePath, "."))

        '**** Read in the phone numbers *****
        'Create an array of phone numbers to search for. Keep creating phone numbers until the
        'array is entirely filled or no more numbers are left.
        intNumRows = CreatePhoneArray(0, UBound(arrdnc), arrdnc)

        'Do an initial pass of the array so we have 20 phone numbers. but sort it first
        intNumFound = intNumRows
        ' Only the loaded entries are sorted. BinarySearch below uses the same range, so the zero
        ' padding is never searched.
        Array.Sort(arrdnc, 0, intNumRows)

        'Do a little fill procedure.
        'Where appropriate use a fill procedure.  That is to say load up the dnc array.  Then instead of reading
        'one line at a time read in an entire array of numbers, so
        'you check a bunch of numbers at once.
        Do
            For intIndex = 0 To intArraySize
                If arrLines(intIndex) Is Nothing Then Exit For
                ' Zero marks a line with no usable number, and such lines are never searched.
                If arrNumbers(intIndex) > 0 Then
                    'Possible Match.  We only want to do a binary search if we can actually find a number
                    'Therefore, qualify a check by running the binary search.
                    'Binary search can only search larger numbers than a hash search, but with toll free and
                    'company blocking this is the case.
                    'Binary search is always faster for concurrent searches up to 7% of the array, so assuming that we
                    'will see a rate of no more than 2-3% this is an acceptable strategy. It's faster than a straight
                    'linear search, has no created overhead, and does not incur memory usage penalties, which may be
                    'an issue in this project.
                    'Let's first see if the search location even has a number.
                    If Array.BinarySearch(arrdnc, 0, intNumRows, arrNumbers(intIndex)) >= 0 Then
                        'Number in the DNC list so mark it.
                        boolDNC(intIndex) = True
                    End If
                End If
                ' True when the low four bits are zero, so once every 16 lines. DoEvents lets the
                ' form repaint and read Status while this loop runs.
                If (intIndex And &HF) = 0 Then
                    'Update the status bar every 16 numbers
                    intStatus = intNumFound + intIndex
                    Application.DoEvents()
                End If
            Next
            'Read in the next block of numbers
            intNumRead = CreatePhoneArray(intNumFound, UBound(arrdnc), arrdnc)
            'Increment the numerical search by the number of lines we just found
            intNumFound = intNumFound + intNumRead
            'Sort the array so we can do a binary search later
            Array.Sort(arrdnc, 0, intNumRows)
        Loop While intNumRead > 0 'Continue until we reach the end of the list
        'Until we find a stream reader "CreatePhoneArray returns 0"

        '***** Write the call list.
        'Open up the streams for writing.
        Dim streamCleanCallWriter As StreamWriter = Nothing
        Dim streamDNCWriter As StreamWriter = Nothing
        Try
            ' The append argument is Not NewFile, so NewFile = True overwrites both files and
            ' False appends to them.
            streamCleanCallWriter = New StreamWriter(cleanFilePath, Not NewFile)
            streamDNCWriter = New StreamWriter(dncFilePath, Not NewFile)

            'If it's a new file write the header to the file.
            If NewFile = True Then
                ' The header is written only to new files and only when it is not empty, so
                ' appended runs do not repeat it.
                If strLtcHeader.Length > 0 Then
                    streamDNCWriter.WriteLine(strLtcHeader)
                    streamCleanCallWriter.WriteLine(strLtcHeader)
                End If
            End If

            If ActiveLock1.RegisteredUser = False Then
                'Interate across the linestring
                For intIndex = 0 To intArraySize
                    If arrLines(intIndex) Is Nothing Then Exit For
                    If boolDNC(intIndex) = True Then
                        ' Lines after the first 100 across all calls are not written, but DNC
                        ' matches still add to intTotal, so the return value counts every match.
                        If intExported < 100 Then
                            streamDNCWriter.WriteLine(arrLines(intIndex))
                        End If
                        intTotal = intTotal + 1
                    Else
                        If intExported < 100 Then
                            streamCleanCallWriter.WriteLine(arrLines(intIndex))
                        End If
                    End If
                    intExported = intExported + 1
                Next
                'Write the ending messages
                streamDNCWriter.WriteLine("*** THIS FILE WAS GENERATED WITH A TRIAL VERSION OF SCRUB DNC AND IS NOT COMPLETE. PLEASE REGISTER FOR COMPLETE SCRUBBING. http://www.calllistcleaner.example ***")
                ' Both files end with this notice on every unregistered run, including runs that
                ' append.
                streamCleanCallWriter.WriteLine("*** THIS FILE WAS GENERATED WITH A TRIAL VERSION OF SCRUB DNC AND IS NOT COMPLETE. PLEASE REGISTER FOR COMPLETE SCRUBBING. http://www.calllistcleaner.example ***")
            Else
                'Writes the full set.
                For intIndex = 0 To intArraySize
                    If arrLines(intIndex) Is Nothing Then Exit For
                    If boolDNC(intIndex) = True Then
                        streamDNCWriter.WriteLine(arrLines(intIndex))
                        intTotal = intTotal + 1
                    Else
                        streamCleanCallWriter.WriteLine(arrLines(intIndex))
                    End If
                Next
            End If
            streamCleanCallWriter.Close()
            streamDNCWriter.Close()
        Catch
            MessageBox.Show(Err.Description, "Write File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Release both files. A writer that still holds text it cannot write closes its file
            ' and throws the same error again, which has just been shown.
            Try
                If streamCleanCallWriter IsNot Nothing Then streamCleanCallWriter.Close()
            Catch
            End Try
            Try
                If streamDNCWriter IsNot Nothing Then streamDNCWriter.Close()
            Catch
            End Try
        End Try
        ' Returns the DNC matches counted in this call only. It is 0 if writing failed before the
        ' loop.
        Return intTotal

    End Function
    '**********************************************************************************************
    '  Name: NumericPart
    '  Description: takes a string and returns only the numerical characters contained within it.
    '**********************************************************************************************

    Private Function NumericPart(ByVal strNumber As String) As String
        'Returns the numericPart of a string.
        '*** Declare Variables ***
        Dim strTemp As String
        Dim intIndex As Integer


        strTemp = ""
        ' Empty input returns an empty string. Char.IsDigit also accepts non-ASCII Unicode decimal
        ' digits. Example: (555) 123-4567 gives 5551234567.
        For intIndex = 0 To strNumber.Length - 1
            If Char.IsDigit(strNumber.Chars(intIndex)) Then
                strTemp = strTemp & strNumber.Chars(intIndex)
            End If
        Next
        Return strTemp
    End Function
    '**********************************************************************************************
    '  Name: IsPhoneNumber
    '  Description:  Takes a string and determines if it resembles a phone number.  If the string does
    '                not contain exactly 10 digits it will return false.  If the separators fit the
    '                pattern of a phone number it will return true. Otherwise it returns false.
    '**********************************************************************************************
    Private Function IsPhoneNumber(ByVal strPhoneNumber As String) As Boolean
        '*** Variables ***


        Try
            Dim boolFail As Boolean
            Dim intLen As Integer
            Dim charTemp As Char
            intLen = 0

            For i As Integer = 0 To strPhoneNumber.Length - 1
                ' Any character after the tenth digit fails the match, so a 10 to 14 character
                ' window passes only when it ends on its tenth digit.
                If intLen = 10 Then
                    boolFail = True
                    Exit For
                End If
                charTemp = strPhoneNumber(i)
                If Char.IsDigit(charTemp) Then
                    intLen = intLen + 1
                Else
                    ' Position 0 may be non-digit only when it is "(" or position 4 is ")".
                    ' Strings shorter than 5 characters throw here, and the Catch returns False.
                    If i = 0 AndAlso charTemp <> "("c AndAlso strPhoneNumber.Chars(4) <> ")"c Then
                        boolFail = True
                        Exit For
                    ElseIf i = 3 AndAlso charTemp <> "."c AndAlso charTemp <> "/"c AndAlso charTemp <> "-"c AndAlso charTemp <> " "c AndAlso charTemp <> ","c Then
                        boolFail = True
                        Exit For
                    ElseIf i = 5 AndAlso charTemp <> " "c Then
                        boolFail = True
                        Exit For
                    ElseIf i = 7 AndAlso charTemp <> "."c AndAlso charTemp <> "-"c Then
                        boolFail = True
                        Exit For
                    ElseIf i = 8 AndAlso charTemp <> "-"c Then
                        boolFail = True
                        Exit For
                    ElseIf i = 9 AndAlso charTemp <> "-"c Then
                        boolFail = True
                        Exit For
                    ElseIf charTemp = vbTab OrElse charTemp = vbCr OrElse charTemp = vbLf OrElse strPhoneNumber.Substring(i, 2) = vbCrLf Then
                        boolFail = True
                        Exit For
                    End If
                End If
            Next
            ' Example: (555) 123-4567 has 10 digits and every separator sits where it is allowed,
            ' so it returns True.
            If intLen = 10 And Not boolFail Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
#End Region
End Class
