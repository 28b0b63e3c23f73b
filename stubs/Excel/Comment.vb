' Stand-in for Excel's Comment. Excel's Comment.Text takes a parameter that is also called Text, which VB cannot
' declare, so the Comment class the add-in sees is emitted at run time and calls CommentOps. Not Excel; see README.
Imports ClosedXML.Excel
Imports System.Reflection
Imports System.Reflection.Emit

Namespace Microsoft.Office.Interop.Excel

    Public NotInheritable Class CommentOps
        Private Shared mType As Type

        Friend Shared Function NewComment(ByVal cell As Range) As Object
            If mType Is Nothing Then mType = Build()
            Return Activator.CreateInstance(mType, cell)
        End Function

        Private Shared Function XL(ByVal cell As Object) As IXLComment
            Dim r As Range = cell
            Return r.Cell(r.Row, r.Column).Comment
        End Function

        ''' <summary>With no argument, the comment's text; with Text, replaces it (or puts it at Start).</summary>
        Public Shared Function Text(ByVal cell As Object, ByVal newText As Object, ByVal Start As Object, ByVal Overwrite As Object) As String
            Dim com As IXLComment = XL(cell)
            If Not Range.None(newText) Then
                Dim old As String = com.Text
                Dim s As String = CStr(newText)
                If Not Range.None(Start) AndAlso CInt(Start) > 1 Then s = Strings.Left(old, CInt(Start) - 1) & s & If(Not Range.None(Overwrite) AndAlso CBool(Overwrite), Mid(old, CInt(Start) + s.Length), Mid(old, CInt(Start)))
                com.ClearText()
                com.AddText(s)
                Application.Stamp += 1
            End If
            Return com.Text
        End Function

        Public Shared Function Shape(ByVal cell As Object) As Object
            ' Each call makes a new Shape with the fixed name "Comment" and type 4, unlike Excel,
            ' which gives the comment's own shape under its own name, such as "Comment 1".
            Return New Shape(CType(cell, Range).Sheet, "Comment", 4)
        End Function

        Public Shared Function Parent(ByVal cell As Object) As Object
            Return cell
        End Function

        Public Shared Sub Delete(ByVal cell As Object)
            CType(cell, Range).ClearComments()
        End Sub

        Private Shared Function Build() As Type
            Dim asm As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("ExcelComment"), AssemblyBuilderAccess.Run)
            Dim tb As TypeBuilder = asm.DefineDynamicModule("ExcelComment").DefineType("Comment", TypeAttributes.Public)
            Dim field As FieldBuilder = tb.DefineField("cell", GetType(Object), FieldAttributes.Private)
            Dim ctor As ConstructorBuilder = tb.DefineConstructor(MethodAttributes.Public, CallingConventions.Standard, {GetType(Object)})
            Dim il As ILGenerator = ctor.GetILGenerator()
            il.Emit(OpCodes.Ldarg_0)
            il.Emit(OpCodes.Call, GetType(Object).GetConstructor(Type.EmptyTypes))
            il.Emit(OpCodes.Ldarg_0)
            il.Emit(OpCodes.Ldarg_1)
            il.Emit(OpCodes.Stfld, field)
            il.Emit(OpCodes.Ret)
            Forward(tb, field, "Text", GetType(String), {"Text", "Start", "Overwrite"}, False)
            Forward(tb, field, "Delete", GetType(Void), {}, False)
            For Each p As String In {"Shape", "Parent"}
                tb.DefineProperty(p, PropertyAttributes.None, GetType(Object), Type.EmptyTypes).SetGetMethod(Forward(tb, field, p, GetType(Object), {}, True))
            Next
            Return tb.CreateType()
        End Function

        ''' <summary>A public method (or property getter) that passes the cell and its optional arguments on to the
        ''' method of this module of the same name.</summary>
        Private Shared Function Forward(ByVal tb As TypeBuilder, ByVal field As FieldInfo, ByVal name As String, ByVal result As Type, ByVal params() As String, ByVal getter As Boolean) As MethodBuilder
            Dim attrs As MethodAttributes = MethodAttributes.Public Or If(getter, MethodAttributes.SpecialName Or MethodAttributes.HideBySig, CType(0, MethodAttributes))
            Dim mb As MethodBuilder = tb.DefineMethod(If(getter, "get_" & name, name), attrs, result, params.Select(Function(p) GetType(Object)).ToArray())
            For i As Integer = 0 To params.Length - 1
                mb.DefineParameter(i + 1, ParameterAttributes.Optional Or ParameterAttributes.HasDefault, params(i)).SetConstant(Nothing)
            Next
            Dim il As ILGenerator = mb.GetILGenerator()
            il.Emit(OpCodes.Ldarg_0)
            il.Emit(OpCodes.Ldfld, field)
            For i As Integer = 1 To params.Length
                il.Emit(OpCodes.Ldarg, CShort(i))
            Next
            il.Emit(OpCodes.Call, GetType(CommentOps).GetMethod(name))
            il.Emit(OpCodes.Ret)
            Return mb
        End Function
    End Class

End Namespace
