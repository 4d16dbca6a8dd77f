Public Class EHtable
    Public rectWindow As Rectangle
    Public FlagLineMove As Boolean
    Public Line1(11) As table.TypeLine
    Public LineInfo(11) As table.TypeLabel
    Public LW As Integer
    Public LH As Integer

    Public Sub MakePictImage()
    End Sub

    Public Sub EHtable画面縮小表示()
    End Sub

    Public Sub EHtable画面全体表示()
    End Sub
End Class
