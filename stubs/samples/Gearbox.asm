<document type="igAssemblyDocument">
  <occurrence name="Housing.par:1" file="Housing.par" />
  <occurrence name="Shaft.par:1" file="Shaft.par" />
  <occurrence name="Bearing.asm:1" file="Bearing.asm" />
  <occurrence name="Bearing.asm:2" file="Bearing.asm" />
  <occurrence name="Cover.psm:1" file="Cover.psm" />
</document>
