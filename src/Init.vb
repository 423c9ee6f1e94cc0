' Holds the program's shared state and lookup helpers: stage and level enums, the current user's
' identity, a database layer built at startup, and per-stage lists of required column names.
' CheckDataSource picks one of those lists by stage name, and FieldName1 and FieldName2 convert
' between short column codes and the column names used in those lists. GetCJ reads a fixed table
' of dates by year, and getIP_Mac reports this machine's network address and hardware address.
Imports System.Windows.Forms
Imports System.Management

Public Module Init
#Region "全局变量"
    '性能测试，是否要跳过登录窗口直接访问数据库
    Public G2 As Boolean = False

    Public Enum e_kl As Byte
        不分科 = 0
        文科 = 1
        理科 = 2
        体艺 = 3
    End Enum

    Public Enum e_UserJB As Byte
        校级 = 1
        县区级 = 2
        市级 = 3
    End Enum

    ''' <summary>大市代码字段名称</summary>
    Public DSDM As String = "大市代码"
    ''' <summary>用户登录名</summary>
    Public thisUserXQID As String
    ''' <summary>用户姓名</summary>
    Public thisUserName As String
    ''' <summary>大市代码长度</summary>
    Public BJDMLen As Integer

    ''' <summary>止录号</summary>
    Public XD As String = ""


#End Region

    ''' <summary>用户登录名</summary>
    Public thisUserID As String = "C132201"
    ''' <summary>单位ID</summary>
    Public thisUserDWID As String = "1322"   'C13220101
    ''' <summary>单位名称</summary>
    Public thisDWMC As String = "宿迁市"
    ''' <summary>用户的级别，不同的级别登陆，数据库链接等参数不同</summary>
    Public thisUserJB As e_UserJB = e_UserJB.县区级
    ''' <summary>数据库操作层</summary>
    Public db As PUB_SqlDB = New PUB_SqlDB(My.Settings.ServerName, "sa", "<password>")

    Public thisDate As String
#Region "常用"
    ''' <summary>
    ''' Entry i belongs to year 2010 + i, so the 26 entries cover 2010 through 2035.
    ''' </summary>
    Private cj() As String = {"2010-02-13", "2011-02-02", "2012-01-22", "2013-02-09", "2014-01-30", "2015-02-18", "2016-02-07", "2017-01-27", "2018-02-25", "2019-02-04", "2020-01-24", "2021-02-23", "2022-01-21", "2023-01-22", "2024-02-09", "2025-01-28", "2026-02-16", "2027-02-05", "2028-01-25", "2029-02-13", "2030-02-03", "2031-01-22", "2032-02-10", "2033-01-30", "2034-02-18", "2035-02-07"}
    ''' <summary>
    ''' Uses nd - 2010 as the index, e.g. 2015 reads entry 5, "2015-02-18", which is converted from
    ''' String to Date on return. A year outside 2010..2035 reaches the end with no Return, so the
    ''' default Date value comes back.
    ''' </summary>
    Public Function GetCJ(ByVal nd As Integer) As Date
        If nd >= 2010 And nd <= 2035 Then
            Return cj(nd - 2010)
        Else
        End If
    End Function

