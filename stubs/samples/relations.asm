<document type="igAssemblyDocument">
  <occurrence name="Base.par:1" file="Base.par" />
  <occurrence name="Plate.par:1" file="Plate.par" />
  <occurrence name="Hinge.asm:1" file="Hinge.asm" />
  <occurrence name="Cam.par:1" file="Cam.par" />
  <occurrence name="Follower.par:1" file="Follower.par" />
  <relation name="Ground 1" type="igGroundRelation3d" status="Solved" occurrence="Base.par:1" />
  <relation name="Mate 1" type="igPlanarRelation3d" status="Solved" occurrence1="Base.par:1" occurrence2="Plate.par:1" normalsaligned="false" />
  <relation name="Planar Align 1" type="igPlanarRelation3d" status="Unsolved" occurrence1="Base.par:1" occurrence2="Plate.par:1" normalsaligned="true" />
  <relation name="Axial Align 1" type="igAxialRelation3d" status="Solved" occurrence1="Plate.par:1" occurrence2="Hinge.asm:1" element2="Hinge.asm:1/Pin.par:1" />
  <relation name="Connect 1" type="igConnectRelation3d" status="Solved" occurrence1="Plate.par:1" occurrence2="Hinge.asm:1" element2="Hinge.asm:1/Leaf.par:1" suppressed="true" />
  <relation name="Angle 1" type="igAngularRelation3d" status="Unsatisfied" occurrence1="Base.par:1" occurrence2="Plate.par:1" />
  <relation name="Tangent 1" type="igTangentRelation3d" status="MissingGeometry" occurrence1="Cam.par:1" occurrence2="Follower.par:1" halfspacepositive="false" />
  <relation name="Cam 1" type="igCamFollowerRelation3d" status="Solved" occurrence1="Cam.par:1" occurrence2="Follower.par:1" />
  <relation name="Path 1" type="igPathRelation3d" status="BetweenFixed" occurrence1="Plate.par:1" occurrence2="Follower.par:1" />
  <relation name="Gear 1" type="igGearRelation3d" status="Unknown" occurrence1="Cam.par:1" occurrence2="Base.par:1" />
  <relation name="Center-Plane 1" type="igCenterPlaneRelation3d" status="Solved" occurrence1="Plate.par:1" occurrence2="Follower.par:1" flipped="false" />
  <relation name="Rigid Set 1" type="igRigidSetRelation3d" status="BetweenSetMembers">
    <member occurrence="Base.par:1" />
    <member occurrence="Plate.par:1" />
  </relation>
</document>
