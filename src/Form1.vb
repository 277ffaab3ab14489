Imports System
Imports System.Runtime.InteropServices
Imports System.Windows
Imports WMPLib
Imports System.Xml.Serialization
Imports System.Web
Imports System.Speech
Imports System.Speech.Synthesis
Imports System.Drawing.Text
Imports System.Media
Imports System.ComponentModel


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "変数"

    Public myHolderPath As String = ""
    '読み込んだ即データ
    Public dataSaveFlug As Boolean = False
    Dim Gyoselected As String = ""
    Dim JimakuGyoselected As String = ""

    Dim GyoFlug As Boolean = False                                    '音声の選択されたかのフラグ
    Dim startFlug As Boolean = False                                  '再生スタートフラグ
    Public stopFL As Boolean = False                                  '停止フラグ
    Dim onsei_Nohon_St As Boolean = False                             '音声の詳細読み込み用フラグ
    Public stop_pos As Double = 0                                        '停止した時間
    Dim play_start As Integer = 0                                     '再生フラグ
    Dim rec_Start As Boolean = False                                  '録音フラグ

    Dim No As Integer = 0                                             'ベースの場所Noを記録する
    Dim hyoji_No As Integer = 0                                       'シークバーを設置する場所Noを記録する
    Dim tmp_No As Integer = 0                                         '表示する文字の開始場所Noを記録する

    Dim nagare As Integer = 0
    '文字送りのX軸の設定
    Dim count As Integer = 0
    Dim counter As Integer = 0
    Public Kidou_FL As Boolean = False                                 '初回起動時のフラグ(起動時の数字等を初期化する為)
    Public henshu_No As Integer = 0
    Dim t2_stop_Fl As Boolean = False
    Public pass_Word As String = ""
    Dim jiku As Single = 10
    Dim doug_ini_C As Integer = 0
    Dim p1_dragFL As Boolean = False
    Dim draG_x As Integer = 0
    Dim Cx As Integer = 0
    Dim Cy As Integer = 0
    Dim tmp As Integer = 0

    Dim no_Doga_FL As Boolean = False
    Dim douga_Name As String = ""
    Dim douga_start_FL As Boolean = False
    Dim hya_sentou As Boolean = False
    Dim hya_modoshi As Boolean = False
    Dim hya_okuri As Boolean = False
    Dim hya_matubi As Boolean = False
    ''' <summary>
    ''' Declared without As, so this field is typed Object and holds a boxed Boolean.
    ''' </summary>
    Dim douga_yomikomi_nashi_FL = False
    Dim rokuon_Naka_FL As Boolean = False
    Public douga_Nagasa As Integer = 120
    Dim dougaTime_FL As Boolean = False
    Dim ido_DragFL As Boolean = False
    Dim tmppos As Integer = 0
    Public iVol As Integer = 50
    Public bgmVol As Integer = 20
    Dim otoErr As Integer = 0

    Public sapi_Rate As Int16 = 22            '再生レート
    ''' <summary>
    ''' At these defaults (16 bit, 22,050 Hz, 1 channel), one second of PCM audio is 22050 × 2 × 1 =
    ''' 44,100 bytes.
    ''' </summary>
    Dim BitperSample As Int64 = 16                '録音bit 初期値=16bit
    Dim SampleRate As Int64 = 22050               '録音サンプルレート 初期値=22.05kHz
    Dim sapi_washa_kokan As Boolean = False
    Dim sapi_washa_kokan_eng As Boolean = False
    Dim chientime As Int16 = 0

    ''---録音環境設定
    Dim _Channels As Int16 = 1                      'Channels（モノラル=1 ステレオ=2）
    ''' <summary>
    ''' This is evaluated once, when the form is created. A later change to onse_Rec_save does not
    ''' update this field.
    ''' </summary>
    Dim _PathWaveFile As String = onse_Rec_save


#End Region

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls exist only after InitializeComponent, so code that uses them must follow this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is released even if disposing a component throws.
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer. The
            ' list is Nothing when the designer created no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
