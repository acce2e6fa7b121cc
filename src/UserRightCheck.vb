' Decides at startup whether the program may run, by checking its license DLL and the local
' machine. UserCheckRight runs the steps in a fixed order. First it sends a randomly chosen
' request string to the DLL and matches the reply. Then it checks the product name the DLL reports
' and looks for a network adapter matching the DLL's two user codes. Last, it reads two encrypted
' registry markers, writing both when neither exists. Every failure shows a message in English or
' Japanese and returns False.
Imports System.Security.Cryptography
Imports System.Net.NetworkInformation
Imports System.Management
Imports Slide_UserMath
Imports Microsoft.Win32

Module UserRightCheck

    ''' <summary>
    ''' Created anew on each UserCheckRight call and public, so other code can reach the same
    ''' RightUser after the check.
    ''' </summary>
    Public RUser As RightUser                              'スライドプログラム認証クラス
    ''' <summary>
    ''' Slot 0 is never filled or read, because RollDice(10) yields only 1 through 10. Request(K)
    ''' and Reply(K) form a matched pair.
    ''' </summary>
    Private Request(10) As String ' 乱数表比較用リクエストテーブル
    Private Reply(10) As String ' 乱数表比較用リプライテーブル
    Private StrValue As String
    Private UserName As String
    Private MachineName As String

    '--------------------------------------------------------------------------------
    'Slide_UserMath.dll DLL の認証を行う
    Public Function UserCheckRight() As Boolean
        Dim RegS1 As Boolean ' レジストリS1チェック正否
        Dim RegS2 As Boolean ' レジストリS1チェック処理状態
        Dim Reg2S1 As Boolean ' レジストリS2チェック正否
        Dim Reg2S2 As Boolean ' レジストリS2チェック処理状態

        ' リプライテーブルの設定
        Request(1) = "ABCDEFG"                ' 乱数表比較用リクエストテーブルの設定
        Request(2) = "EGEKREL"                'ランダム作成時72項目までサポート
        Request(3) = "KFWEMFDIOPGUOPO"
        Request(4) = "468539ERE0372"
        Request(5) = "KGMFL4URJGMV"
        Request(6) = "JRTLTPFUIDEHRKF"
        Request(7) = "FLDDOERRJFBV"
        Request(8) = "SFDFKFGERUEIEO"
        Request(9) = "POUYTEEHJKBXC"
        Request(10) = "ZCCVBNKLHDSERTUY"

        Reply(1) = "183746FJFHE84"               ' 乱数表比較用リプライテーブルの設定
        Reply(2) = "KJHGFDNVCU"                'ランダム作成時72項目までサポート
        Reply(3) = "RRTBT5678934"
        Reply(4) = "GHJMNFRRERE"
        Reply(5) = "HFERPTKV83KFG"
        Reply(6) = "MXBEELEUT9"
        Reply(7) = "383JKMTGF0EP"
        Reply(8) = "DFKJRTI40TRIG"
        Reply(9) = "RLJKWRFGOFD"
        Reply(10) = "49RTIFLBKSGTE335"

        RUser = New RightUser                                                                    'RightUserクラスの定義

        Try                                                                                      ' C# DLL を呼び出す

            '部品がきちんと作られているか？(電子機器の型式承認試験）
            Dim K As Integer = RollDice(10)
            ' One pair is picked per run, so a DLL must answer correctly for any of the ten
            ' requests to pass reliably. For example, K = 8 sends Request(8) and expects Reply(8)
            ' back.
            If Reply(K) <> RUser.Ask(Request(K)) Then
                If English Then
                    MsgBox("Slide_UserMath.dll is broken.")
                Else
                    MsgBox("正常なSlide_UserMath.dllファイルがありません。")
                End If
                Return False
            End If

            '本物の部品か調べる(ライセンスが正しく登録されているか)？
            If RUser.PrName("プログラム名") <> "スライド" Then
                If English Then
                    MsgBox("Slide_UserMath.dll is for defferent program.")
                Else
                    MsgBox("スライド用のSlide_UserMath.dllファイルではありません。")
                End If
                Return False
            End If

            'ライセンス番号を調べる
            UserName = RUser.CustomerName
            MachineName = RUser.MachineName

            'パソコンの第１コード、第２コードは何か？
            Dim UserCode1 As String = "UserCode1"
            Dim UserCode2 As String = "UserCode2"
            ' The two locals set here are then handed to GetUsrCode as an adapter type name and a
            ' physical address.
            RUser.User("あなたは誰", UserCode1, UserCode2)    '第１引数は何でもいい

            '本物のライセンスをこのパソコンに持っているか？
            If Not GetUsrCode(UserCode1, UserCode2) Then
                If English Then
                    MsgBox("This License is not for this Computer.")
                Else
                    MsgBox("このパソコンのライセンスではありません。")
                End If
                Return False
            End If

            '前回パソコンにインストールされていたライセンスを消されたかチェック
            CheckRegS1(RegS1, RegS2)
            CheckRegS2(Reg2S1, Reg2S2)

            ' Only when both markers are absent are they written, S2 first, and then read again.
            ' If S2 is written but S1 fails, the next run finds S2 present and skips this block.
            If (Not RegS1 And Not Reg2S1) Then
                If Not MakeRegS2() Then
                    If English Then
                        MsgBox("Can't write in Registory S2.")
                    Else
                        MsgBox("レジストリＳ２に書き込めません。")
                    End If
                    Return False
                End If
                If Not MakeRegS1() Then
                    If English Then
                        MsgBox("Can't write in Registory S1.")
                    Else
                        MsgBox("レジストリＳ１に書き込めません。")
                    End If
                    Return False
                End If
                CheckRegS1(RegS1, RegS2)
                CheckRegS2(Reg2S1, Reg2S2)
            End If

            ' Fails only for a marker that exists but does not decrypt to "SlideYes". For example,
            ' RegS1 = True and RegS2 = False fails. A missing marker is not judged here.
            If (RegS1 And Not RegS2) Or (Reg2S1 And Not Reg2S2) Then
                If English Then
                    MsgBox("License is moved out of This Computer.")
                Else
                    MsgBox("このパソコンからライセンスが外されました。")
                End If
                Return False
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message())
            Return False
        End Try

    End Function


    '完璧にランダムな値を返す
    ' ２つ以上のキーを比較しないとNGになるように
    Public Function RollDice(ByVal NumSides As Integer) As Integer
        ' Draws one random byte (0 to 255) and maps it to 1..NumSides with Mod, which binds before
        ' the +1. For example, byte 237 with NumSides 10 gives 237 Mod 10 = 7, so the result is 8.
        Dim Buff(0 To 0) As Byte
        Dim Gen As New System.Security.Cryptography.RNGCryptoServiceProvider()

        Gen.GetBytes(Buff)

        Return Convert.ToInt32(Buff(0)) Mod NumSides + 1
    End Function


    ' パソコンの指定されたコードを取得する
    Public Function GetUsrCode(ByVal Ucode1 As String, ByVal Ucode2 As String)
        Dim Properties As IPGlobalProperties = IPGlobalProperties.GetIPGlobalProperties()
        Dim Interfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()

        ' Compares the interface type's enum name and the MAC address as strings, with both
        ' required on the same interface. The first match returns True.
        For Each Eracc As NetworkInterface In Interfaces
            Dim R As IPInterfaceProperties = Eracc.GetIPProperties()
            If Ucode1 = Eracc.NetworkInterfaceType.ToString Then
                If Ucode2 = Eracc.GetPhysicalAddress().ToString Then
                    Return True
                End If
            End If
        Next
        Return False

    End Function


    'レジストリの最初(S1)のシリアル番号を読み取る
    Public Sub CheckRegS1(ByRef R As Boolean, ByRef S As Boolean)
        Dim K As String = "ENCRYPTION_KEY_PLACEHOLDER"
        Dim Par As New Simple3Des(K)

        Dim regkey As Microsoft.Win32.RegistryKey
        Dim data As Object

        Dim HH As String

        ' R starts True and is cleared only when the key or the value is missing. S stays False
        ' unless decryption yields exactly "SlideYes".
        R = True        'レジストリ読み取り正常
        S = False       'シリアル番号一致＝チェック外れ

        regkey = GetKey(2)
        regkey = OpenSKey(regkey, "Software\Mnte")
        If regkey Is Nothing Then
            R = False
            Exit Sub
        End If
        data = GetRegistry(regkey, "Slid")
        If data Is Nothing Then
            R = False
            Exit Sub
        End If

        HH = CType(data, String)
        If Par.DecryptData(HH) = "SlideYes" Then
            S = True
        Else
            S = False
        End If

    End Sub

    ''' <summary>
    ''' Same steps as CheckRegS1, but it reads root 3 and its own subkey and value name.
    ''' </summary>
    Public Sub CheckRegS2(ByRef R As Boolean, ByRef S As Boolean)
        Dim K As String = "ENCRYPTION_KEY_PLACEHOLDER"
        Dim Par As New Simple3Des(K)

        Dim regkey As Microsoft.Win32.RegistryKey
        Dim data As Object

        Dim HH As String

        R = True        'レジストリ読み取り正常
        S = False       'シリアル番号一致＝チェック外れ

        regkey = GetKey(3)
        regkey = OpenSKey(regkey, "SOFTWARE\BvupOD")
        If regkey Is Nothing Then
            R = False
            Exit Sub
        End If
        data = GetRegistry(regkey, "Tmjef")
        If data Is Nothing Then
            R = False
            Exit Sub
        End If

        HH = CType(data, String)
        If Par.DecryptData(HH) = "SlideYes" Then
            S = True
        Else
            S = False
        End If

    End Sub

    'レジストリの最初(S1)のシリアル番号を書き込む
    Private Function MakeRegS1() As Boolean
        Dim K As String = "ENCRYPTION_KEY_PLACEHOLDER"
        Dim Par As New Simple3Des(K)

        Dim regkey As Microsoft.Win32.RegistryKey
        Dim HH As String

        regkey = GetKey(2)
        ' Creates the path one level at a time, so the read in CheckRegS1 finds the same subkey. A
        ' Nothing at either level aborts without writing.
        regkey = CreateSKey(regkey, "Software")
        If regkey Is Nothing Then
            Return False
        End If

        regkey = CreateSKey(regkey, "Mnte")
        If regkey Is Nothing Then
            Return False
        End If

        ' Encrypted with the same key string the check routines decrypt with, so a value written
        ' here reads back through the same Simple3Des setup.
        HH = Par.EncryptData("SlideYes")

        If SetRegistry(regkey, "Slid", HH) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Mirrors MakeRegS1 for root 3. It is called first in UserCheckRight, so its failure leaves
    ''' the S1 marker unwritten.
    ''' </summary>
    Private Function MakeRegS2() As Boolean
        Dim K As String = "ENCRYPTION_KEY_PLACEHOLDER"
        Dim Par As New Simple3Des(K)

        Dim regkey As Microsoft.Win32.RegistryKey
        Dim HH As String

        regkey = GetKey(3)
        regkey = CreateSKey(regkey, "SOFTWARE")
        If regkey Is Nothing Then
            Return False
        End If

        regkey = CreateSKey(regkey, "BvupOD")
        If regkey Is Nothing Then
            Return False
        End If

        HH = Par.EncryptData("SlideYes")

        If SetRegistry(regkey, "Tmjef", HH) Then
            Return True
        Else
            Return False
        End If

    End Function

End Module
