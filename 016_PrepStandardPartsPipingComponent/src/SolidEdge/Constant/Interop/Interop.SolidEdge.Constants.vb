' Embedded interop enumerations from the Solid Edge constants type library. Geometry type codes
' and unit kinds are exposed as named integers. The TypeIdentifier attributes bind each enum to
' the library's GUID and full type name, so the runtime treats it as equivalent to other embedded
' copies of the same type. Because the values cross the COM boundary, each must equal the type
' library's value.
Option Explicit On
Option Strict On

Imports System
Imports System.Runtime.InteropServices

Namespace SolidEdge.Constant.Interop
    ''' <summary>
    ''' The GUID and name pair must match the type library exactly, or type equivalence with other
    ''' embedded copies fails.
    ''' </summary>
    <TypeIdentifier("C467A6F5-27ED-11D2-BE30-080036B4D502", "SolidEdge.Constant.Interop.GNTTypePropertyConstants")>
    Public Enum GNTTypePropertyConstants
        ''' <summary>
        ''' The values are fixed by the type library and are passed to COM as is, so none may be
        ''' renumbered.
        ''' </summary>
        igBody = 167551091
        igShell = 167551088
        igFace = 167551075
        igLoop = 167551097
        igEdgeUse = 167551099
        igEdge = 167551093
        igVertex = 167551101
        igBSplineSurface = 1465959633
        igCylinder = -114972029
        igCone = -114972031
        igPlane = -1909484335
        igMesh = -2071771273
        igSphere = -114972027
        igTorus = -114972025
        igBSplineCurve = 167551103
        igCircle = 167551105
        igEllipse = 167551107
        igLine = 167551109
        igPLine = 434530178
        igParamBSplineCurve = -1811952078
        igCurveBody = -1020639371
        igCurvePath = -1020639369
        igCurve = -1020639367
        igCurveVertex = -1020639365
        ''' <summary>
        ''' These codes name collection objects (shells, faces, loops and so on), as distinct from
        ''' the single-entity codes above.
        ''' </summary>
        igShells = 167551078
        igFaces = 167551073
        igLoops = 167551080
        igEdgeUses = 167551095
        igEdges = 167551084
        igVertices = 167551086
    End Enum

    <TypeIdentifier("C467A6F5-27ED-11D2-BE30-080036B4D502", "SolidEdge.Constant.Interop.UnitTypeConstants")>
    Public Enum UnitTypeConstants
        ''' <summary>
        ''' Only the first member is explicit, and each following member takes the previous value
        ''' plus one: igUnitAngle is 2 and igUnitTemperatureGradient is 63. Inserting or reordering
        ''' a member would shift every later value away from the type library.
        ''' </summary>
        igUnitDistance = 1
        igUnitAngle
        igUnitMass
        igUnitTime
        igUnitTemperature
        igUnitElectricCharge
        igUnitLuminousIntensity
        igUnitAmountOfSubstance
        igUnitSolidAngle
        igUnitAngularAcceleration
        igUnitAngularMomentum
        igUnitAngularVelocity
        igUnitArea
        igUnitBodyForce
        igUnitCoefficientOfThermalExpansion
        igUnitDensity
        igUnitElectricalCapacitance
        igUnitElectricalConductance
        igUnitElectricalFieldStrength
        igUnitElectricalInductance
        igUnitElectricalPotential
        igUnitElectricalResistance
        igUnitEnergy
        igUnitEntropy
        igUnitFilmCoefficient
        igUnitForce
        igUnitForcePerArea
        igUnitForcePerDistance
        igUnitFrequency
        igUnitHeatCapacity
        igUnitHeatFluxPerArea
        igUnitHeatFluxPerDistance
        igUnitHeatSource
        igUnitIlluminance
        igUnitLinearAcceleration
        igUnitLinearPerAngular
        igUnitLinearVelocity
        igUnitLuminousFlux
        igUnitMagneticFieldStrength
        igUnitMagneticFlux
        igUnitMagneticFluxDensity
        igUnitMassFlowRate
        igUnitMassMomentOfInertia
        igUnitMassPerArea
        igUnitMassPerLength
        igUnitMomentum
        igUnitPerDistance
        igUnitPower
        igUnitQuantityOfElectricity
        igUnitRadiantIntensity
        igUnitRotationalStiffness
        igUnitSecondMomentOfArea
        igUnitThermalConductivity
        igUnitDynamicViscosity
        igUnitKinematicViscosity
        igUnitVolume
        igUnitVolumeFlowRate
        igUnitScalar
        igUnitTorque
        igUnitEnergyDensity
        igUnitPressure
        igUnitHeatGeneration
        igUnitTemperatureGradient
    End Enum
End Namespace
