''' <summary>
''' Holds every user-facing Japanese message as a public, writable String field with a built-in
''' default, so Lang can write the whole set to XML and read a locale file back into a new instance.
''' XmlSerializer maps each public field to an element of the same name, and a field missing from a
''' loaded file keeps the default given here.
''' </summary>
Public Class Sentences

    ''' <summary>
    ''' Renaming any field changes its XML element name, so existing locale files would no longer
    ''' fill it and it would fall back to its default.
    ''' </summary>
    Public ID_INVALID As String = "設定ウィンドウのリスト内で ID番号が適切に設定されていません"


    Public Q_INSPECTION_CONTINUE As String = "検査を続行しますか?"


    Public NO_INSPECTION_MADE As String = "検査が行われませんでした。検査設定を確認し、リストに検査ONの設定をしてください"

    Public IO_UNIT_AVAILABLE As String = "I/Oユニットが使用可能です。"


    Public INSP_STOPPED_BECAUSE_OF_FAIL As String = "不合格判定により検査を一時停止しました。"

    Public COMMUNICATION_FAILED_CHECK_EI_SETTINGS As String = "EasyInspectorとの通信ができませんでした。EasyInspectorの通信設定を確認して下さい。"

    Public SPECIFIED_ID_NOT_FOUND_IN_TABLE As String = "指定されたIDが設定ウィンドウの表に見つかりません。"

    Public INVALID_LICENSEKEY As String = "ライセンスキーが有効ではありません。"
    ''' <summary>
    ''' The 60-day figure exists only in this text; nothing in this class enforces it.
    ''' </summary>
    Public EVALUATION_EXPIRED As String = "評価版有効期限(60日)が切れました。"
    Public THIS_IS_TRIAL As String = "本製品は評価版です。"

    Public NAME_MASTER_FILE As String = "マスター画像にファイル名をつけて保存して下さい。"
    Public CHOOSE_MASTER_FILE As String = "マスター画像を選択して下さい"

    ''' <summary>
    ''' A fragment that starts with a space and has no subject, so it only reads correctly after a
    ''' file path placed before it.
    ''' </summary>
    Public COULD_NOT_WRITE_BELOWFILE As String = " に書き込むことができませんでした。"
    Public FIRST_BOOT As String = "初回起動またはフォルダが移動されました。デフォルトの設定となります。"


    Public CONFIRM_IPADDR As String = "IPアドレスが正しく入力されていることを確認してください。"

    Public INPUT_NUMBER_IN_PORTBOX As String = "ポート番号には数値を入力してください"

    Public CHOOSE_TGTPC As String = "制御先PCを選択してください。"

    ''' <summary>
    ''' Two fragments meant to wrap a row number: the first is a single space, and the second
    ''' continues with the row wording.
    ''' </summary>
    Public IP_AND_PORT_CONFLICT1 As String = " "
    Public IP_AND_PORT_CONFLICT2 As String = "行目のIPアドレス及びポートと重複しています"

    Public INPUT_NUMBER_IN_IDBOX As String = "IDのボックスに番号を入力してください。"

    Public ID_CONFLICTS As String = "ID番号が重複しています。続行しますか？"

    Public Q_ROW_DELETE_OK As String = "選択されている行を削除します。よろしいですか?"
    Public NO_ROW_SELECTED As String = "選択されている行がありません。"
    Public CLICK_LEFTMOST_COLUMN_AND_CHOOSE As String = "表の最左列をクリックして選択してください。"

    Public CHOOSE_EI As String = "EasyInspector.exe を選択し、OKをクリックしてください。"

    Public CHOOSE_MASTER As String = "マスター画像を選択し、OKをクリックしてください。"

    Public CHOOSE_SETTINGFILE As String = "設定ファイル(*.xml)を選択し、OKをクリックしてください。"

    Public INVALID_FILENAME As String = "設定ファイル名が空欄または不正です。"

    Public Q_CONT_BOOT As String = "起動を続行しますか?"

    Public INVALID_EXEPATH As String = "「EasyInspectorの起動」ボックスが空欄になっているか、設定されたパスが不正です"

    Public Q_EI_COMMU_TIMEOUT_RETRY As String = "EasyInspectorの応答がタイムアウトしました。このEasyInsectorへの接続を再試行しますか？"

    ''' <summary>
    ''' A heading followed by three bullet lines of possible causes, which read as one message when
    ''' shown in this order.
    ''' </summary>
    Public COULDNOT_SETMASTER1 As String = "マスタ画像の設定ができませんでした。次の点を確認してください"
    Public COULDNOT_SETMASTER2 As String = "・マスタ画像のファイルパスが指定されていない。"
    Public COULDNOT_SETMASTER3 As String = "・マスタ画像のファイルパスにマスタ画像が存在しない。"
    Public COULDNOT_SETMASTER4 As String = "・マスタ画像のファイルが別のソフトによって開かれている。"

    Public SETTING_FILENAME_EMPTY_OR_INVALID As String = "設定ファイル名が空欄または不正です"
    Public PORT_CONFLICTS As String = "ポート番号が重複しています。"
    Public ALREADY_RUNNING As String = "既に起動しています。"
    Public MULTI_EI As String = "３台以上制御するにはオプション追加が必要です。続行しますか？"

    Public SE001 As String = "ネットワークに接続していません"
    Public SE002 As String = "本PCのIPアドレスを手動入力するか、「検出」ボタンをクリックしてIPアドレスを自動入力してください。"
    Public SE003 As String = "数値を入力してください。"
    Public SE004 As String = "マルチコントローラと同じIPアドレス・ポートNoのEasyInspectorは制御出来ません。"
End Class
