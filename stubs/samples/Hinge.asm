<document type="igAssemblyDocument">
  <occurrence name="Pin.par:1" file="Pin.par" />
  <occurrence name="Leaf.par:1" file="Leaf.par" />
</document>
