'Файл опубликованной версии
Public Class FileName
    Public Property Id As Integer
    Public Property Name As String
End Class
