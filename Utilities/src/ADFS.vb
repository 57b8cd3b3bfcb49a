' Keeps an in-memory list of name=value pairs that is loaded from and saved to a text file holding
' one pair per line. Load reads the lines and LoadFromText parses them. SaveProperty and
' ReadProperty store line breaks as "&newln&", so each value stays on one line. Status reads Saved
' after Load or Save and Modified after any change call. Reads, updates and deletes act on the
' first entry with a matching name, even if loading produced duplicates.
Imports System.IO
Public Class ADFS
    Public Enum DifferentStatus
        Saved
        Modified
    End Enum

    Public Class OneData
        Public Property Name As String
        Public Property Value As String
        Public Sub New(PropertyName As String, PropertyValue As String)
            Name = PropertyName
            Value = PropertyValue
        End Sub
    End Class

    Public Property Properties As New List(Of OneData)
    Public Property Path As String = ""
    Public Property Status As DifferentStatus = DifferentStatus.Saved

    Sub New(FilePath As String, Optional DoNotLoad As Boolean = False)
        Path = FilePath
        ' A missing file is not an error; the list just stays empty.
        If DoNotLoad = False And File.Exists(FilePath) Then
            Load()
        End If
    End Sub

    Public Sub Load()
        ' The list is cleared before reading, so a failed read leaves it empty rather than holding
        ' the old contents.
        Properties.Clear()
        Dim Lines As String()
        Try
            Lines = File.ReadAllLines(Path)
        Catch ex As Exception
            Throw New Exception("Error reading file " + Path + vbCrLf + ex.GetType.ToString)
        End Try

        LoadFromText(Lines)

        Status = DifferentStatus.Saved
    End Sub

    Public Sub LoadFromText(values As String)
        ' CRLF is listed first so that a Windows line break counts as one separator, not as a CR
        ' and then an LF.
        LoadFromText(values.Split({vbCrLf, vbCr, vbLf}, StringSplitOptions.None))
    End Sub

    Public Sub LoadFromText(values As String())
        For Each TextLine As String In values
            ' Lines with no "=" give one part and are dropped. "url=a=b" gives three parts, and
            ' the branch below rejoins them into the value "a=b".
            Dim Parts As String() = TextLine.Split("=")
            If Parts.Count = 2 Then
                Properties.Add(New OneData(Parts(0), Parts(1)))
            ElseIf Parts.Count > 2 Then
                Dim JoinedValue As String = ""
                For i = 1 To Parts.Count - 1
                    JoinedValue += Parts(i)
                    If i < Parts.Count - 1 Then JoinedValue += "="
                Next
                Properties.Add(New OneData(Parts(0), JoinedValue))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pairs are joined with CRLF and no trailing break. An empty list serializes to "".
    ''' </summary>
    Public Function SerializeProperties() As String
        Dim Serialized As String = ""
        For Each Prop In Properties
            If Serialized <> "" Then Serialized += vbCrLf
            Serialized += Prop.Name + "=" + Prop.Value
        Next
        Return Serialized
    End Function
    Private Sub WriteDataToFile(FileName As String, data As String)
        Try
            If File.Exists(FileName) Then
                File.Delete(FileName)
            End If
            File.WriteAllText(FileName, data)
        Catch ex As Exception
            Throw New Exception("Error writing file " + FileName + vbCrLf + ex.GetType.ToString)
        End Try
    End Sub

    Public Sub Save()
        WriteDataToFile(Path, SerializeProperties())

        Status = DifferentStatus.Saved
    End Sub

    Public Function SaveBackup() As String
        Dim BackupBase As String = ""
        Dim ext As String = ""
        ' For example, "app.ini" becomes "app-backup1.ini", or "app-backup2.ini" if that already
        ' exists. A file name with no dot (in a folder that may hold one) gets "-backup1" appended.
        If InStrRev(Path, ".") <= Math.Max(InStrRev(Path, "\"), InStrRev(Path, "/")) Then
            BackupBase = Path + "-backup"
        Else
            BackupBase = Mid(Path, 1, InStrRev(Path, ".") - 1) + "-backup"
            ext = Mid(Path, InStrRev(Path, "."))
        End If
        Dim I As Integer = 1
        ' The number is probed upward from 1 until no file has that name, so existing backups are
        ' never overwritten.
        While File.Exists(BackupBase & I & ext)
            I += 1
        End While
        WriteDataToFile(BackupBase & I & ext, SerializeProperties())

        Return BackupBase & I & ext
    End Function

    Public Sub Clear()
        Properties.Clear()
        Status = DifferentStatus.Modified
    End Sub

    Public Function ReadProperty(Name As String, Optional DefaultValue As String = "") As String
        For Each Prop In Properties
            If Prop.Name = Name Then Return Prop.Value.Replace("&newln&", vbCrLf)
        Next
        Return DefaultValue
    End Function

    Public Function Exists(Name As String)
        For Each Prop In Properties
            If Prop.Name = Name Then Return True
        Next
        Return False
    End Function

    Public Sub SaveProperty(Name As String, Value As String)
        SaveProperty(Name, Value, False)
    End Sub

    Public Sub SaveProperty(Name As String, Value As String, Optional ExceptionIfMissingParameters As Boolean = False)
        ' Status is set before validation, so a call that throws still marks the data Modified.
        Status = DifferentStatus.Modified

        If Name = "" Then Throw New Exception("Missing Name")
        ' The two-argument overload passes False, so an empty value is accepted there.
        If Value = "" And ExceptionIfMissingParameters = True Then Throw New Exception("Missing Value")
        For Each Prop In Properties
            If Prop.Name = Name Then
                Prop.Value = Value.Replace(vbCrLf, "&newln&")
                Exit Sub
            End If
        Next
        Properties.Add(New OneData(Name, Value.Replace(vbCrLf, "&newln&")))
    End Sub

    Public Sub DeleteProperty(Name As String)
        Status = DifferentStatus.Modified

        For Each Prop In Properties
            If Prop.Name = Name Then
                ' Exiting right after Remove ends the loop over the list it just changed, and only
                ' the first match is removed.
                Properties.Remove(Prop)
                Exit Sub
            End If
        Next

    End Sub

End Class
