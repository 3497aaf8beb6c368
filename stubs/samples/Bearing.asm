<document type="igAssemblyDocument">
  <occurrence name="Ring.par:1" file="Ring.par" />
  <occurrence name="Ball.par:1" file="Ball.par" />
  <occurrence name="Seal.par:1" file="Seal.par" />
</document>
