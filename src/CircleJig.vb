' Lets the user drag a circle's radius: Sampler reads a distance from the fixed centre into
' JigRad, and Update then writes it to the circle and shows it on the status line.
Imports IntelliCAD
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Application = IntelliCAD.ApplicationServices.Core.Application

'---------------------Jig Class  for editing circle radius
Public Class CircleJig
    Inherits EditorInput.EntityJig
    Dim JigCir As Circle
    Dim JigRad As Double
    ''' <summary>
    ''' The centre is captured once, so each sampled distance equals the new radius.
    ''' </summary>
    Dim JigCen As Point3d
    Sub New(ByVal UseCir As Circle)
        MyBase.New(UseCir)
        JigCir = UseCir
        JigRad = JigCir.Radius
        JigCen = JigCir.Center
    End Sub

    Protected Overrides Function Update() As Boolean
        JigCir.Radius = JigRad
        ' Shows the radius to three decimals, so 2.5 shows as "2.500".
        Application.SetSystemVariable("MODEMACRO", JigCir.Radius.ToString("0.000"))
        Return True
    End Function

    Protected Overrides Function Sampler(JigPmt As JigPrompts) As SamplerStatus
        Dim PO As New JigPromptDistanceOptions(vbLf & "DS> Radius:")
        PO.BasePoint = JigCen
        PO.UseBasePoint = True
        ' Rejecting zero and negative input keeps the radius positive.
        PO.UserInputControls = (UserInputControls.NoZeroResponseAccepted _
                                 Or UserInputControls.NoNegativeResponseAccepted)
        Dim JigRes As PromptDoubleResult
        JigRes = JigPmt.AcquireDistance(PO)
        If JigRes.Status <> PromptStatus.OK Then Return SamplerStatus.Cancel
        Dim NewRad As Double
        NewRad = JigRes.Value
        ' An unchanged distance returns NoChange, so no redraw is requested.
        If NewRad = JigRad Then Return SamplerStatus.NoChange
        JigRad = NewRad
        Return SamplerStatus.OK
    End Function
End Class 'Circle jig class
'--------------------------------------------------------------
