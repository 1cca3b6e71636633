''' <summary>
''' Pairs a description string with a display string, both supplied to the constructor.
''' </summary>
Public Class FPLdataItem
    Public Description As String
    Public DisplayValue As String

    Public Sub New(ByVal Descript As String, ByVal txtDisplay As String)

        DisplayValue = txtDisplay
        Description = Descript
    End Sub
End Class
