'Данные о версиях для интерфейса
Public Class DataInfo
    Public Property RemoteVersion As Version
    Public Property LocalVersion As Version
    Public Property ErrorMessage As String
End Class
