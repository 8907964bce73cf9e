''' <summary>
''' Plain holder for dose inputs; nothing here validates or derives values.
''' </summary>
Public Class GenDrugAmountVO
    '약품코드
    Public Property KeySign As String
    '1회투약량
    Public Property ChupSu As Single
    '체중
    Public Property Weight As Integer
    ' 1일투약량
    Public Property DAYTU As Single
    ' 1일투여횟수
    Public Property TxCount As Integer
    ' 팩당수량
    Public Property PakSu As Single
End Class
