' Declares the Windows ShellExecute API from shell32 for opening files or programs, plus two
' shared flags.
Option Strict Off
Option Explicit On
Module Module1

    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    Public txNext As Boolean
    Public SorI As Byte

End Module
