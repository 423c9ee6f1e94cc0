''' <summary>报表中图形的参数（报表.thisPara 的类型）</summary>
Public Class ImagePara
End Class
