Option Compare Binary
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Values every form shares: the settings of Parameter.ini and Language.ini, the rows of the
''' grid after analysis(), the cutting conditions, the number readers and the NC time.
''' </summary>
Public Module CommonModule

    Public English As Boolean                   '英語表示
    Public LangButton As Boolean                '言語切替ボタン表示
    Public Curdr As String = Application.StartupPath   'プログラムのフォルダー
    Public UseEditor As String = "notepad.exe"  'エディタ
    Public FastX As Double = 10000              '早送り速度 X (mm/min)
    Public FastY As Double = 10000              '早送り速度 Y (mm/min)
    Public FastZ As Double = 5000               '早送り速度 Z (mm/min)
    Public G00Hosei As Double = 1               'G00 時間補正係数
    Public G01Hosei As Double = 1               'G01 時間補正係数

    ' analysis() が 1 から Num まで埋める行データ
    Public Const MaxData As Integer = 1000
    Public Num As Integer
    Public DirCA(MaxData) As Char
    Public XA(MaxData), YA(MaxData), ZA(MaxData) As Double
    Public W1A(MaxData), W2A(MaxData), W3A(MaxData), WA(MaxData) As Double
    Public APA(MaxData), AngA(MaxData), L1A(MaxData), L2A(MaxData) As Double

    ' 切削条件
    Public RapidZ, ZFchange, ZFchange2, APrch As Double
    Public CutterD, CutR, CutterD2, CutR2 As Double
    Public Pitch, Pitch2, Nokoshi, Nokoshi2 As Double
    Public DNo, DNo2, Feed, Feed2, Feed3, Speed, Speed2, Kaisu As Integer
    Public G92, DataUnit, NCflag, Way2 As Integer

    ' ncplot1 への受け渡し
    Public CutRR As Double                      '描画する工具半径
    Public SNo As Integer                       'ｼﾐｭﾚｰｼｮﾝＮｏ

    Public Ssr As StreamReader = StreamReader.Null '読込用

    ' FormSlide, FormSlideU
    Public Sstat(8) As Integer
    Public Sx(8), Sy(8), Sz(8), Sl(8), Sa(8) As Double
    Public AddLen, CheckHeight As Double
    Public CutTime As Integer

    '---- 数値の読み込み (GetNumeric, GetData, GetData2) ----


    '---- ＮＣ加工時間 (Pmd, GetNcTime) ----


    '---- レジストリ (GetKey, OpenSKey, GetRegistry, CreateSKey, SetRegistry) ----
    ' 番号でルートキーを返す: 1 ClassesRoot, 2 CurrentUser, 3 LocalMachine, 4 Users,
    ' 5 PerformanceData, 6 CurrentConfig; ほかは Nothing
    Public Function GetKey(ByVal Hive As Integer) As RegistryKey
        Select Case Hive
            Case 1 : Return Registry.ClassesRoot
            Case 2 : Return Registry.CurrentUser
            Case 3 : Return Registry.LocalMachine
            Case 4 : Return Registry.Users
            Case 5 : Return Registry.PerformanceData
            Case 6 : Return Registry.CurrentConfig
        End Select
        Return Nothing
    End Function

    ' サブキーを読み取り専用で開く; 無いときや開けないときは Nothing
    Public Function OpenSKey(ByVal ParentKey As RegistryKey, ByVal SubKey As String) As RegistryKey
        If ParentKey Is Nothing Then Return Nothing
        Try
            Return ParentKey.OpenSubKey(SubKey)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ' 値を読む; キーや値が無いときや読めないときは Nothing
    Public Function GetRegistry(ByVal Key As RegistryKey, ByVal ValueName As String) As Object
        If Key Is Nothing Then Return Nothing
        Try
            Return Key.GetValue(ValueName)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ' サブキーを書き込み可能で作る (または開く); 作れないときは Nothing
    Public Function CreateSKey(ByVal ParentKey As RegistryKey, ByVal SubKey As String) As RegistryKey
        If ParentKey Is Nothing Then Return Nothing
        Try
            Return ParentKey.CreateSubKey(SubKey)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ' 文字列値を書く; 書けたら True
    Public Function SetRegistry(ByVal Key As RegistryKey, ByVal ValueName As String, ByVal Value As Object) As Boolean
        If Key Is Nothing Then Return False
        Try
            Key.SetValue(ValueName, CStr(Value), RegistryValueKind.String)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


End Module
