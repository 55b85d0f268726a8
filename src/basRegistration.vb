''' <summary>
''' Derives a password from a registration name and checks a supplied password against it. A
''' subtractive pseudo-random generator keeps its state in module-level fields: InitRandom seeds and
''' stirs a 55-entry table, IRandom reads from it, and Randomize_Renamed regenerates it.
''' GeneratePassword reseeds the generator from each character of the name and keeps a draw only if
''' it is an ASCII letter or digit.
''' </summary>
Module basRegistration
    Public Const MaxSeed As Short = 11511
    Public strRegistrationName As String
    Public strRegistrationPassword As String

    Public RandomIndex As Short
    Public RandomTable(55) As Short
    Public Sub Randomize_Renamed()
        Dim InitialLoop, Temp As Short
        For InitialLoop = 0 To 23
            ' Entries stay in 0 to MaxSeed-1 because MaxSeed is added back whenever a difference
            ' goes negative.
            Temp = RandomTable(InitialLoop) - RandomTable(InitialLoop + 31)
            If Temp >= 0 Then
                RandomTable(InitialLoop) = Temp
            Else
                RandomTable(InitialLoop) = Temp + MaxSeed
            End If
        Next InitialLoop
        For InitialLoop = 24 To 54
            Temp = RandomTable(InitialLoop) - RandomTable(InitialLoop - 24)
            If Temp >= 0 Then
                RandomTable(InitialLoop) = Temp
            Else
                RandomTable(InitialLoop) = Temp + MaxSeed
            End If
        Next InitialLoop
    End Sub
    Public Sub InitRandom(ByVal intSeed As Short)
        Dim InitialLoop, Temp, Counter As Short
        RandomTable(54) = intSeed
        Counter = 1
        For InitialLoop = 0 To 53
            ' Because 21 and 55 share no factor, each InitialLoop from 0 to 53 writes a different
            ' slot.
            Temp = CShort((21 * InitialLoop) Mod 55)
            RandomTable(Temp) = Counter
            Counter = intSeed - Counter
            If Counter < 0 Then
                Counter = Counter + MaxSeed
            End If
            intSeed = RandomTable(Temp)
        Next InitialLoop
        Randomize_Renamed()
        Randomize_Renamed()
        Randomize_Renamed()
        ' Setting 55 forces the first IRandom call to regenerate the table, then read slot 1.
        RandomIndex = 55
    End Sub
    Public Function IRandom() As Short
        RandomIndex = CShort(RandomIndex + 1)
        If RandomIndex > 55 Then
            Randomize_Renamed()
            RandomIndex = 1
        End If
        IRandom = RandomTable(RandomIndex)
    End Function
    Public Function GeneratePassword(ByVal str1 As String) As String
        str1 = Trim(str1)
        Dim i, temp As Short
        Dim s1 As String = ""
        For i = 0 To CShort(Len(str1) - 1)
            ' Characters are taken last to first, so "ab" seeds from "b" and then from "a". Each
            ' draw depends on one character alone.
            InitRandom(CShort(Asc(Mid(str1, Len(str1) - i, 1))))
            ' Draws outside 0-9, A-Z and a-z are dropped, so the password can be shorter than the
            ' name. It can also be empty.
            temp = CShort(IRandom() Mod 128)
            If temp >= Asc("0"c) And temp <= Asc("9"c) Then
                s1 = s1 & Chr(temp)
            End If
            If temp >= Asc("A"c) And temp <= Asc("Z"c) Then
                s1 = s1 & Chr(temp)
            End If
            If temp >= Asc("a"c) And temp <= Asc("z"c) Then
                s1 = s1 & Chr(temp)
            End If
        Next i
        GeneratePassword = s1
    End Function
    Public Function CheckRegistration(ByVal strRegName As String, ByVal strRegPassword As String) As Boolean
        If GeneratePassword(strRegName) = strRegPassword Then
            CheckRegistration = True
        Else
            CheckRegistration = False
        End If
    End Function
End Module
