' Removes every 3D relationship from a new part occurrence, grounds it, then moves it to the old
' part's stored matrix.
Option Strict Off
Option Explicit On


Imports SolidEdgeFileProperties
Imports SolidEdgeFramework
Imports SolidEdgeAssembly
Imports SolidEdgeConstants


Partial Public Class OpenSave
    Inherits System.Windows.Forms.Form

    Private Sub GroundPart(ByRef NewPart As PartData, ByRef OldPart As PartData)

        ' Counts down so each deletion leaves the lower indexes still to be visited unchanged.
        For NumRelations As Integer = NewPart.Occurrence.Relations3d.Count To 1 Step -1
            'this will delete all relationships on part
            NewPart.Occurrence.Relations3d(NumRelations).DELETE()
        Next NumRelations

        NewPart.Occurrence.Parent.Parent.Relations3d.AddGround(NewPart.Occurrence)
        ' Replaces the grounded occurrence's placement with the old part's matrix.
        NewPart.Occurrence.PutMatrix(Matrix:=OldPart.Matrix, Replace:=True)

    End Sub

End Class
