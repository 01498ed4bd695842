''' <summary>
''' Holds one subtitle entry: its sequence number, its text, its in and out times kept as strings,
''' and its horizontal and vertical alignment codes. The Serializable attribute lets instances be
''' written with .NET serialization, and none of the Reserved fields are read or set here.
''' </summary>
<Serializable()> _
Public Class clsSubtitleTemplate
    Public Number As Integer
    Public Text As String
    Public TimeIn As String
    Public TimeOut As String
    Public HAlign As Integer
    Public VAlign As Integer
    Public Reserved As String
    Public Reserved1 As Integer
    Public Reserved2 As Integer
    Public Reserved3 As Integer
    Public Reserved4 As Integer
    Public Reserved5 As Integer
    Public Reserved6 As Integer
    Public Reserved7 As Integer
    Public Reserved8 As Integer
    Public Reserved9 As Integer
    Public Reserved10 As Integer
    Public Reserved11 As Integer
    Public Reserved12 As Integer
    Public Reserved13 As Integer
    Public Reserved14 As Integer
    Public Reserved15 As Integer
    Public Reserved16 As Integer
    Public Reserved17 As Integer
    Public Reserved18 As Integer
    Public Reserved19 As Integer
    Public Reserved20 As Integer
End Class
