' Declares the state of a Windows Forms form derived from 上流連携_Basis. It holds the controls the
' form shows, the OleDb adapter and in-memory data sets, the counters and stopwatch, and a fixed
' list of table names. The constructor builds the controls, and Dispose releases the designer's
' component container. Option Compare Text makes every string comparison written in this file (=,
' <>, Like, InStr and similar) case-insensitive, using the culture's text ordering rather than
' binary codes.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class 上流連携_当日用分割処理
    Inherits 上流連携_Basis

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only when Dispose is called from code, not from the
        ' finalizer, so managed components are released only then. The components field stays
        ' Nothing when the designer added no components, and the null check guards that case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether disposing is True or False, so the base form always releases
        ' its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses. Assigning
    ''' a new control to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents ExecuteDatePanel As System.Windows.Forms.Panel
    Friend WithEvents ExecuteDateCombobox As Mirenia.ControlBasisCombobox
    Friend WithEvents ExecuteDayLabel As System.Windows.Forms.Label
    Friend WithEvents OutputDBButton As Mirenia.ControlBasisButton
    Friend WithEvents CloseButton As Mirenia.ControlBasisButton
    Friend WithEvents ConditionExtractPanel As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents VoteSelectPanel As System.Windows.Forms.Panel
    Friend WithEvents ProglessPanel As System.Windows.Forms.Panel
    Friend WithEvents ProcessingLabel As System.Windows.Forms.Label
    Friend WithEvents ProcessingPGB As System.Windows.Forms.ProgressBar
    Friend WithEvents ConditionOutputPanel As System.Windows.Forms.Panel
    Friend WithEvents PrmDBDirLabel As System.Windows.Forms.Label
    Friend WithEvents PrmDBameLabel As System.Windows.Forms.Label
    Friend WithEvents PrmDBDirReferButton As ControlBasisButton
    Friend WithEvents PrmDBDirTextbox As ControlBasisTextbox
    Friend WithEvents SubDBCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ConditionOutputLabel As System.Windows.Forms.Label
    Friend WithEvents PrmDBNameTextbox As ControlBasisTextbox
    Friend WithEvents VoteSelectDGV As System.Windows.Forms.DataGridView
    Friend WithEvents SubDBNameTextbox As ControlBasisTextbox
    Friend WithEvents SubDBDirLabel As System.Windows.Forms.Label
    Friend WithEvents SubDBNameLabel As System.Windows.Forms.Label
    Friend WithEvents SubDBDirReferButton As ControlBasisButton
    Friend WithEvents SubDBDirTextbox As ControlBasisTextbox
    Friend WithEvents ReleaseAllButton As ControlBasisButton
    Friend WithEvents SelectAllButton As ControlBasisButton
    Friend WithEvents AllVoteCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VoteSelectLabel As System.Windows.Forms.Label
    Friend WithEvents SubDBPanel As System.Windows.Forms.Panel
    Friend WithEvents HeaderPanel As CustomPanel
    Friend WithEvents DetailPanel As CustomPanel
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents OptimizedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SpeedOutputDBButton As Mirenia.ControlBasisButton
    Friend WithEvents TableSelectDGV As System.Windows.Forms.DataGridView
    Friend WithEvents TableSelectLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The checkbox columns hold a selection state in each grid row, while the text columns beside
    ''' them hold display values for the same row.
    ''' </summary>
    Friend WithEvents chSelectTable As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents col_TableName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chSelect As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents col_Num As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_VoteName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_Count As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_Progress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PnlRevision As System.Windows.Forms.Panel
    Friend WithEvents ChkRevision As System.Windows.Forms.CheckBox
    Friend WithEvents TxtRevisionStart As Mirenia.ControlBasisTextboxDate
    Friend WithEvents TxtRevisionEnd As Mirenia.ControlBasisTextboxDate
    Friend WithEvents LblRevision As System.Windows.Forms.Label
    Friend WithEvents BtnImport As ControlBasisButton
    Friend WithEvents LblZipPass As System.Windows.Forms.Label
    Friend WithEvents TxtZipPass As ControlBasisTextbox
    Friend WithEvents ChkForTest As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Each instance creates one adapter, so every database update made through this field shares
    ''' the same command and connection settings.
    ''' </summary>
    Private mdbAdapter As New OleDb.OleDbDataAdapter    'DBの更新に使うAdapter
    '---------------------------------------------------
    '　DataSet
    '　利用するテーブルは適時追加してください
    '---------------------------------------------------
    Private mdbDataSet As New DataSet       'データセット
    ''' <summary>
    ''' Both data sets and the data table are created with the instance, so they are never Nothing,
    ''' though they start with no tables or rows.
    ''' </summary>
    Private mdbDataSet2 As New DataSet      'データセット
    Private mdbDataTable As New DataTable        'データテーブル

    ''' <summary>
    ''' A Boolean field starts as False, so the form counts as unchanged until code sets this flag.
    ''' </summary>
    Private mIsEdit As Boolean          'データの変更があればtrue

    ''' <summary>
    ''' Unlike the data sets, this array is not created here and stays Nothing until assigned, so it
    ''' must be checked before indexing or reading Length.
    ''' </summary>
    Private mElection As ElectionData()              '選挙の集合体

    ''' <summary>
    ''' As a Const, this key is fixed at compile time and cannot be reassigned at run time.
    ''' </summary>
    Private Const CID_MST_EXECDAY As String = "EXD00"      '汎用マスタからの執行予定日表示枠

    ''' <summary>
    ''' Both counters are per-instance fields and start at zero each time a new form is created.
    ''' </summary>
    Private mBaseDbcnt As Integer = 0       'ベースデータ過程時のカウント
    Private mWorkDbcnt As Integer = 0       'データチェック（作業用）時のカウント

    ''' <summary>
    ''' The stopwatch is created but not started, so elapsed time reads zero until Start is called.
    ''' </summary>
    Private mBenchSw As New Stopwatch       'SpeedBench用
    ''' <summary>
    ''' Benchmarking is on by default because the flag starts as True.
    ''' </summary>
    Private mBenchFlg As Boolean = True     'SpeedBenchをするかどうかのフラグ

    ' 履歴登録・更新を行うテーブル所得用 2014/04/11
    Private tableName() As String = {"KEN_ADD2", _
                                    "KEN_ADD", _
                                    "選挙人台帳", _
                                    "選挙人台帳付帯情報", _
                                    "選挙人異動情報", _
                                    "入場券返送情報", _
                                    "選挙情報", _
                                    "投票者数情報", _
                                    "投票録情報", _
                                    "投票立会人情報", _
                                    "投票録集計情報", _
                                    "投票録投票者情報", _
                                    "投票情報", _
                                    "ユーザー情報", _
                                    "グループ情報", _
                                    "汎用マスタ", _
                                    "ホスト取込設定情報", _
                                    "ホスト取込項目情報", _
                                    "ホスト連携情報", _
                                    "ホスト転送設定情報", _
                                    "ホスト転送項目情報", _
                                    "外字変換マスタ", _
                                    "メッセージマスタ", _
                                    "SENCOM", _
                                    "投票区情報", _
                                    "開票区情報", _
                                    "選挙区情報", _
                                    "受付場所情報", _
                                    "選挙区内開票区情報", _
                                    "受付可能開票区情報", _
                                    "行政区情報", _
                                    "行政区内開票区情報", _
                                    "共通投票所情報"}

    ' 2014/4/22　追加
    ' DB更新行程で2,000行処理するごとに表示を更新する
    Private rowCountArray As New ArrayList
    ''' <summary>
    ''' This counter starts at zero with each form instance. Values read from rowCountArray above
    ''' come back as Object, because ArrayList is untyped, and need conversion before arithmetic.
    ''' </summary>
    Private numCount As Integer = 0

    ''' <summary>
    ''' Until assigned, both Date fields hold the default Date value, not the current time.
    ''' </summary>
    Private NowDateTime As Date
    Private mSaveSystemTime As Date

    ''' <summary>
    ''' Field initializers such as New DataSet run before this body. InitializeComponent must then
    ''' run before any member uses the control fields, which stay Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
