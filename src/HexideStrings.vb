Imports System.Text
''' <summary>
''' Collection of custom classes and functions to handle strings
''' that include chracters 00-FF internaly.
''' </summary>
''' <remarks>Some .NET functions have issues with Char 0, (NULL). 
''' <br/> This separate module has been created to handle parsing a string that 
''' includes hex "bytes".
''' <br/>Chars as represented in RAM (1 byte/ascii value)
''' <br/>This is an excact replica of the ECU ROM (and we like that).</remarks>
Public Module HexideStrings

    Public Function getRealStringFromBytes(ByRef Bytes() As Byte) As String
        Dim lOutput() As Char 'Ending string
        Dim intInputBytes As Integer 'How many bytes to convert

        ' Both a missing and an empty array give Nothing rather than an empty string, so callers
        ' must test for Nothing.
        If Bytes Is Nothing Then Return Nothing
        If Bytes.Length = 0 Then Return Nothing

        'the ramped output will be the same length as the array
        ReDim lOutput(Bytes.Length - 1)
        'Walk through the array one at a time converting to ascii

        For intInputBytes = 0 To Bytes.Length - 1
            ' Chr maps values above 127 through the system ANSI code page, so
            ' getBytesFromRealString must reverse it with Asc.
            lOutput(intInputBytes) = Chr(Bytes(intInputBytes))
        Next
        'Rebuild the string
        Return New String(lOutput)
    End Function

    Public Function getBytesFromRealString(ByRef Input As String) As Byte()
        Dim lOutput() As Byte
        Dim lInput() As Char
        Dim intOuputBytes As Integer

        ' An empty string gives Nothing rather than an empty array.
        If Input.Length = 0 Then Return Nothing

        'the resulting byte array will be the same length as the input string
        ReDim lOutput(Input.Length - 1)
        'break the input string into an array of individual characters 
        ' present in the string
        lInput = Input.ToCharArray
        For intOuputBytes = 0 To lInput.Length - 1
            ' If Asc returns a value above 255, CByte throws OverflowException.
            lOutput(intOuputBytes) = CByte(Asc(lInput(intOuputBytes)))
        Next
        Return lOutput
    End Function

End Module
