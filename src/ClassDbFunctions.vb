Imports System.Globalization

Public Class ClassDbFunctions
    ''' <summary>
    ''' The date in the given format; "/" stays "/" whatever the culture
    ''' </summary>
    Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
        Return CDate(value).ToString(format, CultureInfo.InvariantCulture)
    End Function
End Class
