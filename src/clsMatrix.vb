''' <summary>
''' Builds crosstab SQL. Each distinct value of MatrixField in TableName becomes a column named for
''' the aggregate and F_ plus that value, such as SUM(F_01), holding the chosen aggregate of
''' ValueField, with one row per KeyFields combination.
''' Set every property before calling gfnc_strMatrixSQL.
''' </summary>
Class clsMatrix
    ' *************************************************************************************************
    ' ｸﾗｽ内変数定義
    ' *************************************************************************************************
    Private m_strTableName As String            ' ﾃｰﾌﾞﾙ名
    Private m_strKeyFields() As String          ' ｷｰとなる列名
    Private m_strMatrixField As String          ' 行列軸となる列名
    ''' <summary>
    ''' Holds the column whose distinct values are read from the database when the SQL is built, so
    ''' they set how many result columns the SQL gets.
    ''' </summary>
    Private m_strValueField As String           ' 行列値となる列名
    ''' <summary>
    ''' Turned into the aggregate keyword by mfnc_strCalcType.
    ''' </summary>
    Private m_numCalcType As OdbcController.numCalcType        ' 集計方法

    ' *************************************************************************************************
    ' *************************************************************************************************
    ' *************************************************************************************************
    '   外部公開 
    ' *************************************************************************************************
    ' *************************************************************************************************
    ' *************************************************************************************************

    ' *************************************************************************************************
    ' 機能      : 行列表示型を取得する
    ' *************************************************************************************************
    Friend Function gfnc_strMatrixSQL() As String
        ' Example: key DEPT, MatrixField MON with values 01 and 02, value AMT, Sum. Branch 01
        ' yields DEPT, SUM(AMT) F_0, 0 F_1, and branch 02 yields DEPT, 0 F_0, SUM(AMT) F_1; the
        ' inner names are numbered by position, so any value gives a valid name. The outer SUM
        ' per DEPT merges them into one row, in columns 'SUM(F_01)' and 'SUM(F_02)'. A DEPT with
        ' no rows for a value gets 0 in that column, also under AVG, MAX and MIN.
        Dim intMain As Integer
        Dim intSub As Integer
        Dim strRetValue As String = ""
        Dim strMatrix As String = ""
        ' Gets the trimmed distinct MatrixField values in the order the database sorted them; a
        ' value's index here becomes its F_ number.
        Dim strSep() As String
        Dim strSumKind As String

        ' 行列軸となる列情報を取得する
        strSep = mfnc_strMatrixField()
        ' 集計方法を取得する
        strSumKind = mfnc_strCalcType()

        ' SQL文の雛型を作成する
        ' キーとなる列を表示する
        For intSub = 0 To m_strKeyFields.Length - 1

            ' The first key opens the SELECT and later keys get a leading comma, so the list never
            ' ends with a separator.
            If intSub = 0 Then
                strRetValue += "SELECT   "
            Else
                strRetValue += "        ,"
            End If
            strRetValue += m_strKeyFields(intSub) & vbNewLine
        Next

        ' 行列結果を表示する列を作成する
        For intMain = 0 To strSep.Length - 1
            ' The outer column is always SUM of inner F_n, because each key row gets its real
            ' value from one branch and zeros from all the others. The quoted alias shows the
            ' chosen aggregate and the raw value, with embedded quotes doubled so the value stays
            ' inside the literal.
            strRetValue += "        ,SUM(F_" & intMain & ") '" & strSumKind & "(F_" & Replace(strSep(intMain), "'", "''") & ")'" & vbNewLine

        Next

        ' The UNION ALL branches built below become a derived table named MATRIX.
        strRetValue += "FROM    (" & vbNewLine

        ' 行列となる作成する
        For intMain = 0 To strSep.Length - 1
            ' Every branch is prefixed with UNION ALL. Mid(strMatrix, 20) later drops the first
            ' prefix: 8 spaces plus "UNION ALL" is 17 characters, and the CR LF makes 19.
            strMatrix += "        UNION ALL" & vbNewLine
            ' キーを作成する
            For intSub = 0 To m_strKeyFields.Length - 1
                If intSub = 0 Then
                    strMatrix += "        SELECT   "
                Else
                    strMatrix += "                ,"
                End If
                strMatrix += m_strKeyFields(intSub) & vbNewLine
            Next

            ' 行列値を作成する
            For intSub = 0 To strSep.Length - 1
                strMatrix += "                ,"
                ' Only the branch's own position gets the aggregate and every other position gets
                ' literal 0. All branches then have the same column count and order, which UNION
                ' ALL needs.
                If intSub = intMain Then
                    strMatrix += strSumKind & "(" & m_strValueField & ") F_" & intSub & vbNewLine
                Else
                    strMatrix += "0               F_" & intSub & vbNewLine
                End If
            Next

            ' テーブル名を作成
            strMatrix += "        FROM     " & m_strTableName & vbNewLine
            ' Limits the branch to one MatrixField value, compared as a quoted text literal with
            ' quotes doubled.
            strMatrix += "        WHERE    " & m_strMatrixField & " = '" & Replace(strSep(intMain), "'", "''") & "'" & vbNewLine

            strMatrix += "        GROUP BY "
            ' キーを作成する
            For intSub = 0 To m_strKeyFields.Length - 1
                ' Unlike the SELECT lists, the first GROUP BY key has no leading comma, and later
                ' keys do.
                If intSub > 0 Then
                    strMatrix += "                ,"
                End If
                strMatrix += m_strKeyFields(intSub) & vbNewLine
            Next
        Next

        ' SQL文を作成する
        strRetValue += Mid(strMatrix, 20)
        ' The derived table gets the alias MATRIX, which many SQL dialects require for a subquery
        ' in FROM.
        strRetValue += "        ) MATRIX" & vbNewLine


        ' グループ項目を編集する
        strRetValue += "GROUP BY "
        ' Grouping the outer query on the same keys merges the per-branch rows of each key
        ' combination into one row.
        For intSub = 0 To m_strKeyFields.Length - 1
            If intSub > 0 Then
                strRetValue += "                ,"
            End If
            strRetValue += m_strKeyFields(intSub) & vbNewLine
        Next

        ' Only builds and returns SQL text; the crosstab query itself is not run here.
        gfnc_strMatrixSQL = strRetValue
    End Function

    ''' <summary>
    ''' Maps CalcType to an SQL aggregate keyword; a value outside the five listed cases gives an
    ''' empty string.
    ''' </summary>
    Private Function mfnc_strCalcType() As String
        Dim strRetValue As String = ""

        Select Case m_numCalcType
            Case OdbcController.numCalcType.Avg : strRetValue = "AVG"
            Case OdbcController.numCalcType.Count : strRetValue = "COUNT"
            Case OdbcController.numCalcType.Max : strRetValue = "MAX"
            Case OdbcController.numCalcType.Min : strRetValue = "MIN"
            Case OdbcController.numCalcType.Sum : strRetValue = "SUM"
        End Select

        mfnc_strCalcType = strRetValue
    End Function

    ''' <summary>
    ''' Runs the distinct-value query on a new OdbcController built from the shared connection
    ''' string and error flag. Copies column 0 of each row as trimmed text, growing the array by one
    ''' per row. Returns Nothing when no table or no rows come back.
    ''' </summary>
    Private Function mfnc_strMatrixField() As String()
        Dim intIndex As Integer
        Dim tblData As DataTable
        Dim objController As OdbcController
        Dim strSep() As String = Nothing
        Dim strSQL As String = mfnc_sqlMatrixField()

        objController = New OdbcController(f_strConnectString, f_blnErrorView)
        tblData = objController.gfnc_objDataTable(strSQL)
        ' Closes the connection right after the fetch; the DataTable keeps its rows without it.
        objController.m_objConnection.Close()
        If Not tblData Is Nothing AndAlso tblData.Rows.Count > 0 Then
            For intIndex = 0 To tblData.Rows.Count - 1
                ReDim Preserve strSep(intIndex)
                strSep(intIndex) = tblData.Rows(intIndex).Item(0).ToString.Trim
            Next
        End If
        mfnc_strMatrixField = strSep
    End Function

    Private Function mfnc_sqlMatrixField() As String
        Dim strRetValue As String = ""

        ' GROUP BY yields each MatrixField value once and ORDER BY fixes their order. For example,
        ' stored values 02, 01, 02 give the array {01, 02}, so F_0 means 01.
        strRetValue += "SELECT   " & m_strMatrixField & vbNewLine
        strRetValue += "FROM     " & m_strTableName & vbNewLine
        strRetValue += "GROUP BY " & m_strMatrixField & vbNewLine
        strRetValue += "ORDER BY " & m_strMatrixField

        mfnc_sqlMatrixField = strRetValue
    End Function

    ' *************************************************************************************************
    ' Property定義
    ' *************************************************************************************************
    '' テーブル名
    Friend Property TableName() As String
        Get
            Return m_strTableName
        End Get
        Set(ByVal value As String)
            m_strTableName = value
        End Set
    End Property

    '' キーとなる列名
    Friend Property KeyFields() As String()
        Get
            Return m_strKeyFields
        End Get
        Set(ByVal value As String())
            ' Stores the caller's array reference, so later changes to that array change the SQL
            ' built afterwards.
            m_strKeyFields = value
        End Set
    End Property

    '' 行列軸となる列名
    Friend Property MatrixField() As String
        Get
            Return m_strMatrixField
        End Get
        Set(ByVal value As String)
            m_strMatrixField = value
        End Set
    End Property

    '' 行列値となる計算方法
    Friend Property ValueField() As String
        Get
            Return m_strValueField
        End Get
        Set(ByVal value As String)
            m_strValueField = value
        End Set
    End Property

    '' 集計方法
    Friend Property CalcType() As OdbcController.numCalcType
        Get
            Return m_numCalcType
        End Get
        Set(ByVal value As OdbcController.numCalcType)
            m_numCalcType = value
        End Set
    End Property

End Class
