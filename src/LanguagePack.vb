''' <summary>
''' Finds the language pack files in the startup folder and loads one pack's numbered text into the
''' shared Item array. LoadLanguages stores pack names from index 1 and keeps their count in index
''' 0. LoadLanguageItems opens the chosen pack and skips its four header lines.
''' </summary>
Public Class LanguagePack
    Public Shared Item(500) As String
    Public Shared LanguageGrpName(10) As String
    Public Shared Sub LoadLanguages()
        Dim i As Short
        Dim j As Integer
        Dim k As String
        Dim tmpstr As String
        Dim FileList() As String

        i = 1
        FileList = System.IO.Directory.GetFiles(Application.StartupPath)
        For j = 0 To FileList.Length - 1
            k = FileList(j)
            tmpstr = Right(k, Len(k) - Len(Application.StartupPath) - 1)
            If Left(tmpstr, 26) = "txtScreenShooter.Language." Then
                ' For txtScreenShooter.Language.English.par, starting at 27 and taking Len minus
                ' 30 characters yields English, which drops the four-character extension.
                tmpstr = Mid(tmpstr, 27, Len(tmpstr) - 30)
                LanguageGrpName(i) = tmpstr
                LanguageGrpName(0) = CStr(i)
                i = i + 1
            End If
        Next j
    End Sub
    Public Shared Sub LoadLanguageItems(ByVal LanguageName As String)
        Dim i As Short
        Dim tmpstr As String
        Using FileStreamReader As System.IO.StreamReader = New System.IO.StreamReader(Application.StartupPath & "\txtScreenShooter.Language." & LanguageName & ".par")
            For i = 1 To 4
                '첫번째줄부터 4번째줄까지는 언어정보 (LanguageName, Language, AuthorPhone, AuthorEmail)
                tmpstr = FileStreamReader.ReadLine
            Next

            Do
                tmpstr = FileStreamReader.ReadLine
                ' A line such as 00012 Save stores Save at Item(12), skipping the sixth character.
                ' The loop stops at the first empty line or at the end of the file.
                If Len(tmpstr) > 0 Then LanguagePack.Item(CInt(Left(tmpstr, 5))) = Right(tmpstr, Len(tmpstr) - 6)  '아이템번호는 5자리, 그 아래 아이템번호 5자리에서 숫자 1을 뺀 길이만큼 읽음

            Loop Until Len(tmpstr) = 0
        End Using
    End Sub
End Class
