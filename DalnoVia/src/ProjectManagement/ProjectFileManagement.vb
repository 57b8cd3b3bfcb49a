Imports DalnoVia.Project
Imports System.IO
Imports System.Reflection
Namespace ProjectManagement
Module ProjectFileManagement
    Public Event ProjectChanged()
    Public Event ProjectHasMoved(ByVal FromPath As String, ByVal ToPath As String)

    Public Sub NewProject()
        If CheckSaved() Then Return
        MainProject.OpenedProject = New Project
        RaiseEvent ProjectChanged()
    End Sub

    Public Sub NewProjectFromTemplate(sender As Object, ByVal e As EventArgs)
        If CheckSaved() Then Return
        ' The question is answered, so OpenProject does not ask it again.
        If MainProject.OpenedProject IsNot Nothing Then MainProject.OpenedProject.Edited = False
        OpenProject(sender.Tag)
        ' Clearing the path makes the next SaveProject go through Save As, so the template file
        ' itself is not overwritten.
        MainProject.OpenedProject.FilePath = ""
    End Sub

    ''' <summary>
    ''' Returns True only when the user picks Cancel, and callers then abort. Yes saves first and No
    ''' discards, and both return False so the caller goes on.
    ''' </summary>
    Public Function CheckSaved() As Boolean
        If MainProject.OpenedProject Is Nothing Then Return False
        If MainProject.OpenedProject.Edited Then
            Dim result As MsgBoxResult = MsgBox("Save modifications ?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
            If result = MsgBoxResult.Yes Then
                SaveProject()
                Return False
            ElseIf result = MsgBoxResult.Cancel Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function


#Region "Saving & Loading"
    Public Sub SaveProject()
        If MainProject.OpenedProject.FilePath = "" Then
            SaveProjectAs()
            Exit Sub
        End If
        SaveProjectToFile()
    End Sub

    Public Sub SaveProjectToFile(Optional ByVal filepath As String = "")
        If filepath <> "" Then MainProject.OpenedProject.FilePath = filepath
        If MainProject.OpenedProject.FilePath = "" Then Throw New Exception("No file definded")
        ' Edited is cleared before writing, so if it is a writable property the file records it as
        ' False. A write that fails leaves the project edited.
        MainProject.OpenedProject.Edited = False
        Try
            SaveObject(MainProject.OpenedProject, MainProject.OpenedProject.FilePath)
        Catch
            MainProject.OpenedProject.Edited = True
            Throw
        End Try
        AProjectIsNowRecent(MainProject.OpenedProject.FilePath)
    End Sub

    Public Sub SaveObject(ByVal Obj As Object, ByVal FilePath As String)
        Dim f As New Utilities.ADFS(FilePath, True)
        Dim SavedList As New List(Of Object)
        RecursiveSave(Obj, f, SavedList)
        ' The count is only known once the whole tree has been walked, and LoadObject uses it to
        ' size its array.
        f.SaveProperty("ObjNum", SavedList.Count)
        f.Save()
    End Sub

    Private Sub RecursiveSave(ByVal Obj As Object, ByRef file As Utilities.ADFS, ByRef SavedList As List(Of Object))
        If Obj Is Nothing Then Exit Sub
        ' Each object's key index is its position in SavedList. The root is always O-0, which is
        ' what LoadObject returns.
        Dim ThisObjPosition As Integer = SavedList.Count
        ' The object is registered before its properties are walked, so a reference back to it
        ' becomes "#Obj" plus its index instead of recursing forever.
        SavedList.Add(Obj)
        file.SaveProperty("O-" & ThisObjPosition & "-#Type", Obj.GetType.ToString)

        For Each prop As PropertyInfo In Obj.GetType.GetProperties
            If Not prop.CanWrite Then
                Continue For
            End If
            If prop.GetValue(Obj) Is Nothing Then Continue For
            If prop.PropertyType.ToString.ToLower.StartsWith("dalnovia") Then 'Type de propriété DALMEZA

                ' Nested types (full name contains "+") holding a string or number, such as enums,
                ' are stored as their raw value.
                If prop.PropertyType.FullName.ToString.ToLower.Contains("+") AndAlso (TypeOf prop.GetValue(Obj) Is String OrElse IsNumeric(prop.GetValue(Obj))) Then
                    If TypeOf prop.GetValue(Obj) Is String Then 'Pour les String on prend pas IsString qui retourne True même lorsqu'il y a pas de donnée
                        file.SaveProperty("O-" & ThisObjPosition & "-" & prop.Name, prop.GetValue(Obj))
                    Else
                        file.SaveProperty("O-" & ThisObjPosition & "-" & prop.Name, prop.GetValue(Obj))
                    End If

                Else
                    ' Contains and IndexOf compare with Equals, so objects that are equal share
                    ' one saved entry.
                    If SavedList.Contains(prop.GetValue(Obj)) Then
                        file.SaveProperty("O-" & ThisObjPosition & "-" & prop.Name, "#Obj" & SavedList.IndexOf(prop.GetValue(Obj)))
                    Else
                        ' The child takes the next free index. With 3 objects saved, it becomes
                        ' O-3 and this property gets "#Obj3".
                        Dim ThisSaving As Integer = SavedList.Count
                        RecursiveSave(prop.GetValue(Obj), file, SavedList)
                        file.SaveProperty("O-" & ThisObjPosition & "-" & prop.Name, "#Obj" & ThisSaving)
                    End If

                End If
            ElseIf prop.PropertyType.ToString.ToLower.StartsWith("system.collections.generic.list") Then 'Type de propriété locale
                'Je comprend pas à l'avance ce qu'il y a dans cette liste. Par contre on sait que nos classes von hérité de Dalmeza, et que l'on a besoin de sauvegarder que des choses qui sont typés comme tel.
                Dim ListGenericTypeName As String = prop.GetValue(Obj).GetType.GetGenericArguments(0).ToString
                If ListGenericTypeName.ToLower.StartsWith("dalnovia") Then
                    ' Empty lists are not written, so on load the property keeps its constructor
                    ' default.
                    If prop.GetValue(Obj).Count = 0 Then Continue For
                    ' Two referenced objects give "#L#Obj2#Obj5".
                    Dim FinalStr As String = "#L" 'On commence avec #L pour list sous-entendu. Cela permet d'être sur que ce #L c'est même valeur que #Obj et ne porte pas à confusion
                    For Each objInList In prop.GetValue(Obj)
                        If SavedList.Contains(objInList) Then
                            FinalStr += "#Obj" & SavedList.IndexOf(objInList)
                        Else
                            Dim ThisSaving As Integer = SavedList.Count
                            RecursiveSave(objInList, file, SavedList)
                            FinalStr += "#Obj" & ThisSaving
                        End If
                    Next
                    file.SaveProperty("O-" & ThisObjPosition & "-" & prop.Name, FinalStr)
                ElseIf ListGenericTypeName.ToLower.StartsWith("system") Then 'Comme les strings par exemple
                    If prop.GetValue(Obj).Count = 0 Then Continue For
                    ' Items are joined by "#", giving for example "#RL#a#b", and are read back as
                    ' strings.
                    Dim FinalStr As String = "#RL"
                    For Each objInList In prop.GetValue(Obj)
                        FinalStr += "#"     'Le délimitateur entre les deux valeurs
                        ' A "#" inside an item is stored as &hash& so it does not split the item.
                        FinalStr += objInList.ToString.Replace("#", "&hash&")
                    Next
                    file.SaveProperty("O-" & ThisObjPosition & "-" & prop.Name, FinalStr)
                End If
            ElseIf prop.PropertyType.ToString.ToLower.StartsWith("system.drawing.color") Then 'Condition nécessaire pour les propriétés Color car elle seule a comme type de base la valeur ARGB...
                ' A Color is stored as its ARGB integer, for example "#Clr-16777216".
                file.SaveProperty("O-" & ThisObjPosition & "-" & prop.Name, "#Clr" & CType(prop.GetValue(Obj), Drawing.Color).ToArgb)
            ElseIf TypeOf prop.GetValue(Obj) Is IConvertible Then
                ' Runtime objects such as an audio device's OutputCS cannot become text and are
                ' rebuilt on opening. Dates keep their sub-second part.
                file.SaveProperty("O-" & ThisObjPosition & "-" & prop.Name, If(TypeOf prop.GetValue(Obj) Is Date, CDate(prop.GetValue(Obj)).ToString("o"), prop.GetValue(Obj)))
            End If
        Next
    End Sub


    Public Sub SaveProjectAs()
        Dim sfd As New SaveFileDialog
        sfd.Title = "Save Project"
        sfd.Filter = "Dalmeza dalnoVia Projects|*.alb"
        If sfd.ShowDialog <> DialogResult.OK Then Exit Sub
        SaveProjectToFile(sfd.FileName)
    End Sub

    Public Sub OpenProject(filename As String)
        If CheckSaved() Then Exit Sub
        Dim Loaded = LoadObject(filename)
        ' A file that holds no object, not a project, leaves the open project as it is.
        If Loaded Is Nothing Then MsgBox(filename & " is not a project.", MsgBoxStyle.Exclamation) : Exit Sub
        MainProject.OpenedProject = Loaded
        MainProject.OpenedProject.AudioSetup.Build()
        ' ProjectChanged fires before FilePath is corrected, so handlers still see the stored
        ' path.
        RaiseEvent ProjectChanged()
        ' The file stores the path it was saved under. If it was opened from elsewhere, listeners
        ' get the old and new paths and the new one is kept.
        If filename <> MainProject.OpenedProject.FilePath Then
            RaiseEvent ProjectHasMoved(MainProject.OpenedProject.FilePath, filename)
            MainProject.OpenedProject.FilePath = filename
        End If
        ' This is reset after all property setters have run during loading.
        MainProject.OpenedProject.Edited = False
        AProjectIsNowRecent(filename)
    End Sub

    Public Function LoadObject(ByVal filename As String) As Object
        Dim f As New Utilities.ADFS(filename)
        ' ObjNum is the object count, so the indexes run from 0 to ObjNum - 1.
        Dim arrayofobj(CType(f.ReadProperty("ObjNum", 0), Integer) - 1) As Object
        For Each adfsl As Utilities.ADFS.OneData In f.Properties
            Try
                If adfsl.Name = "ObjNum" Then Continue For
                Dim TSplit() As String = adfsl.Name.Split("-")
                Dim ObjectPosition As Integer = CType(TSplit(1), Integer)
                Dim name As String = TSplit(2)
                If name = "#Type" Then 'Si on nous dit en quel format il faut sauver l'objet
                    Dim ObjType As System.Type = System.Type.GetType(adfsl.Value)
                    ' Only types whose name starts with "dalnovia" are instantiated, and the type
                    ' name is not assembly-qualified.
                    If ObjType Is Nothing OrElse Not ObjType.ToString.ToLower.StartsWith("dalnovia") Then Throw New InvalidDataException("Unsupported object type " + adfsl.Value)
                    arrayofobj(ObjectPosition) = Activator.CreateInstance(ObjType)
                Else 'si c'est une propriété
                    If adfsl.Value.StartsWith("#Clr") Then
                        ' Mid(...,5) skips the four-character prefix, so "#Obj12" gives 12.
                        arrayofobj(ObjectPosition).GetType().GetProperty(name).SetValue(arrayofobj(ObjectPosition), Drawing.Color.FromArgb(CType(Mid(adfsl.Value, 5), Integer)))
                    ElseIf adfsl.Value.StartsWith("#Obj") Then 'la propriété lu est un copie d'une autre de cette même classe
                        ' The value is whatever sits at that index when this line is read. If that
                        ' object's #Type line has not been read yet, this is Nothing.
                        arrayofobj(ObjectPosition).GetType().GetProperty(name).SetValue(arrayofobj(ObjectPosition), arrayofobj(CType(Mid(adfsl.Value, 5), Integer)))
                    ElseIf adfsl.Value.StartsWith("#L") Then 'La propriété est un list
                        ' "#L#Obj2#Obj5" splits into "", "L", "Obj2", "Obj5". That is 4 parts,
                        ' giving 2 items, and Mid(...,4) turns "Obj2" into 2.
                        Dim tableauLuCorrespondant As String() = adfsl.Value.Split("#")
                        Dim ObjetALister(tableauLuCorrespondant.Count - 3) As Object ' -1 parce qu'on ignore le premier #, et -2 parce que index 0 + 1 qui sera pas dans la liste
                        For p = 2 To tableauLuCorrespondant.Count - 1 'On commence à 2 parce que tableauLuCorrespondant(0) = "" et  (1) = le #L, et le count commence à un.. Donc 2 serait +1 mais ion est à index 0
                            ObjetALister(p - 2) = arrayofobj(CType(Mid(tableauLuCorrespondant(p), 4), Integer))
                        Next
                        Dim List As Object = Activator.CreateInstance(arrayofobj(ObjectPosition).GetType().GetProperty(name).PropertyType)
                        For Each item In ObjetALister
                            List.Add(item)
                        Next
                        arrayofobj(ObjectPosition).GetType().GetProperty(name).SetValue(arrayofobj(ObjectPosition), List)

                    ElseIf adfsl.Value.StartsWith("#RL") Then
                        ' "#RL#a#b" splits into "", "RL", "a", "b", and the items start at index
                        ' 2.
                        Dim TableauStrLu() As String = adfsl.Value.Split(CType("#", Char))
                        Dim List As Object = Activator.CreateInstance(arrayofobj(ObjectPosition).GetType().GetProperty(name).PropertyType)
                        For i = 2 To TableauStrLu.Count - 1
                            List.Add(TableauStrLu(i).Replace("&hash&", "#"))
                        Next
                        arrayofobj(ObjectPosition).GetType().GetProperty(name).SetValue(arrayofobj(ObjectPosition), List)

                    Else
                        ' A nested type is treated as an enum and set from its integer value.
                        If arrayofobj(ObjectPosition).GetType().GetProperty(name).PropertyType.ToString.Contains("+") Then 'Si c'est un enum
                            arrayofobj(ObjectPosition).GetType().GetProperty(name).SetValue(arrayofobj(ObjectPosition), CType(adfsl.Value, Integer))
                        Else
                            arrayofobj(ObjectPosition).GetType().GetProperty(name).SetValue(arrayofobj(ObjectPosition), Convert.ChangeType(adfsl.Value.Replace("&newln&", vbCrLf), arrayofobj(ObjectPosition).GetType().GetProperty(name).PropertyType))
                        End If
                    End If
                End If
            Catch ex As Exception
                ' A failing line is only logged, and loading continues, so the result may be
                ' partly filled.
                Debug.WriteLine("Failed to load Property " + adfsl.Name + " = " + adfsl.Value + " because " + ex.ToString)
            End Try
        Next
        ' A file without objects gives Nothing.
        Return arrayofobj.FirstOrDefault
    End Function

    Public Sub OpenProject()
        Dim ofd As New OpenFileDialog
        ofd.Title = "Open Project"
        ofd.Filter = My.Settings.SoftwareName + " Projects|*.alb|All Files|*.*"
        If ofd.ShowDialog <> DialogResult.OK Then Exit Sub
        OpenProject(ofd.FileName)
    End Sub


#End Region

#Region "RecentProjectManagement"

    Private Sub AProjectIsNowRecent(ByVal filepath As String)
        ' Files under AppFolder, such as templates, are kept off the recent list.
        If filepath.StartsWith(My.Settings.AppFolder) Then Exit Sub
        If My.Settings.RecentProjects Is Nothing Then My.Settings.RecentProjects = New System.Collections.Specialized.StringCollection
        ' The list never holds duplicates, and the latest path moves to the front. Its length is
        ' not capped.
        If My.Settings.RecentProjects.Contains(filepath) Then My.Settings.RecentProjects.Remove(filepath)
        My.Settings.RecentProjects.Insert(0, filepath)
    End Sub

#End Region

End Module
End Namespace
