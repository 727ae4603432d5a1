Option Strict On
Option Explicit On 
Module modKeyGenerator

    ''' <summary>
    ''' A valid key adds its character codes one by one, subtracting 1000 each time the running
    ''' total exceeds 1000, and must end exactly at this value.
    ''' </summary>
    Const code As Short = 687
    Private keys As Hashtable
    ''' <summary>
    ''' GenerateChar indexes this array, but only GenerateKeyCandidate fills it, so GenerateChar
    ''' needs a candidate generated first.
    ''' </summary>
    Public chars() As String
    Private rng As New System.Security.Cryptography.RNGCryptoServiceProvider

    Private Function FormatKey(ByVal key As String) As String

        ' Cuts the 25-character candidate into five groups of five joined by hyphens.
        FormatKey = Mid(key, 1, 5) & "-" & Mid(key, 6, 5) & "-" & _
                    Mid(key, 11, 5) & "-" & Mid(key, 16, 5) & "-" & Mid(key, 21, 5)
    End Function
    Public Sub GenerateKeys(ByVal nbr As Short)


        ' Each call replaces the previous batch. Duplicates are redrawn, so the table ends with
        ' nbr distinct keys.
        keys = New Hashtable
        Dim key As String
        Dim n As Short
        For n = 1 To nbr
            key = GenerateKey()

            Do Until Not keys.Contains(key)
                key = GenerateKey()
            Loop
            keys.Add(key, key)
        Next n


    End Sub
    Public Function GenerateKey() As String
        Dim key As String
        Dim keycandidate As String

        keycandidate = GenerateKeyCandidate()
        ' Candidates already end in a matching check character, so this loop normally runs zero
        ' times.
        Do Until CheckKey(keycandidate)
            keycandidate = GenerateKeyCandidate()
        Loop
        key = FormatKey(keycandidate)

        GenerateKey = key
    End Function

    Private Function GenerateKeyCandidate() As String
        Dim c As Short
        Dim key As String


        ' 35 symbols: the ten digits and the letters without O.
        chars = Split("0,1,2,3,4,5,6,7,8,9,A,B,C,D,E,F,G,H,I,J,K,L,M,N,P,Q,R,S,T,U,V,W,X,Y,Z", ",")

        ' Builds "D" plus 23 random characters, then looks for a last character that brings the
        ' reduced sum to code. If none does, the whole key is redrawn.
        Do
            'Start the key with 1 constant character
            key = "D"
            'Next create 23 ramdom characters
            For c = 1 To 23
                key = key & GenerateChar()
            Next c
            Dim s As Short = 0
            For c = 1 To CShort(Len(key))
                s = s + CShort(Asc(Mid(key, c, 1)))
                If s > 1000 Then
                    ' E.g. a running sum of 1050 becomes 50. Character codes are at most 90, so
                    ' one subtraction always suffices.
                    s = s - 1000S
                End If
            Next c
            Dim str As Short
            For c = 0 To CShort(UBound(chars))
                str = s + CShort(Asc(chars(c)))
                If str > 1000 Then
                    str = str - 1000S
                End If
                If str = code Then
                    key = key & chars(c)
                    GenerateKeyCandidate = key
                    Exit Function
                End If
            Next c
        Loop
    End Function

    Public Function GenerateChar() As String
        Dim j As Short
        Dim bytes(3) As Byte
        rng.GetBytes(bytes)
        ' Four random bytes taken mod 35 give an index from 0 to 34 into chars.
        j = CShort(BitConverter.ToUInt32(bytes, 0) Mod 35UI)
        GenerateChar = chars(j)

    End Function

    Public Function CheckKey(ByVal key As String) As Boolean

        Dim sum As Integer = 0
        ' Hyphens and spaces are removed so formatted and raw keys both validate.
        key = Replace(key, "-", "")
        key = Replace(key, " ", "")
        Dim c As Short

        For c = 1 To CShort(Len(key))
            sum = sum + Asc(Mid(key, c, 1))
            If sum > 1000 Then
                sum = sum - 1000
            End If
        Next c
        If sum = code Then
            CheckKey = True
        Else
            CheckKey = False
        End If
    End Function

End Module
