' Lets a caller pick a supplier and its purchase price for one product within one company. The
' caller sets ConnectionString, AppTitle, 会社CD, 商品CD and メーカーCD before the form loads. Load fills
' the product labels, builds one tab per stock type read from M_02_ITEM, then lists the suppliers
' priced in the selected tab's column. Choosing a row by F1, the 選択 button, a double-click or
' Enter in the grid stores supplier code, name, price and the tab's code in m_Local, sets 確定 and
' closes. The caller reads those values back through the read-only properties; closing any other
' way leaves them unchanged and 確定 False.
Option Explicit On

''' <summary>
''' 仕入先検索(9050)
''' </summary>
''' <remarks></remarks>
Public Class Dia_商品仕入先検索
    ' 共通クラス呼び出し
    Private m_clsICF As New cls_PelnotraCommonFunction

#Region "内部変数 "
    ''' <summary>
    ''' 構造体
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure STRUCT_LOCA
        Public isChangeFlg As Boolean       ' データ変更有りフラグ
        ''' <summary>
        ''' isLoading is True while Load builds the tabs, so tabStock_Selected skips Get_List until
        ''' every tab exists.
        ''' </summary>
        Public isLoading As Boolean         ' 読込中フラグ
        Public strConnectionString As String
        Public strAppTitle As String
        ''' <summary>
        ''' These result fields and bln確定 are written only by the 選択 branch of btnFunction_Click and
        ''' read through the read-only properties.
        ''' </summary>
        Public int仕入先CD As Integer
        Public str仕入先名 As String
        Public int仕入単価 As Integer
        ''' <summary>
        ''' These inputs come from the write-only properties and must be set before Load, because
        ''' Clear_Form and Get_List read them.
        ''' </summary>
        Public int商品CD As Integer
        Public intメーカーCD As Integer
        Public int商品種別CD As Integer
        Public int会社CD As Integer
        Public bln確定 As Boolean
    End Structure

    Private m_Local As STRUCT_LOCA
#End Region

#Region "プロパティー"

    ''' <summary>
    ''' SQL接続文字列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property ConnectionString() As String
        Set(ByVal Value As String)
            ' Each query opens its own connection from this string, so it must be set before the
            ' form is shown.
            m_Local.strConnectionString = Value
        End Set
    End Property

    ''' <summary>
    ''' アプリケーションタイトル（メッセージ表示用）
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property AppTitle() As String
        Set(ByVal Value As String)
            m_Local.strAppTitle = Value
        End Set
    End Property

    ''' <summary>
    ''' 商品コード
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property 商品CD() As Integer
        Set(ByVal Value As Integer)
            ' Besides being the @商品CD parameter, this value fills txt_商品 at load; 0 shows as "0",
            ' so the box is not empty and Get_List adds the product filter unless the user clears
            ' the box.
            m_Local.int商品CD = Value
        End Set
    End Property

    ''' <summary>
    ''' 会社コード
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property 会社CD() As Integer
        Set(ByVal Value As Integer)
            m_Local.int会社CD = Value
        End Set
    End Property

    ''' <summary>
    ''' メーカーコード
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property メーカーCD() As Integer
        Set(ByVal Value As Integer)
            ' Only fills txt_メーカー; no query in this form reads it.
            m_Local.intメーカーCD = Value
        End Set
    End Property

    ''' <summary>
    ''' 商品種別コード
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property 商品種別CD() As Integer
        Get
            ' The Tag of the tab that was active when a row was chosen, parsed to a number; 0
            ' until a choice is made.
            Return m_Local.int商品種別CD
        End Get
    End Property

    ''' <summary>
    ''' 仕入先コード
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property 仕入先CD() As Integer
        Get
            Return m_Local.int仕入先CD
        End Get
    End Property

    ''' <summary>
    ''' 仕入先名
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property 仕入先名() As String
        Get
            Return m_Local.str仕入先名
        End Get
    End Property

    ''' <summary>
    ''' 仕入単価
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property 仕入単価() As Integer
        Get
            ' The chosen row's price, converted back from the "#,##0" text shown in column 0.
            Return m_Local.int仕入単価
        End Get
    End Property

    Public ReadOnly Property 確定() As Boolean
        Get
            ' True only after 選択 has stored a row, which lets the caller tell a choice from a
            ' close.
            Return m_Local.bln確定
        End Get
    End Property

