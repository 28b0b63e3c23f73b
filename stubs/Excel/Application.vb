' Stand-in for Microsoft Excel's Application object (Microsoft.Office.Interop.Excel): the members
' the add-in calls, over workbooks held by ClosedXML. Not Excel; see README.
Imports System.Reflection
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        ''' <summary>Raised after any change the host window shows (cells, sheets, books, selection).</summary>
        Public Shared Stamp As Integer
        Public Event WorkbookOpen(ByVal Wb As Workbook)
        Private ReadOnly mBooks As Workbooks
        Private ReadOnly mCommandBars As CommandBars
        Private mStatus As Object = False
        Friend Keys As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend UndoText As String = ""
        Friend UndoProc As String = ""

        Public Sub New()
            mBooks = New Workbooks(Me)
            mCommandBars = New CommandBars(Me)
        End Sub

        Friend Sub RaiseOpen(ByVal wb As Workbook)
            RaiseEvent WorkbookOpen(wb)
        End Sub

        Public Event SheetSelectionChange(ByVal Sh As Object, ByVal Target As Range)
        Friend Sub RaiseSelectionChange(ByVal sh As Worksheet, ByVal target As Range)
            RaiseEvent SheetSelectionChange(sh, target)
        End Sub

        Public Property ScreenUpdating As Boolean = True
        Public Property DisplayAlerts As Boolean = True
        Public Property CutCopyMode As Object = False
        ''' <summary>
        ''' Hwnd is a settable number that starts at 0 in this stub, unlike Excel, where it is
        ''' read-only and gives the handle of the main window.
        ''' </summary>
        Public Property Hwnd As Integer
        Public Property StatusBar As Object
            Get
                Return mStatus
            End Get
            Set(ByVal value As Object)
                mStatus = value
                Stamp += 1
            End Set
        End Property
        Public ReadOnly Property Version As String
            Get
                ' A fixed version string, whereas Excel reports the version of the copy that is
                ' running.
                Return "16.0"
            End Get
        End Property
        Public ReadOnly Property Path As String
            Get
                ' The folder of the running program, not Excel's install folder as in Excel.
                Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
            End Get
        End Property
        Public ReadOnly Property StartupPath As String
            Get
                Return IO.Path.Combine(Path, "XLSTART")
            End Get
        End Property
        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return mBooks
            End Get
        End Property
        Public ReadOnly Property CommandBars As CommandBars
            Get
                Return mCommandBars
            End Get
        End Property
        Public ReadOnly Property WorksheetFunction As WorksheetFunction
            Get
                Return New WorksheetFunction(Me)
            End Get
        End Property
        Public ReadOnly Property ActiveWorkbook As Object
            Get
                Return mBooks.Active
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Object
            Get
                If mBooks.Active Is Nothing Then Return Nothing
                Return mBooks.Active.ActiveSheet
            End Get
        End Property
        Public ReadOnly Property ActiveWindow As Object
            Get
                If mBooks.Active Is Nothing Then Return Nothing
                Return mBooks.Active.Windows(1)
            End Get
        End Property
        Public ReadOnly Property Selection As Object
            Get
                Dim sh As Worksheet = ActiveSheet
                If sh Is Nothing Then Return Nothing
                If sh.SelectedShapes IsNot Nothing AndAlso sh.SelectedShapes.Count = 1 Then Return sh.SelectedShapes(0)
                If sh.SelectedShapes IsNot Nothing AndAlso sh.SelectedShapes.Count > 1 Then Return New ShapeRange(sh, sh.SelectedShapes)
                Return sh.Selected
            End Get
        End Property
        Public ReadOnly Property ActiveCell As Object
            Get
                Dim sh As Worksheet = ActiveSheet
                If sh Is Nothing Then Return Nothing
                Return sh.ActiveCellRange
            End Get
        End Property
        Public ReadOnly Property Sheets As Object
            Get
                Return mBooks.Active.Sheets
            End Get
        End Property
        Public ReadOnly Property Worksheets As Object
            Get
                ' The same collection as Sheets here, unlike Excel, whose Worksheets leaves out
                ' chart sheets.
                Return mBooks.Active.Sheets
            End Get
        End Property
        Public ReadOnly Property Windows As Object
            Get
                Return New WindowList(Me)
            End Get
        End Property
        Public ReadOnly Property Cells As Object
            Get
                Return ActiveSheet.Cells
            End Get
        End Property
        Public ReadOnly Property Rows As Object
            Get
                Return ActiveSheet.Rows
            End Get
        End Property
        Public ReadOnly Property Columns As Object
            Get
                Return ActiveSheet.Columns
            End Get
        End Property

        Public Function Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Object
            If TypeOf Cell1 Is Range Then Return CType(Cell1, Range).Sheet.Range(Cell1, Cell2)
            Return ActiveSheet.Range(Cell1, Cell2)
        End Function

        Public Function Intersect(ByVal Arg1 As Object, ByVal Arg2 As Object, ByVal ParamArray Args() As Object) As Object
            Dim r As Range = Arg1
            r = r.IntersectWith(Arg2)
            For Each a As Range In Args
                If r Is Nothing Then Exit For
                r = r.IntersectWith(a)
            Next
            Return r
        End Function

        Public Function Union(ByVal Arg1 As Object, ByVal Arg2 As Object, ByVal ParamArray Args() As Object) As Object
            Dim r As Range = CType(Arg1, Range).UnionWith(Arg2)
            For Each a As Range In Args
                r = r.UnionWith(a)
            Next
            Return r
        End Function

        ''' <summary>Type 8 returns a Range typed or picked as an address; Cancel returns False.</summary>
        Public Function InputBox(ByVal Prompt As String, Optional ByVal Title As Object = Nothing, Optional ByVal [Default] As Object = Nothing, Optional ByVal Left As Object = Nothing, Optional ByVal Top As Object = Nothing, Optional ByVal HelpFile As Object = Nothing, Optional ByVal HelpContextID As Object = Nothing, Optional ByVal Type As Object = Nothing) As Object
            Dim isRef As Boolean = Not Excel.Range.None(Type) AndAlso CInt(Type) = 8
            Dim def As String = If(Excel.Range.None([Default]), "", CStr([Default]))
            If isRef AndAlso def = "" AndAlso TypeOf Selection Is Range Then def = Selection.Address
            Using f As New InputBoxForm(Prompt, If(Excel.Range.None(Title), "Microsoft Excel", CStr(Title)), def, If(isRef, Me, Nothing))
                If Not f.Ask() Then Return False
                ' Any Type other than 8 gives the typed text as a string here, whereas Excel
                ' converts the entry for other types, for example to a number for Type 1.
                If Not isRef Then Return f.Answer.Text
                Try
                    Return ParseReference(f.Answer.Text)
                Catch
                    ' An invalid reference ends the call with False after the message, whereas
                    ' Excel keeps the dialog open for a new entry.
                    MsgBox("输入的引用无效。", MsgBoxStyle.Exclamation, "Microsoft Excel")
                    Return False
                End Try
            End Using
        End Function

        Friend Function ParseReference(ByVal s As String) As Range
            s = s.Trim().TrimStart("="c)
            Dim i As Integer = s.LastIndexOf("!"c)
            If i < 0 Then Return ActiveSheet.Range(s)
            Dim sheetPart As String = s.Substring(0, i).Trim("'"c)
            Dim book As Workbook = mBooks.Active
            Dim j As Integer = sheetPart.IndexOf("]"c)
            If j > 0 Then
                book = mBooks(sheetPart.Substring(1, j - 1))
                sheetPart = sheetPart.Substring(j + 1)
            End If
            Return book.Sheets(sheetPart).Range(s.Substring(i + 1))
        End Function

        Public Function GetOpenFilename(Optional ByVal FileFilter As Object = Nothing, Optional ByVal FilterIndex As Object = Nothing, Optional ByVal Title As Object = Nothing, Optional ByVal ButtonText As Object = Nothing, Optional ByVal MultiSelect As Object = False) As Object
            Using d As New OpenFileDialog()
                ' FilterIndex is ignored, so the first filter is always preselected, where Excel
                ' preselects the filter at FilterIndex.
                d.Filter = ToNetFilter(FileFilter)
                d.Multiselect = CBool(MultiSelect)
                If Title IsNot Nothing Then d.Title = CStr(Title)
                If d.ShowDialog() <> DialogResult.OK Then Return False
                If d.Multiselect Then Return d.FileNames.Select(Function(f) CObj(f.Replace("/"c, "\"c))).ToArray()
                Return d.FileName.Replace("/"c, "\"c)
            End Using
        End Function

        Public Function GetSaveAsFilename(Optional ByVal InitialFilename As Object = Nothing, Optional ByVal FileFilter As Object = Nothing, Optional ByVal FilterIndex As Object = Nothing, Optional ByVal Title As Object = Nothing, Optional ByVal ButtonText As Object = Nothing) As Object
            Using d As New SaveFileDialog()
                ' FilterIndex is ignored here too, so the first filter is preselected whatever
                ' index Excel would have used.
                d.Filter = ToNetFilter(FileFilter)
                If InitialFilename IsNot Nothing Then d.FileName = CStr(InitialFilename)
                If Title IsNot Nothing Then d.Title = CStr(Title)
                If d.ShowDialog() <> DialogResult.OK Then Return False
                Return d.FileName.Replace("/"c, "\"c)
            End Using
        End Function

        ''' <summary>Excel writes filters as "Name (*.x),*.x,Name2,*.y"; WinForms wants "Name|*.x|Name2|*.y".</summary>
        Private Shared Function ToNetFilter(ByVal f As Object) As String
            If f Is Nothing OrElse CStr(f) = "" Then Return "All Files (*.*)|*.*"
            Dim p() As String = CStr(f).Split(","c)
            Dim parts As New List(Of String)
            For i As Integer = 0 To p.Length - 2 Step 2
                parts.Add(p(i).Trim() & "|" & p(i + 1).Trim().Replace(";", ";"))
            Next
            Return String.Join("|", parts)
        End Function

        Public Function FileDialog(ByVal fileDialogType As MsoFileDialogType) As Microsoft.Office.Core.FileDialog
            Return New Microsoft.Office.Core.FileDialog(fileDialogType)
        End Function

        ''' <summary>
        ''' Runs "Book.xla!Macro" or "Book.xla!'Macro arg1, arg2'" on the add-in's VBA stand-in: the public shared
        ''' method of that name on the class named after the book's file name (Book_xla). A name without its book is
        ''' looked for in the open workbooks, the add-in's included. Any other macro raises 1004.
        ''' </summary>
        Public Function Run(ByVal Macro As Object, ByVal ParamArray Args() As Object) As Object
            Dim m As String = CStr(Macro)
            Dim i As Integer = m.IndexOf("!"c)
            Dim book As String = If(i < 0, "", m.Substring(0, i).Trim("'"c))
            Dim body As String = m.Substring(i + 1).Trim().Trim("'"c).Trim()
            Dim name As String = body, argText As String = ""
            Dim k As Integer = body.IndexOfAny({" "c, "("c})
            If k > 0 Then
                name = body.Substring(0, k)
                argText = body.Substring(k).Trim()
                If argText.StartsWith("(") AndAlso argText.EndsWith(")") Then argText = argText.Substring(1, argText.Length - 2)
            End If
            Dim values As New List(Of Object)
            For Each a As String In SplitArgs(argText)
                values.Add(a)
            Next
            If Args IsNot Nothing Then values.AddRange(Args)
            Dim mi As MethodInfo = If(i < 0, Workbooks.List.Select(Function(b) MacroMethod(b.Name, name)).FirstOrDefault(Function(x) x IsNot Nothing), MacroMethod(book, name))
            If mi Is Nothing OrElse mi.GetParameters().Length <> values.Count Then Throw MacroError(m)
            Try
                Return mi.Invoke(Nothing, values.ToArray())
            Catch ex As TargetInvocationException
                Throw ex.InnerException
            End Try
        End Function

        ''' <summary>The macro of that name in the book's VBA stand-in, or Nothing.</summary>
        Private Shared Function MacroMethod(ByVal book As String, ByVal name As String) As MethodInfo
            Dim typeName As String = IO.Path.GetFileName(book).Replace("."c, "_"c)
            For Each asm As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                If asm.IsDynamic Then Continue For
                Dim t As Type = Nothing
                Try
                    t = asm.GetTypes().FirstOrDefault(Function(x) String.Equals(x.Name, typeName, StringComparison.OrdinalIgnoreCase))
                Catch
                End Try
                If t IsNot Nothing Then Return t.GetMethod(name, BindingFlags.Public Or BindingFlags.Static Or BindingFlags.IgnoreCase)
            Next
            Return Nothing
        End Function

        Private Shared Function MacroError(ByVal m As String) As Exception
            Return ExcelError("无法运行宏'" & m & "'。该宏可能在此工作簿中不可用，或者所有的宏都被禁用。")
        End Function

        ''' <summary>An error the VB code sees as Err.Number 1004.</summary>
        Friend Shared Function ExcelError(ByVal text As String) As Exception
            Return New System.Runtime.InteropServices.COMException(text, &H800A03EC)
        End Function

        Private Shared Function SplitArgs(ByVal s As String) As List(Of String)
            Dim r As New List(Of String)
            If s = "" Then Return r
            Dim cur As New Text.StringBuilder, q As Boolean
            For Each ch As Char In s
                If ch = """"c Then
                    q = Not q
                ElseIf ch = ","c AndAlso Not q Then
                    r.Add(cur.ToString().Trim())
                    cur.Clear()
                Else
                    cur.Append(ch)
                End If
            Next
            r.Add(cur.ToString().Trim())
            Return r
        End Function

        ''' <summary>Binds a key ("^+{A}", "{F8}") to a macro, or with no procedure resets it.</summary>
        Public Sub OnKey(ByVal Key As String, Optional ByVal Procedure As Object = Nothing)
            If Procedure Is Nothing Then
                Keys.Remove(Key)
            Else
                Keys(Key) = CStr(Procedure)
            End If
        End Sub

        Public Sub OnUndo(ByVal Text As String, ByVal Procedure As String)
            UndoText = Text
            UndoProc = Procedure
        End Sub

        ''' <summary>Runs the macro that OnUndo registered last, as Excel's Undo command does.</summary>
        Public Sub Undo()
            ' With no OnUndo procedure this does nothing, whereas Excel's Undo cancels the last
            ' action taken in the user interface; here a registered procedure is also cleared
            ' before it runs, so it runs at most once.
            If UndoProc = "" Then Exit Sub
            Dim p As String = UndoProc
            UndoProc = ""
            Run(p)
        End Sub

        Public Sub SendKeys(ByVal Keys As Object, Optional ByVal Wait As Object = Nothing)
            ' Wait is ignored: the keys are always sent without waiting for them to be processed,
            ' which Excel does only when Wait is False.
            System.Windows.Forms.SendKeys.Send(CStr(Keys))
        End Sub

        ''' <summary>Evaluates a formula on the active sheet. The JScript spellings of functions that an Evaluate call
        ''' may hold (Math.sqrt, pow, Math.PI, parseInt ...) are read as the worksheet functions of the same meaning.
        ''' What is no formula raises nothing: it gives the error value #NAME? as interop hands it back, an Int32.</summary>
        Public Function Evaluate(ByVal Name As Object) As Object
            Dim f As String = CStr(Name).TrimStart("="c)
            f = System.Text.RegularExpressions.Regex.Replace(f, "\bMath\.", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            For Each p In {({"\bpow(er)?\(", "POWER("}), ({"\bparseInt\(", "INT("}), ({"\blog\(", "LN("}), ({"\brandom\(\)", "RAND()"}),
                           ({"\bLOG10E\b", "(1/LN(10))"}), ({"\bLN10\b", "LN(10)"}), ({"\bLN2\b", "LN(2)"}), ({"\bPI\b(?!\()", "PI()"}), ({"\bE\b(?!\()", "EXP(1)"}),
                           ({"\b(round)\(([^(),]*)\)", "ROUND($2,0)"}), ({"\bfloor\(([^(),]*)\)", "ROUNDDOWN($1,0)"}), ({"\bceil\(([^(),]*)\)", "ROUNDUP($1,0)"})}
                f = System.Text.RegularExpressions.Regex.Replace(f, p(0), p(1), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Next
            Try
                Return CType(ActiveSheet, Worksheet).WS.Evaluate(f)
            Catch
                Return -2146826259
            End Try
        End Function

        Public Function ConvertFormula(ByVal Formula As Object, ByVal FromReferenceStyle As Object, Optional ByVal ToReferenceStyle As Object = Nothing, Optional ByVal ToAbsolute As Object = Nothing, Optional ByVal RelativeTo As Object = Nothing) As Object
            ' Left out, ToAbsolute means absolute (1) here, whereas Excel leaves each reference's
            ' type unchanged; the reference styles and RelativeTo are ignored, so only the $ signs
            ' of A1 references change and no A1/R1C1 conversion happens.
            Dim kind As Integer = If(Excel.Range.None(ToAbsolute), 1, CInt(ToAbsolute))
            Dim parts() As String = CStr(Formula).Split(""""c)
            For i As Integer = 0 To parts.Length - 1 Step 2
                parts(i) = CellRef.Replace(parts(i), Function(m) If(kind = 1 OrElse kind = 3, "$", "") & m.Groups(2).Value & If(kind = 1 OrElse kind = 2, "$", "") & m.Groups(4).Value)
            Next
            Return String.Join("""", parts)
        End Function

        ''' <summary>An A1 reference outside a name or function call: $A$1, A$1, $A1, A1.</summary>
        Private Shared ReadOnly CellRef As New System.Text.RegularExpressions.Regex("(?<![A-Za-z0-9_.])(\$?)([A-Za-z]{1,3})(\$?)(\d+)(?![A-Za-z0-9_(])")

        Friend CustomLists As New List(Of String())
        Public Sub AddCustomList(ByVal ListArray As Object, Optional ByVal ByRow As Object = Nothing)
            CustomLists.Add(CType(ListArray, IEnumerable).Cast(Of Object)().Select(Function(x) CStr(x)).ToArray())
        End Sub

        Public Function Text(ByVal Arg1 As Object, ByVal Arg2 As Object) As Object
            Return NumberFormats.Format(Arg1, CStr(Arg2))
        End Function
    End Class

End Namespace
