' Stand-ins for the Windows COM classes the add-in creates with CreateObject: Scripting.Dictionary,
' Scripting.FileSystemObject, Shell.Application and VBScript.RegExp. Not the Windows components; see README.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace Scripting

    ''' <summary>Keys in insertion order; reading a missing key adds it with an empty value.</summary>
    <ComVisible(True), ProgId("Scripting.Dictionary")>
    Public Class Dictionary
        Implements IEnumerable
        Private ReadOnly mKeys As New List(Of Object)
        ' An empty key is a key like any other; the map holds it as this object.
        Private Shared ReadOnly NullKey As New Object

        Private Shared Function K(ByVal key As Object) As Object
            Return If(key, NullKey)
        End Function
        Private mMap As New Dictionary(Of Object, Object)(New KeyComparer(0))
        Private mMode As Integer

        Private Class KeyComparer
            Implements IEqualityComparer(Of Object)
            Private ReadOnly mText As Boolean
            Public Sub New(ByVal mode As Integer)
                mText = mode = 1
            End Sub
            Private Function Norm(ByVal k As Object) As Object
                If k Is Nothing Then Return NullKey
                If mText AndAlso TypeOf k Is String Then Return CStr(k).ToUpperInvariant()
                If IsNumeric(k) AndAlso Not TypeOf k Is String Then Return CDbl(k)
                Return k
            End Function
            Public Overloads Function Equals(ByVal x As Object, ByVal y As Object) As Boolean Implements IEqualityComparer(Of Object).Equals
                Return Object.Equals(Norm(x), Norm(y))
            End Function
            Public Overloads Function GetHashCode(ByVal obj As Object) As Integer Implements IEqualityComparer(Of Object).GetHashCode
                Return Norm(obj).GetHashCode()
            End Function
        End Class

        ''' <summary>0 binary, 1 text (case-insensitive keys); set while the dictionary is empty.</summary>
        Public Property CompareMode As Integer
            Get
                Return mMode
            End Get
            Set(ByVal value As Integer)
                ' Changing the mode here silently discards every entry, while the Windows
                ' Scripting.Dictionary raises an error when CompareMode is set on a dictionary
                ' that already holds items.
                mMode = value
                mMap = New Dictionary(Of Object, Object)(New KeyComparer(value))
                mKeys.Clear()
            End Set
        End Property

        Default Public Property Item(ByVal Key As Object) As Object
            Get
                If Not mMap.ContainsKey(K(Key)) Then Add(Key, Nothing)
                Return mMap(K(Key))
            End Get
            Set(ByVal value As Object)
                If Not mMap.ContainsKey(K(Key)) Then mKeys.Add(Key)
                mMap(K(Key)) = value
            End Set
        End Property

        Public Sub Add(ByVal Key As Object, ByVal Item As Object)
            If mMap.ContainsKey(K(Key)) Then Throw New ArgumentException("该关键字已经与该集合的一个元素相关联。")
            mKeys.Add(Key)
            mMap(K(Key)) = Item
        End Sub

        Public Function Exists(ByVal Key As Object) As Boolean
            Return mMap.ContainsKey(K(Key))
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return mKeys.Count
            End Get
        End Property

        Public Function Keys() As Object()
            Return mKeys.ToArray()
        End Function

        Public Function Items() As Object()
            Return mKeys.Select(Function(x) mMap(K(x))).ToArray()
        End Function

        Public Sub Remove(ByVal Key As Object)
            If Not mMap.ContainsKey(K(Key)) Then Throw New ArgumentException("无效的过程调用或参数")
            Dim cmp As IEqualityComparer(Of Object) = mMap.Comparer
            mKeys.RemoveAt(mKeys.FindIndex(Function(x) cmp.Equals(K(x), K(Key))))
            mMap.Remove(K(Key))
        End Sub

        Public Sub RemoveAll()
            mKeys.Clear()
            mMap.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mKeys.ToList().GetEnumerator()
        End Function
    End Class

    <ComVisible(True), ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        Private Shared Function Local(ByVal p As String) As String
            Return p.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function

        Public Function GetFolder(ByVal FolderPath As String) As Folder
            If Not IO.Directory.Exists(Local(FolderPath)) Then Throw New IO.DirectoryNotFoundException("路径未找到")
            Return New Folder(Local(FolderPath))
        End Function

        Public Function GetFileName(ByVal Path As String) As String
            Return IO.Path.GetFileName(Local(Path).TrimEnd(IO.Path.DirectorySeparatorChar))
        End Function

        Public Function GetBaseName(ByVal Path As String) As String
            Return IO.Path.GetFileNameWithoutExtension(Local(Path).TrimEnd(IO.Path.DirectorySeparatorChar))
        End Function

        Public Function GetExtensionName(ByVal Path As String) As String
            Return IO.Path.GetExtension(Local(Path)).TrimStart("."c)
        End Function

        Public Function GetDriveName(ByVal Path As String) As String
            ' Only a drive letter such as C: is recognised, so a UNC path gives an empty string;
            ' the Windows FileSystemObject returns the \\server\share part for such paths.
            Return If(Path.Length > 1 AndAlso Path(1) = ":"c, Path.Substring(0, 2), "")
        End Function

        Public Function GetParentFolderName(ByVal Path As String) As String
            Return IO.Path.GetDirectoryName(Local(Path).TrimEnd(IO.Path.DirectorySeparatorChar)).Replace(IO.Path.DirectorySeparatorChar, "\"c)
        End Function

        Public Function FileExists(ByVal FileSpec As String) As Boolean
            Return IO.File.Exists(Local(FileSpec))
        End Function

        Public Function FolderExists(ByVal FolderSpec As String) As Boolean
            Return IO.Directory.Exists(Local(FolderSpec))
        End Function

        ''' <summary>A destination ending in a separator is a folder that keeps the file's name.</summary>
        Private Shared Function Target(ByVal src As String, ByVal dst As String) As String
            dst = Local(dst)
            ' An existing folder named without a trailing separator also counts as a folder here,
            ' while the Windows FileSystemObject takes such a destination as the name of a file to
            ' create.
            If dst.EndsWith(IO.Path.DirectorySeparatorChar) OrElse IO.Directory.Exists(dst) Then Return IO.Path.Combine(dst, IO.Path.GetFileName(src))
            Return dst
        End Function

        Public Sub CopyFile(ByVal Source As String, ByVal Destination As String, Optional ByVal OverWriteFiles As Boolean = True)
            ' Source is used as one literal path; the Windows CopyFile also accepts wildcards in
            ' the last component of the source and copies every match.
            IO.File.Copy(Local(Source), Target(Local(Source), Destination), OverWriteFiles)
        End Sub

        Public Sub MoveFile(ByVal Source As String, ByVal Destination As String)
            ' No wildcards are expanded here, unlike the Windows MoveFile, which accepts them in
            ' the last component of the source.
            IO.File.Move(Local(Source), Target(Local(Source), Destination))
        End Sub

        Public Function CreateFolder(ByVal Path As String) As Folder
            ' A folder that already exists is accepted and returned here, while the Windows
            ' CreateFolder raises an error in that case.
            IO.Directory.CreateDirectory(Local(Path))
            Return New Folder(Local(Path))
        End Function
    End Class

    Public Class Folder
        Private ReadOnly mLocal As String
        ''' <summary>The folder written with "\", as the pickers give it.</summary>
        Public ReadOnly Property Path As String
            Get
                Return mLocal.Replace(IO.Path.DirectorySeparatorChar, "\"c)
            End Get
        End Property
        Friend Sub New(ByVal path As String)
            mLocal = path.TrimEnd(IO.Path.DirectorySeparatorChar)
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return IO.Path.GetFileName(mLocal)
            End Get
        End Property
        Public ReadOnly Property Files As List(Of File)
            Get
                Return IO.Directory.GetFiles(mLocal).OrderBy(Function(f) f, StringComparer.Ordinal).Select(Function(f) New File(f)).ToList()
            End Get
        End Property
        Public ReadOnly Property SubFolders As List(Of Folder)
            Get
                Return IO.Directory.GetDirectories(mLocal).OrderBy(Function(f) f, StringComparer.Ordinal).Select(Function(f) New Folder(f)).ToList()
            End Get
        End Property
    End Class

    Public Class File
        Public ReadOnly Property Path As String
        Friend Sub New(ByVal path As String)
            Me.Path = path
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return IO.Path.GetFileName(Path)
            End Get
        End Property
    End Class

End Namespace

Namespace Shell32

    <ComVisible(True), ProgId("Shell.Application")>
    Public Class ShellApplication
        ''' <summary>A folder dialog (the folder typed, or chosen with 浏览); Nothing on cancel, else an object whose
        ''' Self.Path is the folder.</summary>
        Public Function BrowseForFolder(ByVal Hwnd As Object, ByVal Title As String, ByVal Options As Object, Optional ByVal RootFolder As Object = Nothing) As Object
            ' Hwnd, Options and RootFolder are ignored, and this plain form with a text box
            ' replaces the shell's folder tree; Shell.Application uses those arguments for the
            ' owner window, dialog flags and starting root.
            Using f As New Form With {.Text = "浏览文件夹", .ClientSize = New Size(420, 110), .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen, .MinimizeBox = False, .MaximizeBox = False}
                Dim path As New TextBox With {.Left = 12, .Top = 40, .Width = 310}
                Dim browse As New Button With {.Text = "浏览...", .Left = 330, .Top = 38}
                Dim ok As New Button With {.Text = "确定", .Left = 250, .Top = 75, .DialogResult = DialogResult.OK}
                Dim cancel As New Button With {.Text = "取消", .Left = 330, .Top = 75, .DialogResult = DialogResult.Cancel}
                AddHandler browse.Click, Sub()
                                             Using d As New FolderBrowserDialog With {.Description = Title, .SelectedPath = path.Text}
                                                 If d.ShowDialog() = DialogResult.OK Then path.Text = d.SelectedPath
                                             End Using
                                         End Sub
                f.Controls.AddRange({New Label With {.Text = Title, .Left = 12, .Top = 12, .Width = 400}, path, browse, ok, cancel})
                f.AcceptButton = ok
                f.CancelButton = cancel
                If f.ShowDialog() <> DialogResult.OK OrElse Not IO.Directory.Exists(path.Text.Replace("\"c, IO.Path.DirectorySeparatorChar)) Then Return Nothing
                Return New ShellFolder(path.Text.TrimEnd("\"c, "/"c).Replace("/"c, "\"c))
            End Using
        End Function
    End Class

    Public Class ShellFolder
        Public ReadOnly Property Self As ShellFolder
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property Path As String
        Friend Sub New(ByVal path As String)
            Me.Path = path
        End Sub
    End Class

End Namespace

Namespace VBScript_RegExp_55

    <ComVisible(True), ProgId("VBScript.RegExp")>
    Public Class RegExp
        Public Property Pattern As String = ""
        Public Property [Global] As Boolean
        Public Property IgnoreCase As Boolean
        Public Property MultiLine As Boolean

        Private Function Make() As Regex
            Dim o As RegexOptions = RegexOptions.ECMAScript
            If IgnoreCase Then o = o Or RegexOptions.IgnoreCase
            If MultiLine Then o = o Or RegexOptions.Multiline
            ' A pattern rejected in ECMAScript mode is retried in .NET's own syntax, so some
            ' patterns that VBScript would reject with an error still compile here.
            Try
                Return New Regex(Pattern, o)
            Catch
                Return New Regex(Pattern, o And Not RegexOptions.ECMAScript)
            End Try
        End Function

        Public Function Test(ByVal SourceString As String) As Boolean
            Return Make().IsMatch(If(SourceString, ""))
        End Function

        Public Function Replace(ByVal SourceString As String, ByVal ReplaceString As Object) As String
            Dim re As Regex = Make()
            Return If([Global], re.Replace(If(SourceString, ""), CStr(ReplaceString)), re.Replace(If(SourceString, ""), CStr(ReplaceString), 1))
        End Function

        Public Function Execute(ByVal SourceString As String) As MatchCollection
            Dim re As Regex = Make()
            Dim list As New List(Of Match)
            If [Global] Then
                For Each m As System.Text.RegularExpressions.Match In re.Matches(If(SourceString, ""))
                    list.Add(New Match(m))
                Next
            Else
                Dim m = re.Match(If(SourceString, ""))
                If m.Success Then list.Add(New Match(m))
            End If
            Return New MatchCollection(list)
        End Function
    End Class

    Public Class MatchCollection
        Implements IEnumerable
        Private ReadOnly mList As List(Of Match)
        Friend Sub New(ByVal list As List(Of Match))
            mList = list
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal Index As Integer) As Match
            Get
                Return mList(Index)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator()
        End Function
    End Class

    Public Class Match
        Private ReadOnly mMatch As System.Text.RegularExpressions.Match
        Friend Sub New(ByVal m As System.Text.RegularExpressions.Match)
            mMatch = m
        End Sub
        Public ReadOnly Property Value As String
            Get
                Return mMatch.Value
            End Get
        End Property
        Public ReadOnly Property FirstIndex As Integer
            Get
                Return mMatch.Index
            End Get
        End Property
        Public ReadOnly Property Length As Integer
            Get
                Return mMatch.Length
            End Get
        End Property
        Public ReadOnly Property SubMatches(Optional ByVal Index As Object = Nothing) As Object
            Get
                Dim subs = mMatch.Groups.Cast(Of Group)().Skip(1).Select(Function(g) CObj(If(g.Success, g.Value, Nothing))).ToArray()
                If Index Is Nothing Then Return subs
                Return subs(CInt(Index))
            End Get
        End Property
    End Class

End Namespace
