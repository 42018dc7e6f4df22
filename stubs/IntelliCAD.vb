' Stand-in for the IntelliCAD .NET API: only what ToolPac calls, not the CAD program.
Namespace Teigha.Geometry
Public Structure Point3d
	Public X, Y, Z As Double
	Public Sub New(X As Double, Y As Double, Z As Double)
		Me.X = X : Me.Y = Y : Me.Z = Z
	End Sub
	Public Function GetVectorTo(Other As Point3d) As Point3d
		Return New Point3d(Other.X - X, Other.Y - Y, Other.Z - Z)
	End Function
	''' <summary>
	''' This compares exactly through Equals, whereas the library's IsEqualTo allows the global
	''' tolerance.
	''' </summary>
	Public Function IsEqualTo(Other As Point3d) As Boolean
		Return Equals(Other)
	End Function
End Structure
Public Structure Scale3d
	Public X As Double
	''' <summary>
	''' Y and Z are discarded here, while the library's Scale3d keeps all three factors.
	''' </summary>
	Public Sub New(X As Double, Y As Double, Z As Double)
		Me.X = X
	End Sub
End Structure
Public Structure Matrix3d
	Public Offset As Point3d
	Public Shared Function Displacement(Vector As Point3d) As Matrix3d
		Return New Matrix3d With {.Offset = Vector}
	End Function
End Structure
End Namespace

Namespace Teigha.DatabaseServices
Public Structure ObjectId : End Structure
Public Class Entity
	Public Position As Geometry.Point3d
	''' <summary>
	''' Only the translation part is applied, and only to Position, not to geometry such as a
	''' circle's Center as the library does.
	''' </summary>
	Public Sub TransformBy(Transform As Geometry.Matrix3d)
		With Transform.Offset : Position = New Geometry.Point3d(Position.X + .X, Position.Y + .Y, Position.Z + .Z) : End With
	End Sub
End Class
Public Class Circle : Inherits Entity
	Public Center As Geometry.Point3d, Radius As Double
End Class
Public Class BlockReference : Inherits Entity
	Public ScaleFactors As Geometry.Scale3d
	Public Sub New(Position As Geometry.Point3d, BlockId As ObjectId)
		Me.Position = Position
	End Sub
End Class
End Namespace

Namespace IntelliCAD.EditorInput
Public Enum PromptStatus : OK : Cancel : End Enum
Public Enum SamplerStatus : OK : NoChange : Cancel : End Enum
Public Enum UserInputControls : NoZeroResponseAccepted = 1 : NoNegativeResponseAccepted = 2 : End Enum
Public Class PromptResult : Public Status As PromptStatus : End Class
Public Class PromptPointResult : Inherits PromptResult : Public Value As Teigha.Geometry.Point3d : End Class
Public Class PromptDoubleResult : Inherits PromptResult : Public Value As Double : End Class
Public Class JigPromptDistanceOptions
	Public Message As String, BasePoint As Teigha.Geometry.Point3d, UseBasePoint As Boolean, UserInputControls As UserInputControls
	Public Sub New(Message As String)
		Me.Message = Message
	End Sub
End Class
Public MustInherit Class EntityJig
	Protected Entity As Teigha.DatabaseServices.Entity
	Public Sub New(Entity As Teigha.DatabaseServices.Entity)
		Me.Entity = Entity
	End Sub
	Public Function GetEntity() As Teigha.DatabaseServices.Entity
		Return Entity
	End Function
	Protected Friend MustOverride Function Sampler(Prompts As JigPrompts) As SamplerStatus
	Protected Friend MustOverride Function Update() As Boolean
End Class
Public Class JigPrompts
	Public Function AcquirePoint(Message As String) As PromptPointResult
		Console.WriteLine(Message)
		Dim Line = Console.ReadLine(), Result As New PromptPointResult
		If Line = "" Then Result.Status = PromptStatus.Cancel : Return Result
		Dim Parts = Line.Split(","c)
		Result.Value = New Teigha.Geometry.Point3d(Val(Parts(0)), Val(Parts(1)), Val(Parts(2)))
		Return Result
	End Function
	Public Function AcquireDistance(Options As JigPromptDistanceOptions) As PromptDoubleResult
		Console.WriteLine(Options.Message)
		Dim Line = Console.ReadLine(), Result As New PromptDoubleResult With {.Value = Val(Line)}
		If Line = "" Then Result.Status = PromptStatus.Cancel : Return Result
		If Result.Value > 0 OrElse Not Options.UserInputControls.HasFlag(If(Result.Value = 0,
			UserInputControls.NoZeroResponseAccepted, UserInputControls.NoNegativeResponseAccepted)) Then Return Result
		Return AcquireDistance(Options)
	End Function
End Class
Public Class Editor
	Public Function Drag(Jig As EntityJig) As PromptResult
		Dim Status = SamplerStatus.OK
		Do While Status <> SamplerStatus.Cancel AndAlso Console.In.Peek() > 13
			Status = Jig.Sampler(New JigPrompts)
			If Status = SamplerStatus.OK Then Jig.Update()
		Loop
		Return New PromptResult With {.Status = If(Status <> SamplerStatus.Cancel AndAlso Console.ReadLine() IsNot Nothing, PromptStatus.OK, PromptStatus.Cancel)}
	End Function
End Class
End Namespace

Namespace IntelliCAD.ApplicationServices.Core
Public Class Application
	Public Shared DocumentManager = New With {.MdiActiveDocument = New With {.Editor = New EditorInput.Editor}}
	''' <summary>
	''' This only prints the name and value and stores nothing, unlike the library, which sets the
	''' variable.
	''' </summary>
	Public Shared Sub SetSystemVariable(Name As String, Value As Object)
		Console.WriteLine(Name & " = " & Value)
	End Sub
End Class
End Namespace
