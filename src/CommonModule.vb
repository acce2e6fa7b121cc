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
    '------------------------------------------------------------------------------
    '機能：StrLine の Pos から数値 (符号, 数字, 小数点１つ) を読む
    '      小数点のない数値だけに単位 tani (1, 1/1000, 1/100) を掛ける
    '入出力：(Pos) [Ref] : 読んだ数値の次の位置へ進める ("+" "-" "." 数字の位置で呼ぶので必ず１文字以上進む)
    '出力：数字を読めたら TRUE
    '------------------------------------------------------------------------------
    Public Function GetNumeric(ByVal StrLine As String, ByVal Length As Integer, ByRef Pos As Integer, ByRef Value As Double, ByVal tani As Double) As Boolean
        Dim Start As Integer = Pos
        Dim Digits As Integer = 0
        Dim Point As Boolean = False
        Dim c As Char
        If Pos < Length AndAlso (StrLine(Pos) = "+"c OrElse StrLine(Pos) = "-"c) Then Pos += 1
        Do While Pos < Length
            c = StrLine(Pos)
            If c = "."c And Not Point Then
                Point = True
            ElseIf c >= "0"c And c <= "9"c Then
                Digits += 1
            Else
                Exit Do
            End If
            Pos += 1
        Loop
        Value = 0
        If Digits = 0 Then Return False
        Value = Double.Parse(StrLine.Substring(Start, Pos - Start), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
        If Not Point Then Value = Math.Round(Value * tani, 9)
        Return True
    End Function

    '------------------------------------------------------------------------------
    '機能：ＮＣデータ１行から X, Y, Z (大文字のみ) の数値を Out(1..Nb) に取り出す
    '      NCflag が 1 以外の時は GetData2 と同じ
    '出力：１つでも取り出せたら TRUE (空行・コメント行は FALSE, Out はそのまま)
    '------------------------------------------------------------------------------
    Public Function GetData(ByVal tani As Double, ByVal NCflag As Integer, ByVal StrLine As String, ByVal Nb As Integer, ByRef Out() As Double) As Boolean
        Dim istat As Integer
        If NCflag <> 1 Then Return GetData2(tani, NCflag, StrLine, Nb, Out, istat)
        Return ReadValues(tani, StrLine, Nb, Out, True)
    End Function

    '------------------------------------------------------------------------------
    '機能：１行の数値を Out(1..Nb) に取り出す
    '      (istat) [Out] : X も Y もない行は 0 (数値を順に Out(1), Out(2) ...), ある行は 1 (GetData と同じ)
    '出力：１つでも取り出せたら TRUE
    '------------------------------------------------------------------------------
    Public Function GetData2(ByVal tani As Double, ByVal NCflag As Integer, ByVal StrLine As String, ByVal Nb As Integer, ByRef Out() As Double, ByRef istat As Integer) As Boolean
        istat = 0
        If Trim(StrLine) = "" OrElse Trim(StrLine).StartsWith("(") Then Return False
        If InStr(StrLine, "X") > 0 Or InStr(StrLine, "Y") > 0 Then istat = 1
        Return ReadValues(tani, StrLine, Nb, Out, istat = 1)
    End Function

    ' ByLetter: X, Y, Z が次の数値の入る場所を決め, 他の英字はそれを取り消す。
    ' 場所のない数値 (G01, F300 等) は Out(0) に入り, 数えない。"(...)" は読み飛ばす。
    Private Function ReadValues(ByVal tani As Double, ByVal StrLine As String, ByVal Nb As Integer, ByRef Out() As Double, ByVal ByLetter As Boolean) As Boolean
        Dim Pos, Slot, Count As Integer
        Dim c As Char
        If Trim(StrLine) = "" OrElse Trim(StrLine).StartsWith("(") Then Return False
        For Slot = 1 To Nb
            Out(Slot) = 0
        Next
        Slot = 0
        Do While Pos < StrLine.Length And Count < Nb
            c = StrLine(Pos)
            If c = "+"c Or c = "-"c Or c = "."c Or (c >= "0"c And c <= "9"c) Then
                If Not ByLetter Then Slot = Count + 1
                GetNumeric(StrLine, StrLine.Length, Pos, Out(Slot), tani)
                If Slot > 0 Then Count += 1
                Slot = 0
                Continue Do
            End If
            If c = "("c Then
                Pos = StrLine.IndexOf(")"c, Pos)
                If Pos < 0 Then Exit Do
            ElseIf ByLetter And Char.IsLetter(c) Then
                Slot = InStr("XYZ", c)
            End If
            Pos += 1
        Loop
        Return Count > 0
    End Function


    '---- ＮＣ加工時間 (Pmd, GetNcTime) ----
    Public Pmd(10) As Double                    '開始位置 Pmd(1), Pmd(2), Pmd(3) = X, Y, Z
    Public NcRapidLen, NcCutLen As Double       '早送り距離、切削距離 (mm)
    Public NcRapidTime, NcCutTime, NcTotalTime As Double '早送り時間、切削時間、合計 (min、補正係数込み)
    Public NcErrLine As Integer                 'F 指令前の切削行 (1 から)

    ''' <summary>
    ''' Times an NC file as the tool forms write it, from the position Pmd(1..3). G00 moves run each
    ''' axis at FastX, FastY, FastZ (the slowest axis decides) times G00Hosei; G01 moves take their
    ''' length over the modal F times G01Hosei; G92 sets the position. Returns 1 when the file can't
    ''' be read, a G01 move comes before any F, or a rapid rate is not above 0; else 0.
    ''' </summary>
    Public Function GetNcTime(ByVal FileName As String) As Integer
        Dim Lines() As String
        Dim P(3), T(3) As Double
        Dim Rapid As Boolean = True
        Dim Fd, RapidMin, CutMin, L As Double

        NcRapidLen = 0 : NcCutLen = 0 : NcRapidTime = 0 : NcCutTime = 0 : NcTotalTime = 0 : NcErrLine = 0
        If FastX <= 0 Or FastY <= 0 Or FastZ <= 0 Then Return 1
        Try
            Lines = File.ReadAllLines(FileName)
        Catch ex As Exception
            Return 1
        End Try

        P(1) = Pmd(1) : P(2) = Pmd(2) : P(3) = Pmd(3)
        For n As Integer = 0 To Lines.Length - 1
            ' コメント ( ) と空白を除いて大文字に。% の行は読まない
            Dim s As String = System.Text.RegularExpressions.Regex.Replace(Lines(n), "\([^)]*\)?|[ \t]", "").ToUpper
            If s = "" OrElse s.StartsWith("%") Then Continue For
            Dim Moved As Boolean = False, Set92 As Boolean = False
            Array.Copy(P, T, 4)
            ' 語 = 英字 + 数値 (符号、小数点 "." または ",")
            Dim Words = System.Text.RegularExpressions.Regex.Matches(s, "([A-Z])([+-]?(\d+[.,]?\d*|[.,]\d+))")
            For Each w As System.Text.RegularExpressions.Match In Words
                Dim v As Double = Val(w.Groups(2).Value.Replace(",", "."))
                Select Case w.Groups(1).Value
                    Case "G"
                        If v = 0 Then Rapid = True
                        If v = 1 Then Rapid = False
                        If v = 92 Then Set92 = True
                    Case "F" : Fd = v
                    Case "X" : T(1) = v : Moved = True
                    Case "Y" : T(2) = v : Moved = True
                    Case "Z" : T(3) = v : Moved = True
                End Select
            Next
            If Moved And Not Set92 Then
                L = Math.Sqrt((T(1) - P(1)) ^ 2 + (T(2) - P(2)) ^ 2 + (T(3) - P(3)) ^ 2)
                If Rapid Then
                    NcRapidLen += L
                    RapidMin += Math.Max(Math.Max(Math.Abs(T(1) - P(1)) / FastX, Math.Abs(T(2) - P(2)) / FastY), Math.Abs(T(3) - P(3)) / FastZ)
                Else
                    If Fd <= 0 Then NcErrLine = n + 1 : Return 1
                    NcCutLen += L
                    CutMin += L / Fd
                End If
            End If
            If Moved Then Array.Copy(T, P, 4)
        Next

        NcRapidTime = RapidMin * G00Hosei
        NcCutTime = CutMin * G01Hosei
        NcTotalTime = NcRapidTime + NcCutTime
        Return 0
    End Function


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
