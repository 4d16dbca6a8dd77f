Module mPublicVar
  'Evlatia.Net用のﾊﾟｽﾜｰﾄﾞ
  Public Const m_strPassWord As String = "<PASSWORD>"
  ''' <summary>
  ''' SaveSetting and GetSetting keep values under this path, with app name Evlatia and section
  ''' Startup.
  ''' </summary>
  Public Const m_PassWordKeyName As String = "Software\VB and VBA Program Settings\Evlatia\Startup"

  Public Const EvlatiaSoftTitleName As String = "落石シミュレーションEvlatia.Net"

  'スクロールバーの設定
  Public Const m_LargeChange As Integer = 300
  ''' <summary>
  ''' The large step is ten small steps, 300 = 10 × 30.
  ''' </summary>
  Public Const m_SmallChange As Integer = 30
   
  ''' <summary>
  ''' Each flag stays 1 normally and is set to 0 only while its listed condition holds.
  ''' </summary>
  Public ch1 As Integer = 1   '0 : ウインドウを最大化した状態でUnloadしようとしてる時
  Public ch2 As Integer = 1   '0 : 印刷プレビュー中に前に戻るボタン等を押した時
  Public ch3 As Integer = 1   '0 : Evlatia.Netのプレビュー -- 2.15
  Public ch4 As Integer = 1   '0 : Evlatia.Net を再度起動しようとしたとき
  
  '2.23 mPublicVar に移動
  Public DXFComboDataIndex As Integer = 0

  Public Enum ProgressBarFrom
    MM_PrintPreview
    MM_GPSSearch
  End Enum

  Public Enum PageSelect
    MM_AllPage 'すべてのページ
    MM_ShownPage '表示されているページ
    MM_IndicatedPage '指定されたページ
  End Enum

  Public Enum OutPutSelect
    MM_Preview 'プレビュー
    MM_Print '印刷
    MM_Result '結果出力
  End Enum


  Public PrintPageSelect As PageSelect
  Public strPageRange As String
  Public PrinterDeviceName As String
  Public m_FlagBreak As Boolean

  '描画キャンパス上のフォームの位置及び大きさを記する。
  'Visual Layer用の変数。
  'Visual Layerを表示するためにはウインドウを手動で設置する必要がある。
  'VLの起動時において設置するときに前の情報が必要となる。
  Public m_slopeshapeLeft As Integer = InvalidValue
  Public m_slopeshapeTop As Integer = InvalidValue
  Public m_slopeshapeWidth As Integer = InvalidValue
  Public m_slopeshapeHeight As Integer = InvalidValue
  Public m_slopeshapeWindowState As System.Windows.Forms.FormWindowState = System.Windows.Forms.FormWindowState.Normal

  ''' <summary>
  ''' The marker for no saved position.
  ''' </summary>
  Public Const InvalidValue As Integer = Integer.MaxValue

  Public m_TotalPageNum As Integer


  Public Sub DrawInformationIcon(ByVal g As Graphics)
    Dim sysIcon As Icon = System.Drawing.SystemIcons.Information
    ' The rectangle takes the icon's own size, so it is drawn unscaled at the top-left of g.
    Dim rect As New Rectangle(0, 0, sysIcon.Size.Width, sysIcon.Size.Height)

    'アイコンを描画する
    g.DrawIcon(sysIcon, rect)
  End Sub

  Public Sub DrawExclamationIcon(ByVal g As Graphics)
    Dim sysIcon As Icon = System.Drawing.SystemIcons.Exclamation
    Dim rect As New Rectangle(0, 0, sysIcon.Size.Width, sysIcon.Size.Height)

    'アイコンを描画する
    g.DrawIcon(sysIcon, rect)
  End Sub


End Module