#End Region
    ''' <summary>每个学段的完整字段，需要检查数据源包括所有这些字段</summary>
    Public C1FieldNames() As String = {"考号", "姓名", "语文", "数学", "英语", "物理", "化学", "生物", "历史", "地理", "政治", "身份证号"}
    ''' <summary>
    ''' The 高二 list adds 语加 and 数加, and the 高三 list also adds 体艺 and 往届, so these three stages do
    ''' not share one list.
    ''' </summary>
    Public C2FieldNames() As String = {"考号", "姓名", "语文", "数学", "英语", "物理", "化学", "生物", "历史", "地理", "政治", "身份证号"}
    Public C3FieldNames() As String = {"考号", "姓名", "语文", "数学", "英语", "物理", "化学", "生物", "历史", "地理", "政治", "身份证号"}
    Public G1FieldNames() As String = {"考号", "姓名", "语文", "数学", "英语", "物理", "化学", "生物", "历史", "地理", "政治", "身份证号"}
    Public G2FieldNames() As String = {"考号", "姓名", "语文", "语加", "数学", "数加", "英语", "物理", "化学", "生物", "历史", "地理", "政治", "身份证号"}
    Public G3FieldNames() As String = {"考号", "姓名", "语文", "语加", "数学", "数加", "英语", "物理", "化学", "生物", "历史", "地理", "政治", "体艺", "往届", "身份证号"}
    Public G3FieldMax() As Integer = {0, 0, 160, 40, 160, 40, 120, 100, 100, 100, 100, 100, 100, 0, 0}

    ''' <summary>
    ''' C1_G3MC and C1_G3DM are parallel arrays: the same index gives a stage's name and its code,
    ''' e.g. index 3 pairs 高一 with G01.
    ''' </summary>
    Public C1_G3MC() As String = {"初一", "初二", "初三", "高一", "高二", "高三"}
    Public C1_G3DM() As String = {"C01", "C02", "C03", "G01", "G02", "G03"}

 
    ''' <summary>检查数据源数据表字段是否完整，扩展名"xls，xlsx"</summary>
    ''' <param name="errorInfo">学段无效时，显示错误信息</param>
    ''' <returns>学段有效返回true，否则返回false，errorInfo显示错误信息</returns>
    Public Function CheckDataSource(ByVal dt As DataTable, ByVal C1_G3 As String, ByRef errorInfo As String) As Boolean

        ' Stays Nothing when C1_G3 matches none of the six stage names, and the check below relies
        ' on that.
        Dim fieldnames() As String
        Select Case C1_G3
            Case "初一"
                fieldnames = C1FieldNames
            Case "初二"
                fieldnames = C2FieldNames
            Case "初三"
                fieldnames = C3FieldNames
            Case "高一"
                fieldnames = G1FieldNames
            Case "高二"
                fieldnames = G2FieldNames
            Case "高三"
                fieldnames = G3FieldNames
        End Select
        ' The result depends only on whether the stage name is known, since dt is not read in this
        ' body. errorInfo is set only on failure and is left as the caller passed it on success.
        If fieldnames Is Nothing Then
            errorInfo = "无此学段"
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Upper-cases the code first, so "yw" and "YW" both give 语文. Any unknown code gives "", and a
    ''' Nothing argument throws on ToUpper.
    ''' </summary>
    Public Function FieldName1(ByVal Fid As String) As String
        'ID、XM、YW、YY、SX、WL、HX、SW、LS、DL、ZZ、WJ、TY、SFZH
        Select Case Fid.ToUpper
            Case "ID"
                Return "考号"
            Case "XM"
                Return "姓名"
            Case "YW"
                Return "语文"
            Case "YJ"
                Return "语加"
            Case "SX"
                Return "数学"
            Case "SJ"
                Return "数加"
            Case "YY"
                Return "英语"
            Case "WL"
                Return "物理"
            Case "HX"
                Return "化学"
            Case "SW"
                Return "生物"
            Case "LS"
                Return "历史"
            Case "DL"
                Return "地理"
            Case "ZZ"
                Return "政治"
            Case "WJ"
                Return "往届"
            Case "TY"
                Return "体艺"
            Case "SFZH"
                Return "身份证号"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Reverse of FieldName1, but the match is exact: 语文 gives YW, so the two functions round-trip
    ''' for all 16 pairs. Any other text gives "".
    ''' </summary>
    Public Function FieldName2(ByVal Fid As String) As String
        Select Case Fid
            Case "考号"
                Return "ID"
            Case "姓名"
                Return "XM"
            Case "语文"
                Return "YW"
            Case "语加"
                Return "YJ"
            Case "数学"
                Return "SX"
            Case "数加"
                Return "SJ"
            Case "英语"
                Return "YY"
            Case "物理"
                Return "WL"
            Case "化学"
                Return "HX"
            Case "生物"
                Return "SW"
            Case "历史"
                Return "LS"
            Case "地理"
                Return "DL"
            Case "政治"
                Return "ZZ"
            Case "往届"
                Return "WJ"
            Case "体艺"
                Return "TY"
            Case "身份证号"
                Return "SFZH"
            Case Else
                Return ""
        End Select
    End Function

#Region "获取本机的IP、Mac"
    ''' <summary>
    ''' Builds the result as "IP-MAC" from the first address in each IP-enabled adapter's IPAddress
    ''' array. Every such adapter overwrites the previous one, so the last one enumerated wins. If
    ''' no adapter is IP-enabled, the result is "".
    ''' </summary>
    Public Function getIP_Mac() As String
        Dim result As String = ""
        Dim mc As ManagementClass = New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim moc As ManagementObjectCollection = mc.GetInstances()
        For Each mo As ManagementObject In moc
            If CBool(mo("IPEnabled")) Then
                result = mo("IPAddress")(0).ToString() & "-" &
                  mo("MacAddress").ToString()
            End If
        Next
        Return result
    End Function
#End Region
End Module
