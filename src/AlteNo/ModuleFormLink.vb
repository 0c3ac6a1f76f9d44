Option Strict Off
Option Explicit On

''' <summary>
''' Shared state handed between the search, setting, main and download forms. Each global is a
''' Structure, so assigning one to a local makes a copy; changes must be written back to the global
''' to be seen elsewhere.
''' </summary>
Module ModuleFormLink

    '検索ダイアログの表示用変数
    Structure FormLinkSearch
        ''' <summary>
        ''' Nothing until ReDim'd, so check for Nothing before reading its bounds.
        ''' </summary>
        Dim strSelectedFinanceCode() As String
        ''' <summary>
        ''' A separate field from lngSelectCount below; nothing here keeps the two in step.
        ''' </summary>
        Dim lngSelectedCount As Long

        'True=既にダイアログを表示されます
        '(frmLowData.Loadでfalseを)
        Dim booStatus As Boolean
        '検合項目は既に何件を追加されました
        Dim lngSelectCount As Long

        'SQL文字列を使用してた決算期を配列に格納
        Dim strFinanceCode() As String
        Dim strFinanceName() As String
    End Structure
    Public gFormLinkSearch As FormLinkSearch


    '設定ダイアログの表示用変数
    Structure FormLinkSetting
        'True=既にダイアログを表示されます
        '(frmLowData.Loadでfalseを)
        Dim booStatus As Boolean

        '各箇パラメータは新EPSCTL DLL用使用します
        Dim booFinancdCode As Boolean       '項目　-   決算CODE
        Dim booTorihikiNe As Boolean        '項目　-   株価取引日
        Dim booZenHi As Boolean             '項目　-   前日比
        Dim booZenOwari As Boolean          '項目　-   前日終値
        Dim booDekidaka As Boolean          '項目　-   出来高
        Dim booJikaSougaku As Boolean       '項目　-   時価総額
        Dim booHajimeNe As Boolean          '項目　-   始値
        Dim booTakaNe As Boolean            '項目　-   高値
        Dim booYasuNe As Boolean            '項目　-   安値
        Dim booUriKehai As Boolean          '項目　-   売買代金
        Dim booKaiKehai As Boolean          '項目　-   買い気配
        Dim booHakkzumi As Boolean          '項目　-   発行済株式数

        Dim booHaitouR As Boolean           '項目　-   配当性向
        Dim booOneKabuHaito As Boolean      '項目　-   一株配当額
        Dim booKabukaSyuekiR As Boolean     '項目　-   株価収益率
        Dim booOneKabuRieki As Boolean      '項目　-   一株利益
        Dim booJyunSisanBaiR As Boolean     '項目　-   純資産倍率
        Dim booOneKabuKabunusi As Boolean   '項目　-   一株株主資本
        Dim booKabunusiSihonHiR As Boolean  '項目　-   株主資本比率
        Dim booKabunusiShihonRiekiR As Boolean     '-   株主資本利益率
        Dim booSouSisanRiekiR As Boolean    'D  -   総資産利益率
        Dim booTyuseiOneKabueki As Boolean  '項目　-   調整一株益

        Dim booKessan As Boolean            '項目　-   決算
        Dim booTangenKabu As Boolean        '項目　-   単元株
        Dim booFinanceName As Boolean       '項目　-   財務銘柄名
        Dim booShijyouMei As Boolean        '項目　-   財務市場名
        
        ''' <summary>
        ''' Used as an index for gintFncTimeInterval: 0 to 8 give ComboBoxTime's 5 to 60 minutes.
        ''' </summary>
        Dim intTimer As Integer
    End Structure
    Public gFormLinkSetting As FormLinkSetting

    'メインコントロル用＿今は更新受け中...
    Structure FormLinkMain
        ''' <summary>
        ''' Every field starts at 0 and every Boolean in these structures at False, so an unset
        ''' field cannot be told apart from one set to 0.
        ''' </summary>
        Dim intFinancdCode As Integer      '項目　-   決算CODE
        Dim intTorihikiNe As Integer       '項目　-   株価取引日
        Dim intZenHi As Integer            '項目　-   前日比
        Dim intZenOwari As Integer         '項目　-   前日終値
        Dim intDekidaka As Integer         '項目　-   出来高
        Dim intJikaSougaku As Integer      '項目　-   時価総額
        Dim intHajimeNe As Integer         '項目　-   始値
        Dim intTakaNe As Integer           '項目　-   高値
        Dim intYasuNe As Integer           '項目　-   安値
        Dim intUriKehai As Integer         '項目　-   売買代金
        Dim intKaiKehai As Integer         '項目　-   買い気配
        Dim intHakkzumi As Integer         '項目　-   発行済株式数

        Dim intHaitouR As Integer           '項目　-   配当性向
        Dim intOneKabuHaito As Integer      '項目　-   一株配当額
        Dim intKabukaSyuekiR As Integer     '項目　-   株価収益率
        Dim intOneKabuRieki As Integer      '項目　-   一株利益
        Dim intJyunSisanBaiR As Integer     '項目　-   純資産倍率
        Dim intOneKabuKabunusi As Integer   '項目　-   一株株主資本
        Dim intKabunusiSihonHiR As Integer  '項目　-   株主資本比率
        Dim intKabunusiShihonRiekiR As Integer     '-   株主資本利益率
        Dim intSouSisanRiekiR As Integer    'D  -   総資産利益率
        Dim intTyuseiOneKabueki As Integer  '項目　-   調整一株益

        Dim intKessan As Integer            '項目　-   決算
        Dim intTangenKabu As Integer        '項目　-   単元株
        Dim intFinanceName As Integer       '項目　-   財務銘柄名
        Dim intShijyouMei As Integer        '項目　-   財務市場名
    End Structure
    Public gFormLinkMain As FormLinkMain

    Structure FormLinkDownload
        'ローデータダウンロードの場合
        Dim booStatus As Boolean
        ''' <summary>
        ''' Nothing, not an empty string, until assigned.
        ''' </summary>
        Dim strFinanceCode As String
        Dim booCheckBox1 As Boolean
        Dim booCheckBox2 As Boolean
        Dim booCheckBox3 As Boolean
        Dim booCheckBox4 As Boolean
        Dim booCheckBox5 As Boolean
        Dim booCheckBox6 As Boolean
        Dim booCheckBoxHead As Boolean
    End Structure
    Public gFormLinkDownload As FormLinkDownload

End Module