#End Region

#Region "フォーム初期処理 "
    ''' <summary>
    ''' フォーム初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init_Form()
        m_clsICF.SetRegionToLabel(lbl_Message)
        lbl_Message.Text = "仕入先を選択して、【選択(F1)】ボタンをクリックしてください"

        dgv_一覧.Rows.Clear()
        dgv_一覧.ClearSelection()
    End Sub

    ''' <summary>
    ''' データの取得(検索)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Get_List()

        ' SelectedIndex is -1 during the reset in Load and when there are no tabs; returning here
        ' keeps TabPages from being indexed with -1.
        If tabStock.SelectedIndex < 0 Then Exit Sub

        dgv_一覧.Rows.Clear()

        Dim strSQL As String = String.Empty
        Dim stock As String = String.Empty

        ' The price column is picked by the tab's Tag (ITEMCD): Tag 1 gives 仕入単価後1, Tag 5 gives
        ' 仕入単価後5, as the row read below and 選択 take it.
        stock = "仕入単価後" & CStr(tabStock.TabPages(tabStock.SelectedIndex).Tag)

        ' The UNION lists suppliers with a nonzero price in the tab's column first (Sno 1) and
        ' those with price 0 after (Sno 2), each group by price ascending; prices 300, 0 and 120
        ' list as 120, 300, 0. A NULL price passes neither <>0 nor =0, so such rows appear in
        ' neither group.
        strSQL = strSQL & " SELECT  1 AS Sno,"
        strSQL = strSQL & " 仕入先商品." & stock & ","
        strSQL = strSQL & " 仕入先.仕入先名, 仕入先.TEL, 仕入先.FAX,仕入先.御担当者名,仕入先.仕入先CD"
        strSQL = strSQL & " FROM ("
        strSQL = strSQL & "     SELECT 会社CD,仕入先CD," & stock
        strSQL = strSQL & "     FROM M_41_仕入先商品"
        strSQL = strSQL & "     WHERE 会社CD=@会社CD"
        ' The product clause depends on the text box holding text, but its value comes from the
        ' 商品CD property, not from what is typed.
        If 0 < txt_商品.TextLength Then
            strSQL = strSQL & " AND 商品CD=@商品CD"
        End If
        ' ISNULL(...,0)=0 treats a NULL flag as 0, so only rows whose flags are 0 or NULL pass;
        ' the supplier master below is filtered the same way.
        strSQL = strSQL & "     AND ISNULL(有効FLG, 0) = 0"
        strSQL = strSQL & "     AND ISNULL(削除済FLG, 0) = 0"
        strSQL = strSQL & "     AND " & stock & "<>0"
        strSQL = strSQL & " ) AS 仕入先商品 INNER JOIN ("
        strSQL = strSQL & "     SELECT 会社CD,仕入先CD,仕入先名,TEL,FAX,御担当者名"
        strSQL = strSQL & "     FROM M_40_仕入先"
        strSQL = strSQL & "     WHERE ISNULL(有効FLG, 0)=0 "
        strSQL = strSQL & "     AND ISNULL(削除済FLG, 0)=0 "
        ' The inner join drops price rows whose supplier is missing from M_40 or flagged there.
        strSQL = strSQL & " ) AS 仕入先 ON 仕入先商品.会社CD=仕入先.会社CD "
        strSQL = strSQL & " AND 仕入先商品.仕入先CD = 仕入先.仕入先CD"
        ' UNION also removes identical rows, so without the product filter a supplier with the
        ' same price on several products is listed once.
        strSQL = strSQL & " UNION "
        strSQL = strSQL & " SELECT  2 AS Sno,"
        strSQL = strSQL & " 仕入先商品." & stock & ","
        strSQL = strSQL & " 仕入先.仕入先名, 仕入先.TEL, 仕入先.FAX,仕入先.御担当者名,仕入先.仕入先CD"
        strSQL = strSQL & " FROM ("
        strSQL = strSQL & "     SELECT 会社CD,仕入先CD," & stock
        strSQL = strSQL & "     FROM M_41_仕入先商品"
        strSQL = strSQL & "     WHERE 会社CD=@会社CD"
        If 0 < txt_商品.TextLength Then
            strSQL = strSQL & " AND 商品CD=@商品CD"
        End If
        strSQL = strSQL & "     AND ISNULL(有効FLG, 0) = 0"
        strSQL = strSQL & "     AND ISNULL(削除済FLG, 0) = 0"
        strSQL = strSQL & "     AND " & stock & "=0"
        strSQL = strSQL & " ) AS 仕入先商品 INNER JOIN ("
        strSQL = strSQL & "     SELECT 会社CD,仕入先CD,仕入先名,TEL,FAX,御担当者名"
        strSQL = strSQL & "     FROM M_40_仕入先"
        strSQL = strSQL & "     WHERE ISNULL(有効FLG, 0)=0 "
        strSQL = strSQL & "     AND ISNULL(削除済FLG, 0)=0 "
        strSQL = strSQL & " ) AS 仕入先 ON 仕入先商品.会社CD=仕入先.会社CD "
        strSQL = strSQL & " AND 仕入先商品.仕入先CD = 仕入先.仕入先CD"
        strSQL = strSQL & " ORDER BY Sno," & stock

        Dim sqlConnection As New SqlClient.SqlConnection(m_Local.strConnectionString)
        Dim sqlCommand As New SqlClient.SqlCommand(strSQL, sqlConnection)

        Dim w_ParamterM1 As New SqlClient.SqlParameter("@会社CD", m_Local.int会社CD)
        ' Both parameters are added every time; when the product clause is left out, @商品CD is
        ' simply not referenced by the query.
        Dim w_ParamterM2 As New SqlClient.SqlParameter("@商品CD", m_Local.int商品CD)

        sqlCommand.Parameters.Add(w_ParamterM1)
        sqlCommand.Parameters.Add(w_ParamterM2)

        ' Open sits before the Try, so a failure to connect is not caught by the handler below and
        ' propagates to the event that called Get_List.
        sqlConnection.Open()

        Dim w_Drd As SqlClient.SqlDataReader = Nothing

        ' Column order is price, name, TEL, FAX, contact, supplier code; 選択 reads columns 0, 1 and
        ' 5 by these positions. Rows.Add takes the values into new cells, so the one array is
        ' refilled for each record.
        Dim strList(5) As String

        Try
            w_Drd = sqlCommand.ExecuteReader

            Do While w_Drd.Read()

                ' Get_Stock makes tabs only for ITEMCD 1 to 5, which these five branches cover.
                Dim dbl商品種別CD As Double = ValEx(CType(tabStock.TabPages(tabStock.SelectedIndex).Tag, String))

                If dbl商品種別CD = 1 Then
                    ' NULL prices show as "0"; 12345 shows as "12,345".
                    strList(0) = NullToInt(w_Drd("仕入単価後1")).ToString("#,##0")
                ElseIf dbl商品種別CD = 2 Then
                    strList(0) = NullToInt(w_Drd("仕入単価後2")).ToString("#,##0")
                ElseIf dbl商品種別CD = 3 Then
                    strList(0) = NullToInt(w_Drd("仕入単価後3")).ToString("#,##0")
                ElseIf dbl商品種別CD = 4 Then
                    strList(0) = NullToInt(w_Drd("仕入単価後4")).ToString("#,##0")
                ElseIf dbl商品種別CD = 5 Then
                    strList(0) = NullToInt(w_Drd("仕入単価後5")).ToString("#,##0")
                End If

                ' ToString on a DBNull value gives an empty string, so missing text columns show
                ' blank.
                strList(1) = w_Drd("仕入先名").ToString()
                strList(2) = w_Drd("TEL").ToString()
                strList(3) = w_Drd("FAX").ToString()
                strList(4) = w_Drd("御担当者名").ToString()
                strList(5) = w_Drd("仕入先CD").ToString()

                dgv_一覧.Rows.Add(strList)

            Loop
        Catch sqlErr As Exception
            ' A failure of the query leaves the list empty; one while reading keeps the rows already
            ' added. The count below reflects either.
            MessageBox.Show(sqlErr.Message, m_Local.strAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            sqlCommand.Dispose()
            ' The reader, if the query ran, is closed before the connection it uses.
            If w_Drd IsNot Nothing Then w_Drd.Close()
            w_ParamterM1 = Nothing
            w_ParamterM2 = Nothing
            sqlCommand = Nothing
            sqlConnection.Close()
            sqlConnection.Dispose()
        End Try

        ' With no row selected, 選択 shows its warning until the user picks a cell.
        dgv_一覧.ClearSelection()

        ' {0,3:##0} pads the count to three characters: 7 gives "  7", while 1234 keeps all four
        ' digits.
        lbl_登録件数.Text = String.Format("登録件数　{0,3:##0}　件", dgv_一覧.RowCount)

        m_Local.isChangeFlg = False

    End Sub

    ''' <summary>
    ''' Returns 0 for any text Double.Parse rejects, including Nothing and empty; parsing follows
    ''' the current culture, so group separators such as "12,345" are accepted.
    ''' </summary>
    Function ValEx(ByVal Value As String) As Double
        Dim w_NumVal As Double = 0
        Try
            w_NumVal = Double.Parse(Value)
        Catch ex As Exception

        End Try
        Return w_NumVal

    End Function

    ''' <summary>
    ''' Non-null values go through CInt, which rounds halves to even (2.5 gives 2) and throws for
    ''' values outside the Integer range.
    ''' </summary>
    Function NullToInt(ByVal Dest As System.Object) As Integer
        'データベースNullの場合Zero
        If (IsDBNull(Dest)) Then
            Return 0
        Else
            Return CInt(Dest)
        End If
    End Function


    ''' <summary>
    ''' データの取得(検索)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Get_Stock()
        ' Builds one tab per CRM_STYPE item with ITEMCD 1 to 5, in 表示順 order, captioned with 名称
        ' and tagged with ITEMCD as text for Get_List and 選択 to parse. Existing tabs are not
        ' cleared first; Load calls it once.
        Dim strSQL As String = String.Empty
        strSQL = "SELECT ITEMCD, 名称"
        strSQL = strSQL & " FROM M_02_ITEM"
        strSQL = strSQL & " WHERE ITEM区分 = 'CRM_STYPE'"
        strSQL = strSQL & " AND 見出区分 = 0"
        strSQL = strSQL & " AND ITEMCD BETWEEN 1 AND 5"
        strSQL = strSQL & " AND ISNULL(有効FLG, 0) = 0"
        strSQL = strSQL & " AND ISNULL(削除済FLG, 0) = 0"
        strSQL = strSQL & " ORDER BY 表示順"

        Dim sqlConnection As New SqlClient.SqlConnection(m_Local.strConnectionString)
        Dim sqlCommand As New SqlClient.SqlCommand(strSQL, sqlConnection)

        sqlConnection.Open()

        Dim w_Drd As SqlClient.SqlDataReader = Nothing

        Try
            w_Drd = sqlCommand.ExecuteReader

            Do While w_Drd.Read()
                Dim tab As New TabPage(w_Drd("名称").ToString())
                tab.Tag = w_Drd("ITEMCD").ToString()
                ' Adding the first tab can raise Selected; the isLoading flag set by Load keeps
                ' that from running Get_List here.
                tabStock.TabPages.Add(tab)
            Loop
        Catch sqlErr As Exception
            MessageBox.Show(sqlErr.Message, m_Local.strAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            sqlCommand.Dispose()
            If w_Drd IsNot Nothing Then w_Drd.Close()
            sqlCommand = Nothing
            sqlConnection.Close()
            sqlConnection.Dispose()
        End Try
    End Sub

#End Region

#Region "フォームイベント処理 画面ロード等"
    ''' <summary>
    '''  キーイベントの取得
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Dia9050_商品仕入先検索_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter moves focus forward and Shift+Enter backward; any other modifier, such as Ctrl,
        ' also counts as forward.
        Dim isForward As Boolean = False

        Select Case e.KeyCode
            Case Keys.Enter
                ' [Shift]同時押下の有無により前後に移動
                isForward = (e.Modifiers <> Keys.Shift)

                ' 前後のコントロールへフォーカスを移す
                Me.SelectNextControl(Me.ActiveControl, isForward, True, True, True)

            Case Keys.F1
                btn_選択.PerformClick()

            ' F12 and Escape both close without a choice, leaving 確定 False.
            Case Keys.F12
                btn_閉じる.PerformClick()

            Case Keys.Escape
                btn_閉じる.PerformClick()

            Case Else
        End Select
    End Sub

    ''' <summary>
    '''  キープレスイベントの取得
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Dia9050_商品仕入先検索_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Return)
                ' Marks the Enter character as handled so the focused control does not also act on
                ' it after KeyDown has moved focus.
                e.Handled = True
            Case Else
        End Select
    End Sub

    ''' <summary>
    '''  フォームロード(初期化)時のイベントの取得
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Dia9050_商品仕入先検索_Load(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order matters: labels and codes are filled before tabs are built, and isLoading
        ' covers Get_Stock so no list loads half-built.
        m_Local.isLoading = True
        ' 初期化 
        Init_Form()

        ' フォーム情報クリア
        Clear_Form()

        Get_Stock()

        m_Local.isLoading = False

        If 0 < tabStock.TabCount Then
            ' Moving to -1 and then to 0 makes the Selected event fire for tab 0 even though it is
            ' already selected, so the first list loads once after isLoading is cleared.
            tabStock.SelectedIndex = -1
            tabStock.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    '''   フォーム情報クリア
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Clear_Form()

        txt_商品.Text = CStr(m_Local.int商品CD)
        txt_メーカー.Text = CStr(m_Local.intメーカーCD)

        Dim strName As String = String.Empty
        Dim strMaker As String = String.Empty
        ' Get_商品名 returns False when no active product has this code; both labels are then
        ' cleared.
        If Not Get_商品名(m_Local.int商品CD, strName, strMaker) Then
            lbl_商品名.Text = String.Empty
            lbl_メーカー名.Text = String.Empty
        Else
            lbl_商品名.Text = strName
            lbl_メーカー名.Text = strMaker
        End If

        m_Local.isChangeFlg = False
    End Sub

    ''' <summary>
    ''' Reads one active product with its maker name and returns True only when a row is found.
    ''' goodsName, makerName and units receive the product name, maker name and the five sales
    ''' prices 売上単価後1 to 5 as units(0) to units(4).
    ''' </summary>
    Private Function Get_商品名(ByVal goods As Integer, _
                                ByRef goodsName As String, _
                                Optional ByRef makerName As String = "", _
                                Optional ByRef units() As Integer = Nothing) As Boolean

        Dim sqlConnection As SqlClient.SqlConnection    ' SQL接続
        Dim sqlCommand As SqlClient.SqlCommand          ' SQLコマンド
        Dim sqlDataReader As SqlClient.SqlDataReader = Nothing  ' SQLデータリーダー
        Dim sqlParamater As Object                      ' SQLパラメーター
        Dim sqlBuffer As String = String.Empty          ' データ作業用バッファ

        ' goodsName is emptied so a miss returns ""; makerName is not reset, so on a miss it keeps
        ' whatever the caller passed in.
        goodsName = String.Empty

        ' ReDim without Preserve makes a fresh five-element array of zeros on each call, so a miss
        ' returns all zeros.
        ReDim units(4)

        ' SQL文の編集
        sqlBuffer = "SELECT *"
        sqlBuffer = sqlBuffer & " FROM"
        sqlBuffer = sqlBuffer & " (SELECT 商品CD, 商品名, MAKERCD, 売上単価後1, 売上単価後2, 売上単価後3, 売上単価後4, 売上単価後5"
        sqlBuffer = sqlBuffer & " FROM M_20_商品"
        sqlBuffer = sqlBuffer & " WHERE 商品CD = @商品CD"
        sqlBuffer = sqlBuffer & " AND ISNULL(有効FLG, 0) = 0"
        sqlBuffer = sqlBuffer & " AND ISNULL(削除済FLG, 0) = 0) AS 商品"
        ' The LEFT JOIN keeps the product when its maker has no active item; 名称 is then NULL and
        ' makerName becomes "".
        sqlBuffer = sqlBuffer & " LEFT JOIN"
        sqlBuffer = sqlBuffer & " (SELECT ITEMCD, 名称"
        sqlBuffer = sqlBuffer & " FROM M_02_ITEM"
        sqlBuffer = sqlBuffer & " WHERE ITEM区分 = 'CRM_MAKER'"
        sqlBuffer = sqlBuffer & " AND 見出区分 = 0"
        sqlBuffer = sqlBuffer & " AND ISNULL(有効FLG, 0) = 0"
        sqlBuffer = sqlBuffer & " AND ISNULL(削除済FLG, 0) = 0) AS メーカー"
        sqlBuffer = sqlBuffer & " ON 商品.MAKERCD = メーカー.ITEMCD"

        ' DB接続情報の取得(SqlClient名前空間をシステム名前空間より優先)
        sqlConnection = New SqlClient.SqlConnection(m_Local.strConnectionString)

        ' DBコマンド情報設定
        sqlCommand = New SqlClient.SqlCommand(sqlBuffer, sqlConnection)

        ' SQLパラーメータの設定 
        sqlParamater = New SqlClient.SqlParameter("@商品CD", goods)

        ' SQL接続
        sqlConnection.Open()

        ' SQLパラーメータをコマンドに設定
        sqlCommand.Parameters.Add(sqlParamater)

        ' There is no Catch, so a query error propagates to Clear_Form and Load once the Finally
        ' block has closed the connection.
        Try
            ' SQLコマンド実行
            sqlDataReader = sqlCommand.ExecuteReader()

            ' Preset to False so an empty result returns False without further checks.
            Get_商品名 = False

            ' レコードが取得できた場合
            If sqlDataReader.Read Then
                ' 商品名称を取得
                goodsName = sqlDataReader("商品名").ToString()
                makerName = sqlDataReader("名称").ToString()
                units(0) = NullToInt(sqlDataReader("売上単価後1"))
                units(1) = NullToInt(sqlDataReader("売上単価後2"))
                units(2) = NullToInt(sqlDataReader("売上単価後3"))
                units(3) = NullToInt(sqlDataReader("売上単価後4"))
                units(4) = NullToInt(sqlDataReader("売上単価後5"))

                Get_商品名 = True
            End If
        Finally
            ' DBクローズ
            If sqlDataReader IsNot Nothing Then sqlDataReader.Close()

            ' Disposeの実行
            sqlCommand.Dispose()

            ' Clear
            sqlParamater = Nothing
            sqlCommand = Nothing

            ' DBクローズ
            sqlConnection.Close()
            sqlConnection.Dispose()
        End Try

    End Function

#End Region

#Region "フォームイベント処理 ボタン操作、選択時"

    ''' <summary>
    ''' ファンクションボタン押下時のイベントの取得
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFunction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_閉じる.Click, btn_選択.Click
        Dim Row As Integer = 0   ' 行番号格納用

        ' sender.name is resolved at run time; the button's Name chooses the branch.
        Select Case sender.name

            Case "btn_選択"
                ' An empty list does nothing, with no message.
                If dgv_一覧.RowCount = 0 Then
                    Exit Sub
                End If

                ' セル選択がない場合メッセージを表示
                If dgv_一覧.CurrentCell.Selected = True Then

                    ' レコードが選択されていれば、その行番号を取得し、戻り値を作成する
                    Row = dgv_一覧.CurrentCell.RowIndex
                    ' Values come from the grid by column position, matching the array order used
                    ' in Get_List.
                    m_Local.int仕入先CD = CInt(ValEx(CStr(dgv_一覧.Item(5, Row).Value)))
                    m_Local.str仕入先名 = CStr(dgv_一覧.Item(1, Row).Value)
                    ' The tab is read at selection time, so the stored code matches the price
                    ' column shown.
                    m_Local.int商品種別CD = CInt(ValEx(CType(tabStock.TabPages(tabStock.SelectedIndex).Tag, String)))
                    m_Local.int仕入単価 = CType(dgv_一覧.Item(0, Row).Value, Integer)
                    m_Local.bln確定 = True

                    ' Closing after the fields are set lets the caller read them from the
                    ' properties.
                    Close()
                Else
                    MessageBox.Show("有効な行が選択されていません。", _
                                    "確認 - " & m_Local.strAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            Case "btn_閉じる"
                Close()

            Case Else
                ' 他のボタンは機能を実現しない
        End Select

    End Sub

    ''' <summary>
    '''   ダブルクリックのイベントをキャッチ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgv_一覧_CellDoubleClick(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_一覧.CellDoubleClick
        ' 選択 acts on the grid's current cell, not on e.RowIndex, so a double-click on a header
        ' still uses the current cell.
        btn_選択.PerformClick()
    End Sub

    ''' <summary>
    ''' キーイベントの取得
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgv_一覧_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_一覧.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter in the grid chooses the current row, just as F1 does.
                btn_選択.PerformClick()
        End Select
    End Sub

#End Region

#Region "検索フィルター、サブ表示等、非アクティブ項目処理"

    ''' <summary>
    ''' テキスト入力欄のフォーカス取得時点でデータの全選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub 入力欄_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txt_メーカー.Enter, txt_商品.Enter
        ' SelectAll is resolved at run time on whichever text box raised Enter, so typing replaces
        ' the whole code.
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' タブ切り替え時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Private Sub tabStock_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles tabStock.Selected
        ' Skipped during Load; after isLoading is cleared, the -1/0 reset in Load triggers the
        ' first list.
        If m_Local.isLoading = True Then Exit Sub

        ' データの取得、まとめて表示する
        Get_List()
    End Sub

#End Region

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' フォームデザイナでの初期化
        InitializeComponent()

        ' フィールド変数の初期化
        m_Local.strConnectionString = String.Empty
        ' The result fields start at empty or zero so a close without a choice returns these
        ' values with 確定 False.
        m_Local.strAppTitle = String.Empty

        m_Local.int仕入先CD = 0
        m_Local.str仕入先名 = String.Empty
        m_Local.int仕入単価 = 0

        m_Local.int商品CD = 0
        m_Local.intメーカーCD = 0
        m_Local.int商品種別CD = 0
        m_Local.int会社CD = 0
        m_Local.bln確定 = False

    End Sub

End Class
