''' <summary>
''' Drives the two jigs through the console-backed stub editor: each test feeds canned input lines,
''' runs Drag, then checks the returned status, the changed entity and, for the circle, the
''' MODEMACRO line written to the output.
''' </summary>
Public Class JigTests
	ReadOnly Editor = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor

	<Xunit.Fact> Sub CircleJigDragsTheRadius()
		Dim Circle As New Teigha.DatabaseServices.Circle With {.Radius = 1}, Output As New IO.StringWriter
		Console.SetIn(New IO.StringReader("4
0
4

"))
		Console.SetOut(Output)
		Xunit.Assert.Equal("OK", Editor.Drag(New CircleJig(Circle)).Status.ToString())
		Xunit.Assert.Equal(4.0, Circle.Radius)
		Xunit.Assert.Equal({"MODEMACRO = 4.000"}, Filter(Split(Output.ToString(), vbLf), "MODEMACRO"))
	End Sub

	<Xunit.Fact> Sub LinkDropJigDragsTheBlock()
		Dim Jig As New LinkDropJig(New Teigha.Geometry.Point3d(2, 0, 0), Nothing, 2), Block As Object = Jig.GetEntity()
		Console.SetIn(New IO.StringReader("2,0,0
5,1,0

"))
		Xunit.Assert.Equal("OK", Editor.Drag(Jig).Status.ToString())
		Xunit.Assert.Equal(New Teigha.Geometry.Point3d(5, 1, 0), Block.Position)
		Xunit.Assert.Equal(2.0, Block.ScaleFactors.X)
		' No blank line follows, so once this line is read, Drag's final ReadLine gets Nothing and
		' the status is Cancel.
		Console.SetIn(New IO.StringReader("6,1,0"))
		Xunit.Assert.Equal("Cancel", Editor.Drag(Jig).Status.ToString())
	End Sub
End Class
