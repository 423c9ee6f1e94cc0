''' <summary>
''' Builds T-SQL text for exam-score statistics, runs it through Init.db.DataTable_Get and returns
''' one DataTable per report, with rows for several levels of an id-prefix hierarchy. Most public
''' Get*Table functions pair a column builder with a wrapper. The builder emits a leading comma, the
''' columns, FROM and a WHERE that later fragments extend with AND. The wrapper adds the 单位 grouping
''' by LEFT(id, n) and an id-prefix filter, and the level selects are joined with UNION. The module
''' field YS_JB picks which prefix lengths appear, and scG2tj supplies the subject-stream filter for
''' several builders. After each query, dmTOmc replaces 单位 codes with names from the dm table in
''' mark_public, so any step that still needs the code in 单位, such as GetQFD, must run before it.
''' </summary>
Module Sql_Command

    ''' <summary>
    ''' Report level read by the Get*Table functions. 本市 gives rows grouped by the first 2, 4 and 6
    ''' id characters within the user's 2-character prefix. 本县 narrows the 4- and 6-character levels
    ''' to the user's 4-character prefix. 本校 adds an 8-character level and narrows the 6- and
    ''' 8-character levels to the full thisUserDWID. Any other value matches no Case, so no selects
    ''' are built. Inside GetYSTable a parameter named ys_jb hides this field, since Visual Basic
    ''' names ignore case.
    ''' </summary>
    Public YS_JB As Integer = Class_Enum.A_Class.YSJB_Val.本市
    '取分数段表
    Public Function GetFsdTable(Points() As Integer, TableName As String, DataBaseName As String, kl As Init.e_kl, ysw As String, wj As Boolean, d1b1c As Boolean) As DataTable
        '参数：要按学校主管部门用户分析的分数段起始值
        Dim Dt As DataTable = Nothing '传递空值，返回时变为数据表
        ' Returns a score-band table: one row per unit at each level chosen by YS_JB, with the
        ' head count, the count within the grade-code bound, the mean total and one A<score>
        ' column per entry of Points. Dt stays Nothing when YS_JB matches no Case.
        Dim st As String = ""

        ' Points needs at least two entries. Ascending values are read as ranks and anything else
        ' as scores, so equal first entries count as scores. mcTofs overwrites the ranks in place,
        ' and because arrays are reference types the caller's array also ends up holding scores,
        ' e.g. {10, 50, 100} becomes the totals of the 10th, 50th and 100th rows.
        If Points(0) < Points(1) Then '检查分数是人数还是名次
            mcTofs(Points, TableName, DataBaseName, kl)
        End If

        ' The band column list is built once and reused by every level, so all levels share the
        ' same thresholds and stream filter.
        Dim PointsSql As String = sc_fsd_sql(Points, TableName, kl, ysw, d1b1c) '分数引导子句
        Select Case YS_JB
            Case Class_Enum.A_Class.YSJB_Val.本市 '2
                ' The two coarser levels always pass True for wj and so keep every row; only the
                ' finest level honours the caller's wj.
                st &= sc_fsd_Sql_ALL(Init.thisUserDWID.Substring(0, 2), PointsSql, 2, True) & " Union " & vbCrLf
                st &= sc_fsd_Sql_ALL(Init.thisUserDWID.Substring(0, 2), PointsSql, 4, True) & " Union " & vbCrLf
                st = st & sc_fsd_Sql_ALL(Init.thisUserDWID.Substring(0, 2), PointsSql, 6, wj)
                ' dmTOmc runs last because it overwrites the 单位 codes with names.
                Dt = Init.db.DataTable_Get(st, DataBaseName)
                dmTOmc(Dt)
            Case Class_Enum.A_Class.YSJB_Val.本县 '4
                ' Example for 本县 with thisUserDWID "123456": the 2-level row covers prefix "12",
                ' while the 4- and 6-level selects are limited to "1234", giving one row for
                ' "1234" plus one row per 6-character group under it.
                st &= sc_fsd_Sql_ALL(Init.thisUserDWID.Substring(0, 2), PointsSql, 2, True) & " Union " & vbCrLf
                st &= sc_fsd_Sql_ALL(Init.thisUserDWID.Substring(0, 4), PointsSql, 4, True) & " Union " & vbCrLf
                st = st & sc_fsd_Sql_ALL(Init.thisUserDWID.Substring(0, 4), PointsSql, 6, wj)
                Dt = Init.db.DataTable_Get(st, DataBaseName)
                dmTOmc(Dt)
            Case Class_Enum.A_Class.YSJB_Val.本校 '6
                st &= sc_fsd_Sql_ALL(Init.thisUserDWID.Substring(0, 2), PointsSql, 2, True) & " Union " & vbCrLf
                st &= sc_fsd_Sql_ALL(Init.thisUserDWID.Substring(0, 4), PointsSql, 4, True) & " Union " & vbCrLf
                ' For 本校 both the 6- and 8-character levels use the caller's wj and the full
                ' thisUserDWID, so the 8-character rows split that unit into its sub-groups.
                st &= sc_fsd_Sql_ALL(Init.thisUserDWID, PointsSql, 6, wj) & " Union " & vbCrLf
                st = st & sc_fsd_Sql_ALL(Init.thisUserDWID, PointsSql, 8, wj)
                Dt = Init.db.DataTable_Get(st, DataBaseName)
                dmTOmc(Dt)
        End Select

        Return Dt
    End Function
    ''' <summary>
    ''' Wraps a column list into one grouped SELECT. subSql must start with a comma and end inside a
    ''' WHERE clause, because this appends "and id like" and the wj filter straight after it. With
    ''' GroupL 4 and subID "12", every id starting with "12" is grouped by its first four
    ''' characters, and id and 单位 both carry that 4-character code.
    ''' </summary>
    Private Function sc_fsd_Sql_ALL(subID As String, subSql As String, GroupL As Integer, wj As Boolean) As String
        '分数段汇总语句

        Dim str As String = "Select 0 as sx, LEFT(id," & GroupL & ") As id,1 as No, LEFT(id," & GroupL & ") As 单位" & vbCrLf
        str = str & subSql
        str = str & " and id like '" & subID & "%'"
        ' When wj is False only rows whose wj is 0 or NULL are kept.
        If wj = False Then
            str = str & " and (wj=0 or wj is null)" & vbCrLf
        End If
        str = str & " Group By LEFT(id," & GroupL & ")"
        Return str
    End Function
    ''' <summary>
    ''' Builds the band columns. Each point p yields Sum(Case When ysw&gt;=p ...) As Ap, so the
    ''' bands are cumulative: points {600, 550} give A600 counting 600 and over and A550 counting
    ''' 550 and over, which includes the A600 students. ysw is inserted as raw SQL text.
    ''' </summary>
    Private Function sc_fsd_sql(points() As Integer, TableName As String, kl As Init.e_kl, ysw As String, d1b1c As Boolean) As String
        '分数段分析sql
        Dim Md As Integer = points.Length
        Dim _and1b1c As String = ""
        ' 4*64+16+8 evaluates to 280, a bound on the sum of the six grade-code columns. With d1b1c
        ' it goes inside each band CASE only, so 人数, B1C1 and 总均 are unaffected.
        If d1b1c Then _and1b1c = " and wla+hxa+swa+lsa+dla+zza<=4*64+16+8" & vbCrLf
        Dim st As String = ",count(*) as 人数,sum(case when  wla+hxa+swa+lsa+dla+zza<=4*64+16+8 then 1 else 0 end ) as B1C1,cast(avg(zf) as decimal(5,1)) as 总均" & vbCrLf
        For i As Integer = 0 To Md - 1
            st = st & String.Format(",Sum(Case When " & ysw & ">={0} {1} Then 1 Else 0 End ) As A{2}", points(i), _and1b1c, points(i)) & vbCrLf
        Next
        ' The where (1=1) gives the AND fragments from scG2tj and from the wrapper a clause to
        ' attach to.
        st = st & String.Format("From {0} where (1=1)", TableName)
        st &= scG2tj(kl)
        Return st
    End Function
    ''' <summary>
    ''' Converts ranks to scores in place. It reads the top max(mc) totals in descending order and
    ''' sets each mc(i) to the score at position mc(i). Ranks past the end of the result take the
    ''' lowest score read; with 60 rows, rank 100 gets row 59. With no rows the array is left
    ''' unchanged. Ranks must be at least 1, since rank 0 would index row -1.
    ''' </summary>
    Private Sub mcTofs(ByRef mc() As Integer, TableName As String, DataBaseName As String, Optional kl As Init.e_kl = Init.e_kl.不分科)
        Dim Md As Integer = mc.Length '加1为表中的段数
        Dim st As String = ""
        Dim Dt As DataTable

        Dim smc As Integer = mc.Max
        st = "select top " & smc & " zf from " & TableName & " WHERE (1=1) "
        '取分科sql

        st &= scG2tj(kl)

        ' Ranks are therefore counted only among rows under thisUserXQID, with the stream filter
        ' but no wj filter. The band counts in GetFsdTable filter by thisUserDWID prefixes
        ' instead.
        st = st & " and id like '" & Init.thisUserXQID & "%'" '如果是校区用户仅使用校区内数据,因为此函数在checkpoints中调用,checkpoints中是本校成绩,否则是全县成绩,而checkpoints中是是本校成绩,反会造成不准.
        st = st & " order by zf desc"
        Dt = Init.db.DataTable_Get(st, DataBaseName)
        Dim n As Integer = Dt.Rows.Count
        For i As Integer = 0 To Md - 1
            If n > 0 Then
                ' The minus one turns the 1-based rank into a row index; IIf evaluates both
                ' arguments, which is harmless here.
                mc(i) = Dt.Rows(IIf(mc(i) <= n, mc(i), n) - 1)(0)
            End If
        Next
    End Sub

    '取结果分析表
    Public Function GetJFTable(xk As String, TableName As String, DataBaseName As String, jmfz As Integer, kl As Init.e_kl, wj As Boolean) As DataTable
        ' Returns the result analysis for one subject with full mark jmfz. The query yields raw
        ' counts, jf_sub turns them into percentages, and GetQFD fills 区分度 using the still-coded
        ' 单位. Only then does dmTOmc swap codes for names, so this call order must stay.
        Dim Dt As DataTable = Nothing
        Dim st As String = ""
        ' From here on xk is the column name returned by Init.FieldName2, and GetQFD receives that
        ' mapped name.
        xk = Init.FieldName2(xk)
        Dim subxk As String = subJFSql(xk, jmfz, TableName, kl)
        Select Case YS_JB
            Case Class_Enum.A_Class.YSJB_Val.本市 '2
                ' Same level layout as GetFsdTable: the coarse levels include every wj value and
                ' the finest honours the caller's wj.
                st &= sc_JF_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 2, True) & " Union " & vbCrLf
                st &= sc_JF_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 4, True) & " Union " & vbCrLf
                st &= sc_JF_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 6, wj)

            Case Class_Enum.A_Class.YSJB_Val.本县 '4
                st &= sc_JF_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 2, True) & " Union " & vbCrLf
                st &= sc_JF_ALL(Init.thisUserDWID.Substring(0, 4), subxk, 4, True) & " Union " & vbCrLf
                st &= sc_JF_ALL(Init.thisUserDWID.Substring(0, 4), subxk, 6, wj)

            Case Class_Enum.A_Class.YSJB_Val.本校 '6
                st &= sc_JF_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 2, True) & " Union " & vbCrLf
                st &= sc_JF_ALL(Init.thisUserDWID.Substring(0, 4), subxk, 4, True) & " Union " & vbCrLf
                st &= sc_JF_ALL(Init.thisUserDWID, subxk, 6, wj) & " Union " & vbCrLf
                st &= sc_JF_ALL(Init.thisUserDWID, subxk, 8, wj)

        End Select
        Dt = Init.db.DataTable_Get(st, DataBaseName)
        jf_sub(Dt, TableName, DataBaseName)
        GetQFD(Dt, TableName, DataBaseName, xk, jmfz, kl)
        dmTOmc(Dt)
        Return Dt
    End Function

    ''' <summary>
    ''' Turns the raw counts in the four rate columns into percentages of 参考数, rounded to two
    ''' decimals. It also sets 参考率 to 参考数 over the number of all rows whose id starts with the row's
    ''' id. Example: 37 excellent out of 120 gives 10000*37/120 = 3083.33, CInt gives 3083, and /100
    ''' gives 30.83.
    ''' </summary>
    Private Sub jf_sub(ByRef dt As DataTable, TableName As String, DataBaseName As String)
        For Each dr As DataRow In dt.Rows
            ' Rows with no positive score skip the division. 优秀率 and 参考率 become DBNull, while 良好率,
            ' 及格率 and 低分率 keep their raw counts.
            If dr("参考数") > 0 Then
                ' This denominator counts every row under the prefix, with no stream, score or wj
                ' filter, unlike 参考数.
                Dim st As String = "select count(*) from " & TableName & " where id like '" & dr("id") & "%'"
                Dim jdt As DataTable
                jdt = Init.db.DataTable_Get(st, DataBaseName)

                dr("优秀率") = CInt(10000 * (dr("优秀率") / dr("参考数"))) / 100
                dr("良好率") = CInt(10000 * (dr("良好率") / dr("参考数"))) / 100
                dr("及格率") = CInt(10000 * (dr("及格率") / dr("参考数"))) / 100
                dr("低分率") = CInt(10000 * (dr("低分率") / dr("参考数"))) / 100
                dr("参考率") = CInt(10000 * (dr("参考数") / jdt.Rows(0)(0))) / 100
            Else
                dr("优秀率") = DBNull.Value
                dr("参考率") = DBNull.Value
            End If

        Next
    End Sub
    '结果分析汇总表sql
    Private Function sc_JF_ALL(subID As String, subSql As String, GroupL As Integer, wj As Boolean) As String

        Dim str As String = "Select 0 as sx, LEFT(id," & GroupL & ") As id,1 as No, LEFT(id," & GroupL & ") As 单位" & vbCrLf
        str = str & subSql
        str = str & " and id like '" & subID & "%'"
        If wj = False Then
            str = str & " and (wj=0 or wj is null)" & vbCrLf
        End If
        str = str & " Group By LEFT(id," & GroupL & ")"
        Return str
    End Function
    ''' <summary>
    ''' Column list for the result analysis, with cut-offs at 85%, 70%, 60% and 40% of jmfz; jmfz
    ''' 150 gives 127.5, 105, 90 and 60. 优秀, 良好 and 及格 use a strict greater-than, so a score of
    ''' exactly 90 out of 150 is not counted as 及格. Scores of 0 are kept out of 参考数, 最低分, 均分, 低分率,
    ''' 难度 and 标准差.
    ''' </summary>
    Private Function subJFSql(xk As String, jmfz As Integer, TableName As String, kl As Init.e_kl) As String
        '结果分析统计量sql
        Dim yxf As Single = jmfz * 0.85
        Dim lhf As Single = jmfz * 0.7
        Dim jgf As Single = jmfz * 0.6
        Dim dff As Single = jmfz * 0.4
        Dim subsql As String = ""
        subsql = subsql & ",count(case when  " & xk & ">0 then 1 end) as 参考数" & vbCrLf
        ' 参考率 and 区分度 are placeholders that jf_sub and GetQFD overwrite row by row.
        subsql = subsql & ",1.0 as 参考率" & vbCrLf
        subsql = subsql & ",max(" & xk & ") as 最高分" & vbCrLf
        subsql = subsql & ",min(case when " & xk & ">0 then " & xk & " end) as 最低分" & vbCrLf
        ' str(...,5,2) returns fixed-width text, so 均分, 难度 and 标准差 reach the DataTable as strings.
        subsql = subsql & ",str(avg(case when " & xk & ">0 then " & xk & " end),5,2) as 均分" & vbCrLf
        ' These rate columns hold counts at this point, multiplied by 1.0 so they are decimals;
        ' jf_sub divides them by 参考数.
        subsql = subsql & ",count(case when " & xk & ">" & yxf & " then 1 end)*1.0 as 优秀率" & vbCrLf
        subsql = subsql & ",count(case when " & xk & ">" & lhf & " then 1 end)*1.0  as 良好率" & vbCrLf
        subsql = subsql & ",count(case when " & xk & ">" & jgf & " then 1 end)*1.0  as 及格率" & vbCrLf
        subsql = subsql & ",count(case when " & xk & "<" & dff & " and " & xk & ">0 then 1 end)*1.0  as 低分率" & vbCrLf
        ' 难度 is the mean positive score over jmfz; a mean of 96 with jmfz 150 gives 0.64.
        subsql = subsql & ",str(avg(case when " & xk & ">0 then " & xk & " end)/" & jmfz & ",5,2) as 难度" & vbCrLf
        subsql = subsql & ",str(stdev(case when " & xk & ">0 then " & xk & " end),5,2) as 标准差 " & vbCrLf
        subsql = subsql & ",0.00 as 区分度" & vbCrLf
        subsql = subsql & " From " & TableName & " where (1=1)"
        subsql = subsql & scG2tj(kl)
        Return subsql
    End Function
    '取结果分析2表
    Public Function GetJF2Table(xk() As String, TableName As String, DataBaseName As String, kl As Init.e_kl, wj As Boolean) As DataTable
        ' Returns, for each subject in xk, the mean positive score per unit at each YS_JB level.
        ' No percentages or 区分度 are added afterwards.
        Dim st As String = ""
        Dim subxk As String = subJF2Sql(xk, TableName, kl)
        Select Case YS_JB
            Case Class_Enum.A_Class.YSJB_Val.本市 '2
                st = st & sc_JF2_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 2, True) & " Union " & vbCrLf
                st = st & sc_JF2_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 4, True) & " Union " & vbCrLf
                st = st & sc_JF2_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 6, wj)

            Case Class_Enum.A_Class.YSJB_Val.本县 '4
                st = st & sc_JF2_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 2, True) & " Union " & vbCrLf
                st = st & sc_JF2_ALL(Init.thisUserDWID.Substring(0, 4), subxk, 4, True) & " Union " & vbCrLf
                st = st & sc_JF2_ALL(Init.thisUserDWID.Substring(0, 4), subxk, 6, wj)

            Case Class_Enum.A_Class.YSJB_Val.本校 '6
                st = st & sc_JF2_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 2, True) & " Union " & vbCrLf
                st = st & sc_JF2_ALL(Init.thisUserDWID.Substring(0, 4), subxk, 4, True) & " Union " & vbCrLf
                st = st & sc_JF2_ALL(Init.thisUserDWID, subxk, 6, wj) & " Union " & vbCrLf
                st = st & sc_JF2_ALL(Init.thisUserDWID, subxk, 8, wj)
        End Select
        GetJF2Table = Init.db.DataTable_Get(st, DataBaseName)
        dmTOmc(GetJF2Table)
    End Function
    '结果分析2汇总表sql
    Private Function sc_JF2_ALL(subID As String, subSql As String, GroupL As Integer, wj As Boolean) As String

        Dim str As String = "Select 0 as sx, LEFT(id," & GroupL & ") As id,1 as No, LEFT(id," & GroupL & ") As 单位" & vbCrLf
        str = str & subSql
        str = str & " and id like '" & subID & "%'"

        If wj = False Then
            str = str & " and (wj=0 or wj is null)" & vbCrLf
        End If
        str = str & " Group By LEFT(id," & GroupL & ")"
        Return str
    End Function
    ''' <summary>
    ''' One column per subject: the sum over the count of positive scores. Zeros add nothing to the
    ''' sum and are left out of the count. nullif turns a zero count into NULL, so a unit without
    ''' takers gets NULL instead of a divide-by-zero error. The alias keeps the name as passed in
    ''' xk, while the expression uses the Init.FieldName2 result.
    ''' </summary>
    Private Function subJF2Sql(xk() As String, TableName As String, kl As Init.e_kl) As String
        Dim subsql As String = ""
        For i As Integer = 0 To xk.Length - 1
            Dim subas As String = Init.FieldName2(xk(i))
            subsql = subsql & ",str(sum(" & subas & ")/nullif(count(case when  " & subas & ">0 then 1 end),0),5,2) as " & xk(i) & vbCrLf
        Next
        subsql = subsql & " from " & TableName & " where (1=1)" & vbCrLf
        subsql = subsql & scG2tj(kl)
        Return subsql
    End Function
    ''' <summary>
    ''' Fills 区分度 row by row. The minimum of the top 50 percent of positive scores under the row's
    ''' 单位 prefix becomes the split point fz. The mean of scores at or above fz minus the mean of
    ''' positive scores below it is then scaled as 2*diff/jmfz. Example: upper mean 110, lower mean
    ''' 80 and jmfz 150 give 200*30/150 = 40, stored as 0.40.
    ''' </summary>
    Private Sub GetQFD(ByRef dt As DataTable, tableName As String, dataBaseName As String, xk As String, jmfz As Integer, Optional kl As Init.e_kl = Init.e_kl.不分科)
        If dt Is Nothing Then Exit Sub
        For Each dr As DataRow In dt.Rows
            Dim fz As Single
            Dim subDM As String = dr("单位").ToString.Trim
            Dim stsql As String = ""
            stsql = "select min(a.tmp) from ("
            stsql = stsql & "select TOP 50 PERCENT " & xk & " as tmp from " & tableName & " where id like '" & subDM & "%' and " & xk & ">0 "
            ' The stream filter here is written out directly rather than taken from scG2tj, so
            ' Init.G2 does not change it, and no wj filter is applied.
            If kl = Init.e_kl.文科 Then
                stsql = stsql & " and ls>0 and ty=0 " & vbCrLf
            ElseIf kl = Init.e_kl.理科 Then
                stsql = stsql & " and wl>0 and ty=0 " & vbCrLf
            ElseIf kl = Init.e_kl.体艺 Then
                stsql = stsql & " and ty=1" & vbCrLf
            End If

            stsql = stsql & " and id like '" & Init.thisUserXQID & "%'" '如果是校区用户仅使用校区内数据,因为此函数在checkpoints中调用,checkpoints中是本校成绩,否则是全县成绩,而checkpoints(本系列中是jputchecks)中是是本校成绩,反会造成不准.
            stsql = stsql & "order by " & xk & " desc) as a"
            Dim qdt As DataTable = Init.db.DataTable_Get(stsql, dataBaseName)
            ' A missing result ends the whole loop, leaving later rows at 0.00. A NULL minimum or
            ' a zero split point skips only this row.
            If qdt Is Nothing Then Exit Sub

            If qdt.Rows(0)(0) Is DBNull.Value Then Continue For
            fz = qdt.Rows(0)(0)
            If fz = 0 Then Continue For
            ' avg ignores the NULLs that the CASE yields, so each mean covers only its own side of
            ' fz. When every positive score equals fz, the lower mean is NULL, the difference is
            ' NULL and the row is skipped below.
            stsql = "select avg(case when " & xk & ">=" & fz & " then " & xk & " end) -avg(case when " & xk & "<" & fz & " and " & xk & ">0 then " & xk & " end) from " & tableName & " where id like '" & subDM & "%'"
            If kl = Init.e_kl.文科 Then
                stsql = stsql & " and ls>0 and ty=0" & vbCrLf
            ElseIf kl = Init.e_kl.理科 Then
                stsql = stsql & " and wl>0 and ty=0 " & vbCrLf
            ElseIf kl = Init.e_kl.体艺 Then
                stsql = stsql & " and ty=1" & vbCrLf
            End If
            stsql = stsql & " and id like '" & Init.thisUserXQID & "%'" '如果是校区用户仅使用校区内数据,因为此函数在checkpoints中调用,checkpoints中是本校成绩,否则是全县成绩,而checkpoints中是是本校成绩,反会造成不准.
            Dim ob As Object = Init.db.DataTable_Get(stsql, dataBaseName).Rows(0)(0)
            If ob Is DBNull.Value Then Continue For
            ' 200 * diff / jmfz, rounded by CInt and divided by 100, keeps two decimals.
            dr("区分度") = CInt(200 * ob / jmfz) / 100
        Next
    End Sub
    ''' <summary>
    ''' Reports counts and percentages of grade codes for one subject. The name is mapped by
    ''' Init.FieldName2 and suffixed with A to reach its grade-code column.
    ''' </summary>
    Public Function GetABCTable(xk As String, TableName As String, DataBaseName As String, wj As Boolean) As DataTable
        Dim st As String = ""
        xk = Init.FieldName2(xk) & "A"
        Dim subxk As String = subABC1Sql(xk, TableName)
        Select Case YS_JB
            Case Class_Enum.A_Class.YSJB_Val.本市 '2
                st &= sc_ABC1_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 2, True) & " Union " & vbCrLf
                st &= sc_ABC1_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 4, True) & " Union " & vbCrLf
                st &= sc_ABC1_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 6, wj)

            Case Class_Enum.A_Class.YSJB_Val.本县 '4
                st &= sc_ABC1_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 2, True) & " Union " & vbCrLf
                st &= sc_ABC1_ALL(Init.thisUserDWID.Substring(0, 4), subxk, 4, True) & " Union " & vbCrLf
                st &= sc_ABC1_ALL(Init.thisUserDWID.Substring(0, 4), subxk, 6, wj)

            Case Class_Enum.A_Class.YSJB_Val.本校 '6
                st &= sc_ABC1_ALL(Init.thisUserDWID.Substring(0, 2), subxk, 2, True) & " Union " & vbCrLf
                st &= sc_ABC1_ALL(Init.thisUserDWID.Substring(0, 4), subxk, 4, True) & " Union " & vbCrLf
                st &= sc_ABC1_ALL(Init.thisUserDWID, subxk, 6, wj) & " Union " & vbCrLf
                st &= sc_ABC1_ALL(Init.thisUserDWID, subxk, 8, wj)

        End Select
        GetABCTable = Init.db.DataTable_Get(st, DataBaseName)
        dmTOmc(GetABCTable)
    End Function
    '结果分析1 ABC 汇总表sql
    Private Function sc_ABC1_ALL(subID As String, subSql As String, GroupL As Integer, wj As Boolean) As String

        ' Unlike the score-band wrapper, this select has no id column, only 单位, which dmTOmc later
        ' renames.
        Dim str As String = "Select 0 as sx, 1 as No, LEFT(id," & GroupL & ") As 单位" & vbCrLf
        str = str & subSql
        str = str & " and id like '" & subID & "%'"
        If wj = False Then
            str = str & " and (wj=0 or wj is null)" & vbCrLf
        End If
        str = str & " Group By LEFT(id," & GroupL & ")"

        Return str
    End Function
    '结果分析ABC统计语句
    Private Function subABC1Sql(xk As String, TableName As String) As String
        ' The thresholds are cumulative over codes that GetYSTable maps as 1, 2, 4, 8, 16, 32 to
        ' A+, A, B+, B, C, D, so <=4 counts A+, A and B+ together. 选科率 is taken over count(*) of
        ' the unit and the other rates over 选科. No stream filter is added, only where (1=1).
        Dim subsql As String = ""
        ' sum(case ... then 1 end) gives NULL rather than 0 when no row matches, so a unit with no
        ' takers gets NULL rates instead of a divide-by-zero error.
        subsql = subsql & ",sum(case when " & xk & "<=32 then 1 end) as 选科" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "<=32 then 1 end)/count(*),5,2) as 选科率" & vbCrLf
        subsql = subsql & ",sum(case when " & xk & "=1 then 1 end) as AP" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "=1 then 1 end)/sum(case when " & xk & "<=32 then 1 end),5,2) as 达AP率" & vbCrLf
        subsql = subsql & ",sum(case when " & xk & "<=2 then 1 end) as A" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "<=2 then 1 end)/sum(case when " & xk & "<=32 then 1 end),5,2) as 达A率" & vbCrLf
        subsql = subsql & ",sum(case when " & xk & "<=4 then 1 end) as BP" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "<=4 then 1 end)/sum(case when " & xk & "<=32 then 1 end),5,2) as 达BP率" & vbCrLf
        subsql = subsql & ",sum(case when " & xk & "<=8 then 1 end) as B" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "<=8 then 1 end)/sum(case when " & xk & "<=32 then 1 end),5,2) as 达B率" & vbCrLf
        subsql = subsql & ",sum(case when " & xk & "<=16 then 1 end) as C" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "<=16 then 1 end)/sum(case when " & xk & "<=32 then 1 end),5,2) as 达C率" & vbCrLf
        subsql = subsql & " From " & TableName & " where (1=1)"
        Return subsql
    End Function

    '取结果分析2ABC表
    Public Function Get2ABCTable(XK As String, TableName As String, DataBaseName As String, wj As Boolean) As DataTable
        ' Same level layout using subABC2Sql. XK is used exactly as given, without Init.FieldName2
        ' or the A suffix.
        Dim st As String = ""
        Dim subC2 As String = subABC2Sql(XK, TableName)
        Select Case YS_JB
            Case Class_Enum.A_Class.YSJB_Val.本市 '2
                st &= sc_ABC2_ALL(Init.thisUserDWID.Substring(0, 2), subC2, 2, True) & " Union " & vbCrLf
                st &= sc_ABC2_ALL(Init.thisUserDWID.Substring(0, 2), subC2, 4, True) & " Union " & vbCrLf
                st &= sc_ABC2_ALL(Init.thisUserDWID.Substring(0, 2), subC2, 6, wj)

            Case Class_Enum.A_Class.YSJB_Val.本县 '4
                st &= sc_ABC2_ALL(Init.thisUserDWID.Substring(0, 2), subC2, 2, True) & " Union " & vbCrLf
                st &= sc_ABC2_ALL(Init.thisUserDWID.Substring(0, 4), subC2, 4, True) & " Union " & vbCrLf
                st &= sc_ABC2_ALL(Init.thisUserDWID.Substring(0, 4), subC2, 6, wj)

            Case Class_Enum.A_Class.YSJB_Val.本校 '6
                st &= sc_ABC2_ALL(Init.thisUserDWID.Substring(0, 2), subC2, 2, True) & " Union " & vbCrLf
                st &= sc_ABC2_ALL(Init.thisUserDWID.Substring(0, 4), subC2, 4, True) & " Union " & vbCrLf
                st &= sc_ABC2_ALL(Init.thisUserDWID, subC2, 6, wj) & " Union " & vbCrLf
                st &= sc_ABC2_ALL(Init.thisUserDWID, subC2, 8, wj)

        End Select
        Dim Dt As DataTable
        Dt = Init.db.DataTable_Get(st, DataBaseName)
        dmTOmc(Dt)
        Return Dt

    End Function
    '结果分析2 ABC数据汇总
    Private Function sc_ABC2_ALL(subID As String, subSql As String, GroupL As Integer, wj As Boolean) As String

        ' subABC2Sql ends its text with a bare where, so this wrapper appends "id like" without a
        ' leading and; the two must stay paired.
        Dim str As String = "Select 0 as sx, 1 as No, LEFT(id," & GroupL & ") As 单位" & vbCrLf
        str = str & subSql
        str = str & " id like '" & subID & "%'"
        If wj = False Then
            str = str & " and (wj=0 or wj is null)" & vbCrLf
        End If
        str = str & " Group By LEFT(id," & GroupL & ")"

        Return str
    End Function
    '结果分析ABC统计语句
    Private Function subABC2Sql(xk As String, TableName As String) As String
        ' On this scale 64 marks a chosen subject and the cumulative steps are 2, 4, 8, 16 and 32.
        ' 恰1B1C counts rows whose code is exactly 24. All rates are over 选科 except 选科率, which is
        ' over count(*).
        Dim subsql As String = ""
        subsql = subsql & ",sum(case when " & xk & "<=64 then 1 end) as 选科" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "<=64 then 1 end)/count(*),5,2) as 选科率" & vbCrLf
        subsql = subsql & ",sum(case when " & xk & "=2 then 1 end) as A加" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "=2 then 1 end)/(sum(case when " & xk & "<=64 then 1 end)),5,2) as A加率" & vbCrLf
        subsql = subsql & ",sum(case when " & xk & "<=4 then 1 end) as 达A" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "<=4 then 1 end)/sum(case when " & xk & "<=64 then 1 end),5,2) as 达A率" & vbCrLf
        subsql = subsql & ",sum(case when " & xk & "<=8 then 1 end) as 达B加" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "<=8 then 1 end)/sum(case when " & xk & "<=64 then 1 end),5,2) as 达BP率" & vbCrLf
        subsql = subsql & ",sum(case when " & xk & "<=16 then 1 end) as 达B" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "<=16 then 1 end)/sum(case when " & xk & "<=64 then 1 end),5,2) as 达B率" & vbCrLf
        subsql = subsql & ",sum(case when " & xk & "<=32 then 1 end) as 达C" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "<=32 then 1 end)/sum(case when " & xk & "<=64 then 1 end),5,2) as 达C率" & vbCrLf
        subsql = subsql & ",sum(case when " & xk & "=24 then 1 end) as 恰1B1C" & vbCrLf
        subsql = subsql & ",str(100.0*sum(case when " & xk & "=24 then 1 end)/sum(case when " & xk & "<=64 then 1 end),5,2) as 恰1B1C率" & vbCrLf
        ' The text ends with where and no condition; sc_ABC2_ALL supplies the first predicate.
        subsql = subsql & " From " & TableName & " where "
        Return subsql
    End Function
    ''' <summary>
    ''' For each subject, counts takers (score above 0) and scores of 90 or more, using one fixed
    ''' builder per YS_JB level. The sx values 0, 10, 50 and 100 tag the levels, though dmTOmc may
    ''' overwrite sx for any 单位 found in the dm table.
    ''' </summary>
    Public Function Get1ATable(TableName As String, DataBaseName As String) As DataTable
        Dim st As String = ""
        Select Case YS_JB
            Case Class_Enum.A_Class.YSJB_Val.本市 '2
                st = sc_1A_Sql_ALL(TableName)
            Case Class_Enum.A_Class.YSJB_Val.本县 '4
                st = sc_1A_Sql_XQ(TableName)
            Case Class_Enum.A_Class.YSJB_Val.本校 '6
                st = sc_1A_Sql_XX(TableName)

        End Select
        Dim Dt As DataTable
        Dt = Init.db.DataTable_Get(st, DataBaseName)
        dmTOmc(Dt)
        Return Dt
    End Function
    ''' <summary>
    ''' For 本市, within ids under thisUserXQID: one total row for thisUserXQID (sx 0), one row per
    ''' 4-character group (sx 10), and one per 6-character group without wj rows (sx 50). The total
    ''' row needs no Group By because its id and 单位 are constants.
    ''' </summary>
    Private Function sc_1A_Sql_ALL(TableName As String) As String
        Dim st As String = ""
        st = st & String.Format("Select 0 as sx,1 as No, '" & Init.thisUserXQID & "' As ID, '" & Init.thisUserXQID & "' As 单位") & vbCrLf
        st = st & sub1ASql()
        st = st & String.Format("From {0} ", TableName)
        st = st & " where id like '" & Init.thisUserXQID & "%'"
        st = st & "Union --并" & vbCrLf
        st = st & String.Format("Select 10 as sx,1 as No, left(id,4) As id, left(id,4) As 单位") & vbCrLf
        st = st & sub1ASql()
        st = st & String.Format("From {0} ", TableName)
        st = st & " where id like '" & Init.thisUserXQID & "%'"
        st = st & "Group By Left(id,4)" & vbCrLf

        st = st & "Union --并" & vbCrLf
        st = st & String.Format("Select 50 as sx,1 as No, left(id,6) As id, left(id,6) As 单位")
        st = st & vbCrLf & sub1ASql()
        st = st & String.Format("From {0} where (wj=0 or wj is null) ", TableName)
        st = st & " and id like '" & Init.thisUserXQID & "%'"
        st = st & "Group By Left(id,6)" & vbCrLf

        Return st
    End Function
    ''' <summary>
    ''' For 本县: the XQID total, then a single row for all of thisUserDWID (sx 10), then its
    ''' 6-character groups without wj rows (sx 50). Every part also keeps the XQID prefix filter.
    ''' </summary>
    Private Function sc_1A_Sql_XQ(TableName As String) As String
        Dim st As String = ""
        st = st & String.Format("Select 0 as sx,1 as No, '" & Init.thisUserXQID & "' As id, '" & Init.thisUserXQID & "' As 单位") & vbCrLf
        st = st & sub1ASql()
        st = st & String.Format("From {0} ", TableName)
        st = st & " where id like '" & Init.thisUserXQID & "%'"
        st = st & "Union --并" & vbCrLf
        st = st & String.Format("Select 10 as sx,1 as No, '" & Init.thisUserDWID & "' As id, '" & Init.thisUserDWID & "' As 单位") & vbCrLf
        st = st & sub1ASql()
        st = st & String.Format("From {0} where id like '{1}%'", TableName, Init.thisUserDWID)
        st = st & " and id like '" & Init.thisUserXQID & "%'"
        st = st & "Union --并" & vbCrLf
        st = st & String.Format("Select 50 as sx,1 as No, left(id,6) As id, left(id,6) As 单位")
        st = st & vbCrLf & sub1ASql()
        st = st & String.Format("From {0} where (id like '{1}%') and (wj=0 or wj is null) ", TableName, Init.thisUserDWID)
        st = st & " and id like '" & Init.thisUserXQID & "%'"
        st = st & "Group By Left(id,6)" & vbCrLf
        Return st
    End Function
    ''' <summary>
    ''' For 本校: totals for XQID and for the first four characters of thisUserDWID, then thisUserDWID
    ''' without wj rows (sx 50). Last comes one row per class code of Init.BJDMLen characters, also
    ''' without wj rows (sx 100).
    ''' </summary>
    Private Function sc_1A_Sql_XX(TableName As String) As String
        Dim st As String = ""
        st = st & String.Format("Select 0 as sx,1 as No, '" & Init.thisUserXQID & "' As id, '" & Init.thisUserXQID & "' As 单位") & vbCrLf
        st = st & sub1ASql()
        st = st & String.Format("From {0} ", TableName)
        st = st & " where id like '" & Init.thisUserXQID & "%'"
        st = st & " Union --并" & vbCrLf

        st = st & String.Format("Select 10 as sx,1 as No, '" & Init.thisUserDWID.Substring(0, 4) & "' As id, '" & Init.thisUserDWID.Substring(0, 4) & "' As 单位") & vbCrLf
        st = st & sub1ASql()
        st = st & String.Format("From {0} where  id like '{1}%'", TableName, Init.thisUserDWID.Substring(0, 4))
        st = st & " and id like '" & Init.thisUserXQID & "%'"
        st = st & " Union --并" & vbCrLf

        st = st & String.Format("Select 50 as sx,1 as No, '" & Init.thisUserDWID & "' As id, '" & Init.thisUserDWID & "' As 单位") & vbCrLf
        st = st & sub1ASql()
        st = st & String.Format("From {0} where (id like '{1}%') and (wj=0 or wj is null) ", TableName, Init.thisUserDWID)
        st = st & " and id like '" & Init.thisUserXQID & "%'"
        st = st & " Union --并" & vbCrLf

        st = st & String.Format("Select 100 as sx,1 as No, left(id," & Init.BJDMLen & ") As id, left(id," & Init.BJDMLen & ") As 单位")
        st = st & vbCrLf & sub1ASql()
        st = st & String.Format("From {0} where (id like '{1}%') and (wj=0 or wj is null) ", TableName, Init.thisUserDWID)
        st = st & " and id like '" & Init.thisUserXQID & "%'"
        st = st & "Group By Left(id," & Init.BJDMLen & ")" & vbCrLf
        Return st
    End Function
    ''' <summary>
    ''' Twelve columns: a taker count and a count of scores at 90 or more for each of wl, hx, sw,
    ''' ls, dl and zz. The 90 is a fixed score, not a share of a full mark.
    ''' </summary>
    Private Function sub1ASql() As String
        Dim substr As String = ""
        substr = substr & ",sum(case when wl>0 then 1 else 0  end) as 物人数" & vbCrLf
        substr = substr & ",sum(case when wl>=90 then 1 else 0  end) as 物A" & vbCrLf
        substr = substr & ",sum(case when hx>0 then 1 else 0  end) as 化人数" & vbCrLf
        substr = substr & ",sum(case when hx>=90 then 1 else 0  end) as 化A" & vbCrLf
        substr = substr & ",sum(case when sw>0 then 1 else 0  end) as 生人数" & vbCrLf
        substr = substr & ",sum(case when sw>=90 then 1 else 0  end) as 生A" & vbCrLf
        substr = substr & ",sum(case when ls>0 then 1 else 0  end) as 史人数" & vbCrLf
        substr = substr & ",sum(case when ls>=90 then 1 else 0  end) as 历A" & vbCrLf
        substr = substr & ",sum(case when dl>0 then 1 else 0  end) as 地人数" & vbCrLf
        substr = substr & ",sum(case when dl>=90 then 1 else 0  end) as 地A" & vbCrLf
        substr = substr & ",sum(case when zz>0 then 1 else 0  end) as 政人数" & vbCrLf
        substr = substr & ",sum(case when zz>=90 then 1 else 0  end) as 政A" & vbCrLf
        sub1ASql = substr
    End Function

    ''' <summary>
    ''' Same level layout and sx tags as Get1ATable, with columns from sub4ASql counting in how many
    ''' of the six subjects each student reached 90.
    ''' </summary>
    Public Function Get4ATable(TableName As String, DataBaseName As String) As DataTable
        Dim st As String = ""
        Select Case YS_JB
            Case Class_Enum.A_Class.YSJB_Val.本市 '2
                st = sc_4A_Sql_ALL(TableName)
            Case Class_Enum.A_Class.YSJB_Val.本县 '4
                st = sc_4A_Sql_XQ(TableName)
            Case Class_Enum.A_Class.YSJB_Val.本校 '6
                st = sc_4A_Sql_XX(TableName)
        End Select
        Dim Dt As DataTable
        Dt = Init.db.DataTable_Get(st, DataBaseName)
        dmTOmc(Dt)
        Return Dt
    End Function
    ''' <summary>
    ''' Mirrors sc_1A_Sql_ALL, using the sub4ASql columns.
    ''' </summary>
    Private Function sc_4A_Sql_ALL(TableName As String) As String
        Dim st As String = ""
        st = st & String.Format("Select 0 as sx,1 as No, '" & Init.thisUserXQID & "' As ID, '" & Init.thisUserXQID & "' As 单位") & vbCrLf
        st = st & sub4ASql()
        st = st & String.Format("From {0} ", TableName)
        st = st & " where id like '" & Init.thisUserXQID & "%'"
        st = st & "Union --并" & vbCrLf
        st = st & String.Format("Select 10 as sx,1 as No, left(id,4) As id, left(id,4) As 单位") & vbCrLf
        st = st & sub4ASql()
        st = st & String.Format("From {0} ", TableName)
        st = st & " where id like '" & Init.thisUserXQID & "%'"
        st = st & "Group By Left(id,4)" & vbCrLf

        st = st & "Union --并" & vbCrLf
        st = st & String.Format("Select 50 as sx,1 as No, left(id,6) As id, left(id,6) As 单位")
        st = st & vbCrLf & sub4ASql()
        st = st & String.Format("From {0} where (wj=0 or wj is null) ", TableName)
        st = st & " and id like '" & Init.thisUserXQID & "%'"
        st = st & "Group By Left(id,6)" & vbCrLf

        Return st
    End Function
    ''' <summary>
    ''' Mirrors sc_1A_Sql_XQ, using the sub4ASql columns.
    ''' </summary>
    Private Function sc_4A_Sql_XQ(TableName As String) As String
        Dim st As String = ""
        st = st & String.Format("Select 0 as sx,1 as No, '" & Init.thisUserXQID & "' As id, '" & Init.thisUserXQID & "' As 单位") & vbCrLf
        st = st & sub4ASql()
        st = st & String.Format("From {0} ", TableName)
        st = st & " where id like '" & Init.thisUserXQID & "%'"
        st = st & "Union --并" & vbCrLf
        st = st & String.Format("Select 10 as sx,1 as No, '" & Init.thisUserDWID & "' As id, '" & Init.thisUserDWID & "' As 单位") & vbCrLf
        st = st & sub4ASql()
        st = st & String.Format("From {0} where id like '{1}%'", TableName, Init.thisUserDWID)
        st = st & " and id like '" & Init.thisUserXQID & "%'"
        st = st & "Union --并" & vbCrLf
        st = st & String.Format("Select 50 as sx,1 as No, left(id,6) As id, left(id,6) As 单位")
        st = st & vbCrLf & sub4ASql()
        st = st & String.Format("From {0} where (id like '{1}%') and (wj=0 or wj is null) ", TableName, Init.thisUserDWID)
        st = st & " and id like '" & Init.thisUserXQID & "%'"
        st = st & "Group By Left(id,6)" & vbCrLf
        Return st
    End Function
    ''' <summary>
    ''' Mirrors sc_1A_Sql_XX, using the sub4ASql columns.
    ''' </summary>
    Private Function sc_4A_Sql_XX(TableName As String) As String
        Dim st As String = ""
        st = st & String.Format("Select 0 as sx,1 as No, '" & Init.thisUserXQID & "' As id, '" & Init.thisUserXQID & "' As 单位") & vbCrLf
        st = st & sub4ASql()
        st = st & String.Format("From {0} ", TableName)
        st = st & " where id like '" & Init.thisUserXQID & "%'"

        st = st & " Union --并" & vbCrLf
        st = st & String.Format("Select 10 as sx,1 as No, '" & Init.thisUserDWID.Substring(0, 4) & "' As id, '" & Init.thisUserDWID.Substring(0, 4) & "' As 单位") & vbCrLf
        st = st & sub4ASql()
        st = st & String.Format("From {0} where  id like '{1}%'", TableName, Init.thisUserDWID.Substring(0, 4))
        st = st & " and id like '" & Init.thisUserXQID & "%'"

        st = st & " Union --并" & vbCrLf
        st = st & String.Format("Select 50 as sx,1 as No, '" & Init.thisUserDWID & "' As id, '" & Init.thisUserDWID & "' As 单位") & vbCrLf
        st = st & sub4ASql()
        st = st & String.Format("From {0} where (id like '{1}%') and (wj=0 or wj is null) ", TableName, Init.thisUserDWID)
        st = st & " and id like '" & Init.thisUserXQID & "%'"

        st = st & " Union --并" & vbCrLf
        st = st & String.Format("Select 100 as sx,1 as No, left(id," & Init.BJDMLen & ") As id, left(id," & Init.BJDMLen & ") As 单位") & vbCrLf
        st = st & sub4ASql()
        st = st & String.Format("From {0} where (id like '{1}%') and (wj=0 or wj is null) ", TableName, Init.thisUserDWID)
        st = st & " and id like '" & Init.thisUserXQID & "%'"
        st = st & "Group By Left(id," & Init.BJDMLen & ")" & vbCrLf
        Return st
    End Function
    ''' <summary>
    ''' c1 adds 1 for each subject at 90 or more, giving 0 to 6 per student, with NULL scores
    ''' falling to the else 0. The columns are cumulative: a student with four such subjects counts
    ''' in 达4A, 达3A, 达2A and 达1A but not in 达5A. Because 无A uses =0, 达1A plus 无A equals the head
    ''' count.
    ''' </summary>
    Private Function sub4ASql() As String
        Dim substr As String = ""
        Dim c1 As String = "(case when wl>=90 then 1 else 0 end)"
        c1 = c1 & "+(case when hx>=90 then 1 else 0  end)"
        c1 = c1 & "+(case when sw>=90 then 1 else 0  end)"
        c1 = c1 & "+(case when ls>=90 then 1 else 0  end)"
        c1 = c1 & "+(case when dl>=90 then 1 else 0  end)"
        c1 = c1 & "+(case when zz>=90 then 1 else 0  end)"

        substr = substr & ",sum(case when (" & c1 & ")=6  then 1 else 0  end) as 达6A" & vbCrLf
        substr = substr & ",sum(case when (" & c1 & ")>=5  then 1 else 0  end) as 达5A" & vbCrLf
        substr = substr & ",sum(case when (" & c1 & ")>=4  then 1 else 0  end) as 达4A" & vbCrLf
        substr = substr & ",sum(case when (" & c1 & ")>=3  then 1 else 0  end) as 达3A" & vbCrLf
        substr = substr & ",sum(case when (" & c1 & ")>=2  then 1 else 0  end) as 达2A" & vbCrLf
        substr = substr & ",sum(case when (" & c1 & ")>=1  then 1 else 0  end) as 达1A" & vbCrLf
        substr = substr & ",sum(case when (" & c1 & ")=0  then 1 else 0  end) as 无A" & vbCrLf

        sub4ASql = substr
    End Function

    ''' <summary>
    ''' Counts students at or above the score lines hxf1 and hxf2, those that also meet the
    ''' grade-code bound, and those within byf below hxf2, per unit at each YS_JB level.
    ''' </summary>
    Public Function Get6Table(hxf1 As Integer, hxf2 As Integer, byf As Integer, TableName As String, DataBaseName As String, kl As Init.e_kl, wj As Boolean) As DataTable
        Dim st As String = ""
        Dim sub6 As String = sub6sql(hxf1, hxf2, byf, kl, TableName)
        Select Case YS_JB
            Case Class_Enum.A_Class.YSJB_Val.本市 '2
                st = st & sc_6_Sql_ALL(Init.thisUserDWID.Substring(0, 2), sub6, 2, True) & " Union " & vbCrLf
                st = st & sc_6_Sql_ALL(Init.thisUserDWID.Substring(0, 2), sub6, 4, True) & " Union " & vbCrLf
                st = st & sc_6_Sql_ALL(Init.thisUserDWID.Substring(0, 2), sub6, 6, wj)
            Case Class_Enum.A_Class.YSJB_Val.本县 '4
                st = st & sc_6_Sql_ALL(Init.thisUserDWID.Substring(0, 2), sub6, 2, True) & " Union " & vbCrLf
                st = st & sc_6_Sql_ALL(Init.thisUserDWID.Substring(0, 4), sub6, 4, True) & " Union " & vbCrLf
                st = st & sc_6_Sql_ALL(Init.thisUserDWID.Substring(0, 4), sub6, 6, wj)
            Case Class_Enum.A_Class.YSJB_Val.本校 '6
                st = st & sc_6_Sql_ALL(Init.thisUserDWID.Substring(0, 2), sub6, 2, True) & " Union " & vbCrLf
                st = st & sc_6_Sql_ALL(Init.thisUserDWID.Substring(0, 4), sub6, 4, True) & " Union " & vbCrLf
                st = st & sc_6_Sql_ALL(Init.thisUserDWID, sub6, 6, wj) & " Union " & vbCrLf
                st = st & sc_6_Sql_ALL(Init.thisUserDWID, sub6, 8, wj)
        End Select
        Dim Dt As DataTable
        Dt = Init.db.DataTable_Get(st, DataBaseName)
        dmTOmc(Dt)
        Return Dt
    End Function
    ''' <summary>
    ''' Same wrapper shape as sc_fsd_Sql_ALL; the code column is named ID.
    ''' </summary>
    Private Function sc_6_Sql_ALL(subID As String, subSql As String, GroupL As Integer, wj As Boolean) As String
        Dim str As String = "Select 0 as sx, 1 as No, LEFT(id," & GroupL & ") As ID, LEFT(id," & GroupL & ") As 单位" & vbCrLf
        str = str & subSql
        str = str & " and id like '" & subID & "%'"
        If wj = False Then
            str = str & " and (wj=0 or wj is null)" & vbCrLf
        End If
        str = str & " Group By LEFT(id," & GroupL & ")"
        Return str
    End Function
    ''' <summary>
    ''' Both 4*64+16+8 and 4*64+8+16 evaluate to 280. 边缘生 takes zf in [hxf2 - byf, hxf2) within the
    ''' bound, so hxf2 450 and byf 20 count totals from 430 up to just under 450. Sums without an
    ''' else give NULL, not 0, for a unit with no match. The stream filter is written inline, so
    ''' Init.G2 does not affect it.
    ''' </summary>
    Private Function sub6sql(hxf1 As Integer, hxf2 As Integer, byf As Integer, kl As Init.e_kl, TableName As String)
        Dim substr As String = ""
        substr = substr & String.Format(",sum(case when zf>={0} then 1 end) as 一本达线", hxf1) & vbCrLf
        substr = substr & String.Format(",sum(case when zf>={0} and wla+hxa+swa+lsa+dla+zza<=4*64+16+8 then 1 end) as 一本双达", hxf1) & vbCrLf
        substr = substr & String.Format(",sum(case when zf>={0} then 1 end) as 二本达线", hxf2) & vbCrLf
        substr = substr & String.Format(",sum(case when zf>={0} and wla+hxa+swa+lsa+dla+zza<=4*64+16+8 then 1 end) as 二本双达", hxf2) & vbCrLf
        substr = substr & String.Format(",sum(case when wla+hxa+swa+lsa+dla+zza<=4*64+8+16 then 1 end) as 选科达1B1C") & vbCrLf
        substr = substr & String.Format(",sum(case when zf<{0} and zf>={1} and wla+hxa+swa+lsa+dla+zza<=4*64+16+8 then 1 end) as 边缘生", hxf2, hxf2 - byf) & vbCrLf
        substr = substr & " from " & TableName & " where (1=1)" & vbCrLf
        If kl = Init.e_kl.文科 Then
            substr = substr & " and ls>0 and ty=0" & vbCrLf
        End If

        If kl = Init.e_kl.理科 Then
            substr = substr & " and wl>0 and ty=0 " & vbCrLf
        End If
        If kl = Init.e_kl.体艺 Then
            substr = substr & " and ty=1 " & vbCrLf
        End If
        If kl = Init.e_kl.不分科 Then
            substr = substr & " and 1=1 " & vbCrLf
        End If

        sub6sql = substr
    End Function
    ''' <summary>
    ''' Lists the top yss students by zf, which is a column or expression, within the first ys_jb
    ''' characters of thisUserDWID. GroupDT receives the head count of the same students per group.
    ''' Returns Nothing and leaves GroupDT untouched when no cut-off can be read.
    ''' </summary>
    Public Function GetYSTable(ByRef GroupDT As DataTable, yss As Integer, TableName As String, DataBaseName As String, ys_jb As Integer, kl As Init.e_kl, zf As String, wj As Boolean) As DataTable
        ' When wj is False this requires wj=0, so rows with NULL wj are left out, unlike the (wj=0
        ' or wj is null) used elsewhere. The 理科 and 文科 cases replace this condition, and 体艺 drops
        ' the wj part.
        Dim _condition As String = " and 1=1 " & IIf(wj, "", "and wj=0 ")
        Dim _field As String = ""
        Dim gl As String = ""
        ' The first query finds the cut-off: the lowest zf among the top yss rows.
        gl = "select  min(a.zf) as fz from (select top " & yss & " " & zf & " AS zf from " & TableName & " where id like '" & Init.thisUserDWID.Substring(0, ys_jb) & "%'"
        Select Case kl
            Case Init.e_kl.不分科
                _field = _field & ",yj as 语加,sj as 数加,wl as 物理,hx as 化学,sw as 生物,ls as 历史,dl as 地理,zz as 政治"
            Case Init.e_kl.理科
                _condition = " and wl>0 and ty=0 " & IIf(wj, "", "and wj=0 ")
                _field = _field & ",sj as 数加,"
                ' Grade codes 1, 2, 4, 8, 16 and 32 show as A+, A, B+, B, C and D; any other code
                ' shows as NULL.
                _field = _field & "(case when wla=1 then 'A+' when wla=2 then 'A'  when wla=4 then 'B+'  when wla=8 then 'B'  when wla=16 then 'C'  when wla=32 then 'D' END) as 物理,"
                _field = _field & "(case when hxa=1 then 'A+' when hxa=2 then 'A'  when hxa=4 then 'B+'  when hxa=8 then 'B'  when hxa=16 then 'C'  when hxa=32 then 'D' END) as 化学,"
                _field = _field & "(case when swa=1 then 'A+' when swa=2 then 'A'  when swa=4 then 'B+'  when swa=8 then 'B'  when swa=16 then 'C'  when swa=32 then 'D' END) as 生物 "
            Case Init.e_kl.文科
                _condition = " and ls>0 and ty=0  " & IIf(wj, "", "and wj=0 ")
                _field = _field & ",yj as 语加,"
                _field = _field & "(case when lsa=1 then 'A+' when lsa=2 then 'A'  when lsa=4 then 'B+'  when lsa=8 then 'B'  when lsa=16 then 'C'  when lsa=32 then 'D' END) as 历史,"
                _field = _field & "(case when dla=1 then 'A+' when dla=2 then 'A'  when dla=4 then 'B+'  when dla=8 then 'B'  when dla=16 then 'C'  when dla=32 then 'D' END) as 地理,"
                _field = _field & "(case when zza=1 then 'A+' when zza=2 then 'A'  when zza=4 then 'B+'  when zza=8 then 'B'  when zza=16 then 'C'  when zza=32 then 'D' END) as 政治 "

            Case Init.e_kl.体艺
                _condition = " and ty=1  "
        End Select

        gl = gl & " and id like '" & Init.thisUserXQID & "%'" '如果是校区用户仅使用校区内数据,因为此函数在pointsTeacher中调用,pointsTeacher中是本校成绩,否则是全县成绩,而start4_15中是是本校成绩,反会造成不准.
        gl = gl & _condition & " order by " & zf & " desc) as a"
        Dim Dt As DataTable
        Dt = Init.db.DataTable_Get(gl, DataBaseName)

        If Dt Is Nothing OrElse Dt.Rows.Count = 0 Then
            Return Nothing
        End If
        Dim fz As Double = 0.1
        Try
            ' min over no rows is NULL, and converting DBNull to Double throws, so an empty
            ' selection lands in the Catch.
            fz = Dt.Rows(0)(0)
        Catch ex As Exception
            Return Nothing
        End Try
        '以上求分值

        Dim _sql As String
        ' The class is two characters of id, starting at position 9 when Init.XD is "C" and at 7
        ' otherwise.
        _sql = "select 1 as 序号,left(id,6) as 单位,substring(id," & IIf(Init.XD = "C", 9, 7) & ",2) as 班级,xm as 姓名," & zf & " as 总分,yw as 语文,sx as 数学,yy as 英语"
        _sql = _sql & _field
        _sql = _sql & " From " & TableName
        ' Selecting zf >= fz rather than taking top yss keeps every tie at the cut-off. With yss
        ' 100 and three more students sharing the 100th score, 103 rows come back.
        _sql = _sql & " where id like '" & Init.thisUserDWID.Substring(0, ys_jb) & "%' and " & zf & ">=" & fz & " " & _condition
        If kl = Init.e_kl.文科 Then _sql = _sql & " and ls>0 and ty=0 " & IIf(wj, "", "and wj=0 ") & vbCrLf
        If kl = Init.e_kl.理科 Then _sql = _sql & " and wl>0 and ty=0 " & IIf(wj, "", "and wj=0 ") & vbCrLf
        If kl = Init.e_kl.体艺 Then _sql = _sql & " and ty=1 " & vbCrLf
        If kl = Init.e_kl.不分科 Then _sql = _sql & " and 1=1 " & vbCrLf
        _sql = _sql & " order by " & zf & " desc"
        Dt = Init.db.DataTable_Get(_sql, DataBaseName)

        ' Numbers follow the zf descending order, so tied students still get distinct consecutive
        ' numbers.
        For i As Integer = 0 To Dt.Rows.Count - 1 '添加序号,添加序号后原序号丢失.
            Dt.Rows(i)("序号") = i + 1
        Next
        dmTOmc(Dt)
        ' This compares the ys_jb parameter, not the module field.
        If ys_jb = Class_Enum.A_Class.YSJB_Val.本校 Then
            ' For 本校 the groups are classes labelled with 班, and dmTOmc is not run on them.
            ' Otherwise the groups are 6-character codes, which dmTOmc renames.
            _sql = "select substring(id," & IIf(Init.XD = "C", 9, 7) & ",2)+'班' as 单位,count(*) AS RS from " & TableName & " where " & zf & ">=" & fz & " " & _condition & " and id like '" & Init.thisUserDWID.Substring(0, ys_jb) & "%' group by substring(id," & IIf(Init.XD = "C", 9, 7) & ",2)"
            GroupDT = Init.db.DataTable_Get(_sql, DataBaseName)
        Else
            _sql = "select left(id,6) as 单位,count(*) AS RS from " & TableName & " where " & zf & ">=" & fz & " " & _condition & " and id like '" & Init.thisUserDWID.Substring(0, ys_jb) & "%' group by left(id,6)"
            GroupDT = Init.db.DataTable_Get(_sql, DataBaseName)
            dmTOmc(GroupDT)
        End If
        Return Dt
    End Function

    ''' <summary>
    ''' Finds students whose name or id contains xm, within ids starting with CX_thisSelectID.
    ''' Doubling single quotes keeps both inputs inside their SQL literals; % and _ in them still
    ''' act as LIKE wildcards.
    ''' </summary>
    Public Function GetCXTable(xm As String, CX_thisSelectID As String, tableName As String, dataBaseName As String) As DataTable
        Dim st As String = "select id, left(id,6) as 单位,xm as 姓名,zf as 总分,yw as 语文,yj as 语加,sx as 数学,sj as 数加,yy as 英语,wl as 物理,hx as 化学,sw as 生物,ls as 历史,dl as 地理,zz as 政治"
        st = st & " from " & tableName
        st = st & " where id like '" & Replace(CX_thisSelectID, "'", "''") & "%' and (xm+id) like '%" & Replace(xm, "'", "''") & "%'"
        Dim Dt As DataTable = Init.db.DataTable_Get(st, dataBaseName)
        dmTOmc(Dt)
        Return Dt
    End Function
    '以下为与A无关的函数，将数据表的dm转mc，由项目A中调用，所以编译时并入同一个dll
    Public Sub dmTOmc(dt As DataTable) '代码转名称789
        ' Renames 单位 codes in place. For 校级 users, codes longer than six characters first become
        ' class labels: two characters from offset 8 when Init.XD is "C", else from offset 6, plus
        ' 班. With XD "G", "1234560301" becomes "03班". Such codes need at least 8 characters, or 10
        ' for XD "C".
        If dt Is Nothing Then Exit Sub
        If Init.thisUserJB = Init.e_UserJB.校级 Then
            For Each dr As DataRow In dt.Rows
                Dim SubDm As String = dr("单位").ToString.Trim
                If SubDm.Length > 6 Then
                    If Init.XD = "C" Then
                        dr("单位") = SubDm.Substring(8, 2) & "班"
                    Else
                        dr("单位") = SubDm.Substring(6, 2) & "班"
                    End If

                End If
            Next
        End If

        Dim xdmc As String = ""
        Dim st As String = ""

        Select Case Init.XD '并由dmTOmc代替whole_dm_to_subdm,所以复杂方式不在使用
            Case "G"
                xdmc = "高中"
            Case "C"

                xdmc = "初中"
            Case "X"
                xdmc = "小学"
        End Select
        ' Loads the code, name and sort value of every dm row for the current school stage from
        ' the mark_public database.
        st = "select id as dm,mc,sx from dm where xd='" & xdmc & "'"
        Dim rdt As DataTable
        rdt = Init.db.DataTable_Get(st, "mark_public")

        For Each rdr As DataRow In rdt.Rows

            Dim _dm As String = rdr("dm").ToString.Trim
            Dim _mc As String = rdr("mc")
            Dim _sx As Integer = rdr("sx")
            Try
                ' Each dm row runs one DataTable.Select over dt, so the work grows with both
                ' tables. Matching is on the exact trimmed code, and any failure of the filter is
                ' swallowed by the outer Catch.
                Dim _result() As DataRow = dt.Select("单位='" & _dm & "'")
                If _result.Length > 0 Then
                    For i As Integer = 0 To _result.Length - 1
                        _result(i)("单位") = _mc
                        ' Tables without an sx column, such as those GetYSTable returns, raise an
                        ' error here that is ignored, so only 单位 changes.
                        Try
                            _result(i)("sx") = _sx
                        Catch ex As Exception
                        End Try
                    Next
                End If
            Catch ex As Exception
            End Try
        Next

    End Sub
    '=============以上为与A无关的函数
    Private Function scG2tj(kl As Init.e_kl) As String
        ' Returns an AND fragment for stream kl, to be appended after a WHERE. With Init.G2 set,
        ' 文科 filters on wl and 理科 on ls, the reverse of the default, and 体艺 adds no filter at all.
        ' Any other kl adds nothing.
        Dim _st As String = ""

        If kl = Init.e_kl.文科 Then
            If Init.G2 Then
                _st = " AND wl>0 and ty=0  " & vbCrLf
            Else
                _st = " AND ls>0 and ty=0 " & vbCrLf
            End If
        ElseIf kl = Init.e_kl.理科 Then
            If Init.G2 Then
                _st = " and ls>0 and ty=0  " & vbCrLf
            Else
                _st = " AND wl>0 and ty=0" & vbCrLf
            End If
        ElseIf kl = Init.e_kl.体艺 Then
            If Init.G2 Then
            Else
                _st = " AND ty=1 " & vbCrLf
            End If
        ElseIf kl = Init.e_kl.不分科 Then
            _st = " and 1=1 " & vbCrLf
        End If

        Return _st

    End Function
End Module
