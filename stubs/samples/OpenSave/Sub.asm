<document type="igAssemblyDocument">
  <property set="ExtendedSummaryInformation" name="Status" id="7">0</property>
  <occurrence name="Shaft.par:1" file="Shaft.par" matrix="1 0 0 0 0 1 0 0 0 0 1 0 0 0 0 1" />
  <relation name="Ground 1" type="igGroundRelation3d" status="Solved" occurrence="Shaft.par:1" />
</document>
