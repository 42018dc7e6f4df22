' Drags a scaled block reference with the cursor during a point prompt, moving it by each change
' in the picked point.
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class LinkDropJig : Inherits EntityJig

	Private BasPnt As Point3d
	Private PmtRes As PromptPointResult
	Private UseMat As Matrix3d
	Private DwgEdt As Editor

	Public Sub New(ByVal BlockIns As Point3d, ByVal BlockID As ObjectId, ByVal BlkScl As Double)

		MyBase.New(New BlockReference(BlockIns, BlockID))
		BasPnt = BlockIns
		DwgEdt = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
		CType(Entity, BlockReference).ScaleFactors = New Scale3d(BlkScl, BlkScl, BlkScl)

	End Sub

	Protected Overrides Function Sampler(ByVal JigPmt As JigPrompts) As SamplerStatus
		PmtRes = JigPmt.AcquirePoint(ControlChars.CrLf & "DS> Pick Point:")
		' An unchanged point returns NoChange and skips the transform.
		If PmtRes.Value.IsEqualTo(BasPnt) Then Return SamplerStatus.NoChange
		UseMat = Matrix3d.Displacement(BasPnt.GetVectorTo(PmtRes.Value))
		Entity.TransformBy(UseMat)
		' Storing the new point keeps each move relative: from (0,0), a pick at (5,2) moves by
		' (5,2), then (6,2) moves by (1,0).
		BasPnt = PmtRes.Value
		Return SamplerStatus.OK
	End Function

	Protected Overrides Function Update() As Boolean
		' Sampler has already moved the entity, so nothing is done here.
		Return False
	End Function

End Class
