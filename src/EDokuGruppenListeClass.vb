''' <summary>
''' Group entry with ID, name and Untergruppen text, built from one Delimiter-separated string or
''' from separate values.
''' </summary>
Public Class EDokuGruppenListeClass
    Public ID As String = ""
    Public Name As String = ""
    Public Untergruppen As String = "$"

    ''' <summary>
    ''' With a Delimiter, fields 0 and 1 become ID and Name and field 2, if present, is appended
    ''' after "$"; without one, the whole trimmed value serves as both.
    ''' </summary>
    Public Sub New(ByVal Value As String)
        If Value.Contains(Delimiter) Then
            Dim T() = Split(Value, Delimiter)
            ID = T(0).Trim
            Name = T(1).Trim
            If UBound(T) > 1 Then Untergruppen = "$" & T(2)
        Else
            ID = Value.Trim
            Name = Value.Trim
        End If
    End Sub

    Public Sub New(ByVal xID As String, ByVal xName As String)
        ID = xID
        Name = xName
    End Sub

    ''' <summary>
    ''' Untergruppen is taken as given, without the "$" prefix the string constructor adds.
    ''' </summary>
    Public Sub New(ByVal xID As String, ByVal xName As String, ByVal xUntergruppen As String)
        ID = xID
        Name = xName
        Untergruppen = xUntergruppen
    End Sub
End Class
