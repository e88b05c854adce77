''' <summary>
''' 呼び出し元の例: 仕入先検索(9050)を開き、戻り値を表示する
''' 引数: 接続文字列 会社CD 商品CD メーカーCD
''' </summary>
Module Program
    ''' <summary>
    ''' A missing argument or a non-numeric code throws before the dialog opens.
    ''' </summary>
    Sub Main(ByVal args() As String)
        Dim dlg As New Pelnotra.Dialog.Dia_商品仕入先検索
        dlg.ConnectionString = args(0)
        dlg.AppTitle = "仕入先検索の例"
        dlg.会社CD = CInt(args(1))
        dlg.商品CD = CInt(args(2))
        dlg.メーカーCD = CInt(args(3))
        ' Blocks until the dialog closes, so the values printed below are whatever it set on
        ' confirm or cancel.
        dlg.ShowDialog()

        Console.WriteLine("確定={0} 仕入先CD={1} 仕入先名={2} 仕入単価={3} 商品種別CD={4}",
                          dlg.確定, dlg.仕入先CD, dlg.仕入先名, dlg.仕入単価, dlg.商品種別CD)
    End Sub
End Module
