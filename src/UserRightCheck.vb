' Decides whether the program may run on this machine, showing an English or Japanese message and
' returning False at the first failed step. UserCheckRight runs the checks in order. It first
' tests a random challenge and response and then the program-name answer against the RightUser
' component. Next it matches the licensed codes against a local network adapter, and last it
' checks two encrypted registry markers. CheckRegS1 and CheckRegS2 read those markers, while
' MakeRegS1 and MakeRegS2 write them to the same paths when neither exists, so a first run creates
' them and later runs verify them.
Imports Horikomi_UserMath

Module UserRightCheck

    ''' <summary>
    ''' Challenges paired index-for-index with Reply; only indexes 1 to 10 are filled, matching the
    ''' 1-based range RollDice returns, so index 0 is never read.
    ''' </summary>
    Dim Request(10) As String
    Dim Reply(10) As String

    ''' <summary>
    ''' Replaced with a new instance on every UserCheckRight call and kept public, so other code can
    ''' use the same component once the check has passed.
    ''' </summary>
    Public RUser As RightUser
    Private StrValue As String

    Private UserName, MachineName As String

    Public Function UserCheckRight() As Boolean

        Request(1) = "ABCDEFG"
        Request(2) = "EGEKREL"
        Request(3) = "KFWEMFDIOPGUOPO"
        Request(4) = "468539ERE0372"
        Request(5) = "KGMFL4URJGMV"
        Request(6) = "JRTLTPFUIDEHRKF"
        Request(7) = "FLDDOERRJFBV"
        Request(8) = "SFDFKFGERUEIEO"
        Request(9) = "POUYTEEHJKBXC"
        Request(10) = "ZCCVBNKLHDSERTUY"

        Reply(1) = "183746FJFHE84"
        Reply(2) = "KJHGFDNVCU"
        Reply(3) = "RRTBT5678934"
        Reply(4) = "GHJMNFRRERE"
        Reply(5) = "HFERPTKV83KFG"
        Reply(6) = "MXBEELEUT9"
        Reply(7) = "383JKMTGF0EP"
        Reply(8) = "DFKJRTI40TRIG"
        Reply(9) = "RLJKWRFGOFD"
        Reply(10) = "49RTIFLBKSGTE335"

        RUser = New RightUser

        ' Any exception from RUser, the network query, the registry helpers or decryption is shown
        ' as its message and becomes a False result instead of propagating.
        Try
            Dim UserCode1, UserCode2 As String
            Dim IndexN As Integer
            Dim reg1, reg2, Suc1, Suc2 As Boolean

            ' Picks one of the ten challenge/response pairs at random, so the component must
            ' answer correctly for whichever index comes up, not for one fixed string.
            IndexN = RollDice(10)

            If Reply(IndexN) <> RUser.Ask(Request(IndexN)) Then
                If English Then
                    MsgBox("Horikomi_UserMath.dll is broken.")
                Else
                    MsgBox("正常なHorikomi_UserMath.dllファイルがありません。")
                End If
                Return False
            End If

            ' A component that passes the challenge is still rejected unless its program-name
            ' answer equals the expected name.
            If RUser.PrName("プログラム名") <> "掘り込み" Then
                If English Then
                    MsgBox("Horikomi_UserMath.dll is for defferent program.")
                Else
                    MsgBox("掘り込み用のHorikomi_UserMath.dllファイルではありません。")
                End If
                Return False
            End If

            UserName = RUser.CustomerName
            MachineName = RUser.MachineName

            UserCode1 = "UserCode1"
            UserCode2 = "UserCode2"

            ' GetUsrCode compares whatever the two variables hold after this call, so the
            ' placeholder literals only matter if RUser.User leaves them unchanged.
            Call RUser.User("あなたは誰", UserCode1, UserCode2)

            If Not GetUsrCode(UserCode1, UserCode2) Then
                If English Then
                    MsgBox("This License is not for this Computer.")
                Else
                    MsgBox("このパソコンのライセンスではありません。")
                End If
                Return False
            End If

            CheckRegS1(reg1, Suc1)
            CheckRegS2(reg2, Suc2)

            ' Markers are written only when both are absent, as on a first run. S2 is written
            ' before S1, and a failure on either stops the check.
            If (reg1 = False) And (reg2 = False) Then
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

                ' Re-reads both entries so that reg and Suc describe what was just written rather
                ' than the earlier missing state.
                CheckRegS1(reg1, Suc1)
                CheckRegS2(reg2, Suc2)

            End If

            ' And binds tighter than Or, so the check fails when either marker exists but does not
            ' decrypt to the expected text; an entry that is missing while the other is valid
            ' still passes.
            If (reg1 = True) And (Suc1 = False) Or _
                (reg2 = True) And (Suc2 = False) Then
                If English Then
                    MsgBox("License is moved out of This Computer.")
                Else
                    MsgBox("このパソコンからライセンスが外されました。")
                End If
                Return False
            End If


            Return True


        Catch exp As Exception
            MsgBox(exp.Message)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Example with NumSides = 10: a random byte of 37 gives 37 Mod 10 + 1 = 8, and bytes 0 to 255
    ''' always land in 1 to 10.
    ''' </summary>
    Public Function RollDice(ByVal NumSides As Integer) As Integer
        ' NumSides = 6 の時は 1 から 6 までのどれかを返します。
        Dim Rand As New System.Security.Cryptography.RNGCryptoServiceProvider()
        Dim RandomNumber(0) As Byte
        '0 から 255 までのどれかの整数を 
        '1 つ配列に受け取る

        Rand.GetBytes(RandomNumber)

        '1 から NumSides までの乱数を返す
        Return Convert.ToInt32(RandomNumber(0)) Mod NumSides + 1
    End Function


    ''' <summary>
    ''' Returns True as soon as any interface matches both codes; with no interfaces, or no match,
    ''' it returns False.
    ''' </summary>
    Public Function GetUsrCode(ByVal Ucode1 As String, ByVal Ucode2 As String)

        Dim ipProperties As System.Net.NetworkInformation.IPGlobalProperties _
            = System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties()
        Dim n As System.Net.NetworkInformation.NetworkInterface

        For Each n In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            Dim ipProp As System.Net.NetworkInformation.IPInterfaceProperties = n.GetIPProperties

            ' Ucode1 must equal the enum name of the adapter type, such as "Ethernet", and Ucode2
            ' must equal the address as PhysicalAddress.ToString writes it, which is hex digits
            ' with no separators.
            If (Ucode1 = n.NetworkInterfaceType.ToString() AndAlso Ucode2 = n.GetPhysicalAddress().ToString()) Then Return True

        Next

        Return False

    End Function

    ''' <summary>
    ''' R reports whether the key and value exist, and S reports whether the stored text decrypts to
    ''' the marker; S is meaningful only when R is True.
    ''' </summary>
    Public Sub CheckRegS1(ByRef R As Boolean, ByRef S As Boolean)
        Dim regkey As Microsoft.Win32.RegistryKey
        Dim key As Object
        Dim text As String

        Dim password As String = "YOUR_PASSWORD_HERE"
        Dim secure As Simple3Des = New Simple3Des(password)

        ' R starts True and is cleared on each missing step, so an early exit always leaves R =
        ' False and S = False.
        R = True
        S = False

        regkey = ModRegistry.GetKey(2)

        regkey = ModRegistry.OpenSKey(regkey, "Software\Mnte")

        If regkey Is Nothing Then
            R = False
            Exit Sub
        End If

        key = ModRegistry.GetRegistry(regkey, "Hori")

        If key Is Nothing Then
            R = False
            Exit Sub

        End If

        text = CType(key, String)

        ' If DecryptData throws on malformed text, the exception reaches the Catch in
        ' UserCheckRight and fails the whole check.
        If secure.DecryptData(text) = "HorikomiYes" Then
            S = True
        Else
            S = False
        End If

        Exit Sub

    End Sub

    Public Sub CheckRegS2(ByRef R As Boolean, ByRef S As Boolean)
        Dim regkey As Microsoft.Win32.RegistryKey
        Dim key As Object
        Dim text As String

        Dim password As String = "YOUR_PASSWORD_HERE"
        Dim secure As Simple3Des = New Simple3Des(password)

        R = True
        S = False

        regkey = ModRegistry.GetKey(3)

        regkey = ModRegistry.OpenSKey(regkey, "SOFTWARE\BvupOD")

        If regkey Is Nothing Then
            R = False
            Exit Sub
        End If

        key = ModRegistry.GetRegistry(regkey, "Ipsjlpnj")

        If key Is Nothing Then
            R = False
            Exit Sub
        End If

        text = CType(key, String)

        If secure.DecryptData(text) = "HorikomiYes" Then
            S = True
        Else
            S = False
        End If

        Exit Sub

    End Sub


    ''' <summary>
    ''' Writes the marker that CheckRegS1 reads, using the same root, path, value name and password,
    ''' so a later read decrypts it back to the marker.
    ''' </summary>
    Private Function MakeRegS1() As Boolean
        Dim regkey As Microsoft.Win32.RegistryKey
        Dim text As String

        Dim password As String = "YOUR_PASSWORD_HERE"
        Dim secure As Simple3Des = New Simple3Des(password)
        regkey = ModRegistry.GetKey(2)

        ' The parent key is created before the child; a Nothing result at either level ends with
        ' False before anything is written.
        regkey = ModRegistry.CreateSKey(regkey, "Software")

        If regkey Is Nothing Then
            Return False
        End If

        regkey = ModRegistry.CreateSKey(regkey, "Mnte")

        If regkey Is Nothing Then
            Return False
        End If

        text = secure.EncryptData("HorikomiYes")

        If ModRegistry.SetRegistry(regkey, "Hori", text) Then
            Return True
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' Counterpart of MakeRegS1 for the entry CheckRegS2 reads, under a different root and path.
    ''' </summary>
    Private Function MakeRegS2() As Boolean
        Dim regkey As Microsoft.Win32.RegistryKey
        Dim text As String

        Dim password As String = "YOUR_PASSWORD_HERE"
        Dim secure As Simple3Des = New Simple3Des(password)
        regkey = ModRegistry.GetKey(3)

        regkey = ModRegistry.CreateSKey(regkey, "SOFTWARE")

        If regkey Is Nothing Then
            Return False
        End If

        regkey = ModRegistry.CreateSKey(regkey, "BvupOD")

        If regkey Is Nothing Then
            Return False
        End If

        ' The same marker text and password as CheckRegS2 are used, so a successful write makes
        ' Suc2 True on the re-read that follows.
        text = secure.EncryptData("HorikomiYes")

        If ModRegistry.SetRegistry(regkey, "Ipsjlpnj", text) Then
            Return True
        Else
            Return False
        End If

    End Function

End Module
