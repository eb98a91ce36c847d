'**********************************************************************************************
'  Name: AssemblyInfo
'  Description: Where the running program was loaded from and what it is called, so frmMain can
'               find its program folder (ScrubDNC.xml, Help.chm).
'**********************************************************************************************
Public Class AssemblyInfo
    Private asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

    ''' <summary>
    ''' The assembly's code base, a file URL such as file:///C:/Program Files/ScrubDNC/bin/ScrubDNC.exe.
    ''' </summary>
    Public ReadOnly Property CodeBase() As String
        Get
            Return asm.CodeBase
        End Get
    End Property

    ''' <summary>
    ''' The assembly's name without its extension, ScrubDNC.
    ''' </summary>
    Public ReadOnly Property AsmName() As String
        Get
            Return asm.GetName().Name
        End Get
    End Property
End Class
