' Holds one thickness and up to ten radius, angle and length rows. AddEntry fills the rows in
' order, and GetValueFromTable searches them with gTol tolerance on radius and angle.
Imports System.Runtime.InteropServices

<ProgId("TableDef_Table.TableDef")> _
Public Class TableDef

    Private m_Thickness As Double
    ''' <summary>
    ''' Rows and columns are used from index 1; index 0 stays unused.
    ''' </summary>
    Private m_Table(10, 3) As Double
    Private m_TableCount As Int16

    Public Property Thickness() As Double
        Get
            Thickness = m_Thickness
        End Get
        Set(ByVal Value As Double)
            m_Thickness = Value
        End Set
    End Property
    Public Function ThicknessMatch(ByRef thk As Double) As Int16
        ' True is stored as -1 in the Int16 result, which callers test as nonzero.
        If Math.Abs(thk - m_Thickness) <= gTol Then
            ThicknessMatch = True
        Else
            ThicknessMatch = False
        End If
    End Function
    Public Sub AddEntry(ByRef Radius As Double, ByRef Angle As Double, ByRef Length As Double)
        m_TableCount += 1
        m_Table(m_TableCount, 1) = Radius
        m_Table(m_TableCount, 2) = Angle
        m_Table(m_TableCount, 3) = Length
    End Sub
    Public Function GetValueFromTable(ByRef R As Double, ByRef A As Double) As Double
        Dim i As Int16
        For i = 1 To m_TableCount
            Dim dR As Double = Math.Abs(R - m_Table(i, 1))
            Dim dA As Double = Math.Abs(A - m_Table(i, 2))
            If dR <= gTol And dA <= gTol Then
                GetValueFromTable = m_Table(i, 3)
                Exit Function
            End If
        Next
        ' -1 means no row matched; a row whose stored length is -1 returns the same value.
        GetValueFromTable = -1
    End Function

End Class
