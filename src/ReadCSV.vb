''' <summary>
''' Splits one line of comma-separated values, as frmMain.ReadCSV reads a combo box's options.
''' </summary>
Public Class ReadCSV

    ''' <summary>
    ''' The values of one line, split on the delimiter. A value wrapped in the qualifier may hold
    ''' the delimiter, and a doubled qualifier inside it stands for one.
    ''' </summary>
    Public Shared Function ParseCSVLine(ByVal line As String, ByVal delimiter As String, ByVal qualifier As String) As String()
        Dim values As New List(Of String)
        Dim value As New System.Text.StringBuilder()
        Dim quoted As Boolean = False
        Dim i As Integer = 0

        Do While i < line.Length
            If quoted And StandsAt(line, i, qualifier) Then
                If StandsAt(line, i + qualifier.Length, qualifier) Then
                    value.Append(qualifier)
                    i += qualifier.Length
                Else
                    quoted = False
                End If
                i += qualifier.Length
            ElseIf Not quoted And StandsAt(line, i, qualifier) Then
                quoted = True
                i += qualifier.Length
            ElseIf Not quoted And StandsAt(line, i, delimiter) Then
                values.Add(value.ToString())
                value.Length = 0
                i += delimiter.Length
            Else
                value.Append(line(i))
                i += 1
            End If
        Loop
        values.Add(value.ToString())
        Return values.ToArray()
    End Function

    Private Shared Function StandsAt(ByVal line As String, ByVal index As Integer, ByVal token As String) As Boolean
        Return String.CompareOrdinal(line, index, token, 0, token.Length) = 0
    End Function

End Class
