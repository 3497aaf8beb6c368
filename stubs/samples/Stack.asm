<document type="igAssemblyDocument" units="mm">
  <occurrence name="Block.par:1" file="Block.par" />
  <occurrence name="Spacer.par:1" file="Spacer.par" matrix="1 0 0 0 0 1 0 0 0 0 1 0 0.08 0.01 0 1" />
</document>
