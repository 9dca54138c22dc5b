' Holds a program's serial-port, display and item settings in memory and stores them in an XML
' file beside the executable. The constructor derives the file paths and creates LangTable.
' ReadParameter then loads the serial settings, a CSV encoding, the per-item table, a header list
' kept in Form1, and the display texts into these fields and LangTable; when the file is missing,
' it first writes one from the built-in defaults. WriteParameter rebuilds the whole file through
' NewParameter from the current fields, keeping the old file as tmp.config until the new one is
' saved. Typed properties parse the text kept in aryValueData, and key2str finds display text by
' key in LangTable, so ReadParameter must run before any lookup.
Imports System.IO
Imports System.Xml

Public Class paramClass
    ''' <summary>
    ''' Each value is the position of one setting in both aryKeyName and aryValueData. This enum,
    ''' those two arrays and valParamCount must stay in step. For example, iParity = 3 selects
    ''' aryKeyName(3) "Parity" and its default aryValueData(3) "None".
    ''' </summary>
    Private Enum pIndex
        iPortName = 0
        iBaudRate = 1
        iDataBits = 2
        iParity = 3
        iStopBits = 4
        iHandshake = 5
        iDtrEnable = 6
        iRtsEnable = 7
        iRtsActiveHi = 8
        iSpaceDisp = 9
        iCodeDisp = 10
        iAllCodeDisp = 11
        iInterval = 12
        iScaleNo = 13
    End Enum


    ''' <summary>
    ''' Set by New to the executable's path with its extension changed to .config. ReadParameter,
    ''' WriteParameter and NewParameter each test, read or write this path.
    ''' </summary>
    Private strConfigPath As String = ""
    ''' <summary>
    ''' Backup location used only by WriteParameter. The current config is moved here before the new
    ''' file is saved and deleted once the save succeeds.
    ''' </summary>
    Private strTmpConfigPath As String = ""
    ''' <summary>
    ''' This class only derives the two CSV paths and exposes them through properties. Nothing here
    ''' opens either file.
    ''' </summary>
    Private strInCsvPath As String = ""
    Private strOutCsvPath As String = ""
    ''' <summary>
    ''' Number of serial settings handled by the loops in ReadParameter and NewParameter. It must
    ''' equal the length of aryKeyName and aryValueData, 14 entries each; a different count makes
    ''' those loops run past the arrays or skip entries.
    ''' </summary>
    Private valParamCount As Integer = 14
    ''' <summary>
    ''' XML key names of the settings, matched against the key attribute under
    ''' configuration/serialSettings. Position i pairs with aryValueData(i).
    ''' </summary>
    Private aryKeyName() As String = _
        {"PortName", "BaudRate", "DataBits", "Parity", "StopBits", _
         "Handshake", "DtrEnable", "RtsEnable", "RtsActiveHi", "SpaceDisp", "CodeDisp", "AllCodeDisp", _
         "Interval", "ScaleNo"}
    ''' <summary>
    ''' Current setting values, all kept as text exactly as stored in the file. These initial
    ''' entries are the defaults NewParameter writes when no config exists. The typed properties
    ''' parse them again on every read.
    ''' </summary>
    Private aryValueData() As String = _
        {"COM1", "9600", "8", "None", "1", _
         "Rts", "True", "True", "False", "False", "False", "False", _
         "200", "01"}
    ''' <summary>
    ''' Five parallel 32-slot arrays describe the items: slot i of aryItemHeader, aryItemName,
    ''' aryItemNum, aryItemOut and aryItemSet belong to the same item. Every insertion, removal or
    ''' reload must therefore touch all five at the same index. Only the first valItemCount slots
    ''' are in use; the rest hold spare defaults.
    ''' </summary>
    Private aryItemHeader() As String = _
        {"dt", "tm", "no", "NW", "TW", "GW", "AN", "AW", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32"}
    ''' <summary>
    ''' Default item names are Japanese labels. ReadParameter replaces them from itemSettings; the
    ''' DisplayName section does not affect them.
    ''' </summary>
    Private aryItemName() As String = _
        {"受信日", "受信時刻", "はかりNo", "正味量", "風袋量", "総量", "合計回数", "合計質量", "空き09", "空き10", "空き11", "空き12", "空き13", "空き14", "空き15", "空き16", "空き17", "空き18", "空き19", "空き20", "空き21", "空き22", "空き23", "空き24", "空き25", "空き26", "空き27", "空き28", "空き29", "空き30", "空き31", "空き32"}
    ''' <summary>
    ''' Saved and loaded as the num attribute of each item. ReadParameter treats any text except
    ''' "false" (in any case) as True.
    ''' </summary>
    Private aryItemNum() As Boolean = _
        {True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True}
    ''' <summary>
    ''' Saved as the out attribute. By default only the first eight items, the ones counted by
    ''' valItemCount, are True.
    ''' </summary>
    Private aryItemOut() As Boolean = _
        {True, True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False}
    ''' <summary>
    ''' Saved as the set attribute. By default slot 2 (header "no") is the only in-use item set to
    ''' False.
    ''' </summary>
    Private aryItemSet() As Boolean = _
        {True, True, False, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False}
    ''' <summary>
    ''' Count of leading slots in use in the five item arrays, starting at 8 to match the defaults.
    ''' ReadParameter sets it to the number of itemSettings params, then lowers it for headers
    ''' missing from Form1.aryItemHD. NewParameter writes exactly this many items.
    ''' </summary>
    Private valItemCount As Integer = 8
    ''' <summary>
    ''' Holds the Message of the last exception caught by ReadParameter, WriteParameter or
    ''' NewParameter. ReadParameter and WriteParameter clear it on entry, so read it right after a
    ''' False result.
    ''' </summary>
    Private strErrMessage As String = ""

    ' 表示言語テーブル(DataTable)
    Public LangTable As DataTable

    ' 表示言語キー
    Private _D1_setting As String = "D1_setting"
    ''' <summary>
    ''' Each field of this block holds a key string equal to its own name without the leading
    ''' underscore, and the matching property returns it. The table after the block reads these
    ''' through the properties, so the fields must stay declared above it: instance field
    ''' initializers run in source order, and a field declared later would still be Nothing when the
    ''' table is built.
    ''' </summary>
    Private _D1_ok As String = "D1_ok"
    Private _D1_cancel As String = "D1_cancel"
    Private _D1_port As String = "D1_port"
    Private _D1_speed As String = "D1_speed"
    Private _D1_length As String = "D1_length"
    Private _D1_7bit As String = "D1_7bit"
    Private _D1_8bit As String = "D1_8bit"
    Private _D1_parity As String = "D1_parity"
    Private _D1_none As String = "D1_none"
    Private _D1_even As String = "D1_even"
    Private _D1_odd As String = "D1_odd"
    Private _D1_stopbit As String = "D1_stopbit"
    Private _D1_1bit As String = "D1_1bit"
    Private _D1_2bit As String = "D1_2bit"
    Private _D1_flow As String = "D1_flow"
    Private _D1_flow_rts As String = "D1_flow_rts"
    Private _D1_flow_none As String = "D1_flow_none"
    Private _D1_rts As String = "D1_rts"
    Private _D1_rts_true As String = "D1_rts_true"
    Private _D1_rts_false As String = "D1_rts_false"
    Private _D1_dtr As String = "D1_dtr"
    Private _D1_dtr_true As String = "D1_dtr_true"
    Private _D1_dtr_false As String = "D1_dtr_false"
    Private _D1_disp As String = "D1_disp"
    Private _D1_show_20_sp As String = "D1_show_20_sp"
    Private _D1_show_20 As String = "D1_show_20"
    Private _D1_show_sp As String = "D1_show_sp"
    Private _D1_num_disp_of_control As String = "D1_num_disp_of_control"
    Private _D1_ccode_disp As String = "D1_ccode_disp"
    Private _D1_upd_interval As String = "D1_upd_interval"
    Private _D1_rts_active As String = "D1_rts_active"
    Private _D1_hi As String = "D1_hi"
    Private _D1_lo As String = "D1_lo"
    Private _D2_disp_out As String = "D2_disp_out"
    Private _D2_item_name As String = "D2_item_name"
    Private _D2_item_header As String = "D2_item_header"
    Private _D2_item_type As String = "D2_item_type"
    Private _D2_num As String = "D2_num"
    Private _D2_str As String = "D2_str"
    Private _D2_item_disp As String = "D2_item_disp"
    Private _D2_item_out As String = "D2_item_out"
    Private _D2_ok As String = "D2_ok"
    Private _D2_cancel As String = "D2_cancel"
    Private _D3_data_sel As String = "D3_data_sel"
    Private _D3_temp As String = "D3_temp"
    Private _D3_temp_basic As String = "D3_temp_basic"
    Private _D3_temp_checker As String = "D3_temp_checker"
    Private _D3_temp_quantitative As String = "D3_temp_quantitative"
    Private _D3_temp_counting As String = "D3_temp_counting"
    Private _D3_temp_dp5602 As String = "D3_temp_dp5602"
    Private _D3_temp_dp5604 As String = "D3_temp_dp5604"
    Private _D3_no As String = "D3_no"
    Private _D3_header As String = "D3_header"
    Private _D3_data As String = "D3_data"
    Private _D3_up As String = "D3_up"
    Private _D3_down As String = "D3_down"
    Private _D3_add As String = "D3_add"
    Private _D3_del As String = "D3_del"
    Private _D3_ok As String = "D3_ok"
    Private _D3_cancel As String = "D3_cancel"
    Private _D3_msg_required As String = "D3_msg_required"
    Private _D3_msg_item As String = "D3_msg_item"
    Private _D3_msg_header As String = "D3_msg_header"
    Private _D3_msg_add As String = "D3_msg_add"
    Private _D4_scale_no As String = "D4_scale_no"
    Private _D4_ok As String = "D4_ok"
    Private _D4_cancel As String = "D4_cancel"
    Private _DOC_ok As String = "DOC_ok"
    Private _DOC_cancel As String = "DOC_cancel"
    Private _DOC_connect As String = "DOC_connect"
    Private _DOC_connect_text As String = "DOC_connect_text"
    Private _DOC_end As String = "DOC_end"
    Private _DOC_end_text1 As String = "DOC_end_text1"
    Private _DOC_end_text2 As String = "DOC_end_text2"
    Private _DOC_del As String = "DOC_del"
    Private _DOC_del_text1 As String = "DOC_del_text1"
    Private _DOC_del_text2 As String = "DOC_del_text2"
    Private _DOC_del_re_text1 As String = "DOC_del_re_text1"
    Private _DOC_del_re_text2 As String = "DOC_del_re_text2"
    Private _DOC_del_re_text3 As String = "DOC_del_re_text3"
    Private _DOC_del_sv_text1 As String = "DOC_del_sv_text1"
    Private _DOC_del_sv_text2 As String = "DOC_del_sv_text2"
    Private _DV_collect As String = "DV_collect"
    Private _DV_version As String = "DV_version"
    Private _DV_last_write As String = "DV_last_write"
    Private _DV_ok As String = "DV_ok"
    Private _DF_collect As String = "DF_collect"
    Private _DF_file As String = "DF_file"
    Private _DF_scaleno As String = "DF_scaleno"
    Private _DF_connect As String = "DF_connect"
    Private _DF_connect_tip As String = "DF_connect_tip"
    Private _DF_disconnect As String = "DF_disconnect"
    Private _DF_disconnect_tip As String = "DF_disconnect_tip"
    Private _DF_outsel As String = "DF_outsel"
    Private _DF_outsel_tip As String = "DF_outsel_tip"
    Private _DF_save As String = "DF_save"
    Private _DF_save_tip As String = "DF_save_tip"
    Private _DF_del As String = "DF_del"
    Private _DF_del_tip As String = "DF_del_tip"
    Private _DF_comset As String = "DF_comset"
    Private _DF_comset_tip As String = "DF_comset_tip"
    Private _DF_itemsel As String = "DF_itemsel"
    Private _DF_itemsel_tip As String = "DF_itemsel_tip"
    Private _DF_version As String = "DF_version"
    Private _DF_end As String = "DF_end"
    Private _DF_end_tip As String = "DF_end_tip"
    Private _DF_recv_stop As String = "DF_recv_stop"
    Private _DF_recv As String = "DF_recv"
    Private _DF_scale_connect As String = "DF_scale_connect"
    Private _DF_scaleno_tip As String = "DF_scaleno_tip"
    Private _DF_data As String = "DF_data"
    Private _DF_data_first As String = "DF_data_first"
    Private _DF_data_latest As String = "DF_data_latest"
    Private _DF_num As String = "DF_num"
    Private _DF_odd As String = "DF_odd"
    Private _DF_even As String = "DF_even"
    Private _DF_none As String = "DF_none"
    Private _DF_msg_update As String = "DF_msg_update"
    Private _DF_msg_initialized As String = "DF_msg_initialized"
    Private _DF_msg_open As String = "DF_msg_open"
    Private _DF_msg_opened As String = "DF_msg_opened"
    Private _DF_msg_already As String = "DF_msg_already"
    Private _DF_msg_disabled As String = "DF_msg_disabled"
    Private _DF_msg_portname As String = "DF_msg_portname"
    Private _DF_msg_failed As String = "DF_msg_failed"
    Private _DF_msg_denied As String = "DF_msg_denied"
    Private _DF_msg_closed As String = "DF_msg_closed"
    Private _DF_msg_csv_save As String = "DF_msg_csv_save"
    Private _DF_msg_csv_out As String = "DF_msg_csv_out"
    Private _DF_msg_csv_output As String = "DF_msg_csv_output"
    Private _DF_msg_recv_del As String = "DF_msg_recv_del"
    ''' <summary>
    ''' Last key field. The two-column table that follows has one row per key: column 0 is the key
    ''' taken from the properties, and column 1 is the default Japanese display text. ReadParameter
    ''' overwrites column 1 from the DisplayName section and copies each row into LangTable;
    ''' NewParameter writes both columns back, so edited display texts survive a save.
    ''' </summary>
    Private _DF_no As String = "DF_no"

    ' 名称と表示文字列定義
    Public aryLangDef(,) As String = _
        {{D1_setting, "通信設定"}, _
         {D1_ok, "OK"}, _
         {D1_cancel, "キャンセル"}, _
         {D1_port, "通信ポート"}, _
         {D1_speed, "通信速度"}, _
         {D1_length, "データ長さ"}, _
         {D1_7bit, "7bit"}, _
         {D1_8bit, "8bit"}, _
         {D1_parity, "パリティ"}, _
         {D1_none, "None"}, _
         {D1_even, "Even"}, _
         {D1_odd, "Odd"}, _
         {D1_stopbit, "ストップビット"}, _
         {D1_1bit, "1bit"}, _
         {D1_2bit, "2bit"}, _
         {D1_flow, "フロー制御"}, _
         {D1_flow_rts, "RTS"}, _
         {D1_flow_none, "無し"}, _
         {D1_rts, "RTS Enable"}, _
         {D1_rts_true, "True"}, _
         {D1_rts_false, "False"}, _
         {D1_dtr, "DTR Enable"}, _
         {D1_dtr_true, "True"}, _
         {D1_dtr_false, "False"}, _
         {D1_disp, "表示"}, _
         {D1_show_20_sp, "空白を<20>か<SP>で表示"}, _
         {D1_show_20, "空白を<20>で表示"}, _
         {D1_show_sp, "空白を<SP>で表示"}, _
         {D1_num_disp_of_control, "制御ｺｰﾄﾞを数値表示"}, _
         {D1_ccode_disp, "すべてｷｬﾗｸﾀｺｰﾄﾞ表示"}, _
         {D1_upd_interval, "表示更新間隔(ms)"}, _
         {D1_rts_active, "RTS Active"}, _
         {D1_hi, "Hi"}, _
         {D1_lo, "Lo"}, _
         {D2_disp_out, "データ表示・出力選択"}, _
         {D2_item_name, "名称"}, _
         {D2_item_header, "ヘッダ"}, _
         {D2_item_type, "型"}, _
         {D2_num, "数"}, _
         {D2_str, "文"}, _
         {D2_item_disp, "表示"}, _
         {D2_item_out, "出力"}, _
         {D2_ok, "OK"}, _
         {D2_cancel, "キャンセル"}, _
         {D3_data_sel, "データ項目選択"}, _
         {D3_temp, "テンプレート"}, _
         {D3_temp_basic, "基本構成"}, _
         {D3_temp_checker, "チェッカ"}, _
         {D3_temp_quantitative, "定量"}, _
         {D3_temp_counting, "計数"}, _
         {D3_temp_dp5602, "DP5602"}, _
         {D3_temp_dp5604, "DP5604"}, _
         {D3_no, "No"}, _
         {D3_header, "ヘッダ"}, _
         {D3_data, "データ項目"}, _
         {D3_up, "↑"}, _
         {D3_down, "↓"}, _
         {D3_add, "追加"}, _
         {D3_del, "削除"}, _
         {D3_ok, "OK"}, _
         {D3_cancel, "キャンセル"}, _
         {D3_msg_required, "最低1項目が必要です"}, _
         {D3_msg_item, "項目の重複があります"}, _
         {D3_msg_header, "ヘッダの重複があります"}, _
         {D3_msg_add, "重複しないデータが存在しないので追加できません"}, _
         {D4_scale_no, "はかりNo 設定"}, _
         {D4_ok, "OK"}, _
         {D4_cancel, "キャンセル"}, _
         {DOC_ok, "OK"}, _
         {DOC_cancel, "キャンセル"}, _
         {DOC_connect, "接続"}, _
         {DOC_connect_text, "はかりと接続しますか？"}, _
         {DOC_end, "終了"}, _
         {DOC_end_text1, "未保存の "}, _
         {DOC_end_text2, " 件のデータが有りますが、終了しますか？"}, _
         {DOC_del, "受信データ消去"}, _
         {DOC_del_text1, "未保存の "}, _
         {DOC_del_text2, " 件のデータを消去します"}, _
         {DOC_del_re_text1, "未保存の "}, _
         {DOC_del_re_text2, " 件を含む "}, _
         {DOC_del_re_text3, " 件のデータを消去します"}, _
         {DOC_del_sv_text1, "保存済み "}, _
         {DOC_del_sv_text2, " 件のデータを消去します"}, _
         {DV_collect, "はかりデータ 収集"}, _
         {DV_version, "バージョン"}, _
         {DV_last_write, "更新日時："}, _
         {DV_ok, "OK"}, _
         {DF_collect, "はかりデータ 収集"}, _
         {DF_file, "ファイル"}, _
         {DF_scaleno, "はかりNo"}, _
         {DF_connect, "接続"}, _
         {DF_connect_tip, "通信ポートを開いて、はかりデータを受信できる状態にします"}, _
         {DF_disconnect, "切断"}, _
         {DF_disconnect_tip, "通信ポートを閉じて受信を終了します"}, _
         {DF_outsel, "出力選択"}, _
         {DF_outsel_tip, "受信項目の、表示、ファイル出力の有無を選択します"}, _
         {DF_save, "保存"}, _
         {DF_save_tip, "受信したデータを CSV形式 でファイルに保存します"}, _
         {DF_del, "データ消去"}, _
         {DF_del_tip, "受信したデータを全て消去します"}, _
         {DF_comset, "通信設定"}, _
         {DF_comset_tip, "はかりとの通信ポートを設定します"}, _
         {DF_itemsel, "項目選択"}, _
         {DF_itemsel_tip, "受信項目の選択と出力順序を設定します"}, _
         {DF_version, "バージョン"}, _
         {DF_end, "終了"}, _
         {DF_end_tip, "このアプリケーションを終了します"}, _
         {DF_recv_stop, "受信停止中"}, _
         {DF_recv, "受信中"}, _
         {DF_scale_connect, "はかり接続"}, _
         {DF_scaleno_tip, "はかりNo"}, _
         {DF_data, "データ"}, _
         {DF_data_first, "最初のデータへ"}, _
         {DF_data_latest, "最新のデータへ"}, _
         {DF_num, "件"}, _
         {DF_odd, "Odd"}, _
         {DF_even, "Even"}, _
         {DF_none, "None"}, _
         {DF_msg_update, "設定ファイルを更新しました"}, _
         {DF_msg_initialized, "受信状態のため初期化できません"}, _
         {DF_msg_open, "通信ポートを開きます"}, _
         {DF_msg_opened, "通信ポートを開きました"}, _
         {DF_msg_already, "既に…"}, _
         {DF_msg_disabled, "ﾌﾟﾛﾊﾟﾃｨが無効："}, _
         {DF_msg_portname, "ポート名が？"}, _
         {DF_msg_failed, "ポートが無効あるいは設定に失敗："}, _
         {DF_msg_denied, "ポートへのアクセス拒否："}, _
         {DF_msg_closed, "通信ポートを閉じました"}, _
         {DF_msg_csv_save, "CSVファイルを保存"}, _
         {DF_msg_csv_out, "CSVファイルを出力中…"}, _
         {DF_msg_csv_output, " に出力しました"}, _
         {DF_msg_recv_del, "受信データを消去しました"}, _
         {DF_no, "No."}}

    ''' <summary>
    ''' Every property from here down to DF_no follows one pattern: the getter returns the key
    ''' string of the matching field, and the setter replaces it. A setter changes only what the
    ''' property returns. Rows already built in the language table and LangTable keep the old key,
    ''' so key2str called with the new value finds no row.
    ''' </summary>
    Public Property D1_setting As String
        Get
            Return _D1_setting
        End Get
        Set(value As String)
            _D1_setting = value
        End Set
    End Property

    Public Property D1_ok As String
        Get
            Return _D1_ok
        End Get
        Set(value As String)
            _D1_ok = value
        End Set
    End Property

    Public Property D1_cancel As String
        Get
            Return _D1_cancel
        End Get
        Set(value As String)
            _D1_cancel = value
        End Set
    End Property

    Public Property D1_port As String
        Get
            Return _D1_port
        End Get
        Set(value As String)
            _D1_port = value
        End Set
    End Property

    Public Property D1_speed As String
        Get
            Return _D1_speed
        End Get
        Set(value As String)
            _D1_speed = value
        End Set
    End Property

    Public Property D1_length As String
        Get
            Return _D1_length
        End Get
        Set(value As String)
            _D1_length = value
        End Set
    End Property

    Public Property D1_7bit As String
        Get
            Return _D1_7bit
        End Get
        Set(value As String)
            _D1_7bit = value
        End Set
    End Property

    Public Property D1_8bit As String
        Get
            Return _D1_8bit
        End Get
        Set(value As String)
            _D1_8bit = value
        End Set
    End Property

    Public Property D1_parity As String
        Get
            Return _D1_parity
        End Get
        Set(value As String)
            _D1_parity = value
        End Set
    End Property

    Public Property D1_none As String
        Get
            Return _D1_none
        End Get
        Set(value As String)
            _D1_none = value
        End Set
    End Property

    Public Property D1_even As String
        Get
            Return _D1_even
        End Get
        Set(value As String)
            _D1_even = value
        End Set
    End Property

    Public Property D1_odd As String
        Get
            Return _D1_odd
        End Get
        Set(value As String)
            _D1_odd = value
        End Set
    End Property

    Public Property D1_stopbit As String
        Get
            Return _D1_stopbit
        End Get
        Set(value As String)
            _D1_stopbit = value
        End Set
    End Property

    Public Property D1_1bit As String
        Get
            Return _D1_1bit
        End Get
        Set(value As String)
            _D1_1bit = value
        End Set
    End Property

    Public Property D1_2bit As String
        Get
            Return _D1_2bit
        End Get
        Set(value As String)
            _D1_2bit = value
        End Set
    End Property

    Public Property D1_flow As String
        Get
            Return _D1_flow
        End Get
        Set(value As String)
            _D1_flow = value
        End Set
    End Property

    Public Property D1_flow_rts As String
        Get
            Return _D1_flow_rts
        End Get
        Set(value As String)
            _D1_flow_rts = value
        End Set
    End Property

    Public Property D1_flow_none As String
        Get
            Return _D1_flow_none
        End Get
        Set(value As String)
            _D1_flow_none = value
        End Set
    End Property

    Public Property D1_rts As String
        Get
            Return _D1_rts
        End Get
        Set(value As String)
            _D1_rts = value
        End Set
    End Property

    Public Property D1_rts_true As String
        Get
            Return _D1_rts_true
        End Get
        Set(value As String)
            _D1_rts_true = value
        End Set
    End Property

    Public Property D1_rts_false As String
        Get
            Return _D1_rts_false
        End Get
        Set(value As String)
            _D1_rts_false = value
        End Set
    End Property

    Public Property D1_dtr As String
        Get
            Return _D1_dtr
        End Get
        Set(value As String)
            _D1_dtr = value
        End Set
    End Property

    Public Property D1_dtr_true As String
        Get
            Return _D1_dtr_true
        End Get
        Set(value As String)
            _D1_dtr_true = value
        End Set
    End Property

    Public Property D1_dtr_false As String
        Get
            Return _D1_dtr_false
        End Get
        Set(value As String)
            _D1_dtr_false = value
        End Set
    End Property

    Public Property D1_disp As String
        Get
            Return _D1_disp
        End Get
        Set(value As String)
            _D1_disp = value
        End Set
    End Property

    Public Property D1_show_20_sp As String
        Get
            Return _D1_show_20_sp
        End Get
        Set(value As String)
            _D1_show_20_sp = value
        End Set
    End Property

    Public Property D1_show_20 As String
        Get
            Return _D1_show_20
        End Get
        Set(value As String)
            _D1_show_20 = value
        End Set
    End Property

    Public Property D1_show_sp As String
        Get
            Return _D1_show_sp
        End Get
        Set(value As String)
            _D1_show_sp = value
        End Set
    End Property

    Public Property D1_num_disp_of_control As String
        Get
            Return _D1_num_disp_of_control
        End Get
        Set(value As String)
            _D1_num_disp_of_control = value
        End Set
    End Property

    Public Property D1_ccode_disp As String
        Get
            Return _D1_ccode_disp
        End Get
        Set(value As String)
            _D1_ccode_disp = value
        End Set
    End Property

    Public Property D1_upd_interval As String
        Get
            Return _D1_upd_interval
        End Get
        Set(value As String)
            _D1_upd_interval = value
        End Set
    End Property

    Public Property D1_rts_active As String
        Get
            Return _D1_rts_active
        End Get
        Set(value As String)
            _D1_rts_active = value
        End Set
    End Property

    Public Property D1_hi As String
        Get
            Return _D1_hi
        End Get
        Set(value As String)
            _D1_hi = value
        End Set
    End Property

    Public Property D1_lo As String
        Get
            Return _D1_lo
        End Get
        Set(value As String)
            _D1_lo = value
        End Set
    End Property

    ''' <summary>
    ''' Keys for the texts with the D2 prefix. Each returns its key unchanged; for example, D2_num
    ''' gives "D2_num", whose default text is "数".
    ''' </summary>
    Public Property D2_disp_out As String
        Get
            Return _D2_disp_out
        End Get
        Set(value As String)
            _D2_disp_out = value
        End Set
    End Property

    Public Property D2_item_name As String
        Get
            Return _D2_item_name
        End Get
        Set(value As String)
            _D2_item_name = value
        End Set
    End Property

    Public Property D2_item_header As String
        Get
            Return _D2_item_header
        End Get
        Set(value As String)
            _D2_item_header = value
        End Set
    End Property

    Public Property D2_item_type As String
        Get
            Return _D2_item_type
        End Get
        Set(value As String)
            _D2_item_type = value
        End Set
    End Property

    Public Property D2_num As String
        Get
            Return _D2_num
        End Get
        Set(value As String)
            _D2_num = value
        End Set
    End Property

    Public Property D2_str As String
        Get
            Return _D2_str
        End Get
        Set(value As String)
            _D2_str = value
        End Set
    End Property

    Public Property D2_item_disp As String
        Get
            Return _D2_item_disp
        End Get
        Set(value As String)
            _D2_item_disp = value
        End Set
    End Property

    Public Property D2_item_out As String
        Get
            Return _D2_item_out
        End Get
        Set(value As String)
            _D2_item_out = value
        End Set
    End Property

    Public Property D2_ok As String
        Get
            Return _D2_ok
        End Get
        Set(value As String)
            _D2_ok = value
        End Set
    End Property

    Public Property D2_cancel As String
        Get
            Return _D2_cancel
        End Get
        Set(value As String)
            _D2_cancel = value
        End Set
    End Property

    ''' <summary>
    ''' Keys for the texts with the D3 prefix, including the four D3_msg keys whose default texts
    ''' are warnings about required, duplicate or non-addable items.
    ''' </summary>
    Public Property D3_data_sel As String
        Get
            Return _D3_data_sel
        End Get
        Set(value As String)
            _D3_data_sel = value
        End Set
    End Property

    Public Property D3_temp As String
        Get
            Return _D3_temp
        End Get
        Set(value As String)
            _D3_temp = value
        End Set
    End Property

    Public Property D3_temp_basic As String
        Get
            Return _D3_temp_basic
        End Get
        Set(value As String)
            _D3_temp_basic = value
        End Set
    End Property

    Public Property D3_temp_checker As String
        Get
            Return _D3_temp_checker
        End Get
        Set(value As String)
            _D3_temp_checker = value
        End Set
    End Property

    Public Property D3_temp_quantitative As String
        Get
            Return _D3_temp_quantitative
        End Get
        Set(value As String)
            _D3_temp_quantitative = value
        End Set
    End Property

    Public Property D3_temp_counting As String
        Get
            Return _D3_temp_counting
        End Get
        Set(value As String)
            _D3_temp_counting = value
        End Set
    End Property

    Public Property D3_temp_dp5602 As String
        Get
            Return _D3_temp_dp5602
        End Get
        Set(value As String)
            _D3_temp_dp5602 = value
        End Set
    End Property

    Public Property D3_temp_dp5604 As String
        Get
            Return _D3_temp_dp5604
        End Get
        Set(value As String)
            _D3_temp_dp5604 = value
        End Set
    End Property

    Public Property D3_no As String
        Get
            Return _D3_no
        End Get
        Set(value As String)
            _D3_no = value
        End Set
    End Property

    Public Property D3_header As String
        Get
            Return _D3_header
        End Get
        Set(value As String)
            _D3_header = value
        End Set
    End Property

    Public Property D3_data As String
        Get
            Return _D3_data
        End Get
        Set(value As String)
            _D3_data = value
        End Set
    End Property

    Public Property D3_up As String
        Get
            Return _D3_up
        End Get
        Set(value As String)
            _D3_up = value
        End Set
    End Property

    Public Property D3_down As String
        Get
            Return _D3_down
        End Get
        Set(value As String)
            _D3_down = value
        End Set
    End Property

    Public Property D3_add As String
        Get
            Return _D3_add
        End Get
        Set(value As String)
            _D3_add = value
        End Set
    End Property

    Public Property D3_del As String
        Get
            Return _D3_del
        End Get
        Set(value As String)
            _D3_del = value
        End Set
    End Property

    Public Property D3_ok As String
        Get
            Return _D3_ok
        End Get
        Set(value As String)
            _D3_ok = value
        End Set
    End Property

    Public Property D3_cancel As String
        Get
            Return _D3_cancel
        End Get
        Set(value As String)
            _D3_cancel = value
        End Set
    End Property

    Public Property D3_msg_required As String
        Get
            Return _D3_msg_required
        End Get
        Set(value As String)
            _D3_msg_required = value
        End Set
    End Property

    Public Property D3_msg_item As String
        Get
            Return _D3_msg_item
        End Get
        Set(value As String)
            _D3_msg_item = value
        End Set
    End Property

    Public Property D3_msg_header As String
        Get
            Return _D3_msg_header
        End Get
        Set(value As String)
            _D3_msg_header = value
        End Set
    End Property

    Public Property D3_msg_add As String
        Get
            Return _D3_msg_add
        End Get
        Set(value As String)
            _D3_msg_add = value
        End Set
    End Property

    ''' <summary>
    ''' Keys for the three texts with the D4 prefix.
    ''' </summary>
    Public Property D4_scale_no As String
        Get
            Return _D4_scale_no
        End Get
        Set(value As String)
            _D4_scale_no = value
        End Set
    End Property

    Public Property D4_ok As String
        Get
            Return _D4_ok
        End Get
        Set(value As String)
            _D4_ok = value
        End Set
    End Property

    Public Property D4_cancel As String
        Get
            Return _D4_cancel
        End Get
        Set(value As String)
            _D4_cancel = value
        End Set
    End Property

    ''' <summary>
    ''' Keys for the texts with the DOC prefix. Their default texts are captions and confirmation
    ''' sentences.
    ''' </summary>
    Public Property DOC_ok As String
        Get
            Return _DOC_ok
        End Get
        Set(value As String)
            _DOC_ok = value
        End Set
    End Property

    Public Property DOC_cancel As String
        Get
            Return _DOC_cancel
        End Get
        Set(value As String)
            _DOC_cancel = value
        End Set
    End Property

    Public Property DOC_connect As String
        Get
            Return _DOC_connect
        End Get
        Set(value As String)
            _DOC_connect = value
        End Set
    End Property

    Public Property DOC_connect_text As String
        Get
            Return _DOC_connect_text
        End Get
        Set(value As String)
            _DOC_connect_text = value
        End Set
    End Property

    Public Property DOC_end As String
        Get
            Return _DOC_end
        End Get
        Set(value As String)
            _DOC_end = value
        End Set
    End Property

    ''' <summary>
    ''' The default texts of DOC_end_text1 and DOC_end_text2 are sentence fragments that end and
    ''' start with a space at the join.
    ''' </summary>
    Public Property DOC_end_text1 As String
        Get
            Return _DOC_end_text1
        End Get
        Set(value As String)
            _DOC_end_text1 = value
        End Set
    End Property

    Public Property DOC_end_text2 As String
        Get
            Return _DOC_end_text2
        End Get
        Set(value As String)
            _DOC_end_text2 = value
        End Set
    End Property

    Public Property DOC_del As String
        Get
            Return _DOC_del
        End Get
        Set(value As String)
            _DOC_del = value
        End Set
    End Property

    Public Property DOC_del_text1 As String
        Get
            Return _DOC_del_text1
        End Get
        Set(value As String)
            _DOC_del_text1 = value
        End Set
    End Property

    Public Property DOC_del_text2 As String
        Get
            Return _DOC_del_text2
        End Get
        Set(value As String)
            _DOC_del_text2 = value
        End Set
    End Property

    ''' <summary>
    ''' Three fragments, where the default texts of the first two end with a space and those of the
    ''' last two start with one.
    ''' </summary>
    Public Property DOC_del_re_text1 As String
        Get
            Return _DOC_del_re_text1
        End Get
        Set(value As String)
            _DOC_del_re_text1 = value
        End Set
    End Property

    Public Property DOC_del_re_text2 As String
        Get
            Return _DOC_del_re_text2
        End Get
        Set(value As String)
            _DOC_del_re_text2 = value
        End Set
    End Property

    Public Property DOC_del_re_text3 As String
        Get
            Return _DOC_del_re_text3
        End Get
        Set(value As String)
            _DOC_del_re_text3 = value
        End Set
    End Property

    Public Property DOC_del_sv_text1 As String
        Get
            Return _DOC_del_sv_text1
        End Get
        Set(value As String)
            _DOC_del_sv_text1 = value
        End Set
    End Property

    Public Property DOC_del_sv_text2 As String
        Get
            Return _DOC_del_sv_text2
        End Get
        Set(value As String)
            _DOC_del_sv_text2 = value
        End Set
    End Property

    ''' <summary>
    ''' Keys for the four texts with the DV prefix.
    ''' </summary>
    Public Property DV_collect As String
        Get
            Return _DV_collect
        End Get
        Set(value As String)
            _DV_collect = value
        End Set
    End Property

    Public Property DV_version As String
        Get
            Return _DV_version
        End Get
        Set(value As String)
            _DV_version = value
        End Set
    End Property

    Public Property DV_last_write As String
        Get
            Return _DV_last_write
        End Get
        Set(value As String)
            _DV_last_write = value
        End Set
    End Property

    Public Property DV_ok As String
        Get
            Return _DV_ok
        End Get
        Set(value As String)
            _DV_ok = value
        End Set
    End Property

    ''' <summary>
    ''' Keys for the texts with the DF prefix, the largest group; the keys ending in _tip have
    ''' longer explanatory default texts.
    ''' </summary>
    Public Property DF_collect As String
        Get
            Return _DF_collect
        End Get
        Set(value As String)
            _DF_collect = value
        End Set
    End Property

    Public Property DF_file As String
        Get
            Return _DF_file
        End Get
        Set(value As String)
            _DF_file = value
        End Set
    End Property

    Public Property DF_scaleno As String
        Get
            Return _DF_scaleno
        End Get
        Set(value As String)
            _DF_scaleno = value
        End Set
    End Property

    Public Property DF_connect As String
        Get
            Return _DF_connect
        End Get
        Set(value As String)
            _DF_connect = value
        End Set
    End Property

    Public Property DF_connect_tip As String
        Get
            Return _DF_connect_tip
        End Get
        Set(value As String)
            _DF_connect_tip = value
        End Set
    End Property

    Public Property DF_disconnect As String
        Get
            Return _DF_disconnect
        End Get
        Set(value As String)
            _DF_disconnect = value
        End Set
    End Property

    Public Property DF_disconnect_tip As String
        Get
            Return _DF_disconnect_tip
        End Get
        Set(value As String)
            _DF_disconnect_tip = value
        End Set
    End Property

    Public Property DF_outsel As String
        Get
            Return _DF_outsel
        End Get
        Set(value As String)
            _DF_outsel = value
        End Set
    End Property

    Public Property DF_outsel_tip As String
        Get
            Return _DF_outsel_tip
        End Get
        Set(value As String)
            _DF_outsel_tip = value
        End Set
    End Property

    Public Property DF_save As String
        Get
            Return _DF_save
        End Get
        Set(value As String)
            _DF_save = value
        End Set
    End Property

    Public Property DF_save_tip As String
        Get
            Return _DF_save_tip
        End Get
        Set(value As String)
            _DF_save_tip = value
        End Set
    End Property

    Public Property DF_del As String
        Get
            Return _DF_del
        End Get
        Set(value As String)
            _DF_del = value
        End Set
    End Property

    Public Property DF_del_tip As String
        Get
            Return _DF_del_tip
        End Get
        Set(value As String)
            _DF_del_tip = value
        End Set
    End Property

    Public Property DF_comset As String
        Get
            Return _DF_comset
        End Get
        Set(value As String)
            _DF_comset = value
        End Set
    End Property

    Public Property DF_comset_tip As String
        Get
            Return _DF_comset_tip
        End Get
        Set(value As String)
            _DF_comset_tip = value
        End Set
    End Property

    Public Property DF_itemsel As String
        Get
            Return _DF_itemsel
        End Get
        Set(value As String)
            _DF_itemsel = value
        End Set
    End Property

    Public Property DF_itemsel_tip As String
        Get
            Return _DF_itemsel_tip
        End Get
        Set(value As String)
            _DF_itemsel_tip = value
        End Set
    End Property

    Public Property DF_version As String
        Get
            Return _DF_version
        End Get
        Set(value As String)
            _DF_version = value
        End Set
    End Property

    Public Property DF_end As String
        Get
            Return _DF_end
        End Get
        Set(value As String)
            _DF_end = value
        End Set
    End Property

    Public Property DF_end_tip As String
        Get
            Return _DF_end_tip
        End Get
        Set(value As String)
            _DF_end_tip = value
        End Set
    End Property

    Public Property DF_recv_stop As String
        Get
            Return _DF_recv_stop
        End Get
        Set(value As String)
            _DF_recv_stop = value
        End Set
    End Property

    Public Property DF_recv As String
        Get
            Return _DF_recv
        End Get
        Set(value As String)
            _DF_recv = value
        End Set
    End Property

    Public Property DF_scale_connect As String
        Get
            Return _DF_scale_connect
        End Get
        Set(value As String)
            _DF_scale_connect = value
        End Set
    End Property

    Public Property DF_scaleno_tip As String
        Get
            Return _DF_scaleno_tip
        End Get
        Set(value As String)
            _DF_scaleno_tip = value
        End Set
    End Property

    Public Property DF_data As String
        Get
            Return _DF_data
        End Get
        Set(value As String)
            _DF_data = value
        End Set
    End Property

    Public Property DF_data_first As String
        Get
            Return _DF_data_first
        End Get
        Set(value As String)
            _DF_data_first = value
        End Set
    End Property

    Public Property DF_data_latest As String
        Get
            Return _DF_data_latest
        End Get
        Set(value As String)
            _DF_data_latest = value
        End Set
    End Property

    Public Property DF_num As String
        Get
            Return _DF_num
        End Get
        Set(value As String)
            _DF_num = value
        End Set
    End Property

    Public Property DF_odd As String
        Get
            Return _DF_odd
        End Get
        Set(value As String)
            _DF_odd = value
        End Set
    End Property

    Public Property DF_even As String
        Get
            Return _DF_even
        End Get
        Set(value As String)
            _DF_even = value
        End Set
    End Property

    Public Property DF_none As String
        Get
            Return _DF_none
        End Get
        Set(value As String)
            _DF_none = value
        End Set
    End Property

    ''' <summary>
    ''' Keys whose default texts are status messages. Those of DF_msg_disabled, DF_msg_failed and
    ''' DF_msg_denied end with a colon.
    ''' </summary>
    Public Property DF_msg_update As String
        Get
            Return _DF_msg_update
        End Get
        Set(value As String)
            _DF_msg_update = value
        End Set
    End Property

    Public Property DF_msg_initialized As String
        Get
            Return _DF_msg_initialized
        End Get
        Set(value As String)
            _DF_msg_initialized = value
        End Set
    End Property

    Public Property DF_msg_open As String
        Get
            Return _DF_msg_open
        End Get
        Set(value As String)
            _DF_msg_open = value
        End Set
    End Property

    Public Property DF_msg_opened As String
        Get
            Return _DF_msg_opened
        End Get
        Set(value As String)
            _DF_msg_opened = value
        End Set
    End Property

    Public Property DF_msg_already As String
        Get
            Return _DF_msg_already
        End Get
        Set(value As String)
            _DF_msg_already = value
        End Set
    End Property

    Public Property DF_msg_disabled As String
        Get
            Return _DF_msg_disabled
        End Get
        Set(value As String)
            _DF_msg_disabled = value
        End Set
    End Property

    Public Property DF_msg_portname As String
        Get
            Return _DF_msg_portname
        End Get
        Set(value As String)
            _DF_msg_portname = value
        End Set
    End Property

    Public Property DF_msg_failed As String
        Get
            Return _DF_msg_failed
        End Get
        Set(value As String)
            _DF_msg_failed = value
        End Set
    End Property

    Public Property DF_msg_denied As String
        Get
            Return _DF_msg_denied
        End Get
        Set(value As String)
            _DF_msg_denied = value
        End Set
    End Property

    Public Property DF_msg_closed As String
        Get
            Return _DF_msg_closed
        End Get
        Set(value As String)
            _DF_msg_closed = value
        End Set
    End Property

    Public Property DF_msg_csv_save As String
        Get
            Return _DF_msg_csv_save
        End Get
        Set(value As String)
            _DF_msg_csv_save = value
        End Set
    End Property

    Public Property DF_msg_csv_out As String
        Get
            Return _DF_msg_csv_out
        End Get
        Set(value As String)
            _DF_msg_csv_out = value
        End Set
    End Property

    Public Property DF_msg_csv_output As String
        Get
            Return _DF_msg_csv_output
        End Get
        Set(value As String)
            _DF_msg_csv_output = value
        End Set
    End Property

    Public Property DF_msg_recv_del As String
        Get
            Return _DF_msg_recv_del
        End Get
        Set(value As String)
            _DF_msg_recv_del = value
        End Set
    End Property

    ''' <summary>
    ''' Last key property; nothing after it takes part in the language table.
    ''' </summary>
    Public Property DF_no As String
        Get
            Return _DF_no
        End Get
        Set(value As String)
            _DF_no = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this before ReadParameter or WriteParameter changes where the config is read and
    ''' written. tmp.config still stays in the folder chosen in New.
    ''' </summary>
    Public Property ConfigPath() As String
        Get
            Return strConfigPath
        End Get
        Set(ByVal value As String)
            strConfigPath = value
        End Set
    End Property

    ''' <summary>
    ''' Only holds the path; New sets its default to in.csv beside the executable.
    ''' </summary>
    Public Property InCsvPath() As String
        Get
            Return strInCsvPath
        End Get
        Set(ByVal value As String)
            strInCsvPath = value
        End Set
    End Property

    Public Property OutCsvPath() As String
        Get
            Return strOutCsvPath
        End Get
        Set(ByVal value As String)
            strOutCsvPath = value
        End Set
    End Property

    ''' <summary>
    ''' Stored and returned as given, with no check that the port exists; the default is "COM1".
    ''' </summary>
    Public Property PortName() As String
        Get
            Return aryValueData(pIndex.iPortName)
        End Get
        Set(ByVal value As String)
            aryValueData(pIndex.iPortName) = value
        End Set
    End Property

    ''' <summary>
    ''' Parsed with CInt on every read, so the stored "9600" gives 9600. Text that is not a number,
    ''' such as a hand-edited value, throws InvalidCastException here rather than in ReadParameter.
    ''' </summary>
    Public Property BaudRate() As Integer
        Get
            Return CInt(aryValueData(pIndex.iBaudRate))
        End Get
        Set(ByVal value As Integer)
            aryValueData(pIndex.iBaudRate) = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Same CInt parsing as BaudRate; the default text is "8".
    ''' </summary>
    Public Property DataBits() As Integer
        Get
            Return CInt(aryValueData(pIndex.iDataBits))
        End Get
        Set(ByVal value As Integer)
            aryValueData(pIndex.iDataBits) = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Only Odd, Even and None round-trip. The getter compares case-insensitively, so "EVEN" gives
    ''' Parity.Even, and any other text such as "Mark" gives None. The setter likewise stores Mark
    ''' or Space as "None".
    ''' </summary>
    Public Property Parity() As IO.Ports.Parity
        Get
            Select Case LCase(aryValueData(pIndex.iParity))
                Case "odd"
                    Return IO.Ports.Parity.Odd
                Case "even"
                    Return IO.Ports.Parity.Even
                Case Else
                    Return IO.Ports.Parity.None
            End Select
        End Get
        Set(ByVal value As IO.Ports.Parity)
            Select Case value
                Case IO.Ports.Parity.Odd
                    aryValueData(pIndex.iParity) = "Odd"
                Case IO.Ports.Parity.Even
                    aryValueData(pIndex.iParity) = "Even"
                Case Else
                    aryValueData(pIndex.iParity) = "None"
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The text "2" means two stop bits; anything else, including "1.5", means one. The setter
    ''' stores only "2" or "1", so StopBits.OnePointFive is saved as "1".
    ''' </summary>
    Public Property StopBits() As IO.Ports.StopBits
        Get
            Select Case LCase(aryValueData(pIndex.iStopBits))
                Case "2"
                    Return IO.Ports.StopBits.Two
                Case Else
                    Return IO.Ports.StopBits.One
            End Select
        End Get
        Set(ByVal value As IO.Ports.StopBits)
            If value = IO.Ports.StopBits.Two Then
                aryValueData(pIndex.iStopBits) = "2"
            Else
                aryValueData(pIndex.iStopBits) = "1"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only the RTS handshake is kept: "rts" in any case maps to RequestToSend. Every other text,
    ''' and every other Handshake value given to the setter, becomes None.
    ''' </summary>
    Public Property Handshake() As System.IO.Ports.Handshake
        Get
            Select Case LCase(aryValueData(pIndex.iHandshake))
                Case "rts"
                    Return IO.Ports.Handshake.RequestToSend
                Case Else
                    Return IO.Ports.Handshake.None
            End Select
        End Get
        Set(ByVal value As System.IO.Ports.Handshake)
            If value = IO.Ports.Handshake.RequestToSend Then
                aryValueData(pIndex.iHandshake) = "Rts"
            Else
                aryValueData(pIndex.iHandshake) = "None"
            End If
        End Set
    End Property

    ''' <summary>
    ''' This and the following five Boolean settings share one rule. Only text equal to "false",
    ''' ignoring case, reads as False; anything else, even "" or "0", reads as True. Setters store
    ''' "True" or "False".
    ''' </summary>
    Public Property DtrEnable() As Boolean
        Get
            Select Case LCase(aryValueData(pIndex.iDtrEnable))
                Case "false"
                    Return False
                Case Else
                    Return True
            End Select
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                aryValueData(pIndex.iDtrEnable) = "False"
            Else
                aryValueData(pIndex.iDtrEnable) = "True"
            End If
        End Set
    End Property

    Public Property RtsEnable() As Boolean
        Get
            Select Case LCase(aryValueData(pIndex.iRtsEnable))
                Case "false"
                    Return False
                Case Else
                    Return True
            End Select
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                aryValueData(pIndex.iRtsEnable) = "False"
            Else
                aryValueData(pIndex.iRtsEnable) = "True"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Its default text is "False", so this reads False until changed.
    ''' </summary>
    Public Property RtsActiveHi() As Boolean
        Get
            Select Case LCase(aryValueData(pIndex.iRtsActiveHi))
                Case "false"
                    Return False
                Case Else
                    Return True
            End Select
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                aryValueData(pIndex.iRtsActiveHi) = "False"
            Else
                aryValueData(pIndex.iRtsActiveHi) = "True"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Default text "False"; same parsing rule as DtrEnable.
    ''' </summary>
    Public Property SpaceDisp() As Boolean
        Get
            Select Case LCase(aryValueData(pIndex.iSpaceDisp))
                Case "false"
                    Return False
                Case Else
                    Return True
            End Select
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                aryValueData(pIndex.iSpaceDisp) = "False"
            Else
                aryValueData(pIndex.iSpaceDisp) = "True"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Default text "False"; same parsing rule as DtrEnable.
    ''' </summary>
    Public Property CodeDisp() As Boolean
        Get
            Select Case LCase(aryValueData(pIndex.iCodeDisp))
                Case "false"
                    Return False
                Case Else
                    Return True
            End Select
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                aryValueData(pIndex.iCodeDisp) = "False"
            Else
                aryValueData(pIndex.iCodeDisp) = "True"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Default text "False"; same parsing rule as DtrEnable.
    ''' </summary>
    Public Property AllCodeDisp() As Boolean
        Get
            Select Case LCase(aryValueData(pIndex.iAllCodeDisp))
                Case "false"
                    Return False
                Case Else
                    Return True
            End Select
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                aryValueData(pIndex.iAllCodeDisp) = "False"
            Else
                aryValueData(pIndex.iAllCodeDisp) = "True"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parsed with CInt on each read like BaudRate; the default text is "200".
    ''' </summary>
    Public Property Interval() As Integer
        Get
            Return CInt(aryValueData(pIndex.iInterval))
        End Get
        Set(ByVal value As Integer)
            aryValueData(pIndex.iInterval) = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Kept as text, so the default "01" keeps its leading zero; an Integer property would turn it
    ''' into 1.
    ''' </summary>
    Public Property ScaleNo() As String
        Get
            Return aryValueData(pIndex.iScaleNo)
        End Get
        Set(ByVal value As String)
            aryValueData(pIndex.iScaleNo) = value
        End Set
    End Property

    ''' <summary>
    ''' This and the next four array properties hand out the internal array itself, so element
    ''' changes by a caller alter the stored settings directly. A replacement array must have the
    ''' same length as the other four, because ReadParameter and NewParameter index all five with
    ''' the same i.
    ''' </summary>
    Public Property ItemHeader() As String()
        Get
            Return aryItemHeader
        End Get
        Set(ByVal value As String())
            aryItemHeader = value
        End Set
    End Property

    Public Property ItemName() As String()
        Get
            Return aryItemName
        End Get
        Set(ByVal value As String())
            aryItemName = value
        End Set
    End Property

    Public Property ItemNum() As Boolean()
        Get
            Return aryItemNum
        End Get
        Set(ByVal value As Boolean())
            aryItemNum = value
        End Set
    End Property

    Public Property ItemOut() As Boolean()
        Get
            Return aryItemOut
        End Get
        Set(ByVal value As Boolean())
            aryItemOut = value
        End Set
    End Property

    Public Property ItemSet() As Boolean()
        Get
            Return aryItemSet
        End Get
        Set(ByVal value As Boolean())
            aryItemSet = value
        End Set
    End Property

    ''' <summary>
    ''' Controls how many items NewParameter writes and how many ReadParameter's header filter
    ''' checks. It must not exceed the arrays' length.
    ''' </summary>
    Public Property ItemCount() As Integer
        Get
            Return Me.valItemCount
        End Get
        Set(ByVal value As Integer)
            valItemCount = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only; only methods of this class change the message.
    ''' </summary>
    Public ReadOnly Property errMessage() As String
        Get
            Return strErrMessage
        End Get
    End Property

    ''' <summary>
    ''' Index-based accessors for single slots. i runs from 0 to the array's upper bound (31 for the
    ''' defaults), and an index outside that throws IndexOutOfRangeException. None of these
    ''' accessors changes valItemCount.
    ''' </summary>
    Public Function GetItemHeader(ByVal i As Integer) As String
        Return aryItemHeader(i)
    End Function

    Public Sub SetItemHeader(ByVal i As Integer, ByVal value As String)
        aryItemHeader(i) = value
    End Sub

    Public Function GetItemName(ByVal i As Integer) As String
        Return aryItemName(i)
    End Function

    Public Sub SetItemName(ByVal i As Integer, ByVal value As String)
        aryItemName(i) = value
    End Sub

    Public Function GetItemNum(ByVal i As Integer) As Boolean
        Return aryItemNum(i)
    End Function

    Public Sub SetItemNum(ByVal i As Integer, ByVal value As Boolean)
        aryItemNum(i) = value
    End Sub

    Public Function GetItemOut(ByVal i As Integer) As Boolean
        Return aryItemOut(i)
    End Function

    Public Sub SetItemOut(ByVal i As Integer, ByVal value As Boolean)
        aryItemOut(i) = value
    End Sub

    Public Function GetItemSet(ByVal i As Integer) As Boolean
        Return aryItemSet(i)
    End Function

    Public Sub SetItemSet(ByVal i As Integer, ByVal value As Boolean)
        aryItemSet(i) = value
    End Sub

    ''' <summary>
    ''' Returns True after processing the file, or False with strErrMessage set when the defaults
    ''' cannot be written or the file cannot be loaded. A section missing from the file leaves its
    ''' fields unchanged, but the header filter and the language rows always run. Every call appends
    ''' rows to LangTable.
    ''' </summary>
    Public Function ReadParameter() As Boolean
        ' Cleared first so a message left by an earlier call cannot be mistaken for this call's.
        strErrMessage = ""
        ' With no config file, the current in-memory values are written first so the Load below
        ' always reads a file. A write failure leaves its message in strErrMessage.
        If File.Exists(strConfigPath) = False Then
            If NewParameter() = False Then
                Return False
            End If
        End If

        Dim xdoc As New XmlDocument
        Dim xSelect As XmlNode
        Dim strKey As String
        Dim i As Integer

        Try
            ' An unreadable or malformed file ends the method here, before any field has changed.
            xdoc.Load(strConfigPath)
        Catch ex As Exception
            strErrMessage = ex.Message
            Return False
        End Try

        ' Finds each setting by its key attribute, so element order in the file doesn't matter. A
        ' setting missing from the file keeps its current value. A matching param without a value
        ' attribute throws NullReferenceException, because GetNamedItem then returns Nothing.
        For i = 0 To valParamCount - 1
            ' For example, i = 3 builds configuration/serialSettings/param[@key='Parity'].
            strKey = "configuration/serialSettings/param[@key='" & aryKeyName(i) & "']"
            xSelect = xdoc.SelectSingleNode(strKey)
            If Not xSelect Is Nothing Then
                ' Copies the text only; nothing checks that it parses, so bad values surface later
                ' in the typed properties.
                aryValueData(i) = xSelect.Attributes.GetNamedItem("value").Value
            End If
        Next

        'csv-----------------------------------------------------------------------------------------
        If xdoc.Item("configuration").Item("csvSettings") IsNot Nothing Then
            ' Every param child copies its value into Form1.csvEncode whatever its key is, so with
            ' several params the last one wins. The name test skips non-param children such as
            ' comments.
            For Each xSelect In xdoc.Item("configuration").Item("csvSettings")
                If xSelect.Name = "param" Then
                    Form1.csvEncode = xSelect.Attributes.GetNamedItem("value").Value
                End If
            Next
        End If

        'item--------------------------------------------------------------
        i = 0
        ' Items are read by position, not by key: the n-th param fills slot n-1 of all five
        ' arrays, so the file order becomes the item order. More params than the arrays hold (32
        ' by default) would run past the end. Each param needs header, name, num, set and out
        ' attributes.
        If xdoc.Item("configuration").Item("itemSettings") IsNot Nothing Then
            For Each xSelect In xdoc.Item("configuration").Item("itemSettings")
                If xSelect.Name = "param" Then
                    aryItemHeader(i) = xSelect.Attributes.GetNamedItem("header").Value
                    aryItemName(i) = xSelect.Attributes.GetNamedItem("name").Value
                    ' Only "false" in any case clears the flag. set and out below follow the same
                    ' rule, which matches the "True"/"False" text NewParameter writes.
                    If LCase(xSelect.Attributes.GetNamedItem("num").Value) = "false" Then
                        aryItemNum(i) = False
                    Else
                        aryItemNum(i) = True
                    End If
                    If LCase(xSelect.Attributes.GetNamedItem("set").Value) = "false" Then
                        aryItemSet(i) = False
                    Else
                        aryItemSet(i) = True
                    End If

                    If LCase(xSelect.Attributes.GetNamedItem("out").Value) = "false" Then
                        aryItemOut(i) = False
                    Else
                        aryItemOut(i) = True
                    End If
                    i = i + 1
                End If
            Next
            ' Set only when itemSettings exists; for example, five param elements give 5. Slots
            ' past that keep whatever they held before.
            valItemCount = i
        End If

        'delete unused header
        i = 0
        ' Replaces Form1's three parallel header arrays only when this section has at least one
        ' child. Otherwise Form1 keeps the arrays it already had, and those drive the filter
        ' below.
        If xdoc.Item("configuration").Item("headerToUse") IsNot Nothing AndAlso _
            xdoc.Item("configuration").Item("headerToUse").ChildNodes.Count > 0 Then

            ' Starts each array at one slot. Each param then grows the arrays with ReDim Preserve
            ' to length i+1, advances i and fills slot i-1; three params give arrays of length 3.
            ' If no child is named param, the arrays stay at one unfilled slot.
            ReDim Form1.aryItemHD(i)
            ReDim Form1.aryItemNM(i)
            ReDim Form1.aryItemTN(i)
            For Each xSelect In xdoc.Item("configuration").Item("headerToUse")
                If xSelect.Name = "param" Then
                    ReDim Preserve Form1.aryItemHD(i)
                    ReDim Preserve Form1.aryItemNM(i)
                    ReDim Preserve Form1.aryItemTN(i)
                    i = i + 1
                    Form1.aryItemHD(i - 1) = xSelect.Attributes.GetNamedItem("header").Value
                    Form1.aryItemNM(i - 1) = xSelect.Attributes.GetNamedItem("name").Value
                    ' Same "false" rule as the item flags; aryItemTN receives True or False from
                    ' the num attribute.
                    If LCase(xSelect.Attributes.GetNamedItem("num").Value) = "false" Then
                        Form1.aryItemTN(i - 1) = False
                    Else
                        Form1.aryItemTN(i - 1) = True
                    End If
                End If
            Next
        End If

        Dim blnNone As Boolean
        ' Blanks the header of each in-use item whose header is absent from Form1.aryItemHD and
        ' lowers valItemCount once for it. The For bound is taken once at loop entry, so every
        ' originally counted slot is checked even as the count drops. For example, headers dt, tm,
        ' XX with aryItemHD {dt, tm} leave XX as "" and valItemCount at 2.
        For i = 0 To Me.valItemCount - 1
            blnNone = False
            For Each sHead As String In Form1.aryItemHD
                ' Exact text match; the first hit ends the search.
                If sHead = aryItemHeader(i) Then
                    blnNone = True
                    Exit For
                End If
            Next
            If blnNone = False Then
                ' The item is only marked here; the compaction loop below removes it from all five
                ' arrays.
                aryItemHeader(i) = ""
                valItemCount -= 1
            End If
        Next

        'コンフィグに残っている不要を削除
        ' Only the first valItemCount slots, the items kept, are scanned. ArrayRemove leaves the
        ' last slot as it was, so an empty header there would be found again at every pass.
        For i = 0 To Me.valItemCount - 1
            ' Compacts blanked slots out of all five arrays together so slot i still describes one
            ' item. i -= 1 makes the next pass recheck the same index, which now holds the
            ' shifted-in item. For example, with dt, "", tm and valItemCount 2: at i = 1 the
            ' header array becomes dt, tm, tm, i goes back to 0, and the next pass finds tm at 1.
            If aryItemHeader(i) = "" Then
                ArrayRemove(aryItemHeader, i)
                ArrayRemove(aryItemName, i)
                ArrayRemove(aryItemOut, i)
                ArrayRemove(aryItemNum, i)
                ArrayRemove(aryItemSet, i)
                i -= 1
            End If
        Next

        ' 言語テーブル
        For i = 0 To aryLangDef.Length / 2 - 1
            ' Runs once per language row: Length counts both columns, so 3 rows give 6 / 2 - 1 = 2
            ' as the last index. Each key gets a LangTable row whether or not the file has it.
            ' Text from the file replaces both the row's str and column 1 of the language table,
            ' so the next save writes it back; a missing key falls back to the built-in text.
            strKey = "configuration/DisplayName/param[@key='" & aryLangDef(i, 0) & "']"
            xSelect = xdoc.SelectSingleNode(strKey)
            Dim row As DataRow = LangTable.NewRow()
            row("key") = aryLangDef(i, 0)
            If Not xSelect Is Nothing Then
                row("str") = xSelect.Attributes.GetNamedItem("str").Value
                aryLangDef(i, 1) = xSelect.Attributes.GetNamedItem("str").Value
            Else
                row("str") = aryLangDef(i, 1)
            End If
            ' Rows are appended, never replaced, so a second ReadParameter leaves two rows per
            ' key, and key2str uses the first row Select returns.
            LangTable.Rows.Add(row)
        Next
        ' Reached once every section has been processed; a failure after Load surfaces as an
        ' exception, not as False.
        Return True
    End Function

    ''' <summary>
    ''' Rewrites the config from the current fields. Without an existing file, it creates one and
    ''' returns NewParameter's result. Otherwise the old file is moved to tmp.config, a fresh file
    ''' is saved, and the backup is deleted, so until the save succeeds the previous settings stay
    ''' on disk under the tmp name.
    ''' </summary>
    Public Function WriteParameter() As Boolean
        strErrMessage = ""
        If File.Exists(strConfigPath) = False Then
            If NewParameter() = False Then
                Return False
            End If
            ' A new file has just been written from the same fields, so there is nothing to back
            ' up or replace.
            Return True
        End If
        'tmpConfigファイルが存在すれば、削除してからリネームする
        If File.Exists(strTmpConfigPath) = True Then
            ' A leftover tmp.config, for example from an earlier failed save, must be removed
            ' first because File.Move throws when the target exists.
            Try
                File.Delete(strTmpConfigPath)
            Catch ex As Exception
                strErrMessage = ex.Message
                Return False
            End Try
        End If
        Try
            ' Moving rather than copying means strConfigPath is absent while NewParameter runs. If
            ' the save fails, tmp.config still holds the last settings and the method returns
            ' False with NewParameter's message.
            File.Move(strConfigPath, strTmpConfigPath)
        Catch ex As Exception
            strErrMessage = ex.Message
            Return False
        End Try

        If NewParameter() = False Then
            Return False
        End If
        Try
            ' Runs only after a successful save; a failure here returns False even though the new
            ' config is already on disk.
            File.Delete(strTmpConfigPath)
        Catch ex As Exception
            strErrMessage = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Builds the whole XML document from memory, without reading the old file, in a fixed section
    ''' order: serialSettings, csvSettings, itemSettings, headerToUse, DisplayName. It serves both
    ''' the first-time defaults and every save. It returns False with the exception text when Save
    ''' fails.
    ''' </summary>
    Private Function NewParameter() As Boolean
        Dim xdoc As New XmlDocument
        ' XmlDocument.Save to a path uses the encoding named here, UTF-8, which covers the
        ' Japanese texts.
        Dim declaration As Xml.XmlDeclaration = xdoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        xdoc.AppendChild(declaration)
        xdoc.AppendChild(xdoc.CreateElement("configuration"))

        xdoc.Item("configuration").AppendChild(xdoc.CreateElement("serialSettings"))
        Dim element As XmlElement
        Dim i As Integer
        ' Writes all valParamCount settings as key/value pairs in aryKeyName order, the layout
        ' that ReadParameter's key lookup reads back.
        For i = 0 To valParamCount - 1
            element = xdoc.CreateElement("param")
            element.SetAttribute("key", aryKeyName(i))
            element.SetAttribute("value", aryValueData(i))
            xdoc.Item("configuration").Item("serialSettings").AppendChild(element)
        Next

        xdoc.Item("configuration").AppendChild(xdoc.CreateElement("csvSettings"))
        ' Always a single param with key Encode; ReadParameter ignores the key and takes the value
        ' of any param here.
        element = xdoc.CreateElement("param")
        element.SetAttribute("key", "Encode")
        element.SetAttribute("value", Form1.csvEncode)
        xdoc.Item("configuration").Item("csvSettings").AppendChild(element)

        xdoc.Item("configuration").AppendChild(xdoc.CreateElement("itemSettings"))
        ' Only the first valItemCount slots are written, so unused slots are not saved.
        For i = 0 To valItemCount - 1
            element = xdoc.CreateElement("param")
            element.SetAttribute("header", aryItemHeader(i))
            element.SetAttribute("name", aryItemName(i))
            ' The Booleans become "True" or "False" through VB's implicit String conversion, the
            ' form ReadParameter's "false" test expects.
            element.SetAttribute("num", aryItemNum(i))
            element.SetAttribute("set", aryItemSet(i))
            element.SetAttribute("out", aryItemOut(i))
            xdoc.Item("configuration").Item("itemSettings").AppendChild(element)
        Next

        xdoc.Item("configuration").AppendChild(xdoc.CreateElement("headerToUse"))
        ' Writes every element of Form1.aryItemHD and reads aryItemNM and aryItemTN at the same
        ' index, so those two must be at least as long. ReadParameter's header filter checks items
        ' against this list.
        For i = 0 To Form1.aryItemHD.Length - 1
            element = xdoc.CreateElement("param")
            element.SetAttribute("header", Form1.aryItemHD(i))
            element.SetAttribute("name", Form1.aryItemNM(i))
            element.SetAttribute("num", Form1.aryItemTN(i))
            xdoc.Item("configuration").Item("headerToUse").AppendChild(element)
        Next

        xdoc.Item("configuration").AppendChild(xdoc.CreateElement("DisplayName"))
        ' Writes each key with its current text from column 1, which ReadParameter may have
        ' replaced from the file, so customised texts are kept across saves.
        For i = 0 To aryLangDef.Length / 2 - 1
            element = xdoc.CreateElement("param")
            element.SetAttribute("key", aryLangDef(i, 0))
            element.SetAttribute("str", aryLangDef(i, 1))
            xdoc.Item("configuration").Item("DisplayName").AppendChild(element)
        Next

        Try
            ' Overwrites strConfigPath; WriteParameter has already moved any earlier file out of
            ' the way.
            xdoc.Save(strConfigPath)
        Catch ex As Exception
            strErrMessage = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Derives all paths from the running assembly's file. For App.exe, ChangeExtension gives
    ''' App.config in the same folder, not the App.exe.config name .NET uses, and tmp.config, in.csv
    ''' and out.csv sit beside it. It also creates LangTable with key and str columns, which
    ''' ReadParameter fills and key2str searches.
    ''' </summary>
    Public Sub New()
        Dim assInfo As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim folderPath As String = IO.Path.GetDirectoryName(assInfo.Location)
        strConfigPath = IO.Path.ChangeExtension(assInfo.Location, ".config")
        ' Built by concatenation with a backslash, so the separator is the Windows one.
        strTmpConfigPath = folderPath & "\tmp.config"
        strInCsvPath = folderPath & "\in.csv"
        strOutCsvPath = folderPath & "\out.csv"

        ' create datatable
        LangTable = New DataTable
        LangTable.Columns.Add("key")
        LangTable.Columns.Add("str")
    End Sub

    ''' <summary>
    ''' Returns the display text for a key by filtering LangTable with a DataTable expression.
    ''' Single quotes in the key are doubled so they stay inside the quoted literal; a'b becomes
    ''' key='a''b'. With no matching row, as before ReadParameter has run, Select returns an empty
    ''' array and (0) throws IndexOutOfRangeException.
    ''' </summary>
    Public Function key2str(ByVal key As String) As String
        Return LangTable.Select("key='" & Replace(key, "'", "''") & "'")(0)("str").ToString
    End Function

    ''' <summary>
    ''' Arrayから指定要素を削除する
    ''' </summary>
    ''' <param name="TargetArray">対象Array</param>
    ''' <param name="deleteIndex">削除する位置インデックス</param>
    ''' <returns>True:成功,False:失敗</returns>
    Public Function ArrayRemove(ByRef TargetArray As Object, ByVal deleteIndex As Integer) As Boolean

        ' Moves each element after deleteIndex one place left, leaving the last element as it was
        ' and the length unchanged: {a, b, c} with index 1 becomes {a, c, c}. TargetArray is
        ' late-bound through Object, so any one-dimensional array can be passed. An index at or
        ' past the upper bound shifts nothing and still returns True; a negative index throws.
        Try
            For i As Integer = deleteIndex To UBound(TargetArray) - 1
                TargetArray(i) = TargetArray(i + 1)
            Next

            Return True

        Catch ex As Exception
            ' Any exception from the shift goes on to the caller, so the function never returns
            ' False.
            Throw ex
        End Try

    End Function

End Class
