<document type="igAssemblyDocument">
  <property set="ExtendedSummaryInformation" name="Status" id="7">0</property>
  <occurrence name="Shaft.par:1" file="Shaft.par" matrix="1 0 0 0 0 1 0 0 0 0 1 0 0 0 0 1" />
  <occurrence name="Bracket.par:1" file="Bracket.par" matrix="1 0 0 0 0 1 0 0 0 0 1 0 0.1 0 0 1" />
  <occurrence name="Cover.psm:1" file="Cover.psm" matrix="1 0 0 0 0 1 0 0 0 0 1 0 0 0 0 1" />
  <occurrence name="Sub.asm:1" file="Sub.asm" matrix="1 0 0 0 0 1 0 0 0 0 1 0 0 0 0 1" />
  <relation name="Ground 1" type="igGroundRelation3d" status="Solved" occurrence="Shaft.par:1" />
  <relation name="Mate 1" type="igPlanarRelation3d" status="Solved" occurrence1="Shaft.par:1" occurrence2="Bracket.par:1" offset="Length" />
  <relation name="Ground 2" type="igGroundRelation3d" status="Solved" occurrence="Sub.asm:1" />
</document>
