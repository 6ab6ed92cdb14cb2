#Region " Imports Statements "

Imports Microsoft.VisualBasic.VBCodeProvider
Imports System.CodeDom.Compiler
Imports System.Reflection
Imports System.Text

#End Region

Namespace Logica

#Region " ExpressionEngine Class "

''' <summary>
''' Evaluates a numeric expression by compiling it as VB source into an in-memory assembly and
''' calling its Eval method.
''' </summary>
Public Class ExpressionEngine

#Region " Code "

#Region " Class Level Declarations "

    Private SourceCodeTemplate As String

    Private oVBCodeProvider As New VBCodeProvider

    Private oVBCodeCompiler As ICodeCompiler

    Private oVBCompilerParameters As New CompilerParameters

    ''' <summary>
    ''' The results are kept in a field, so one instance must not evaluate two expressions at the
    ''' same time.
    ''' </summary>
    Private oVBCompilerResults As CompilerResults

    Private oVBCompilerError As CompilerError

#End Region

#Region " New "

    Public Sub New()


        'Creates the string containing the source code template.
        Dim oStringBuilder As StringBuilder
        oStringBuilder = New StringBuilder

        'Ok, I'm going to explain you this source code string. 
        'As you see you define a class called ExpressionToEval 
        'this class contains a function called Eval and returns 
        'a Double. Inside this function you declare a variable 
        'called Value as Double and then you assign it <@Expression@>. 
        'The <@Expression@> tag is used to replace the expression 
        'to evaluate in the EvaluateNumericExpression method, this 
        'value is recieved as a parameter. Finally you return the 
        'Value variable.

        oStringBuilder.Append("Public Class ExpressionToEval")
        oStringBuilder.Append(ControlChars.CrLf)
        oStringBuilder.Append("  Public Function Eval() As Double")
        oStringBuilder.Append(ControlChars.CrLf)
        oStringBuilder.Append("     Dim Value As Double")
        oStringBuilder.Append(ControlChars.CrLf)
        ' The expression is pasted into this line as written, so it must be a valid VB expression
        ' that converts to Double.
        oStringBuilder.Append("     Value = <@Expression@>")
        oStringBuilder.Append(ControlChars.CrLf)
        oStringBuilder.Append("     Return Value")
        oStringBuilder.Append(ControlChars.CrLf)
        oStringBuilder.Append("  End Function")
        oStringBuilder.Append(ControlChars.CrLf)
        oStringBuilder.Append("End Class")
        oStringBuilder.Append(ControlChars.CrLf)

        SourceCodeTemplate = oStringBuilder.ToString()

        ' Initializes the compiler service
        oVBCodeCompiler = oVBCodeProvider.CreateCompiler()

        ' Initializes the compiler parameters
        With oVBCompilerParameters
            .GenerateExecutable = False
            .IncludeDebugInformation = False
            .TreatWarningsAsErrors = False
            ' No assembly file is written, but every evaluation loads one more assembly into the
            ' running process.
            .GenerateInMemory = True
        End With

    End Sub

#End Region

#Region " EvaluateNumericExpression "

    Public Function EvaluateNumericExpression( _
    ByVal Expression As String) As Double

        ' First you create a copy of the source code template 
        ' and replace the expression to evaluate.
        Dim SourceCode As String
        ' The template holds the tag once, so exactly one copy of the expression is inserted.
        SourceCode = SourceCodeTemplate.Replace( _
        "<@Expression@>", Expression)

        ' Try to compile the source code
        oVBCompilerResults = oVBCodeCompiler.CompileAssemblyFromSource( _
        oVBCompilerParameters, SourceCode)

        ' If the compile process result some errors then 
        ' these errors are included in the exeption message.
        If (oVBCompilerResults.Errors.Count > 0) Then
            ' All compiler messages are joined one per line into the exception text and also
            ' echoed to the console.
            Dim ErrorsDescription As String = ""
            For Each oVBCompilerError In oVBCompilerResults.Errors
                ErrorsDescription &= oVBCompilerError.ToString() & ControlChars.CrLf
                Console.WriteLine(oVBCompilerError.ToString())
            Next
            If oVBCompilerResults.Errors.Count > 0 Then
                Throw New Exception( _
                "The compiler was throwed the following errors:" & ControlChars.CrLf & ErrorsDescription)
            Else
                Throw New Exception( _
                "The evaluation expression is incorrect")
            End If
        Else

            ' If the operation was successful then
            ' create a instance of the compiled class.
            Dim oAssembly As Assembly
            oAssembly = oVBCompilerResults.CompiledAssembly

            Dim oExpressionToEval As Object
            ' The name has no namespace because the template declares none; it must match the
            ' class name in the template.
            oExpressionToEval = _
            oAssembly.CreateInstance("ExpressionToEval")

            ' Finally call to the Eval function then you'll have the result.
            Return CDbl(oAssembly.GetType( _
            "ExpressionToEval").InvokeMember( _
            "Eval", _
            BindingFlags.InvokeMethod, _
            Nothing, _
            oExpressionToEval, _
            Nothing))

        End If

    End Function

#End Region

#End Region

End Class

#End Region

End Namespace
