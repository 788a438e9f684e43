Namespace clsGongJu
    Public Class clsGongJu
        Public ErrMsg As String = ""

        ' The database of an account set's year: UFDATA_, the three-digit account number, _, the year.
        Public Function GetTongDBName(ByVal bFlag As Boolean, ByVal sZhangTaoHao As String, ByVal iNianDu As Integer) As String
            sZhangTaoHao = Trim(sZhangTaoHao)
            If Not sZhangTaoHao Like "###" Then
                ErrMsg = "账套号必须是三位数字。"
                Return ""
            End If
            Return "UFDATA_" & sZhangTaoHao & "_" & iNianDu
        End Function
    End Class
End Namespace
