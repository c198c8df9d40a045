''' <summary>
''' Writes text to a file kept open under one VB file number. FileCreate empties or creates the
''' path, then reopens it in Binary mode and keeps that handle until FileCloseForMe. Each write call
''' puts raw bytes at the current position, so a BOM from TextHeadWrite has to come right after
''' FileCreate. TextWrite and TextWriteLine encode through String2Utf8. Most calls catch errors and
''' return False instead of throwing.
''' </summary>
Public Class TextFile

    Dim propIsOpen As Boolean
    Dim propTextStream As Object
    Dim propFileNumber As Integer


    ''' <summary>
    ''' ファイルの作成(アプリケーションが起動している間はロックされます)
    ''' </summary>
    ''' <param name="path">ファイル名</param>
    Public Function FileCreate(ByRef path As String) As Boolean
        On Error GoTo ErrTrap

        ' Reusing the instance closes the earlier handle first, so its file number is freed before
        ' FreeFile picks one.
        If Me.propIsOpen Then
            Call Me.FileCloseForMe()
        End If

        Me.propFileNumber = FreeFile()

        'ファイル作成
        FileOpen(Me.propFileNumber, path, OpenMode.Output)
        ' Opening for Output and closing at once truncates any existing file, which Binary mode
        ' alone would not do.
        FileClose(Me.propFileNumber)

        'ファイルオープン(共有禁止)
        FileOpen(Me.propFileNumber, path, OpenMode.Binary)
        Me.propIsOpen = True

        Return True
Exit Function
ErrTrap:
        Return False

    End Function


    ''' <summary>
    ''' 終了処理
    ''' </summary>
    Public Function FileCloseForMe() As Boolean
        On Error GoTo ErrTrap
        If Me.propIsOpen Then
            FileClose(Me.propFileNumber)

        End If

        ' The flag is cleared even when nothing was open, so calling this twice just returns True.
        Me.propIsOpen = False

        Return True
Exit Function
ErrTrap:
        Return False

    End Function

    ''' <summary>
    ''' UTF8のヘッダを打つ
    ''' </summary>
    Public Function TextHeadWrite() As Boolean
        '開始コード
        Dim byCode(2) As Byte
        On Error GoTo ErrTrap

        'BOM
        byCode(0) = 239 'EF
        byCode(1) = 187 'BB
        byCode(2) = 191 'BF
        ' A Byte array is written as its three bytes alone, at the current position.
        FilePut(Me.propFileNumber, byCode)

        Return True
Exit Function
ErrTrap:
        ' Nothing converted to Boolean is False.
        Return Nothing

    End Function


    ''' <summary>
    ''' UTF-8で文字列を書きます
    ''' </summary>
    ''' <param name="s">書き出す文字列</param>
    Public Function TextWrite(ByRef s As String) As Boolean
        On Error GoTo ErrTrap
        FilePut(Me.propFileNumber, String2Utf8(s))
        Return True
Exit Function
ErrTrap:
        Return False

    End Function

    ''' <summary>
    ''' SJISで書き出します
    ''' </summary>
    Public Function TextWriteSjis(ByRef s As String) As Boolean
        On Error GoTo ErrTrap
        FilePut(Me.propFileNumber, s, , False)
        Return True
Exit Function
ErrTrap:
        Return False

    End Function

    ''' <summary>
    ''' 指定された文字列の後に改行コードを付加して書き出す
    ''' </summary>
    Public Function TextWriteLine(ByRef s As String) As Boolean
        Dim s1 As String
        ' CR and LF are each one byte in UTF-8.
        s1 = s & vbCrLf
        Return TextWrite(s1)
    End Function

    Public Function String2Utf8(ByRef s As String) As Byte()
        On Error GoTo ErrTrap

        Dim by() As Byte
        Dim i As Long
        Dim j As Long
        Dim k As Long 'バイト数計算
        Dim Len1 As Long

        k = 0
        ' The first pass only counts bytes so the array can be sized exactly. For example, "aé"
        ' counts 1 + 2 = 3.
        For i = 1 To Len(s)
            j = AscW(Mid(s, i, 1)) 'Unicodeで格納されているので一文字づつUnicodeコードを返す

            ' AscW gives a negative value for characters above &H7FFF; adding 65536 maps it to 0
            ' to &HFFFF.
            If j < 0 Then 'マイナスだったら65536加えてやる
                j += 65536
            End If

            If j < &H80 Then 'もとのUnicodeがSJISレベルの場合と推定
                k += 1
            ElseIf j < &H800 Then 'ヨーロッパ言語圏
                k += 2
            ElseIf j >= &HD800 And j < &HDC00 And i < Len(s) Then 'サロゲートペアは2文字で4バイト
                k += 4
                i += 1
            ElseIf j < &H10000 Then 'それ以降
                k += 3
            End If
        Next i

        ' For an empty string k is 0, so ReDim by(-1) makes an empty array.
        ReDim by(k - 1)

        Len1 = 0

        For i = 1 To Len(s)
            j = AscW(Mid(s, i, 1)) 'Unicodeで格納されているので一文字づつUnicodeコードを返す

            If j < 0 Then 'マイナスだったら65536加えてやる
                j += &H10000
            End If

            If j < &H80 Then 'もとのUnicodeがSJISレベルの場合と推定
                by(Len1) = (j And &H7F)
                Len1 += 1
            ElseIf j < &H800 Then 'ヨーロッパ言語圏
                ' Two-byte form with 5 and 6 bits; é (&HE9) gives C3 A9.
                by(Len1) = &HC0 Or (j And &H7C0) \ &H40
                by(Len1 + 1) = &H80 Or (j And &H3F)
                Len1 += 2
            ElseIf j >= &HD800 And j < &HDC00 And i < Len(s) Then 'サロゲートペアは2文字で4バイト
                ' Four-byte form of the pair's code point: 3, 6, 6 and 6 bits; U+20BB7 gives F0 A0 AE B7.
                j = &H10000 + (j - &HD800) * &H400 + (AscW(Mid(s, i + 1, 1)) And &H3FF)
                by(Len1) = &HF0 Or j \ &H40000
                by(Len1 + 1) = &H80 Or (j \ &H1000) And &H3F
                by(Len1 + 2) = &H80 Or (j \ &H40) And &H3F
                by(Len1 + 3) = &H80 Or (j And &H3F)
                Len1 += 4
                i += 1
            ElseIf j < &H10000 Then 'それ以降
                ' Three-byte form with 4, 6 and 6 bits; あ (&H3042) gives E3 81 82.
                by(Len1) = &HE0 Or (j And &HF000&) \ &H1000&
                by(Len1 + 1) = &H80 Or (j And &HFC0&) \ &H40&
                by(Len1 + 2) = &H80 Or (j And &H3F&)
                Len1 += 3
            End If
        Next i

        String2Utf8 = by

Exit Function
ErrTrap:
        ' On error the result is never assigned, so the function returns Nothing.
        Exit Function

    End Function

End Class
